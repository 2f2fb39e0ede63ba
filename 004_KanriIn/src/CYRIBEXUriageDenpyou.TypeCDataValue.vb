' Supplies the printable values for one slip layout, which has header fields, repeated detail
' rows, footer totals and a few extra fields. It also builds the layout's entry table, prepares a
' per-style information folder and stores the customer group used for printing. GetDataValue maps
' one item index from the enum below to either a single returned string or a filled per-row array
' in the caller's print info. Init_DenpyouStyleNo stores the style number that Init_Item later
' writes into the layout, so it has to run first. The second nested class builds its own item-info
' and slip objects and forwards folder and group settings to them.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class CYRIBEXUriageDenpyou 
    Implements ICloneable

    Partial Public Class CYRIBEXUriage_TypeC
        Implements IDisposable
#Region "専用伝票定数定義"
        ''' <summary>
        ''' Layout style identifiers for this class; D_Type_C is the only value and equals 0.
        ''' </summary>
        Public Enum CYRIBEX_DenpyouStyleNo
            D_Type_C = 0

        End Enum
        ''' <summary>
        ''' Item indexes that GetDataValue switches on and that Init_Item uses to size the layout
        ''' entry table. With no explicit values, HeaderInfo is 0 and Other_SeikyuDay is 25, so
        ''' MaxIndex is 25 and the table holds 26 entries.
        ''' </summary>
        Public Enum CYRIBEX_UriageDenpyou_Data_PrintState_Index
            ''' <summary>
            ''' The four *Info members (HeaderInfo, MeisaiInfo, FooterInfo, OtherInfo) are group
            ''' markers. GetDataValue returns Nothing for them and does not set Bln_Exit.
            ''' </summary>
            HeaderInfo

            Header_TokuisakiNo
            Header_TokuisakiName
            Header_Torihikisaki

            Header_BunruiCodeA
            Header_BunruiCodeB
            Header_YMD
            Header_DenpyouNo

            ''' <summary>
            ''' The Meisai_* items are row-based. GetDataValue writes them into
            ''' Cls_PrintInfo.StrCls_Data, one element per detail row, instead of returning a
            ''' string.
            ''' </summary>
            MeisaiInfo
            Meisai_GoodsNo                                      '商品ＣＤ
            Meisai_HinName                                      '品名
            Meisai_Suu                                          '数量
            Meisai_Hikiai                                       '引当数
            Meisai_GenkaTanka                                   '原価単価
            Meisai_GenkaKin                                     '原価金額
            Meisai_BaikaTanka                                   '売価単価
            Meisai_BaikaKin                                     '売価金額
            Meisai_MeisaiBikou                                  '備考

            FooterInfo                                          'フッタ項目群
            Footer_Tekiyo                                       '摘要
            Footer_TotalSuu                                     '（計）数量
            Footer_TotalGenkaKin                                '（計）原価金額
            Footer_TotalBaikaKin                                '（計）売価金額

            OtherInfo                                           'その他
            Other_JisyaDenpyouNo                                '自社伝票No.
            Other_SeikyuDay
            ''' <summary>
            ''' StartIndex and MaxIndex are aliases with the same values as HeaderInfo and
            ''' Other_SeikyuDay, so a Select on this enum matches them through those cases.
            ''' </summary>
            StartIndex = HeaderInfo
            MaxIndex = Other_SeikyuDay
        End Enum
#End Region

#Region "変数定義"
        ''' <summary>
        ''' Per-instance item settings: the printer info folder, the style-initialised flag, the
        ''' group number and the group item.
        ''' </summary>
        Private Cls_Item As CYRIBEXUriageItemInfo
        ''' <summary>
        ''' Slip helper used for code lookups, customer name resolution, decimal formatting and
        ''' detail row count.
        ''' </summary>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou

        ''' <summary>
        ''' Style number saved by Init_DenpyouStyleNo and copied into the layout number by
        ''' Init_Item; it stays 0 until that call.
        ''' </summary>
        Private IntCls_StyleNo As Integer
#End Region

#Region "データ取得"
        ''' <summary>
        ''' データ取得　データ取得関数に書き込み
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As CYRIBEX_DATA_VALUE_INFO) As String
            ' Stays Nothing for group markers, for unknown indexes, for row-based items and when
            ' an exception is swallowed, so callers must also check Bln_Exit and Bln_NotDataSet.
            Dim StrVal_DataValue As String = Nothing
            Dim IntLoc_Max As Integer

            Try
                With ClsRef_ValueInfo
                    .Bln_Exit = False
                    .Bln_NotDataSet = False
                    ' The last detail row index is fetched before the Select for every item,
                    ' including header items. The loops below run inclusively from 0 to this
                    ' value, so a value of 2 fills rows 0, 1 and 2. If this call throws, no value
                    ' is produced for any item.
                    IntLoc_Max = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)
                    ' The two flags are reset above, so after the call Bln_Exit says the index was
                    ' unknown and Bln_NotDataSet says the data went to the row array.
                    Select Case .Int_ItemIndex

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The customer link number from the header is resolved through
                            ' GetCodeNo against the customer common table, not printed as stored.
                            StrVal_DataValue = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo,
                                                                           CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            StrVal_DataValue = .Cls_HeaderData.Str_TokuisakiName

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki
                            ' How the counterparty name is chosen depends on the customer name
                            ' style. The result can then be replaced by the block that follows
                            ' this Select.
                            Select Case .Int_CustomerNameStyle
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    ' Unknown style: start from the name read from the slip, then
                                    ' let this company's print style, chosen by Int_MyIndex,
                                    ' override it.
                                    StrVal_DataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    With ClsPub_Table.MyCompanyInfo
                                        ' Style_NoPrint clears the name and Style_MyInfoPrint
                                        ' always uses company info. Style_DenpyoPrint has an empty
                                        ' branch, so the read name is kept. Style_DenpyoMyInfo
                                        ' falls back to company info only when the read name is
                                        ' empty.
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_NoPrint
                                                StrVal_DataValue = Nothing
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_MyInfoPrint
                                                StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_DenpyoPrint
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_DenpyoMyInfo
                                                If (String.IsNullOrEmpty(StrVal_DataValue)) Then
                                                    StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With
                                ' Management-table style prefers company info and uses the read
                                ' name only when that comes back empty, which is the reverse
                                ' priority of STYLE_ReadData below.
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With ClsPub_Table.MyCompanyInfo
                                        StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(StrVal_DataValue) Then
                                            StrVal_DataValue = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With
                                ' Read-data style prefers the name from the slip and falls back to
                                ' company info when that name is empty.
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    StrVal_DataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(StrVal_DataValue) Then
                                        With ClsPub_Table.MyCompanyInfo
                                            StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select
                            ' When BlnPub_SampleProgram is False and the call is not a preview,
                            ' every name chosen above is replaced by a fixed three-line sample
                            ' text joined with CR/LF.
                            If (BlnPub_SampleProgram = False) Then
                                If (.Bln_Preview = False) Then
                                    StrVal_DataValue = "見本商事㈱" & vbCrLf & "東京都架空区見本町1-2-3" & vbCrLf & "電話 (000)000-0000"
                                End If
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_BunruiCodeA
                            StrVal_DataValue = .Cls_HeaderData.Str_BunruiCodeA
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_BunruiCodeB
                            StrVal_DataValue = .Cls_HeaderData.Str_BunruiCodeB
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_YMD
                            Dim DateLoc_Value As Date
                            ' Slip date from the header; when sample data is requested, the
                            ' current time is used instead.
                            DateLoc_Value = .Cls_HeaderData.Date_Day01
                            If (.Bln_SampleDataSet = True) Then
                                DateLoc_Value = Now
                            End If
                            ' A per-item format from the layout entry is used only when the
                            ' day-change flag is on and the format string is non-empty. Otherwise
                            ' the default two-digit year, month and day format, separated by
                            ' spaces, is used.
                            If (.Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso _
                                String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                StrVal_DataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLoc_Value, True)
                            Else
                                StrVal_DataValue = .OneDate.GetDay_DateFormat("yy MM dd", DateLoc_Value, True)
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            StrVal_DataValue = .Cls_HeaderData.Str_AitesakiDenpyouNo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            '商品ＣＤ
                            .Bln_NotDataSet = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                If String.IsNullOrEmpty(.Cls_MeisaiData(IntLoc_Cnt).Str_Goods_LinkNo) Then
                                    .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(IntLoc_Cnt).Str_Goods_LinkNo,
                                                                                                        CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_HinName
                            .Bln_NotDataSet = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_HinName
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            .Bln_NotDataSet = True
                            ' Numeric columns set BlnCls_CutKanma on the shared print info, and
                            ' only cost unit price also sets BlnCls_CutDesimalMark. These flags
                            ' stay on the print info object after the call.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_Suu
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_Hikiai
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                ' The raw cost unit price is written and then overwritten with the
                                ' result of SetDecimal, which receives the value, 2 and the
                                ' calculation info's zero-style setting. Cls_CalcInfo must
                                ' therefore be set for this item.
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_GenkaTanka
                                '７．０．０追加
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntLoc_Cnt), 2, ClsRef_ValueInfo.Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_GenkaKin
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_BaikaTanka
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_BaikaKin
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True
                            For IntLoc_Cnt As Integer = 0 To IntLoc_Max
                                .Cls_PrintInfo.StrCls_Data(IntLoc_Cnt) = .Cls_MeisaiData(IntLoc_Cnt).Str_Bikou
                            Next
                        ' Footer totals come from the header record as single strings, not from
                        ' summing the detail rows.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                            StrVal_DataValue = .Cls_HeaderData.Str_Tekiyo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrVal_DataValue = .Cls_HeaderData.Str_TotalSuu
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrVal_DataValue = .Cls_HeaderData.Str_TotalGenka
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrVal_DataValue = .Cls_HeaderData.Str_TotalBaika
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' Own slip number passes through GetJisyaDenpyouNo instead of being
                            ' printed as stored.
                            StrVal_DataValue = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Dim DateLoc_Value As Date
                            ' Billing date follows the same sample-date and per-item-format rules
                            ' as Header_YMD, but its default format is a four-digit year with
                            ' slashes.
                            DateLoc_Value = .Cls_HeaderData.Date_SeikyuDay
                            If (.Bln_SampleDataSet = True) Then
                                DateLoc_Value = Now
                            End If
                            If (.Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso _
                                String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                StrVal_DataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLoc_Value, True)
                            Else
                                StrVal_DataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DateLoc_Value, True)
                            End If
                        ' Any index outside the enum sets Bln_Exit, which callers can use to stop
                        ' iterating.
                        Case Else
                            .Bln_Exit = True
                    End Select
                End With
            Catch ex As Exception

            Finally

            End Try
            ' Exceptions are caught without logging, so a failure partway through returns whatever
            ' value had been set, possibly after some rows were already written.
            Return StrVal_DataValue
        End Function

        ''' <summary>
        ''' データテーブルに項目をセットした時に呼ばれる関数
        ''' </summary>
        ''' <param name="ClsRef_PPI"></param>
        ''' <param name="IntVal_DenpyouStyle"></param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.CYRIBEX_P_LayoutInfo, _
                                       ByVal IntVal_DenpyouStyle As Integer)
            Try
                Dim IntLoc_Cnt As Integer
                ' The parameter is ByRef, so a layout created here is handed back to the caller.
                If (ClsRef_PPI Is Nothing) Then
                    ClsRef_PPI = New CYRIBEXPrinterPrintInfo.CYRIBEX_P_LayoutInfo
                End If
                ' Copies the style number saved by Init_DenpyouStyleNo; if that call has not been
                ' made, the layout number is 0.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo

                ' Records the slip style on the shared item info before the entries are built.
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                ' ReDim with MaxIndex (25) gives 26 fresh entries, one per enum value, and
                ' discards any existing entries.
                ReDim ClsRef_PPI.EntryItems(CYRIBEX_UriageDenpyou_Data_PrintState_Index.MaxIndex)
                For IntLoc_Cnt = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Set_Item fills each entry by index in order. The first False stops the loop,
                    ' and later entries stay as ReDim left them.
                    If (Set_Item(IntLoc_Cnt, ClsRef_PPI.EntryItems(IntLoc_Cnt)) = False) Then
                        Exit Sub
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' 読み込んだ伝票や項目定義を一括で初期化
        ''' </summary>
        ''' <param name="IntVal_StyleNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' BlnLoc_Ret stays True unless creating the folder throws, in which case False is
            ' returned.
            Dim BlnLoc_Ret As Boolean = True
            Try
                ' The style number is updated on every call, even when the folder step below is
                ' skipped.
                IntCls_StyleNo = IntVal_StyleNo
                ' The flag makes the folder suffix be appended only once per item-info object,
                ' because repeating it would keep lengthening the path.
                If (Cls_Item.BlnCls_InitDenpyouStyleNo = False) Then
                    With Cls_Item.Cls_PrinterInfo
                        ' The path becomes the current folder plus the platform separator,
                        ' StrPub_DenpyouStyleFolderName and the style number. For style 3 it ends
                        ' in the folder name followed by "3".
                        .InformationFolder = .InformationFolder & System.IO.Path.DirectorySeparatorChar & _
                            StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                        Using ClsLoc_File As New CYRIBEXFile
                            With ClsLoc_File
                                .CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                            End With
                        End Using
                    End With
                    ' Set only after CreateFolder returns; if an exception is thrown first, the
                    ' flag stays False.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                BlnLoc_Ret = False
            End Try
            Return BlnLoc_Ret
        End Function

        ''' <summary>
        ''' グループNoを取得する
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            Dim BlnLoc_Ret As Boolean = False
            Try
                ' Delegates to the item info with the Type C group style; an exception gives
                ' False.
                BlnLoc_Ret = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, CYRIBEXSystemTable.CYRIBEXCustomerGroup_Info.CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeCInfo)
            Catch ex As Exception
            End Try
            Return BlnLoc_Ret
        End Function

        ''' <summary>
        ''' グループ情報をセットする
        ''' </summary>
        ''' <param name="ClsVal_GroupInfo"></param>
        ''' <remarks></remarks>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As CYRIBEXSystemTable.CYRIBEXCustomerGroupItem_Info)
            Try
                ' Replaces the group item stored on the shared item info, which later lookups for
                ' this slip read.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Parameter bag for one GetDataValue call. The caller fills the header, detail rows,
        ''' layout, print info, date helper and options, and reads back Bln_Exit, Bln_NotDataSet and
        ''' any per-row data.
        ''' </summary>
        Private Class CYRIBEX_DATA_VALUE_INFO
            Friend Bln_Exit As Boolean
            Friend Bln_NotDataSet As Boolean

            Friend Int_ItemIndex As CYRIBEX_UriageDenpyou_Data_PrintState_Index

            Friend Cls_HeaderData As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeC_Info
            Friend Cls_MeisaiData() As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_TypeC_Info

            Friend Cls_PPI As CYRIBEXPrinterPrintInfo.CYRIBEX_P_LayoutInfo
            Friend Bln_SampleDataSet As Boolean

            Friend Bln_Preview As Boolean

            Friend Int_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE

            Friend Int_MyIndex As CYRIBEX_DenpyoDataInfo.CYRIBEX_EXCLUSIVE_DENPYOU_STYLE_NO

            Friend Cls_CalcInfo As CYRIBEXSystemTable.CYRIBEXCalcPrintInfo

            Friend Cls_PrintInfo As CYRIBEXOneItemPrintInfo
            Friend OneDate As CYRIBEXDate
            ''' <summary>
            ''' Cls_PrintInfo and OneDate start as Nothing. Detail and date items need them
            ''' assigned, or GetDataValue hits a null reference, swallows it and returns Nothing.
            ''' </summary>
            Public Sub New()
                Me.Bln_Exit = False
                Me.Bln_NotDataSet = False
                Me.Int_ItemIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                Me.Cls_PrintInfo = Nothing

                Me.OneDate = Nothing
            End Sub
        End Class
