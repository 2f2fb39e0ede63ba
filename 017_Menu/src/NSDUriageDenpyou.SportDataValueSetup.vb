' Builds the print text for sales slips in two template classes: a Sport class that turns each
' printable item of its enum into text from slip header and detail records, and a Turnaround class
' that holds item and slip helpers behind properties. For Sport, Init_DenpyouStyleNo records the
' style number and extends the printer information folder once. Init_Item then picks layout 601 or
' 602 from that style and builds one layout entry per enum value from 0 to MaxIndex. GetDataValue
' works on a CYRIBEX_DATA_VALUE_INFO passed by reference: header, footer and other items come back
' as the return value, while detail items are written row by row into its Cls_PrintInfo and
' flagged with Bln_NotDataSet. The methods handle exceptions themselves and fall back to a default
' result, while the properties do not.
Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

#Region "伝票ひな形ごとのクラス - Sport"

    Partial Public Class NSDUriage_Sport : Implements System.IDisposable

        ''' <summary>
        ''' Per-template item state: it receives the slip style number, the group info and the
        ''' printer folder, and its BlnCls_InitDenpyouStyleNo flag guards the one-time folder setup.
        ''' </summary>
        Private Cls_Item As NSDUriageItemInfo '品目別アイテムクラス
        ''' <summary>
        ''' Source of the lookups GetDataValue relies on: code numbers from common tables, the
        ''' company name block, own slip numbers and the last detail row index.
        ''' </summary>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou '売上伝票クラス
        ''' <summary>
        ''' Written by Init_DenpyouStyleNo and read by Init_Item to pick the layout number; while it
        ''' still holds 0 (D_Sports1) the layout becomes 601.
        ''' </summary>
        Private IntCls_StyleNo As Integer 'スタイルＮｏ

        ''' <summary> 
        ''' スポーツ系のひな形 
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum CYRIBEX_DenpyouStyleNo


            ''' <summary>スポーツ１</summary>
            D_Sports1 = 0
            ''' <summary>スポーツ２</summary>
            D_Sports2 = 1
        End Enum

        ''' <summary>
        ''' 印字すべき項目
        ''' </summary>
        ''' <remarks>
        ''' 同じ項目が多数存在する場合には連番を追加
        ''' </remarks>
        Public Enum CYRIBEX_UriageDenpyou_Data_PrintState_Index
            ''' <summary>
            ''' Values are numbered from 0 in declaration order, so the four section markers sit at
            ''' 0, 9, 28 and 39, and each item's value is also its slot in the layout EntryItems
            ''' array.
            ''' </summary>
            HeaderInfo
            Header_TokuisakiNo '得意先№
            Header_TokuisakiName '得意先名
            Header_Field_A_Titol
            Header_Field_A
            Header_TorihikisakiCode
            Header_TorihikisakiName
            Header_YMD
            Header_DenpyouNo

            ''' <summary>
            ''' Detail items run from 10 (GoodsNo) to 27 (MeisaiBikou) and fill one value per detail
            ''' row rather than returning a single string.
            ''' </summary>
            MeisaiInfo
            Meisai_GoodsNo
            Meisai_GoodsName '品名
            Meisai_Hinban
            Meisai_Size1
            Meisai_Kikaku
            Meisai_Suu1
            Meisai_Size2
            Meisai_Suu2
            Meisai_Size3
            Meisai_Suu3
            Meisai_Size4
            Meisai_Suu4
            Meisai_TotalSuu
            Meisai_Unit '単位
            Meisai_Space
            Meisai_NonyuTanka '納入単価
            Meisai_Kin
            Meisai_MeisaiBikou

            ''' <summary>
            ''' Footer items 29 to 38 read totals and shipping fields from the header record, not
            ''' from detail rows.
            ''' </summary>
            FooterInfo
            Footer_OkuriaskiBikou '送り先備考
            Footer_UnsouHouhou '運送方法
            Footer_Field_D
            Footer_Syogakari '諸掛 - 特殊項目
            Footer_Kosuu '個数=合計数
            Footer_Untin '運賃
            Footer_UntinKbn '運賃区分
            Footer_TotalGoodsKin
            Footer_Tax '消費税
            Footer_TotalKin '合計


            ''' <summary>
            ''' Items after this marker are not printed slip fields but are still resolved by
            ''' GetDataValue: own slip number at 40 and billing date at 41.
            ''' </summary>
            OtherInfo '項目外分
            Other_JisyaDenpyouNo '自社伝票№
            Other_SeikyuDay '請求日付


            ''' <summary>
            ''' StartIndex and MaxIndex are aliases of 0 and 41, not new members, so Select Case
            ''' handles them as HeaderInfo and Other_SeikyuDay, and an array declared with upper
            ''' bound MaxIndex has 42 slots.
            ''' </summary>
            StartIndex = HeaderInfo
            MaxIndex = Other_SeikyuDay 'データ収集で使用するため追加。

        End Enum

        ''' <summary>
        ''' Resolves the single item chosen by Int_ItemIndex. Header, footer and other items come
        ''' back as the returned string. Detail items fill Cls_PrintInfo.StrCls_Data per row, return
        ''' Nothing and set Bln_NotDataSet. ByRef lets the caller read back the flags set here.
        ''' </summary>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As CYRIBEX_DATA_VALUE_INFO) As String

            Dim StrRtn_ResultStr As String = Nothing

            Try

                With ClsRef_ValueInfo

                    ' Both output flags are reset on each call, so a value object reused across
                    ' items does not carry the previous item's flags.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Upper bound of the detail rows to fill, computed on each call even for
                    ' header items. If it returns 2, rows 0, 1 and 2 are written; a value below 0
                    ' makes every detail loop run zero times.
                    Dim IntLast_MeisaiIndex As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    Select Case .Int_ItemIndex

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The customer link number is resolved through the customer common
                            ' table rather than printed as stored.
                            StrRtn_ResultStr = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            StrRtn_ResultStr = .Cls_HeaderData.Str_TokuisakiName

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Field_A_Titol
                            StrRtn_ResultStr = .Cls_HeaderData.Str_Title_Field_A

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Field_A
                            StrRtn_ResultStr = .Cls_HeaderData.Str_Contens_Field_A

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            StrRtn_ResultStr = .Cls_HeaderData.Str_TorihikisakiCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName

                            ' Chooses where the trading partner name comes from according to the
                            ' CSV name style: the header data, the own-company entry at
                            ' Int_MyIndex, or one of them falling back to the other when it is
                            ' empty.
                            Select Case .Int_CustomerNameStyle
                                Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    ' With an unknown style the header name is taken first, and
                                    ' the own-company print style below may keep, clear or replace
                                    ' it.
                                    StrRtn_ResultStr = .Cls_HeaderData.Str_TorihikisakiName

                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case CYRIBEXSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                ' Style_NoPrint blanks the name even when the header
                                                ' held one.
                                                StrRtn_ResultStr = Nothing

                                            Case CYRIBEXSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                StrRtn_ResultStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                            Case CYRIBEXSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                ' The own-company text fills in only when the header
                                                ' name taken above is null or empty; a non-empty
                                                ' header name wins.
                                                If String.IsNullOrEmpty(StrRtn_ResultStr) = True Then StrRtn_ResultStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                        End Select
                                    End With


                                Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        ' Management-table style prefers the own-company text and
                                        ' falls back to the header name when that text is null or
                                        ' empty.
                                        StrRtn_ResultStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(StrRtn_ResultStr) = True Then StrRtn_ResultStr = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                    End With


                                Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    ' Read-data style is the reverse of the management-table
                                    ' style: header name first, own-company text only when the
                                    ' header name is empty.
                                    StrRtn_ResultStr = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(StrRtn_ResultStr) = True Then
                                        With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                            StrRtn_ResultStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select

                            ' Runs after the style choice above and overrides it. When the
                            ' sample-program flag is False and this is not a preview, the result
                            ' becomes a fixed three-line block joined with vbNewLine, whatever
                            ' name was chosen.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then

                                If .Bln_Preview = False Then
                                    StrRtn_ResultStr = "見本商事㈱" & vbNewLine & _
                                                        "東京都港区見本町1-2-3" & vbNewLine & _
                                                        "電話 (03)0000-0000"
                                End If
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_YMD
                            ' The slip date defaults to Date_Day01; with Bln_SampleDataSet it is
                            ' replaced by the current time.
                            Dim DateNow As DateTime = .Cls_HeaderData.Date_Day01

                            If .Bln_SampleDataSet Then DateNow = Now

                            ' EntryItems is indexed by the item value, here 7, so Init_Item must
                            ' have built the array first. A custom format is used only when date
                            ' change is on and the format is non-empty; otherwise yyyy/MM/dd is
                            ' used.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso _
                                String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                StrRtn_ResultStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateNow, True)
                            Else
                                StrRtn_ResultStr = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DateNow, True)
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            StrRtn_ResultStr = .Cls_HeaderData.Str_AitesakiDenpyouNo


                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' Detail items set Bln_NotDataSet so the caller uses the per-row data
                            ' in Cls_PrintInfo; the return value stays Nothing.
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                ' A row with no goods link number prints its number as read. A row
                                ' with a link number prints the code resolved through the goods
                                ' common table instead of its read number.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(intIndex).Str_Goods_LinkNo) = True Then
                                    .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(intIndex) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(intIndex).Str_Goods_LinkNo, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_HinName
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Hinban
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_HinBan
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size1
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Size1
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Kikaku
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu1
                            .Bln_NotDataSet = True

                            ' Quantity, unit price and amount items set BlnCls_CutKanma on the
                            ' shared print info before filling rows; name, size, spec, unit, space
                            ' and remark items do not touch it here.
                            .Cls_PrintInfo.BlnCls_CutKanma = True


                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Suu1
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size2
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Size2
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu2
                            .Bln_NotDataSet = True

                            .Cls_PrintInfo.BlnCls_CutKanma = True


                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Suu2
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size3

                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Size3
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu3
                            .Bln_NotDataSet = True

                            .Cls_PrintInfo.BlnCls_CutKanma = True


                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Suu3
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size4
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Size4
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu4
                            .Bln_NotDataSet = True

                            .Cls_PrintInfo.BlnCls_CutKanma = True


                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Suu4
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TotalSuu
                            .Bln_NotDataSet = True

                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_TotalSuu
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Unit
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Space
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Space
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NonyuTanka
                            .Bln_NotDataSet = True

                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Tanka
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Kin
                            .Bln_NotDataSet = True


                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Kin
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True
                            For intIndex As Integer = 0 To IntLast_MeisaiIndex
                                .Cls_PrintInfo.StrCls_Data(intIndex) = .Cls_MeisaiData(intIndex).Str_Bikou
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_OkuriaskiBikou
                            StrRtn_ResultStr = .Cls_HeaderData.Str_OkuriBikou

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_UnsouHouhou
                            StrRtn_ResultStr = .Cls_HeaderData.Str_UnsouHouhou

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_D
                            StrRtn_ResultStr = .Cls_HeaderData.Str_Field_d

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Syogakari
                            StrRtn_ResultStr = .Cls_HeaderData.Str_Syogakari

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Kosuu
                            ' The footer count comes from the header's Str_TotalSuu, not from
                            ' summing detail rows here, and unlike the money totals it does not
                            ' set BlnCls_CutKanma.
                            StrRtn_ResultStr = .Cls_HeaderData.Str_TotalSuu

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Untin
                            StrRtn_ResultStr = .Cls_HeaderData.Str_Untin


                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_UntinKbn
                            StrRtn_ResultStr = .Cls_HeaderData.Str_UntinKbn


                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalGoodsKin

                            ' The three money totals set BlnCls_CutKanma and still return a single
                            ' string, unlike detail items, which fill per-row data.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn_ResultStr = .Cls_HeaderData.Str_TotalKin

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tax

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn_ResultStr = .Cls_HeaderData.Str_TotalTax

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn_ResultStr = .Cls_HeaderData.Str_Total

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The stored own slip number passes through GetJisyaDenpyouNo before
                            ' it is printed.
                            StrRtn_ResultStr = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            ' The billing date follows the slip date rules: current time for
                            ' sample data, the format in entry slot 41 when date change is on,
                            ' else yyyy/MM/dd.
                            Dim DateNow As DateTime = .Cls_HeaderData.Date_SeikyuDay


                            If .Bln_SampleDataSet Then DateNow = Now

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso _
                                String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                StrRtn_ResultStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateNow, True)
                            Else
                                StrRtn_ResultStr = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DateNow, True)
                            End If

                        ' Section markers are matched explicitly so they return Nothing without
                        ' setting Bln_Exit; only values outside the enum reach Case Else.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        Case Else
                            ' Tells the caller the index matched no item; the returned string
                            ' stays Nothing.
                            .Bln_Exit = True
                    End Select

                End With

            Catch ex As Exception

            End Try

            ' An exception inside the With block is swallowed, so the caller gets whatever was
            ' assigned before it, with the flags as far as they had been set.
            Return StrRtn_ResultStr
        End Function

        ''' <summary>
        ''' 項目初期化
        ''' </summary>
        ''' <param name="ClsRef_PPI"></param>
        ''' <param name="IntVal_DenpyouStyle"></param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)

            Try
                ' ByRef lets a missing layout be created here and handed back to the caller.
                If ClsRef_PPI Is Nothing = True Then ClsRef_PPI = New CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo

                ' Depends on Init_DenpyouStyleNo having run: the style stored there selects layout
                ' 601 for Sports1 or 602 for Sports2, and any other value leaves Int_LayoutNo as
                ' it was.
                Select Case IntCls_StyleNo
                    Case CYRIBEX_DenpyouStyleNo.D_Sports1
                        ClsRef_PPI.Int_LayoutNo = 601

                    Case CYRIBEX_DenpyouStyleNo.D_Sports2
                        ClsRef_PPI.Int_LayoutNo = 602
                End Select

                ' The style passed in here is stored on the item info, separately from the style
                ' number that chose the layout above.
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                ' Upper bound MaxIndex (41) gives 42 entries, one per enum value including the
                ' section markers, and replaces any existing entries.
                ClsRef_PPI.EntryItems = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo(NSDUriage_Sport.CYRIBEX_UriageDenpyou_Data_PrintState_Index.MaxIndex) {}

                For intIndex As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Set_Item fills the entries in index order; the first False ends the loop,
                    ' and the later entries are not set.
                    If Set_Item(intIndex, ClsRef_PPI.EntryItems(intIndex)) = False Then Exit For
                Next
            Catch ex As Exception

            End Try

        End Sub


        ''' <summary>
        ''' Records the style number on every call, but extends and creates the printer information
        ''' folder only on the first call, guarded by BlnCls_InitDenpyouStyleNo.
        ''' </summary>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean

            Dim BlnRtn_Result As Boolean = True

            Try

                IntCls_StyleNo = IntVal_StyleNo

                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    With Cls_Item.Cls_PrinterInfo
                        ' Example: folder X with style 1 becomes X, the directory separator,
                        ' StrPub_DenpyouStyleFolderName and 1. A second call does not append
                        ' again, so a later style number leaves the folder unchanged.
                        .InformationFolder = .InformationFolder & System.IO.Path.DirectorySeparatorChar & _
                                             StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                        Using ClsLoc_File As New CYRIBEXFile
                            ClsLoc_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                        End Using
                    End With


                    ' Set only after CreateFolder returns, so a throw from it skips this line.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                BlnRtn_Result = False
            End Try

            ' This is False when the folder step throws, else True.
            Return BlnRtn_Result
        End Function

        ''' <summary>
        ''' 品目グループの取得
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo">得意先リンク№</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            Dim BlnRtn_Result As Boolean = False

            Try

                ' Delegates to the item info with the sports group style; any exception leaves the
                ' result False.
                BlnRtn_Result = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SportsInfo)

            Catch ex As Exception

            End Try

            Return BlnRtn_Result
        End Function

        ''' <summary>
        ''' グループ情報の設定
        ''' </summary>
        ''' <param name="ClsVal_GroupInfo"></param>
        ''' <remarks></remarks>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As CYRIBEXSystemTable.NSDCustomerGroupItem_Info)
            Try
                ' Replaces the item info's group info with the given one; an exception is
                ' swallowed.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' サンプルデータを取得
        ''' </summary>
        ''' <param name="IntVal_HeaderStyle"></param>
        ''' <param name="IntVal_HeaderStyleCtrlIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE _
                            , ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            Dim StrRtn_ResultData As String = Nothing

            Try
                Select Case IntVal_HeaderStyle
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header


                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai


                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer


                End Select


            Catch ex As Exception

            End Try

            Return StrRtn_ResultData
        End Function


        ''' <summary>
        ''' Carries the inputs and outputs of one GetDataValue call; its fields are Friend, so the
        ''' enclosing class sets and reads them directly.
        ''' </summary>
        Private Class CYRIBEX_DATA_VALUE_INFO
            ''' <summary>
            ''' Outputs: Bln_Exit marks an index with no matching item, and Bln_NotDataSet marks
            ''' detail items whose values went into Cls_PrintInfo.
            ''' </summary>
            Friend Bln_Exit As Boolean = False
            Friend Bln_NotDataSet As Boolean = False
            ''' <summary>
            ''' Item to resolve; the default HeaderInfo yields Nothing with no flag set.
            ''' </summary>
            Friend Int_ItemIndex As CYRIBEX_UriageDenpyou_Data_PrintState_Index = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
            Friend Cls_HeaderData As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Sports_Info
            ''' <summary>
            ''' Detail rows are read from index 0 up to the bound GetMeisaiGyouMaxIndex returns, so
            ''' the array must hold at least that many rows.
            ''' </summary>
            Friend Cls_MeisaiData() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
            ''' <summary>
            ''' Layout whose EntryItems, indexed by item value, supply the date format settings for
            ''' both date items.
            ''' </summary>
            Friend Cls_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo
            ''' <summary>
            ''' When True, both date items print the current time instead of the stored dates.
            ''' </summary>
            Friend Bln_SampleDataSet As Boolean

            ''' <summary>
            ''' Only a False value lets the fixed name block replace the trading partner name.
            ''' </summary>
            Friend Bln_Preview As Boolean
            Friend Int_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            ''' <summary>
            ''' Index into the own-company name list used when resolving the trading partner name.
            ''' </summary>
            Friend Int_MyIndex As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

            Friend Cls_CalcInfo As CYRIBEXSystemTable.NSDCalcPrintInfo
            ''' <summary>
            ''' Receives the per-row detail values and the BlnCls_CutKanma setting; GetDataValue
            ''' writes into it without a Nothing check.
            ''' </summary>
            Friend Cls_PrintInfo As NSDOneItemPrintInfo = Nothing
            ''' <summary>
            ''' Date formatter used for the slip date and billing date items.
            ''' </summary>
            Friend OneDate As CYRIBEXDate = Nothing

        End Class

    End Class

#End Region

#Region "伝票ひな形ごとのクラス - Turnaround"

    ''' <summary>タンロクの伝票クラス</summary>
    Partial Public Class NSDUriage_Turnaround : Implements System.IDisposable

        ''' <summary>クラス名</summary>
        Private Const StrCstCls_MyName = "Turnaround"

        ''' <summary>品目別アイテムクラス</summary>
        Private Cls_Item As NSDUriageItemInfo = Nothing
        ''' <summary>売上伝票クラス</summary>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou = Nothing
        ''' <summary>伝票スタイル番号</summary>
        Private IntCls_StyleNo As Integer = 0

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Try
                ' Builds the item info for the Turnaround style and header kind under this class
                ' name; a failure is swallowed and leaves the fields at Nothing.
                Cls_Item = New NSDUriageItemInfo(CYRIBEXUriageDenpyou.NSDUriage_D_Style.Style_D_Turnaround, _
                                                 CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround, _
                                                 StrCstCls_MyName)
                Cls_UriageDenpyou = New CYRIBEXUriageDenpyou
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Dispose
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                ' Disposes the item info and drops the reference, so the properties that read
                ' Cls_Item must not be used after Dispose.
                If Cls_Item Is Nothing = False Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                If Cls_UriageDenpyou Is Nothing = False Then
                    ' The slip helper is only released by reference, not disposed.
                    Cls_UriageDenpyou = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' グループ№
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GroupNo() As Integer
            Get
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                ' Setting the number also looks up the matching group item from the shared
                ' customer group table, keeping both in step; the getter returns only the number.
                Cls_Item.IntCls_GroupNo = value
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property

        ''' <summary>
        ''' プリンター情報を格納するフォルダー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterInformationFolder() As String
            Get
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                ' Passes straight through to the item info's printer info, with no check or folder
                ' creation.
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        ''' <summary>
        ''' 伝票読み取り構成情報を格納するフォルダー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                ' Passes straight through to the item info's read-structure info, with no check or
                ' folder creation.
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        ''' <summary>印字項目の最大要素数</summary>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' A fixed literal, not derived from an enum in this file, unlike the Sport class,
                ' whose MaxIndex is 41.
                Return 59
            End Get
        End Property

    End Class

#End Region

End Class
