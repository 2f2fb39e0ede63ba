' Resolves one print item of a turnaround sales slip to the text that is printed for it,
' dispatching on the item index held in the value-info object passed by reference. Header, footer
' and other items produce a single string as the return value. Detail columns work in one of two
' modes: they either write every detail row into the shared print-info arrays and return Nothing,
' or they return the value of one requested row. Barcode items re-enter the same method on a clone
' whose item index points at another item. Flags kept on the value-info object carry state between
' calls, so strikethrough on a footer total only appears if the matching detail column was
' processed earlier with the same object.
Option Explicit On
Option Strict On

Imports SyneLin

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

#Region "売上伝票、種類による処理 売上伝票 サブクラス取引クラス「NSDUriage_Turnaround」"

    Partial Public Class NSDUriage_Turnaround
        Implements System.IDisposable

#Region "内部処理関数"

        ''' <summary>
        ''' Returns the printable text for the item selected by ClsRef_ValueInfo.Int_ItemIndex, and
        ''' may also fill ClsRef_ValueInfo.Cls_PrintInfo with per-row data and set its flags. With
        ''' BlnVal_GetOneData False, a detail column is written for rows 0 through the last detail
        ''' row, and the return value stays Nothing. With it True, only row IntVal_MeisaNo is read
        ''' and its value is returned, and the print-info arrays are left alone. Header and footer
        ''' items ignore both arguments, and barcode items use the True mode when they call back
        ''' into this method.
        ''' </summary>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO, ByVal BlnVal_GetOneData As Boolean, ByVal IntVal_MeisaNo As Integer) As String
            ' Starts as Nothing, so any item whose branch assigns nothing returns Nothing. This
            ' covers category rows, the undefined-index case, an exception, a detail column in
            ' all-rows mode, and a correction mark whose condition is not met.
            Dim StrPsb_PrintValue As String = Nothing

            ' Every branch runs inside this Try, so a failure part-way through returns whatever
            ' StrPsb_PrintValue held at that point, and any per-row writes already made to
            ' Cls_PrintInfo stay in place.
            Try
                With ClsRef_ValueInfo
                    ' Both flags are cleared on every call so that the caller reads only this
                    ' call's outcome. Bln_Exit is raised only for an item index no case
                    ' recognises, and Bln_NotDataSet is raised by each detail column and the
                    ' detail barcode.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' The last detail-row index is taken from the outer slip object for this data
                    ' and print info, and this call is made even in one-row mode, where its result
                    ' is then replaced. If it returns a value below zero, the all-rows loops below
                    ' do not run at all, because a For loop with a positive step never enters when
                    ' its end is below its start.
                    Dim IntPsb_MaxIndex As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)
                    Dim IntPsb_StartIndex As Integer = 0

                    ' In one-row mode the loop range collapses to a single row. For example,
                    ' IntVal_MeisaNo = 3 makes both bounds 3, so each detail loop runs once for
                    ' row 3 and leaves through Exit For with that row's value.
                    If BlnVal_GetOneData = True Then
                        IntPsb_StartIndex = IntVal_MeisaNo
                        IntPsb_MaxIndex = IntVal_MeisaNo
                    End If

                    ' Each case reads from the header data for header and footer items, or from
                    ' the detail-row data for detail items. The cases are grouped as header
                    ' fields, detail columns, footer fields and totals, other items, and bare
                    ' category markers.
                    Select Case .Int_ItemIndex
                        ' The plain header fields A to D, and the name, shop, classification,
                        ' slip-class and trading-partner code cases below, copy one header string
                        ' unchanged into the result and set no print-info flags.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_A
                            'フィールドA

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_A
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_B
                            'フィールドB

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_B
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_C
                            'フィールドC

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_C
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_D
                            'フィールドD

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_D
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_Syamei
                            '車名

                            StrPsb_PrintValue = .Cls_HeaderData.Str_SyaName
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_TenName
                            '店名

                            StrPsb_PrintValue = .Cls_HeaderData.Str_ShopName
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_SyaMiseCode
                            '車/店コード

                            StrPsb_PrintValue = .Cls_HeaderData.Str_ShopCode
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCode
                            '分類コード

                            StrPsb_PrintValue = .Cls_HeaderData.Str_BunruiCode
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKbn
                            '伝票区分

                            StrPsb_PrintValue = .Cls_HeaderData.Str_DenpyoKbn
                        ' The slip number printed here is the partner-side number from the header
                        ' (Str_AitesakiDenpyouNo). The own-company number is handled separately
                        ' under Other_JisyaDenpyouNo, and that one goes through a conversion call.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            '伝票No

                            StrPsb_PrintValue = .Cls_HeaderData.Str_AitesakiDenpyouNo
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            '取引先コード

                            StrPsb_PrintValue = .Cls_HeaderData.Str_TorihikisakiCode
                        ' The correction-present mark is produced only for slip style numbers 0,
                        ' 1, 6 and 7. Any other style, or a header flag other than exactly "1",
                        ' leaves the result as Nothing, so nothing is printed in that box.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnAri
                            '訂正区分“あり”

                            Select Case Cls_Item.IntCls_DenpyouStyleNo
                                Case 0, 1, 6, 7
                                    ' The comparison is an exact string match. Values such as " 1"
                                    ' or "01" do not produce the mark.
                                    If .Cls_HeaderData.Str_TeiseiAri = "1" Then
                                        StrPsb_PrintValue = "○"
                                    End If
                            End Select
                        ' This mirrors the correction-present case but reads Str_TeiseiNothing.
                        ' Both marks can appear on the same slip if both header flags are "1",
                        ' because the two items are evaluated independently.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnNashi
                            '訂正区分“なし”

                            Select Case Cls_Item.IntCls_DenpyouStyleNo
                                Case 0, 1, 6, 7
                                    If .Cls_HeaderData.Str_TeiseiNothing = "1" Then
                                        StrPsb_PrintValue = "○"
                                    End If
                            End Select
                        ' The actual delivery date follows the same date pattern as the
                        ' order-date, delivery-booking-date and billing-date cases: take the
                        ' stored date, swap in the current time when sample data is being shown,
                        ' then format it.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_JituNouhinDay
                            '実納品日付

                            Dim DtmPsb_Now As Date = .Cls_HeaderData.Date_JituNouhinDay

                            ' When sample data is set, the current clock time replaces the stored
                            ' date. A preview of sample data therefore always shows today's date
                            ' rather than the (possibly empty) date held in the header.
                            If .Bln_SampleDataSet = True Then
                                DtmPsb_Now = Now
                            End If

                            ' A per-item user format is used only when the entry's day-change flag
                            ' is on and its format string is non-empty. If the flag is on but the
                            ' string is empty, the code falls back to the default pattern instead
                            ' of passing an empty format.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                'ユーザー・フォーマットに文字列変換
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DtmPsb_Now, True)
                            Else
                                ' The default pattern here is yyMMdd: a two-digit year, month and
                                ' day with no separators. The same default is used for the order
                                ' and delivery dates, while the billing date uses a slashed
                                ' four-digit-year pattern.
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat("yyMMdd", DtmPsb_Now, True)
                            End If
                        ' The customer name comes from the read slip data, from the own-company
                        ' name table entry at Int_MyIndex, or from one of them with the other as
                        ' fallback, depending on the configured customer-name style. The result
                        ' may then be overwritten by the fixed text further down.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            '取引先名

                            Select Case .Int_CustomerNameStyle
                                ' Under the Unknown style the read data name is taken first, and
                                ' then the company table's own print style for entry Int_MyIndex
                                ' decides whether to keep it, drop it, or replace it.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    StrPsb_PrintValue = .Cls_HeaderData.Str_TorihikisakiName

                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        ' The table entry is looked up by
                                        ' ClsRef_ValueInfo.Int_MyIndex, written in full because
                                        ' the inner With block has changed what a leading dot
                                        ' refers to.
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            ' Under NoPrint the read data name is discarded as
                                            ' well, so the item prints nothing even when the slip
                                            ' carried a customer name.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                StrPsb_PrintValue = Nothing
                                            ' Under MyInfoPrint the table value always wins, even
                                            ' when the read data name is present.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                StrPsb_PrintValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            ' Under DenpyoMyInfo the read data name wins, and the
                                            ' table is consulted only when that name is Nothing or
                                            ' empty. For example, an empty read name with a table
                                            ' value present prints the table value.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                If String.IsNullOrEmpty(StrPsb_PrintValue) = True Then
                                                    StrPsb_PrintValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With
                                ' The management-table style reverses the DenpyoMyInfo rule: the
                                ' table value comes first, and the read data name is used only
                                ' when the table gives Nothing or an empty string.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        StrPsb_PrintValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                        ' ClsRef_ValueInfo is written in full here because the
                                        ' surrounding With points at the company info, not at the
                                        ' value info.
                                        If String.IsNullOrEmpty(StrPsb_PrintValue) = True Then
                                            StrPsb_PrintValue = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With
                                ' The read-data style takes the name from the slip and consults
                                ' the table entry at Int_MyIndex only when that name is Nothing or
                                ' empty.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    StrPsb_PrintValue = .Cls_HeaderData.Str_TorihikisakiName

                                    ' For example, a slip with no customer name prints the table
                                    ' value, while a slip with a name never looks at the table.
                                    If String.IsNullOrEmpty(StrPsb_PrintValue) = True Then
                                        With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                            StrPsb_PrintValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select

                            ' When the program-level sample flag is False and this is not a
                            ' preview, the name chosen above is replaced by a fixed three-line
                            ' text joined with Environment.NewLine. The customer-name style
                            ' therefore only shows in the output when the flag is True or when
                            ' previewing.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso .Bln_Preview = False Then
                                '非サンプルプログラム

                                StrPsb_PrintValue = "架空商事㈱" & Environment.NewLine & "東京都架空区架空町1-2-3" & Environment.NewLine & "電話 (000)000-0000"
                            End If
                        ' Field E is copied straight from the header, like fields A to D.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_Field_E
                            '訂正理由

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_E
                        ' The partner's slip date is built from Date_Day01 using the same
                        ' sample-data and user-format rules as the actual delivery date, with
                        ' yyMMdd as the default.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_OderDay
                            '相手先伝票記載日付

                            Dim DtmPsb_Now As Date = .Cls_HeaderData.Date_Day01

                            If .Bln_SampleDataSet = True Then
                                DtmPsb_Now = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                'ユーザー・フォーマットに文字列変換
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DtmPsb_Now, True)
                            Else
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat("yyMMdd", DtmPsb_Now, True)
                            End If
                        ' The delivery-booking date is built from Date_Day02 using the same rules
                        ' and the same yyMMdd default.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinDay
                            '納品先計上日付

                            Dim DtmPsb_Now As Date = .Cls_HeaderData.Date_Day02

                            If .Bln_SampleDataSet = True Then
                                DtmPsb_Now = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                'ユーザー・フォーマットに文字列変換
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DtmPsb_Now, True)
                            Else
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat("yyMMdd", DtmPsb_Now, True)
                            End If
                        ' The bin value is copied straight from the header.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_Bin
                            'BIN

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Bin
                        ' Each detail column follows one pattern. It raises Bln_NotDataSet, then
                        ' either returns one row's value or writes every row into
                        ' Cls_PrintInfo.StrCls_Data. While writing every row, it may also mark the
                        ' row for strikethrough when that row's correction quantity is classed as
                        ' zero.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            '用品名

                            .Bln_NotDataSet = True

                            ' In all-rows mode the loop writes into StrCls_Data at the same index
                            ' as the detail row. The print-info arrays must therefore hold at
                            ' least IntPsb_MaxIndex + 1 entries.
                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                ' The mode test sits inside the loop, so in one-row mode the
                                ' single iteration returns that row's value and leaves. No
                                ' print-info array is touched in that mode.
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_HinName
                                    Exit For
                                Else
                                    ' Rows whose correction style is not Zero keep whatever
                                    ' strikethrough value the array already held for that row.
                                    ' This branch only ever assigns the flag and never clears it.
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_HinName

                                    ' The correction style is judged from
                                    ' ClsRef_ValueInfo.Str_TeiseiSuu at the row index, not from
                                    ' the row's own Str_TeiseiSuu field. Each detail column uses
                                    ' its own slot of Bln_Line_Teisei_Zero; the product name uses
                                    ' slot 0.
                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                    End If
                                End If
                            Next
                        ' Same pattern for the specification column, using strikethrough slot 1.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                            '規格

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_Kikaku
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_Kikaku

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)
                                    End If
                                End If
                            Next
                        ' Same pattern for the goods code column, using strikethrough slot 2.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode
                            '商品コード

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_GoodsCode
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_GoodsCode

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)
                                    End If
                                End If
                            Next
                        ' Same pattern for the colour column, using strikethrough slot 3.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Color
                            '色

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_Color
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_Color

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)
                                    End If
                                End If
                            Next
                        ' The pack-quantity column uses strikethrough slot 4. It also sets the
                        ' print info's CutKanma flag, which stays set for the later printing of
                        ' this item in both modes.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_IriSuu
                            '入数

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_IriSuu
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_IriSuu

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                    End If
                                End If
                            Next
                        ' Same pattern for the size column, using strikethrough slot 5, with no
                        ' print flags set.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size
                            'サイズ

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_Size
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_Size

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)
                                    End If
                                End If
                            Next
                        ' The case-count column sets CutKanma and uses strikethrough slot 6.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                            '個口数

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_CaseSuu
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_CaseSuu

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)
                                    End If
                                End If
                            Next
                        ' Same pattern for the unit column, using strikethrough slot 7.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            '単位

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_Unit
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_Unit

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)
                                    End If
                                End If
                            Next
                        ' The quantity column passes each value through SetDecimal with argument 1
                        ' and the quantity zero-style setting before it is stored or returned. It
                        ' sets both CutKanma and CutDesimalMark.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            '数量

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_Suu
                                    ' In one-row mode the raw row value is reformatted in place,
                                    ' so the caller receives the SetDecimal result rather than the
                                    ' stored text.
                                    StrPsb_PrintValue = Cls_UriageDenpyou.SetDecimal(StrPsb_PrintValue, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_Suu
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntCntl), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                    ' Quantity is one of the three columns that can strike through
                                    ' a row for either correction style. A Zero style uses slot 8
                                    ' of Bln_Line_Teisei_Zero, and a Number style uses slot 0 of
                                    ' Bln_Line_Teisei_NotZero. Any other style leaves the row's
                                    ' flag as it was.
                                    Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl))
                                        Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                        Case NSDUriage_TeiseiSuuStyle.Style_Number
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)
                                    End Select

                                    ' If any written row ends up struck through, the
                                    ' quantity-total flag on the value info is raised.
                                    ' Footer_TotalSuu later copies that flag onto its own output,
                                    ' so the detail column must be processed before the total for
                                    ' the total to be struck. This method never sets the flag back
                                    ' to False.
                                    If .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = True Then
                                        .Bln_Total_Suuryou_StrikethroughLine = True
                                    End If
                                End If
                            Next
                        ' The corrected-quantity column formats each value like the quantity
                        ' column (SetDecimal with 1 and the quantity zero-style setting). It
                        ' strikes through only for the Zero style, using slot 9, and raises no
                        ' total flag.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                            '訂正数量

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    ' The printed value comes from the row's own Str_TeiseiSuu.
                                    ' The strikethrough test a few lines below still reads the
                                    ' separate ClsRef_ValueInfo.Str_TeiseiSuu entry for the same
                                    ' index.
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_TeiseiSuu
                                    StrPsb_PrintValue = Cls_UriageDenpyou.SetDecimal(StrPsb_PrintValue, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_TeiseiSuu
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntCntl), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                    End If
                                End If
                            Next
                        ' Same plain pattern for the inquiry column, using strikethrough slot 10.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            '引合

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_Hikiai
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_Hikiai

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)
                                    End If
                                End If
                            Next
                        ' Same plain pattern for the class column, using strikethrough slot 11.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kbn
                            '区分

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_KBN
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_KBN

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)
                                    End If
                                End If
                            Next
                        ' The cost unit price is formatted with SetDecimal using argument 2 and
                        ' the unit-price zero-style setting, unlike quantities, which use 1 and
                        ' the quantity setting. It uses strikethrough slot 12.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            '原価単価

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_GenkaTanka
                                    ' In one-row mode the formatted price is returned, so a
                                    ' barcode built from this column receives the SetDecimal
                                    ' result rather than the raw stored text.
                                    StrPsb_PrintValue = Cls_UriageDenpyou.SetDecimal(StrPsb_PrintValue, 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_GenkaTanka
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntCntl), 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                    End If
                                End If
                            Next
                        ' The cost amount is stored unformatted with CutKanma set. Like quantity,
                        ' it can strike through a row for either correction style.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            '原価金額

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_GenkaKin
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_GenkaKin
                                    ' A Zero style uses slot 13 of the Zero array, and a Number
                                    ' style uses slot 1 of the NotZero array.
                                    Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl))
                                        Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(13)
                                        Case NSDUriage_TeiseiSuuStyle.Style_Number
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)
                                    End Select

                                    ' Any struck row raises the cost-total flag, which
                                    ' Footer_TotalGenkaKin copies later. This depends on the same
                                    ' call order and the same value-info object as the quantity
                                    ' total.
                                    If .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = True Then
                                        .Bln_Total_GenkaKin_StrikethroughLine = True
                                    End If
                                End If
                            Next
                        ' The corrected cost amount is stored unformatted with CutKanma set. It
                        ' strikes through only for the Zero style, using slot 14.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            '訂正原価金額

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_TeiseiGenkaKin
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_TeiseiGenkaKin

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(14)
                                    End If
                                End If
                            Next
                        ' The sale unit price sets CutDesimal rather than the CutDesimalMark flag
                        ' used by the quantity and cost-price columns, and it does not go through
                        ' SetDecimal. It uses strikethrough slot 15.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            '売価単価

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimal = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_BaikaTanka
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_BaikaTanka

                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(15)
                                    End If
                                End If
                            Next
                        ' The sale amount mirrors the cost amount. It uses Zero slot 16 and
                        ' NotZero slot 2, and any struck row raises the sale-total flag read by
                        ' Footer_TotalBaikaKin.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            '売価金額

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                If BlnVal_GetOneData = True Then
                                    StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_BaikaKin
                                    Exit For
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_BaikaKin
                                    Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl))
                                        Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(16)
                                        Case NSDUriage_TeiseiSuuStyle.Style_Number
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)
                                    End Select

                                    If .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = True Then
                                        ' The flag name here is
                                        ' Bln_Total_BykaKin_StrikethroughLine, and the sale-total
                                        ' footer case reads that same name.
                                        .Bln_Total_BykaKin_StrikethroughLine = True
                                    End If
                                End If
                            Next
                        ' The corrected sale amount and the note column share one output slot by
                        ' rule. The money/note setting decides, row by row, whether this column
                        ' may write a row.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            '訂正売価金額

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                ' The print decision is recomputed for every row, because the
                                ' SETTING_BIKOU rule depends on each row's own note.
                                Dim BlnPsb_Print As Boolean = True

                                ' A setting value matching none of the three cases leaves
                                ' BlnPsb_Print at True, so the amount is printed.
                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                                        'SETTING_MONEY
                                        BlnPsb_Print = True
                                    ' Under the note-first setting, a row that has a note loses
                                    ' its corrected amount. For example, a row with both an amount
                                    ' and a note prints only the note, and a row without a note
                                    ' prints the amount.
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        'SETTING_BIKOU
                                        If String.IsNullOrEmpty(.Cls_MeisaiData(IntCntl).Str_Bikou) = False Then
                                            BlnPsb_Print = False
                                        End If
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                                        'SETTING_MONEY_AND_BIKOU
                                        BlnPsb_Print = True
                                End Select

                                ' When a row is skipped in all-rows mode, its StrCls_Data entry
                                ' and strikethrough flag are left as they were. In one-row mode, a
                                ' skipped row ends the loop without Exit For, and the method
                                ' returns Nothing.
                                If BlnPsb_Print = True Then
                                    ' When printing is allowed, the corrected sale amount uses
                                    ' strikethrough slot 17 for the Zero style.
                                    If BlnVal_GetOneData = True Then
                                        StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_TeiseiBaikaKin
                                        Exit For
                                    Else
                                        .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_TeiseiBaikaKin

                                        If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(17)
                                        End If
                                    End If
                                End If
                            Next
                        ' The note column applies the opposite rule to the corrected sale amount,
                        ' so under either single setting at most one of the two columns prints for
                        ' a given row.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Bikou
                            '備考

                            .Bln_NotDataSet = True

                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                Dim BlnPsb_Print As Boolean = True

                                ' A setting value matching none of the three cases leaves
                                ' BlnPsb_Print at True.
                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    ' Under the money-first setting, a row with a non-empty
                                    ' corrected sale amount hides its note. Under
                                    ' SETTING_MONEY_AND_BIKOU both columns print.
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                                        'SETTING_MONEY
                                        If String.IsNullOrEmpty(.Cls_MeisaiData(IntCntl).Str_TeiseiBaikaKin) = False Then
                                            BlnPsb_Print = False
                                        End If
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        'SETTING_BIKOU
                                        BlnPsb_Print = True
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                                        'SETTING_MONEY_AND_BIKOU
                                        BlnPsb_Print = True
                                End Select

                                ' A skipped row behaves as in the corrected sale amount column:
                                ' its array entry is untouched, and in one-row mode the result is
                                ' Nothing. A printed row uses strikethrough slot 18 for the Zero
                                ' style.
                                If BlnPsb_Print = True Then
                                    If BlnVal_GetOneData = True Then
                                        StrPsb_PrintValue = .Cls_MeisaiData(IntCntl).Str_Bikou
                                        Exit For
                                    Else
                                        .Cls_PrintInfo.StrCls_Data(IntCntl) = .Cls_MeisaiData(IntCntl).Str_Bikou

                                        If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntCntl)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                            .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCntl) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(18)
                                        End If
                                    End If
                                End If
                            Next
                        ' The detail barcode takes its content from another item, named by the
                        ' entry's Int_BarcodeValueInfoNo. It fetches that item's value once per
                        ' detail row through a recursive one-row call.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BarCode
                            '明細バーコード

                            .Bln_NotDataSet = True

                            ' The recursion works on a clone, so the changed item index and the
                            ' flags reset by the inner call are applied to the clone and not to
                            ' the caller's ClsRef_ValueInfo.
                            Dim ClsPsb_New As NSD_DATA_VALUE_INFO = ClsRef_ValueInfo.Clone

                            ' The configured number is cast straight to the item-index
                            ' enumeration. A number that matches no case makes each inner call hit
                            ' the undefined branch and return Nothing.
                            ClsPsb_New.Int_ItemIndex = CType(ClsRef_ValueInfo.Cls_PPI.EntryItems(ClsRef_ValueInfo.Int_ItemIndex).Int_BarcodeValueInfoNo, NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index)

                            ' The loop runs over the outer call's range, so in one-row mode the
                            ' detail barcode still writes into StrCls_Data at that single row. It
                            ' never returns a value of its own.
                            For IntCntl As Integer = IntPsb_StartIndex To IntPsb_MaxIndex
                                ' If the target is a header item, each row receives the same
                                ' header value. If it is a detail column, each row receives that
                                ' column's value for the same row.
                                .Cls_PrintInfo.StrCls_Data(IntCntl) = GetDataValue(ClsPsb_New, True, IntCntl)
                            Next
                        ' Footer fields F to L are copied straight from the header data, with no
                        ' print flags set.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_F
                            'フィールドF

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_F
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_G
                            'フィールドG

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_G
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_H
                            'フィールドH

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_H
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_I
                            'フィールドI

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_I
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_J
                            'フィールドJ

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_J
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_K
                            'フィールドK

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_K
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_L
                            'フィールドL

                            StrPsb_PrintValue = .Cls_HeaderData.Str_Field_L
                        ' The case-count total is copied from the header with CutKanma set. No
                        ' total strikethrough is defined for it.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            '合計個口数

                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrPsb_PrintValue = .Cls_HeaderData.Str_TotalCaseSuu
                        ' The quantity total is formatted like detail quantities, with SetDecimal
                        ' using 1 and the quantity zero-style setting.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            '合計数量

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            StrPsb_PrintValue = .Cls_HeaderData.Str_TotalSuu
                            StrPsb_PrintValue = Cls_UriageDenpyou.SetDecimal(StrPsb_PrintValue, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                            ' The total's strikethrough is written into slot 0 of the print-info
                            ' array and takes whatever the quantity detail column left in the
                            ' shared flag. If that column has not been processed with this value
                            ' info, the flag keeps its earlier value.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_Suuryou_StrikethroughLine
                        ' The corrected quantity total is formatted the same way as the quantity
                        ' total, but it carries no strikethrough.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalSuu
                            '訂正合計数量

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            StrPsb_PrintValue = .Cls_HeaderData.Str_TotalTeiseiSuu
                            StrPsb_PrintValue = Cls_UriageDenpyou.SetDecimal(StrPsb_PrintValue, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                        ' The cost total is copied unformatted with CutKanma set.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            '原価合計

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrPsb_PrintValue = .Cls_HeaderData.Str_TotalGenka
                            ' The cost total's strikethrough is copied from the flag raised by the
                            ' cost-amount detail column.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine
                        ' The sale total is copied unformatted with CutKanma set.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            '売価合計

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrPsb_PrintValue = .Cls_HeaderData.Str_TotalSellPrice
                            ' The sale total's strikethrough is copied from the flag raised by the
                            ' sale-amount detail column.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BykaKin_StrikethroughLine
                        ' The corrected cost total is copied unformatted with CutKanma set and has
                        ' no strikethrough.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            '訂正原価合計

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrPsb_PrintValue = .Cls_HeaderData.Str_TotalTeiseiGenka
                        ' The corrected sale total is copied the same way and also has no
                        ' strikethrough.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalBaikaKin
                            '訂正売価合計

                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrPsb_PrintValue = .Cls_HeaderData.Str_TotalTeiseiSellPrice
                        ' The header barcode retargets a clone to the entry's
                        ' Int_BarcodeValueInfoNo, as the detail barcode does, but asks once for
                        ' row 0 and returns that single value. It does not raise Bln_NotDataSet.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Footer_BarCode
                            '見出しバーコード

                            Dim ClsPsb_New As NSD_DATA_VALUE_INFO = ClsRef_ValueInfo.Clone

                            ' The cast follows the same rule as the detail barcode: an unmatched
                            ' number yields Nothing from the inner call.
                            ClsPsb_New.Int_ItemIndex = CType(ClsRef_ValueInfo.Cls_PPI.EntryItems(ClsRef_ValueInfo.Int_ItemIndex).Int_BarcodeValueInfoNo, NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index)
                            ' Row 0 is passed, so a detail column chosen as the target supplies
                            ' the first detail row's value, while a header or footer target
                            ' ignores the row.
                            StrPsb_PrintValue = GetDataValue(ClsPsb_New, True, 0)
                        ' The own-company slip number is passed through a conversion method on the
                        ' outer slip object rather than copied directly.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            '自社伝票No

                            StrPsb_PrintValue = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
                        ' The billing date follows the shared date pattern using Date_SeikyuDay.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            '請求日

                            Dim DtmPsb_Now As Date = .Cls_HeaderData.Date_SeikyuDay

                            If .Bln_SampleDataSet = True Then
                                DtmPsb_Now = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                'ユーザー・フォーマットに文字列変換
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DtmPsb_Now, True)
                            Else
                                ' The billing date's default pattern is yyyy/MM/dd, which has a
                                ' four-digit year and slashes, unlike the six-character default
                                ' used by the other dates.
                                StrPsb_PrintValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DtmPsb_Now, True)
                            End If
                        ' The four category markers deliberately produce Nothing without raising
                        ' Bln_Exit. Only an index outside every listed case raises Bln_Exit, which
                        ' tells the caller the item is undefined.
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                            '見出し分類
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                            '明細分類
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
                            'フッター分類
                        Case NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
                            'その他分類
                        Case Else
                            '未定義

                            .Bln_Exit = True

                    End Select
                End With
            Catch ex As Exception

            End Try

            ' The returned value is Nothing for every detail column in all-rows mode, so callers
            ' in that mode must read Cls_PrintInfo.StrCls_Data, guided by Bln_NotDataSet.
            Return StrPsb_PrintValue
        End Function

#End Region

    End Class

#End Region

End Class