#End Region

        Public Function GetSampleData(ByVal IntVal_HeaderStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE, _
                                      ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            Dim StrLoc_Value As String = Nothing
            Try
                Select Case IntVal_HeaderStyle
                    Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    Case Else
                End Select
            Catch ex As Exception
            End Try
            Return StrLoc_Value
        End Function
    End Class

    ''' <summary>
    ''' Type E出力クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CYRIBEXUriage_TypeE
        Implements IDisposable

        Private Const StrCstCls_MyName As String = "TypeE"

        Private Cls_Item As CYRIBEXUriageItemInfo = Nothing
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou = Nothing

        Private IntCls_StyleNo As Integer = 0

#Region "クラスのコンストラクタ、デストラクタ"
        Public Sub New()
            Try
                ' The item info is built with the Type E style, header kind and class name
                ' constant. If construction throws, the exception is swallowed and the fields stay
                ' Nothing, so later property calls would fail.
                Cls_Item = New CYRIBEXUriageItemInfo(CYRIBEXUriage_D_Style.Style_D_TypeE, CYRIBEX_DenpyoDataInfo.CYRIBEX_DENPYOU_HEADER_KIND.D_Type_E, StrCstCls_MyName)
                Cls_UriageDenpyou = New CYRIBEXUriageDenpyou
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Disposes the item info and clears both references, so a second call skips the work. The
        ''' slip object is only released, not disposed.
        ''' </summary>
        Public Overridable Overloads Sub Dispose() Implements System.IDisposable.Dispose
            Try
                If (Cls_Item Is Nothing = False) Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                If (Cls_UriageDenpyou Is Nothing = False) Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub
#End Region

        ''' <summary>
        ''' グループ番号を取得/設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GroupNo() As Integer
            Get
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal Value As Integer)
                ' The number and the group item looked up from the shared customer group table are
                ' set together. The getter returns only the stored number and does not look the
                ' group up again.
                Cls_Item.IntCls_GroupNo = Value
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(Value)
            End Set
        End Property

        ''' <summary>
        ''' 印刷情報情報ファイル名を取得/設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterInformationFolder() As String
            Get
                ' Reads and writes go directly to the item info's printer info, so the value is
                ' shared with anything else holding that item info.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal Value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = Value
            End Set
        End Property

        ''' <summary>
        ''' 伝票読み込み情報情報ファイル名を取得/設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                ' Forwards to the read-structure info's standard folder on the shared item info.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal Value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = Value
            End Set
        End Property

        ''' <summary>
        ''' ステートの最大数を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' A fixed 34, not derived from any enum in this file; the Type C enum above has a
                ' MaxIndex of 25.
                Return 34
            End Get
        End Property

    End Class

End Class
