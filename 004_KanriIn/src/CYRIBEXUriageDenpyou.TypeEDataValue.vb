' Turns one sales slip of the E layout into the text printed on an invoice, one print item at a
' time. Init_DenpyouStyleNo is meant to run first: it stores the style number and, once per item
' set, creates the style's folder under the printer information folder. Init_Item then sizes the
' layout's entry list from the item index enum and fills each entry. During printing, a
' CYRIBEX_DATA_VALUE_INFO carries the header, detail rows, layout and output target into
' GetDataValue. Header, footer and other items come back as a string, while detail items are
' written row by row straight into the print info. A second nested class holds the item settings
' and folder paths for the sports slip style.
Option Explicit On
Option Strict On

Imports SyneLin.CYRIBEX_DenpyoDataInfo

Partial Public Class CYRIBEXUriageDenpyou
    Implements ICloneable

#Region "売上伝票データから請求書の印字項目を抜き出すクラスまとめ"


    Partial Public Class CYRIBEXUriage_TypeE
        Implements IDisposable

        ''' <summary>
        ''' 伝票スタイルNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum CYRIBEX_DenpyouStyleNo
            ''' <summary>
            ''' Only one slip style exists here, and its value is 0.
            ''' </summary>
            D_Type_E = 0
        End Enum

#Region "各伝票スタイル毎に企業側で設定で来る項目のインデックス"
        ''' <summary>
        ''' 伝票スタイル取得関数用、請求書設定可能項目インデックスリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum CYRIBEX_UriageDenpyou_Data_PrintState_Index
            '######################################
            'ヘッダー部分
            '######################################
            HeaderInfo = 0

            ''' <summary>得意先NO</summary>
            Header_TokuisakiNo

            ''' <summary>得意先名</summary>
            Header_TokuisakiName

            ''' <summary>納品エリア</summary>
            Header_NouhinArea

            ''' <summary>取引先コード（リンクNo）</summary>
            Header_TorihikisakiCode

            ''' <summary>出荷日</summary>
            Header_SyukkaDay

            ''' <summary>取引先</summary>
            Header_Torihikisaki

            ''' <summary>請求月</summary>
            Header_SeikyuMonth

            ''' <summary>発注者名</summary>
            Header_OderName

            ''' <summary>発注者NO</summary>
            Header_OderNo

            ''' <summary>納品区分</summary>
            Header_NouhinKbn

            ''' <summary>発注店コード</summary>
            Header_OderShopCode

            ''' <summary>発注店名</summary>
            Header_OderShopName

            ''' <summary>伝票番号</summary>
            Header_DenpyouNo

            ''' <summary>CD</summary>
            Header_CD

            '######################################
            '明細部分
            '######################################
            MeisaiInfo

            ''' <summary>☆明細部分は明細行インデックスでアクセスしない為、
            ''' 　　　　最初の明細赤字見出しに対応する明細行インデックスは０になる
            ''' 　　　　その為、MeisaiInfoの位置でアイテムをスキップする必要が有る</summary>
            ''' <remarks></remarks>

            ''' <summary>商品番号</summary>
            Meisai_GoodsNo

            ''' <summary>発注番号</summary>
            Meisai_OderNo

            ''' <summary>商品コード</summary>
            Meisai_GoodsCode

            ''' <summary>商品名</summary>
            Meisai_GoodsName

            ''' <summary>型番</summary>
            Meisai_KataBan

            ''' <summary>数量</summary>
            Meisai_Suu

            ''' <summary>単価</summary>
            Meisai_Tanka

            ''' <summary>金額</summary>
            Meisai_Kin

            ''' <summary>明細チェック</summary>
            Meisai_MeisaiCheck

            ''' <summary>摘要</summary>
            Meisai_MeisaiTekiyo

            '######################################
            '集計部分
            '######################################
            FooterInfo

            ''' <summary>摘要</summary>
            Footer_Tekiyo

            ''' <summary>合計数量</summary>
            Footer_TotalSuu

            ''' <summary>合計金額</summary>
            Footer_TotalKin

            ''' <summary>受領確認者コード</summary>
            Footer_JyuryoKakuninCode

            ''' <summary>受領確認者名</summary>
            Footer_JyuryoKakuninName

            '######################################
            'その他
            '######################################
            OtherInfo

            ''' <summary>自社伝票番号</summary>
            Other_JisyaDenpyouNo

            ''' <summary>請求日</summary>
            Other_SeikyuDay

            ''' <summary>
            ''' StartIndex and MaxIndex are aliases, not new items, and they do not move the
            ''' numbering. HeaderInfo is 0 and the numbering runs through Other_SeikyuDay, which is
            ''' 34, so MaxIndex is 34 and an array dimensioned with it holds 35 entries, one per
            ''' item including the four section markers.
            ''' </summary>
            StartIndex = HeaderInfo
            MaxIndex = Other_SeikyuDay
        End Enum
