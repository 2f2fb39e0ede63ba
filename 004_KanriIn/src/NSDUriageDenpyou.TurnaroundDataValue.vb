' Turns one print-layout item of a slip into the text it shows, choosing what to read by the item
' index held in an NSD_DATA_VALUE_INFO object. Header, footer and other single items come back as
' the returned string. Detail items work in one of two modes: for one requested row the value is
' returned, while in all-row mode each row's value is written into the print info's data array
' along with per-row strikethrough flags. The value-info object is state shared across calls: this
' method resets and sets its flags, and the quantity, cost-amount and sales-amount detail cases
' raise total-strikethrough flags that the matching footer total cases later copy into
' strikethrough slot 0, so those detail items must be processed first on the same object. Barcode
' items reuse the same dispatch by calling this method again with the item index stored in the
' layout entry's Int_BarcodeValueInfoNo.
Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    '計算、オブジェクト管理、印刷、プレビュー用クラス
    Partial Public Class NSDUriage_Turnaround
        Implements IDisposable

        ''' <summary>売上伝票項目データ取得処理</summary>
        ''' <param name="ClsRef_ValueInfo">[IN/OUT] 売上伝票項目取得情報クラス</param>
        ''' <param name="BlnVal_GetOneData">[IN] True:個別データ取得 False:全データ取得(配列)</param>
        ''' <param name="IntVal_MeisaNo">[IN] (BlnVal_GetOneData = Trueの場合)取得する明細番号</param>
        ''' <returns>取得項目値</returns>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO, _
                                      ByVal BlnVal_GetOneData As Boolean, _
                                      ByVal IntVal_MeisaNo As Integer) As String


            ' Holds the result. It stays Nothing for heading items, unknown indexes, detail items
            ' in all-row mode, skipped rows, and customer-name styles that print nothing, so in
            ' those cases callers receive Nothing rather than an empty string.
            Dim Str_Data As String

            ' Starts from Nothing so that every branch which assigns nothing returns Nothing,
            ' including the path through the Catch block.
            Str_Data = Nothing

            ' Any exception raised inside the dispatch is caught and dropped. The method then
            ' returns whatever Str_Data held at that moment, and print-array entries already
            ' written for earlier rows stay written.
            Try
                ' Every member reached with a leading dot below belongs to ClsRef_ValueInfo,
                ' except inside the nested With blocks on MyCompanyInfo, where the dot switches to
                ' that object.
                With ClsRef_ValueInfo
                    ' Bln_Exit is cleared on every call and set True only by the Case Else branch,
                    ' so after the call it shows whether the item index matched any known item.
                    .Bln_Exit = False   'ブレークフラグリセット
                    ' Cleared here and set True by every detail-row case, including the detail
                    ' barcode. Header, footer and other items therefore finish with it False, and
                    ' detail items finish with it True.
                    .Bln_NotDataSet = False 'データ設定なし False初期化

                    '一旦、全項目単位で値を取得する

                    Dim intMeisaiMax As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, _
                                                                                            .Cls_PrintInfo)

                    '全項目取得時に明細数分ループ
                    Dim intMeisaiStart As Integer = 0
                    ' In one-row mode the loop bounds collapse to the requested row, so each
                    ' detail loop below runs exactly once. For example, IntVal_MeisaNo = 3 gives
                    ' For 3 To 3. In all-row mode the loops run from row 0 to the index returned
                    ' by GetMeisaiGyouMaxIndex, inclusive of both ends.
                    If BlnVal_GetOneData = True Then
                        '1項目取得で明細番号のみ取得対象なので、ループ開始明細番号をセット
                        intMeisaiStart = IntVal_MeisaNo
                        ' The computed maximum is overwritten, so in one-row mode the row count
                        ' from GetMeisaiGyouMaxIndex is not used and IntVal_MeisaNo is not checked
                        ' against it here.
                        intMeisaiMax = IntVal_MeisaNo
                    End If

                    ' Each Case covers one layout item. Header, footer and other cases read
                    ' Cls_HeaderData and ignore the row arguments, while detail cases read
                    ' Cls_MeisaiData row by row. The group heading items HeaderInfo, MeisaiInfo,
                    ' FooterInfo and OtherInfo match but do nothing, so they return Nothing with
                    ' Bln_Exit left False.
                    Select Case .Int_ItemIndex
                        'ヘッダー情報項目
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                            '処理無し

                            '諸口
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_A
                            ' Plain header fields copy the stored string unchanged, Nothing or
                            ' empty included, and set no formatting flags on the print info.
                            Str_Data = .Cls_HeaderData.Str_Field_A

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_B
                            Str_Data = .Cls_HeaderData.Str_Field_B

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_C
                            Str_Data = .Cls_HeaderData.Str_Field_C

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_D
                            Str_Data = .Cls_HeaderData.Str_Field_D

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Syamei
                            ' Company name is copied straight from the header data, with no lookup
                            ' in the company settings, unlike the customer-name item further down.
                            Str_Data = .Cls_HeaderData.Str_SyaName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TenName
                            ' Header_TenName reads Str_ShopName from the header data.
                            Str_Data = .Cls_HeaderData.Str_ShopName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_SyaMiseCode
                            ' Header_SyaMiseCode reads Str_ShopCode from the header data.
                            Str_Data = .Cls_HeaderData.Str_ShopCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCode
                            Str_Data = .Cls_HeaderData.Str_BunruiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKbn
                            Str_Data = .Cls_HeaderData.Str_DenpyoKbn

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            ' Header_DenpyouNo reads Str_AitesakiDenpyouNo. The separate
                            ' Other_JisyaDenpyouNo item reads Str_JisyaDenpyouNo through a helper
                            ' instead.
                            Str_Data = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            Str_Data = .Cls_HeaderData.Str_TorihikisakiCode

                        ' The correction-present mark depends on the slip style number held by
                        ' Cls_Item, not on anything in the value info.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnAri
                            '訂正区分有 2008/06/18 ***************************************************
                            Select Case Cls_Item.IntCls_DenpyouStyleNo
                                ' For styles 0, 1, 6 and 7 a circle mark is returned only when the
                                ' header flag is exactly "1". Any other flag value, including "0",
                                ' empty or Nothing, leaves Str_Data as Nothing.
                                Case 0, 1, 6, 7                         ' "売上伝票""受注伝票"
                                    If (.Cls_HeaderData.Str_TeiseiAri = "1") Then
                                        Str_Data = "○"
                                    End If
                                ' Styles 2, 4 and 5, and any style not listed, fall into empty
                                ' branches, so no mark is produced even when the flag is "1".
                                Case 2, 4, 5                            ' "入荷伝票"     2008/08/15
                                Case Else
                            End Select

                        ' Same rule as the correction-present mark above, but driven by
                        ' Str_TeiseiNothing: a circle only for styles 0, 1, 6 and 7 with the flag
                        ' equal to "1".
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnNashi
                            '訂正区分無 2008/06/18 ***************************************************
                            Select Case Cls_Item.IntCls_DenpyouStyleNo
                                Case 0, 1, 6, 7                         ' "売上伝票""受注伝票"
                                    If (.Cls_HeaderData.Str_TeiseiNothing = "1") Then
                                        Str_Data = "○"
                                    End If
                                Case 2, 4, 5                            ' "入荷伝票"     2008/08/15
                                Case Else
                            End Select

                            '---------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_JituNouhinDay
                            ' Actual delivery date. All date items follow one pattern: take the
                            ' header date, replace it with the current time when sample data is
                            ' being set, then format it according to the layout entry.
                            Dim dateData As System.DateTime
                            dateData = .Cls_HeaderData.Date_JituNouhinDay

                            ' With sample data the header date is ignored and Now is formatted
                            ' instead, so the output shows a current date whatever the header
                            ' holds.
                            If .Bln_SampleDataSet Then  'サンプルデータ設定時の処理
                                dateData = Now
                            End If

                            ' The layout entry for this item index decides the format. If day
                            ' change is enabled and its format string is non-empty, that format is
                            ' used. An enabled flag with an empty format, or a disabled flag, both
                            ' fall back to "yyMMdd", which gives six digits: two each for year,
                            ' month and day.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then

                                    Str_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, dateData, True)
                                Else
                                    Str_Data = .OneDate.GetDay_DateFormat("yyMMdd", dateData, True)
                                End If
                            Else
                                Str_Data = .OneDate.GetDay_DateFormat("yyMMdd", dateData, True)
                            End If

                        ' Picks the customer name either from the header data or from GetTokuisaki
                        ' on the company-name entry at Int_MyIndex. Int_CustomerNameStyle sets
                        ' which source comes first. A style value not listed below leaves Nothing
                        ' before the final check.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            '取引先名称は得意先名称と位置も項目値も同じなので、どちらか設定した時に値格納

                            Select Case .Int_CustomerNameStyle

                                ' For the unknown style the header value is taken first. The print
                                ' style of the company-name entry then decides whether that value
                                ' is dropped, replaced by the lookup, kept, or kept with the
                                ' lookup as a fallback.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    '不明項目 ReadDataかKanriIn管理テーブル設定内容によって位置が変わる可能性がある

                                    'データセット Sample
                                    Str_Data = .Cls_HeaderData.Str_TorihikisakiName

                                    'KanriIn設定時の位置をチェック
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        ' Int_MyIndex is read through ClsRef_ValueInfo because the
                                        ' inner With block has changed the leading dot to
                                        ' MyCompanyInfo.
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                ' The no-print style blanks the name even when the
                                                ' header data has one.
                                                Str_Data = Nothing

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                ' The lookup result always replaces the header
                                                ' value, even when the lookup returns nothing.
                                                Str_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                            ' The header value taken above is kept untouched.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoPrint
                                                '伝票印字の場合、伝票取込時に設定されている値を使用する
                                                '処理無し

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                ' The header value wins. The lookup is used only
                                                ' when the header value is Nothing or empty.
                                                If String.IsNullOrEmpty(Str_Data) Then
                                                    Str_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With

                                ' For the table-driven style the lookup comes first and the header
                                ' value is only a fallback, the reverse of the ReadData style
                                ' below.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    'KanriIn管理テーブルの設定内容でのみCSVの有無が決まる
                                    '設定取得(得意先は読込の情報が取引先に紐ずく為関係なし)

                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        ' The lookup always runs here, whatever print style the
                                        ' company-name entry has, unlike the unknown-style branch.
                                        Str_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                        ' Both Nothing and "" count as missing. Inside this With
                                        ' block the dot refers to MyCompanyInfo, which is why the
                                        ' header value is reached through ClsRef_ValueInfo by
                                        ' name.
                                        If String.IsNullOrEmpty(Str_Data) Then
                                            '設定値が無しの場合、伝票データ値を使用する
                                            Str_Data = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With


                                ' For the ReadData style the header value comes first, and the
                                ' lookup by company-name entry is used only when it is missing.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    'ReadDataに存在するとして動作

                                    '伝票データを使用
                                    Str_Data = .Cls_HeaderData.Str_TorihikisakiName
                                    ' Nothing and "" are treated the same here, so a header name
                                    ' made of spaces is kept as it is and the lookup is skipped.
                                    If String.IsNullOrEmpty(Str_Data) Then
                                        'CSVに存在しない場合、部署コードから得られる値を使用
                                        'エラー処理とおなじにすること（半角カナの場合、エラーにならずにヌルになる）
                                        With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                            Str_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select

                            'システム設定からでなく、直接設定する 2012/07/18
                            If (Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False) AndAlso (.Bln_Preview = False) Then
                                ' When the sample-program flag is False and this is not a preview,
                                ' whatever the branches above chose is replaced by a fixed block
                                ' of three lines joined with vbCrLf. The printed item then spans
                                ' three lines regardless of customer-name style or header data.
                                Str_Data = "見本商事㈱" & vbCrLf _
                                    & "東京都千代田区見本町1-1" & vbCrLf _
                                    & "電話 (000)000-0000"
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Field_E
                            ' Field E is a plain copy from the header data, with no formatting
                            ' flags.
                            Str_Data = .Cls_HeaderData.Str_Field_E

                        ' Order date uses Date_Day01 with the same sample-data substitution and
                        ' format fallback as the delivery date above, so its default output is
                        ' also "yyMMdd".
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderDay
                            Dim dateData As System.DateTime
                            dateData = .Cls_HeaderData.Date_Day01

                            If .Bln_SampleDataSet Then  'サンプルデータ設定時の処理
                                dateData = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    Str_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, dateData, True)
                                Else
                                    Str_Data = .OneDate.GetDay_DateFormat("yyMMdd", dateData, True)
                                End If
                            Else
                                Str_Data = .OneDate.GetDay_DateFormat("yyMMdd", dateData, True)
                            End If

                        ' Delivery date uses Date_Day02 with the same sample-data substitution and
                        ' the same "yyMMdd" fallback.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinDay
                            Dim dateData As System.DateTime
                            dateData = .Cls_HeaderData.Date_Day02

                            If .Bln_SampleDataSet Then  'サンプルデータ設定時の処理
                                dateData = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    Str_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, dateData, True)
                                Else
                                    Str_Data = .OneDate.GetDay_DateFormat("yyMMdd", dateData, True)
                                End If
                            Else
                                Str_Data = .OneDate.GetDay_DateFormat("yyMMdd", dateData, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Bin
                            ' Bin is copied from the header data unchanged.
                            Str_Data = .Cls_HeaderData.Str_Bin

                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                            '処理無し

                            '------------------------------------------------------------------------------
                            '   商品名
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            ' The detail cases share one pattern. In one-row mode the row's value
                            ' is returned and the print arrays are left alone. In all-row mode
                            ' each row's value is written into StrCls_Data at the same index, and
                            ' that row's strikethrough flag may be set.
                            .Bln_NotDataSet = True

                            ' The loop is inclusive at both ends. In all-row mode every row from 0
                            ' to intMeisaiMax is written, so a maximum of 4 fills five entries.
                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                ' Exit For comes before any write, so one-row mode never changes
                                ' StrCls_Data or BlnCls_StrikethroughLine for detail items.
                                If BlnVal_GetOneData = True Then
                                    '1項目取得なら返り値に値をセット
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_HinName
                                    Exit For
                                End If

                                ' The print array is indexed by the detail row number, so
                                ' StrCls_Data and BlnCls_StrikethroughLine need at least
                                ' intMeisaiMax + 1 entries.
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_HinName

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Strikethrough is decided from the value info's Str_TeiseiSuu
                                    ' entry for the row, not from Cls_MeisaiData. When
                                    ' GetTeiseiStyle reports Style_Zero, the row's flag is taken
                                    ' from slot 0 of Bln_Line_Teisei_Zero. Each detail column has
                                    ' its own slot, numbered 0 to 18 in the order of the cases
                                    ' here. Any other style leaves the row's flag as it was.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   規格
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                            ' Kikaku follows the same detail pattern: return one row's value, or
                            ' fill the print array for all rows.
                            .Bln_NotDataSet = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_Kikaku
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_Kikaku

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Kikaku uses slot 1 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   商品コード
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode
                            ' Goods code follows the same detail pattern.
                            .Bln_NotDataSet = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_GoodsCode
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_GoodsCode

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Goods code uses slot 2 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   色
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Color
                            ' Color follows the same detail pattern.
                            .Bln_NotDataSet = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_Color
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_Color

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Color uses slot 3 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   入数
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_IriSuu
                            ' Numeric columns also set formatting flags on the print info. These
                            ' are set before the loop, so they are set in one-row mode too, even
                            ' though nothing is written to the arrays then.
                            .Bln_NotDataSet = True
                            ' Irisuu asks the print side to cut the comma but not the decimal
                            ' mark, and its value is not passed through SetDecimal.
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_IriSuu
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_IriSuu

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Irisuu uses slot 4 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   サイズ/容量10/30
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size
                            ' Size follows the same detail pattern, with no numeric formatting
                            ' flags.
                            .Bln_NotDataSet = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_Size
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_Size

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Size uses slot 5 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   ケース数
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                            .Bln_NotDataSet = True
                            ' Case count sets only the comma flag and copies the stored string
                            ' without SetDecimal.
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_CaseSuu
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_CaseSuu

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Case count uses slot 6 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   単位
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            ' Unit follows the same detail pattern.
                            .Bln_NotDataSet = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_Unit
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_Unit

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Unit uses slot 7 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   数量
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            ' Quantity sets both the comma and decimal-mark flags, and its value
                            ' is passed through SetDecimal with 1 digit and the quantity
                            ' zero-style setting.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Quantity uses BlnCls_CutDesimalMark, while sales unit price further
                            ' down uses the different flag BlnCls_CutDesimal.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            ' Rows are filled in order, and the total-quantity flag below is
                            ' raised by whichever row is struck first.
                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_Suu

                                    '小数点第一位隠す処理
                                    Str_Data = Cls_UriageDenpyou.SetDecimal(Str_Data, _
                                                                            1, _
                                                                            .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                    ' In one-row mode the returned quantity has already gone
                                    ' through the same SetDecimal call as the array path, so both
                                    ' modes give identical text for a row.
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_Suu

                                '小数点第一位隠す処理
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(intMeisaiLoop), _
                                                                                                     1, _
                                                                                                     .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                '取消線印刷有時の処理
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop))
                                    ' Quantity is one of three columns that also react to
                                    ' Style_Number. A non-zero correction takes slot 0 of
                                    ' Bln_Line_Teisei_NotZero, and a zero correction takes slot 8
                                    ' of Bln_Line_Teisei_Zero.
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        ' Slot 0 of the non-zero settings belongs to quantity.
                                        ' Cost amount uses slot 1 and sales amount uses slot 2.
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        ' Slot 8 of the zero-correction settings belongs to
                                        ' quantity.
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                End Select

                                '数量合計への取消線印字対応 2012/08/01
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) Then
                                    ' Once any row is struck, the total-quantity flag is raised
                                    ' and is never lowered here. The Footer_TotalSuu case copies
                                    ' it to strikethrough slot 0. A row flag still True from an
                                    ' earlier fill also counts, because unmatched styles leave the
                                    ' row flag unchanged.
                                    .Bln_Total_Suuryou_StrikethroughLine = True
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   訂正数
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                            ' Corrected quantity uses the same flags and the same SetDecimal call
                            ' as quantity, but it has no Style_Number branch and does not feed any
                            ' total flag.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_TeiseiSuu

                                    '小数点第一位隠す処理
                                    Str_Data = Cls_UriageDenpyou.SetDecimal(Str_Data, _
                                                                            1, _
                                                                            .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                    ' The one-row result has already been passed through
                                    ' SetDecimal with 1 digit, matching what the array path
                                    ' stores.
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_TeiseiSuu

                                '小数点第一位隠す処理
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(intMeisaiLoop), _
                                                                                                      1, _
                                                                                                      .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Corrected quantity uses slot 9 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   引合
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            ' Hikiai follows the same detail pattern.
                            .Bln_NotDataSet = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_Hikiai
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_Hikiai

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Hikiai uses slot 10 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   区分
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kbn
                            ' Kbn follows the same detail pattern.
                            .Bln_NotDataSet = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_KBN
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_KBN

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Kbn uses slot 11 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   原価単価
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            ' Cost unit price uses 2 digits in SetDecimal and the unit-price
                            ' zero-style setting, unlike the quantities, which use 1 digit and the
                            ' quantity setting.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_GenkaTanka

                                    '小数点第二位隠す処理
                                    Str_Data = Cls_UriageDenpyou.SetDecimal(Str_Data, _
                                                                            2, _
                                                                            .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)

                                    ' The one-row result has been passed through the same
                                    ' two-digit SetDecimal call as the array path.
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_GenkaTanka

                                '小数点第二位隠す処理
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(intMeisaiLoop), _
                                                                                                         2, _
                                                                                                         .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Cost unit price uses slot 12 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   原価金額
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            ' Cost amount sets only the comma flag and is copied without
                            ' SetDecimal.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_GenkaKin
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_GenkaKin

                                '取消線印刷有時の処理
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop))
                                    ' A non-zero correction takes slot 1 of
                                    ' Bln_Line_Teisei_NotZero, and a zero correction takes slot 13
                                    ' of Bln_Line_Teisei_Zero.
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(13)
                                End Select

                                '原価金額合計への取消線印字対応 2012/08/01
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) Then
                                    ' Any struck row raises the cost-total flag, which
                                    ' Footer_TotalGenkaKin later copies to strikethrough slot 0.
                                    ' The flag is never cleared in this method.
                                    .Bln_Total_GenkaKin_StrikethroughLine = True
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   訂正原価金額
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            ' Corrected cost amount sets only the comma flag, has no Style_Number
                            ' branch and feeds no total flag.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_TeiseiGenkaKin
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_TeiseiGenkaKin

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Corrected cost amount uses slot 14 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(14)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   売単価
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            ' Sales unit price sets BlnCls_CutDesimal rather than
                            ' BlnCls_CutDesimalMark, and the stored string is copied without
                            ' SetDecimal.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimal = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_BaikaTanka
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_BaikaTanka

                                '取消線印刷有時の処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Sales unit price uses slot 15 of Bln_Line_Teisei_Zero.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(15)
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   売金額
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            ' Sales amount sets only the comma flag and is copied without
                            ' SetDecimal.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                If BlnVal_GetOneData = True Then
                                    'データ取得元への参照渡し
                                    Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_BaikaKin
                                    Exit For
                                End If

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_BaikaKin

                                '取消線印刷有時の処理
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        ' A non-zero correction takes slot 2 of
                                        ' Bln_Line_Teisei_NotZero.
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)
                                    Case NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero
                                        ' This enum is written with its outer class name but is
                                        ' the same Style_Zero as in the other cases, and it takes
                                        ' slot 16 of Bln_Line_Teisei_Zero.
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(16)
                                End Select

                                '売上金額合計への取消線印字対応 2012/08/01
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) Then
                                    ' Any struck row raises the sales-total flag, which
                                    ' Footer_TotalBaikaKin later copies to strikethrough slot 0.
                                    .Bln_Total_BykaKin_StrikethroughLine = True
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   訂正売金額
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            ' Corrected sales amount and remarks compete for output according to
                            ' Int_Setting_Money_Bikou, decided row by row. Remarks has the
                            ' mirror-image rule in the next case.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            'イレギュラー対応
                            Dim blnChk As Boolean

                            ' blnChk is reset to True at the start of each row, so a skip applies
                            ' only to the row that caused it.
                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                '初期化
                                blnChk = True

                                '備考に設定値がある場合は対象外なのでスキップする
                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    ' With SETTING_MONEY the corrected amount is always output.
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                                        blnChk = True
                                    ' With SETTING_BIKOU, rows whose remarks are non-empty skip
                                    ' the corrected amount. For example, a row with remarks and a
                                    ' corrected amount shows only the remarks.
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        '備考に設定があればセットしない
                                        If Not String.IsNullOrEmpty(.Cls_MeisaiData(intMeisaiLoop).Str_Bikou) Then
                                            blnChk = False
                                        End If
                                    ' The combined setting, and any value not listed, keep blnChk
                                    ' True, so the corrected amount is output.
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                                        'この処理の場合は無いはず
                                        '2008/08/01
                                        blnChk = True
                                End Select

                                ' A skipped row writes nothing. In all-row mode its StrCls_Data
                                ' and strikethrough entries keep their earlier contents. In
                                ' one-row mode the loop ends without an assignment and Nothing is
                                ' returned.
                                If blnChk = True Then
                                    If BlnVal_GetOneData = True Then
                                        'データ取得元への参照渡し
                                        Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_TeiseiBaikaKin
                                        Exit For
                                    End If

                                    '値格納
                                    .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_TeiseiBaikaKin

                                    '取消線印刷有時の処理
                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        ' Corrected sales amount uses slot 17 of
                                        ' Bln_Line_Teisei_Zero and feeds no total flag.
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(17)
                                    End If
                                End If
                            Next intMeisaiLoop

                            '------------------------------------------------------------------------------
                            '   備考
                            '------------------------------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Bikou
                            ' Remarks mirrors the corrected-sales-amount rule, so the two settings
                            ' never skip both items for the same row.
                            .Bln_NotDataSet = True

                            'イレギュラー対応
                            Dim blnChk As Boolean

                            ' blnChk is reset to True for every row before the setting is checked.
                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax
                                blnChk = True

                                '訂正売金額に設定値がある場合は対象外なのでスキップする
                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    ' With SETTING_MONEY, rows whose corrected sales amount is
                                    ' non-empty drop their remarks, since that amount is always
                                    ' output under this setting.
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                                        '訂正売金額に設定があればセットしない
                                        If Not String.IsNullOrEmpty(.Cls_MeisaiData(intMeisaiLoop).Str_TeiseiBaikaKin) Then
                                            blnChk = False
                                        End If
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        ' With SETTING_BIKOU remarks are always output, and the
                                        ' corrected amount is the one that gives way.
                                        blnChk = True
                                    ' The combined setting, and any value not listed, output
                                    ' remarks.
                                    Case NSDSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                                        'この処理の場合は無いはず
                                        '2008/08/01
                                        blnChk = True
                                End Select

                                ' When blnChk is False the row is left untouched: in all-row mode
                                ' its entries keep earlier contents, and in one-row mode Nothing
                                ' is returned.
                                If blnChk = True Then
                                    If BlnVal_GetOneData = True Then
                                        'データ取得元への参照渡し
                                        Str_Data = .Cls_MeisaiData(intMeisaiLoop).Str_Bikou
                                        Exit For
                                    End If

                                    '値格納
                                    .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = .Cls_MeisaiData(intMeisaiLoop).Str_Bikou

                                    '取消線印刷有時の処理
                                    If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(intMeisaiLoop)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                        ' Remarks uses slot 18 of Bln_Line_Teisei_Zero, the last
                                        ' zero-correction slot used here.
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(intMeisaiLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(18)
                                    End If
                                End If
                            Next intMeisaiLoop

                            '商品-商品バーコード 2013/01/29
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BarCode
                            ' Detail barcode is marked as a detail item, but its values come from
                            ' a nested call to this method for each row.
                            .Bln_NotDataSet = True

                            'データ設定項目をクローン化
                            Dim NSD_BarCode_Info As NSD_DATA_VALUE_INFO = ClsRef_ValueInfo.Clone
                            ' Int_BarcodeValueInfoNo on the barcode's layout entry names the item
                            ' whose value is encoded. The index is switched on the object returned
                            ' by Clone, so the nested Select dispatches on that item, while
                            ' ClsRef_ValueInfo keeps the barcode index and its own flags.
                            NSD_BarCode_Info.Int_ItemIndex = _
                                ClsRef_ValueInfo.Cls_PPI.EntryItems(ClsRef_ValueInfo.Int_ItemIndex).Int_BarcodeValueInfoNo

                            ' There is no one-row shortcut here. Each row's nested call runs in
                            ' one-row mode, its result goes into StrCls_Data even when
                            ' BlnVal_GetOneData is True, and this call itself returns Nothing.
                            ' This case sets no strikethrough flag of its own.
                            For intMeisaiLoop As Integer = intMeisaiStart To intMeisaiMax

                                '値格納
                                .Cls_PrintInfo.StrCls_Data(intMeisaiLoop) = GetDataValue(NSD_BarCode_Info, True, intMeisaiLoop)

                            Next intMeisaiLoop

                            'フッダー項目
                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
                            '処理無し

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_F
                            ' Footer fields are plain copies from the header data, like header
                            ' fields A to E.
                            Str_Data = .Cls_HeaderData.Str_Field_F

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_G
                            Str_Data = .Cls_HeaderData.Str_Field_G

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_H
                            Str_Data = .Cls_HeaderData.Str_Field_H

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_I
                            Str_Data = .Cls_HeaderData.Str_Field_I

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_J
                            Str_Data = .Cls_HeaderData.Str_Field_J

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_K
                            Str_Data = .Cls_HeaderData.Str_Field_K

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_L
                            Str_Data = .Cls_HeaderData.Str_Field_L

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            ' Total case count sets the comma flag and is copied without
                            ' SetDecimal or any strikethrough handling.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            Str_Data = .Cls_HeaderData.Str_TotalCaseSuu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            ' Total quantity sets the same formatting flags as detail quantity and
                            ' goes through the same 1-digit SetDecimal call.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            ' After formatting, strikethrough slot 0 is set from the flag raised
                            ' by Meisai_Suu. It is False unless that detail item was filled
                            ' earlier, in all-row mode, on this same value-info object.
                            Str_Data = .Cls_HeaderData.Str_TotalSuu

                            '小数点第一位隠す処理
                            Str_Data = Cls_UriageDenpyou.SetDecimal(Str_Data, _
                                                                    1, _
                                                                    .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                            '取消線対応 2012/08/01
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_Suuryou_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalSuu
                            ' Corrected total quantity gets the same formatting as total quantity
                            ' but has no strikethrough copy.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            Str_Data = .Cls_HeaderData.Str_TotalTeiseiSuu

                            '小数点第一位隠す処理
                            Str_Data = Cls_UriageDenpyou.SetDecimal(Str_Data, _
                                                                    1, _
                                                                    .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            ' Total cost amount takes its strikethrough slot 0 from the flag
                            ' raised by Meisai_GenkaKin.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            Str_Data = .Cls_HeaderData.Str_TotalGenka

                            '取消線対応 2012/08/01
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            ' Total sales amount takes its strikethrough slot 0 from the flag
                            ' raised by Meisai_BaikaKin.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            Str_Data = .Cls_HeaderData.Str_TotalSellPrice

                            '取消線対応 2012/08/01
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BykaKin_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            ' Corrected totals set only the comma flag and have no strikethrough
                            ' handling.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            Str_Data = .Cls_HeaderData.Str_TotalTeiseiGenka

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalBaikaKin
                            ' Corrected sales total is copied from the header data with only the
                            ' comma flag.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            Str_Data = .Cls_HeaderData.Str_TotalTeiseiSellPrice

                        ' Footer barcode makes one nested one-row call for row 0. A detail target
                        ' therefore encodes the first row's value, while header or footer targets
                        ' ignore the row number.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_BarCode
                            'データ設定項目をクローン化
                            Dim NSD_BarCode_Info As NSD_DATA_VALUE_INFO = ClsRef_ValueInfo.Clone
                            NSD_BarCode_Info.Int_ItemIndex = _
                                ClsRef_ValueInfo.Cls_PPI.EntryItems(ClsRef_ValueInfo.Int_ItemIndex).Int_BarcodeValueInfoNo

                            '値格納
                            Str_Data = GetDataValue(NSD_BarCode_Info, True, 0)

                            'その他項目（データ部など細かな項目）
                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
                            '処理無し

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The own slip number is passed through GetJisyaDenpyouNo rather than
                            ' copied from the header as it is stored.
                            Str_Data = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        ' Billing date follows the date pattern, but its default format is
                        ' "yyyy/MM/dd", ten characters with slashes, instead of the six-digit
                        ' "yyMMdd" used by the other dates.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Dim dateData As System.DateTime

                            dateData = .Cls_HeaderData.Date_SeikyuDay

                            ' With sample data the billing date is replaced by Now, just as for
                            ' the other date items.
                            If .Bln_SampleDataSet Then  'サンプルデータ設定時の処理
                                dateData = Now
                            End If

                            ' A custom format is used only when day change is enabled and the
                            ' format string is non-empty.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    Str_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, dateData, True)
                                Else
                                    Str_Data = .OneDate.GetDay_DateFormat("yyyy/MM/dd", dateData, True)
                                End If
                            Else
                                Str_Data = .OneDate.GetDay_DateFormat("yyyy/MM/dd", dateData, True)
                            End If

                        ' Any index not matched above, including values outside the enum, sets
                        ' Bln_Exit and leaves Str_Data as Nothing.
                        Case Else   '上記以外の条件
                            .Bln_Exit = True

                    End Select

                End With    'ClsRef_ValueInfoと

            Catch ex As Exception

            Finally
            End Try

            ' Header, footer and other items, and one-row detail items, return their text here.
            ' Detail items in all-row mode, and the detail barcode, return Nothing, since their
            ' output is already in the print array.
            Return Str_Data

        End Function
    End Class

End Class