#End Region

#Region "印字データ取得処理"
        ''' <summary>
        ''' 項目インデックスに対応する印字データを返す
        ''' （明細項目は印字情報クラスに直接セットする）
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As CYRIBEX_DATA_VALUE_INFO) As String
            ' Stays Nothing for the section markers, for detail items, for unmatched name styles
            ' and when an exception occurs before any assignment.
            Dim StrRtn As String = Nothing
            Try
                With ClsRef_ValueInfo
                    ' Both flags are reset on every call, so a flag set for the previous item
                    ' never carries over to the next one.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Computed once per call, before the dispatch, so it is evaluated even for
                    ' header items that do not use it. Each detail branch below loops from 0 to
                    ' this value inclusive. If it comes back below zero, no rows are written.
                    Dim IntMeisaiMaxIndex As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    ' The four section markers fall into empty branches, which return Nothing with
                    ' Bln_Exit still False, so a caller looping over indices just moves on. Only
                    ' an index outside the enum reaches Case Else.
                    Select Case .Int_ItemIndex
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                            '見出し項目の開始位置

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The customer number is not read directly from the header. It is
                            ' looked up from the customer link number against the customer common
                            ' table.
                            StrRtn = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            StrRtn = .Cls_HeaderData.Str_TokuisakiName

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NouhinArea
                            StrRtn = .Cls_HeaderData.Str_NouhinArea

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            StrRtn = .Cls_HeaderData.Str_TorihikisakiCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_SyukkaDay
                            ' In sample mode the current time replaces the slip's shipping date,
                            ' so previews show a valid date even with empty data.
                            Dim DateLocal_SyukkaDay As DateTime = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet = True Then
                                DateLocal_SyukkaDay = Now
                            End If
                            ' A per-item format from the layout entry is used only when the entry
                            ' has date conversion switched on and a non-empty format string.
                            ' Otherwise the fallback below gives a two-digit year, month and day
                            ' separated by spaces.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                StrRtn = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLocal_SyukkaDay, True)
                            Else
                                StrRtn = .OneDate.GetDay_DateFormat("yy MM dd", DateLocal_SyukkaDay, True)
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki
                            ' The name style decides where the trading partner name comes from.
                            ' Any style not listed here leaves the result Nothing.
                            Select Case .Int_CustomerNameStyle
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    ' Unknown style: start from the name on the slip, then let
                                    ' this company's print style for the entry at Int_MyIndex
                                    ' override or keep it.
                                    StrRtn = .Cls_HeaderData.Str_TorihikisakiName
                                    ' The inner With replaces the outer one, so fields of the
                                    ' value info have to be reached through ClsRef_ValueInfo
                                    ' explicitly inside this block.
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_NoPrint
                                                ' The no-print style blanks the name even if the
                                                ' slip carried one.
                                                StrRtn = Nothing
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_MyInfoPrint
                                                StrRtn = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_DenpyoPrint
                                                '伝票の取引先名をそのまま印字
                                            Case CYRIBEXSystemTable.CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_DenpyoMyInfo
                                                ' Combined style: the slip name wins, and company
                                                ' information is used only when the slip name is
                                                ' empty.
                                                If String.IsNullOrEmpty(StrRtn) Then
                                                    StrRtn = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With

                                ' Management-table style reverses the order: company information
                                ' first, then the slip name when that comes back empty.
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        StrRtn = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(StrRtn) Then
                                            ' The outer With is hidden by the inner one here,
                                            ' hence the explicit ClsRef_ValueInfo reference.
                                            StrRtn = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With

                                ' Read-data style: the slip name first, then company information
                                ' only when the slip name is empty.
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    StrRtn = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(StrRtn) Then
                                        With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                            StrRtn = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select

                            If Not Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram AndAlso Not .Bln_Preview Then
                                StrRtn = "見本システム㈱" & vbCrLf & "見本県見本郡見本町1-1" & vbCrLf & "電話 (000)000-0000"
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_SeikyuMonth
                            StrRtn = .Cls_HeaderData.Str_SeikyuMonth

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OderName
                            StrRtn = .Cls_HeaderData.Str_OderName

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OderNo
                            StrRtn = .Cls_HeaderData.Str_OderNo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NouhinKbn
                            StrRtn = .Cls_HeaderData.Str_NouhinKbn

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OderShopCode
                            StrRtn = .Cls_HeaderData.Str_OderShopCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OderShopName
                            StrRtn = .Cls_HeaderData.Str_OderShopName

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            ' The slip number printed is the partner's slip number, not this
                            ' company's own number, which is handled under Other_JisyaDenpyouNo.
                            StrRtn = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_CD
                            StrRtn = .Cls_HeaderData.Str_CD

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                            '明細項目の開始位置

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' Detail items return Nothing and fill Cls_PrintInfo.StrCls_Data
                            ' directly. Each row goes into the element with the same row index, so
                            ' that array and Cls_MeisaiData must both reach IntMeisaiMaxIndex.
                            .Bln_NotDataSet = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                ' A row without a goods link number prints the number as it was
                                ' read from the slip. A linked row prints the code looked up in
                                ' the goods common table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(IntLoopCnt).Str_Goods_LinkNo) Then
                                    .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(IntLoopCnt).Str_Goods_LinkNo, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_OderNo
                            .Bln_NotDataSet = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_OderNo
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode
                            .Bln_NotDataSet = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_GoodsCode
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            .Bln_NotDataSet = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_GoodsName
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_KataBan
                            .Bln_NotDataSet = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_KataBan
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            .Bln_NotDataSet = True
                            ' The comma flag is set on the shared print info and is never cleared
                            ' in this method, so it stays set for whatever that object prints
                            ' next.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_Suu
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Tanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The unit price sets both the comma flag and the decimal point flag
                            ' before writing its rows.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_Tanka
                                ' The raw unit price is copied first and then replaced by
                                ' SetDecimal's result. It is called with 2 and the zero-handling
                                ' style taken from the calculation settings.
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntLoopCnt), 2, ClsRef_ValueInfo.Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Kin
                            .Bln_NotDataSet = True
                            ' Amounts set only the comma flag, with no decimal handling, unlike
                            ' the unit price above.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_Kin
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiCheck
                            .Bln_NotDataSet = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_MeisaiCheck
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiTekiyo
                            .Bln_NotDataSet = True
                            For IntLoopCnt As Integer = 0 To IntMeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoopCnt) = .Cls_MeisaiData(IntLoopCnt).Str_Tekiyo
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo
                            '集計項目の開始位置

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                            ' The footer remark comes from the header record, not from the detail
                            ' rows.
                            StrRtn = .Cls_HeaderData.Str_Tekiyo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            ' Totals are returned as a single string, unlike the per-row detail
                            ' quantities, but they set the same comma flag on the print info.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn = .Cls_HeaderData.Str_TotalSuu

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn = .Cls_HeaderData.Str_TotalKin

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_JyuryoKakuninCode
                            StrRtn = .Cls_HeaderData.Str_JuryoukakuninCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_JyuryoKakuninName
                            StrRtn = .Cls_HeaderData.Str_JuryoukakuninName

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo
                            'その他項目の開始位置

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' This company's own slip number goes through GetJisyaDenpyouNo rather
                            ' than being printed as stored.
                            StrRtn = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            ' Same date handling as the shipping date: sample mode uses the
                            ' current time, and the layout entry's format is used when it is
                            ' enabled and non-empty.
                            Dim DateLocal_SeikyuDay As DateTime = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet = True Then
                                DateLocal_SeikyuDay = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                StrRtn = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLocal_SeikyuDay, True)
                            Else
                                ' The billing date falls back to a four-digit year with slashes,
                                ' while the shipping date uses a two-digit year with spaces.
                                StrRtn = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DateLocal_SeikyuDay, True)
                            End If

                        ' An index beyond Other_SeikyuDay lands here and sets Bln_Exit, which is
                        ' the value info's signal for the caller's loop to stop.
                        Case Else
                            '項目が無ければループを中断
                            .Bln_Exit = True
                    End Select
                End With
            Catch ex As Exception
            Finally
            End Try
            ' An exception in any branch is swallowed, and whatever StrRtn held at that point is
            ' returned.
            Return StrRtn
        End Function
#End Region

#Region "印字設定初期化処理（必ず処理する必要あり）"
        ''' <summary>
        ''' 印字設定初期化処理
        ''' 【利用方法】
        ''' ・必ず処理する必要あり
        ''' </summary>
        ''' <param name="ClsRef_PPI"></param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.CYRIBEX_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            ' Any exception is swallowed, so a failure can leave the entry list sized but only
            ' partly filled.
            Try
                ' The parameter is ByRef, so when the caller passes Nothing, it gets back the
                ' layout created here.
                If (ClsRef_PPI Is Nothing) = True Then
                    ClsRef_PPI = New CYRIBEXPrinterPrintInfo.CYRIBEX_P_LayoutInfo
                End If
                ' Copies the style number that Init_DenpyouStyleNo stored, so that call has to
                ' come first for the layout number to be meaningful.
                ClsRef_PPI.Int_LayoutNo = Me.IntCls_StyleNo
                Me.Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                ' Sized with MaxIndex, which is 34, so the list has 35 entries and each enum value
                ' indexes its own entry. GetDataValue reads date formats from these same entries
                ' using Int_ItemIndex.
                ReDim ClsRef_PPI.EntryItems(CInt(CYRIBEX_UriageDenpyou_Data_PrintState_Index.MaxIndex))

                Dim IntLoopCnt As Integer

                For IntLoopCnt = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Filling stops at the first entry that Set_Item rejects. Later entries keep
                    ' whatever value the ReDim left them.
                    If Set_Item(IntLoopCnt, ClsRef_PPI.EntryItems(IntLoopCnt)) = False Then
                        Exit For
                    End If
                Next

            Catch ex As Exception
            Finally
            End Try
        End Sub
#End Region

#Region "伝票スタイル初期化処理"
        ''' <summary>
        ''' 伝票スタイル初期化処理
        ''' </summary>
        ''' <param name="IntVal_StyleNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            Dim blnRtn As Boolean = True
            Try

                ' The style number is updated on every call, even when the guard below returns
                ' early.
                Me.IntCls_StyleNo = IntVal_StyleNo

                '■既に伝票スタイル初期化処理されていたら再度処理をしない
                If (Me.Cls_Item.BlnCls_InitDenpyouStyleNo = True) Then
                    ' The folder path is extended with += below, so running that step twice would
                    ' append the style subfolder a second time. The flag keeps it to once per item
                    ' set.
                    Return True
                End If

                '現在のスタイルの印字方法基本情報を保存しているフォルダ
                Cls_Item.Cls_PrinterInfo.InformationFolder += System.IO.Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString

                ' The file helper is scoped with Using so that it is disposed right after the
                ' folder is created.
                Using ClsLocal_File As New CYRIBEXFile
                    'フォルダがなければ作成
                    Call ClsLocal_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                End Using
                ' The flag is set only after the folder step has finished, so an exception leaves
                ' it False and the method returns False.
                Cls_Item.BlnCls_InitDenpyouStyleNo = True
            Catch ex As Exception
                blnRtn = False
            End Try
            ' blnRtn becomes False only when an exception is caught above.
            Return blnRtn
        End Function
#End Region


#Region "グループ情報取得処理（得意先コード必要）"
        ''' <summary>
        ''' グループ情報取得処理（得意先コード必要）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            ' Starts False, so an exception inside the lookup reports that no group was found.
            Dim blnRtn As Boolean = False
            Try
                'グループ情報取得処理
                blnRtn = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, CYRIBEXSystemTable.CYRIBEXCustomerGroup_Info.CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeEInfo)
            Catch ex As Exception
            End Try
            Return blnRtn
        End Function

        ''' <summary>
        ''' Replaces the group item info on the item settings. Any exception is swallowed.
        ''' </summary>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As CYRIBEXSystemTable.CYRIBEXCustomerGroupItem_Info)
            Try
                Me.Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region "印字区分データ(サンプル時のデータ取得など)を返す"
        ''' <summary>
        ''' 印字区分データ(サンプル時のデータ取得など)を返す
        ''' </summary>
        ''' <param name="IntVal_HeaderStyle">「受注・売上」「見出し」「明細」など</param>
        ''' <param name="IntVal_HeaderStyleCtrlIndex">取得したい設定項目のインデックス</param>
        ''' <remarks></remarks>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As CYRIBEX_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            ' The function name serves as the return variable. Starting it at Nothing means any
            ' unmatched style, or an exception, returns Nothing.
            GetSampleData = Nothing
            Try
                Select Case IntVal_HeaderStyle
                    Case CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        '見出し項目
                    Case CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        '集計項目
                    Case CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        '明細項目
                End Select
            Catch ex As Exception
                '処理なし
            Finally
            End Try
        End Function
#End Region


        ''' <summary>
        ''' 各データを返す関数内で一時的に利用する構造体
        ''' </summary>
        ''' <remarks></remarks>
        Private Class CYRIBEX_DATA_VALUE_INFO
            ''' <summary>ループを中断するかを判別する為のデータ</summary>
            Friend Bln_Exit As Boolean
            ''' <summary>
            ''' データがセットされていない場合がある項目Indexの場合、
            ''' 印字データが無い事を知らせる為に利用する
            ''' （CYRIBEX_PrintData_Seikyu.Int_MeisaiRowIndexExceptionの設定をする必要があるため利用）
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_NotDataSet As Boolean
            ''' <summary>現在印字しようとしてるデータの項目（インデックス）</summary>
            ''' <remarks></remarks>
            Friend Int_ItemIndex As CYRIBEX_UriageDenpyou_Data_PrintState_Index

            ''' <summary>売上見出しデータ</summary>
            ''' <remarks></remarks>
            Friend Cls_HeaderData As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeE_Info
            ''' <summary>売上明細データ</summary>
            ''' <remarks></remarks>
            Friend Cls_MeisaiData() As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_TypeE_Info
            ''' <summary>
            ''' Layout whose EntryItems, indexed by Int_ItemIndex, supply the per-item date
            ''' conversion switch and format.
            ''' </summary>
            Friend Cls_PPI As CYRIBEXPrinterPrintInfo.CYRIBEX_P_LayoutInfo

            ''' <summary>
            ''' When True, both date items print the current time instead of the stored dates.
            ''' </summary>
            Friend Bln_SampleDataSet As Boolean
            ''' <summary>
            ''' Read when the trading partner name is chosen.
            ''' </summary>
            Friend Bln_Preview As Boolean
            ''' <summary>
            ''' Selects the source order for the trading partner name: slip first, company
            ''' information first, or the company print style rule.
            ''' </summary>
            Friend Int_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE
            ''' <summary>
            ''' Index into this company's name entries, used whenever company information is printed
            ''' as the trading partner.
            ''' </summary>
            Friend Int_MyIndex As CYRIBEX_DenpyoDataInfo.CYRIBEX_EXCLUSIVE_DENPYOU_STYLE_NO
            ''' <summary>
            ''' Supplies the zero-handling style passed to SetDecimal for unit prices.
            ''' </summary>
            Friend Cls_CalcInfo As CYRIBEXSystemTable.CYRIBEXCalcPrintInfo
            ''' <summary>
            ''' Receives the detail rows and the comma and decimal flags. It is also passed to
            ''' GetMeisaiGyouMaxIndex on every GetDataValue call.
            ''' </summary>
            Friend Cls_PrintInfo As CYRIBEXOneItemPrintInfo
            ''' <summary>
            ''' Date formatter used for the shipping and billing dates.
            ''' </summary>
            Friend OneDate As CYRIBEXDate
            ''' <summary>
            ''' The print info and the date formatter start as Nothing, and the header and detail
            ''' fields are never assigned here. The caller has to set them before GetDataValue,
            ''' which reaches the print info on every call.
            ''' </summary>
            Public Sub New()
                MyBase.New()
                Bln_Exit = False
                Bln_NotDataSet = False
                Int_ItemIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                Bln_SampleDataSet = False
                Bln_Preview = False
                Cls_PrintInfo = Nothing
                OneDate = Nothing
            End Sub
        End Class

    End Class


    ''' <summary>
    ''' 見積請求書のデータから印字項目を抜き出すクラス
    ''' スポーツ伝票印刷バージョン
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CYRIBEXUriage_Sport
        Implements IDisposable

        ''' <summary>
        ''' このクラスで処理したい伝票スタイルを判別する為のデータ
        ''' </summary>
        ''' <remarks></remarks>
        Private Const StrCstCls_MyName As String = "Sport"

        ''' <summary>
        ''' 印字項目クラス
        ''' </summary>
        ''' <remarks></remarks>
        Private Cls_Item As CYRIBEXUriageItemInfo = Nothing
        ''' <summary>
        ''' 売上伝票クラス
        ''' </summary>
        ''' <remarks></remarks>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou = Nothing
        ''' <summary>
        ''' 現在利用している伝票スタイルNo
        ''' </summary>
        ''' <remarks></remarks>
        Private IntCls_StyleNo As Integer = 0

        ''' <summary>
        ''' Any exception during construction is swallowed, which can leave either field Nothing and
        ''' makes the later members fail on first use.
        ''' </summary>
        Public Sub New()
            Try


                ' The item settings are created with the sports slip style, the sports header kind
                ' and the class's own name constant. That name is what tells this class's slip
                ' style apart.
                Me.Cls_Item = New CYRIBEXUriageItemInfo(CYRIBEXUriageDenpyou.CYRIBEXUriage_D_Style.Style_D_Sport, CYRIBEX_DENPYOU_HEADER_KIND.D_Sports, StrCstCls_MyName)
                Me.Cls_UriageDenpyou = New CYRIBEXUriageDenpyou

            Catch ex As Exception

            End Try
        End Sub

#Region "Dispose処理と関連する必要な関数"

#Region "Dispose処理"
        ''' <summary>
        ''' The item settings are disposed and released. The slip object is only released, not
        ''' disposed. Both references are set to Nothing after the null checks, so a second call
        ''' does nothing.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                If (Cls_Item Is Nothing) = False Then
                    Call Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If (Cls_UriageDenpyou Is Nothing) = False Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub
#End Region

#End Region


        ''' <summary>
        ''' グループNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GroupNo() As Integer
            Get
                ' Reads the group number stored on the item settings, so it returns nothing useful
                ' if construction failed.
                Return Me.Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                ' The setter keeps the number and the cached group item in step by indexing the
                ' shared customer group table with the new value. The setter has no Try, so an
                ' exception from that indexing reaches the caller.
                Me.Cls_Item.IntCls_GroupNo = value
                Me.Cls_Item.Cls_GroupItem = Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property

        ''' <summary>
        ''' Setting this replaces the whole printer information path on the item settings.
        ''' </summary>
        Public Property PrinterInformationFolder() As String
            Get
                Return Me.Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                Me.Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        ''' <summary>
        ''' Base folder for the slip reading structure information, stored on the item settings.
        ''' </summary>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                Return Me.Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Me.Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        ''' <summary>各伝票スタイルが管理する明細でのインデックスの数を返す</summary>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' Returns a fixed literal rather than counting the members of an enum.
                Return 41
            End Get
        End Property

    End Class

#End Region

End Class
