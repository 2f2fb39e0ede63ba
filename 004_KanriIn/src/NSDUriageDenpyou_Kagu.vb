' Supplies the printable values for one layout of a sales slip and prepares that layout's settings
' folder and item table. Init_DenpyouStyleNo records the style number and, the first time only,
' extends Cls_Item's information folder path and creates that folder. Init_Item then stamps the
' stored style number on the layout and fills a 40-entry item table through Set_Item. GetDataValue
' is called once per item index: header, footer and other items return one string, while detail
' columns write every row straight into Cls_PrintInfo together with strikethrough flags. The
' quantity, cost-amount and sell-amount detail columns latch total-strikethrough flags on the
' value-info object, and the matching footer totals read those flags, so the detail columns must
' be handled before the footers on the same object. GetGroupNo and SetGroupInfo only pass their
' work on to Cls_Item.
Imports System.IO

Partial Public Class NSDUriageDenpyou

    Partial Public Class NSDUriage_Kagu
        Implements IDisposable

        ''' <summary>
        ''' Style number saved by Init_DenpyouStyleNo and copied into the layout's Int_LayoutNo by
        ''' Init_Item, so Init_DenpyouStyleNo must run first or the layout gets the default 0.
        ''' </summary>
        Private IntCls_StyleNo As Integer


#Region "印字データの取得 ※前提条件：値のクリア"
        ''' <summary>
        ''' 印字データの取得 ※前提条件：値のクリア
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo">データセット・印字位置情報クラス参照渡し</param>
        ''' <returns>データ</returns>
        ''' <remarks></remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String
            ' Nothing is what the caller receives for the group marker indexes, for every detail
            ' column (their data goes into arrays instead), for an unlisted index, and for any
            ' field whose source is empty.
            GetDataValue = Nothing  '★戻り値初期化

            ' Any exception is caught and dropped, so the caller gets whatever had been assigned
            ' before the failure, and the flags or row arrays may be only partly written.
            Try

                With ClsRef_ValueInfo

                    '----------------------------------------------------------
                    ' プロパティの初期化
                    '----------------------------------------------------------
                    .Bln_Exit = False                                                       '★処理を抜けるフラグ
                    ' Both flags are reset on every call so that values from the previous item
                    ' index do not carry over; the caller reads them after the return to decide
                    ' whether to stop or whether to ignore the returned string.
                    .Bln_NotDataSet = False                                                 '★データのセットを行わないフラグ

                    '----------------------------------------------------------
                    '明細最大行数を取得
                    '----------------------------------------------------------
                    Dim intMeisaiGyou As Integer
                    ' Inclusive upper index for every detail loop below: a value of 4 fills rows 0
                    ' to 4, five rows in all. StrCls_Data, BlnCls_StrikethroughLine,
                    ' Cls_MeisaiData and Str_TeiseiSuu therefore need at least that many plus one
                    ' entries.
                    intMeisaiGyou = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    '----------------------------------------------------------
                    '印字データ種類
                    '----------------------------------------------------------
                    Select Case .Int_ItemIndex

                        ' Group marker entries (HeaderInfo, MeisaiInfo, FooterInfo, OtherInfo)
                        ' carry no data. They return Nothing with Bln_Exit left False, so the
                        ' caller keeps going.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        ' The customer link number is resolved through the customer common-info
                        ' table, so the printed value is the master's code number and not the raw
                        ' link number.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            '得意先マスタコード(コード情報マスタの管理番号)の取得
                            GetDataValue = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        ' Only the first line of the customer name is printed in this field.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            '得意先名称は、上段のみ
                            GetDataValue = .Cls_HeaderData.Str_CustomerName1

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_EigyousyoCode
                            '営業所コード
                            GetDataValue = .Cls_HeaderData.Str_EigyousyoCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_EigyousyoName
                            '営業所
                            GetDataValue = .Cls_HeaderData.Str_EigyousyoName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikiKbn
                            '取引区分
                            GetDataValue = .Cls_HeaderData.Str_TorihikiKbun

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderNo
                            '得意先注文№
                            GetDataValue = .Cls_HeaderData.Str_OderNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderName
                            '得意先注文名称
                            GetDataValue = .Cls_HeaderData.Str_OderName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            '取引先コード
                            GetDataValue = .Cls_HeaderData.Str_TorihikisakiCode

                        ' The partner name depends on the CSV name style. STYLE_Unknown starts
                        ' from the slip's name and then lets the company print style override it.
                        ' STYLE_KanriTbl prefers the company-master name and falls back to the
                        ' slip. STYLE_ReadData prefers the slip and falls back to the company
                        ' master.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            Select Case .Int_CustomerNameStyle
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    '得意先名称
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName

                                    With ClsPub_Table.MyCompanyInfo

                                        ' Int_MyIndex picks which Cls_MyName entry decides the
                                        ' result. NoPrint clears the name, MyInfoPrint replaces it
                                        ' with the master's name, DenpyoPrint keeps the slip's
                                        ' name unchanged, and DenpyoMyInfo uses the master's name
                                        ' only when the slip's name is empty.
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                '印字しないPTN
                                                '⇒画面転送用で得意先を選択し後で印字したい方系!!
                                                GetDataValue = Nothing

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                '自社マスタ の登録得意先
                                                GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoPrint
                                                '伝票の得意先 ※得意先名を印刷

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                '自社マスタの登録得意先がなければ伝票の得意先を印字する
                                                If String.IsNullOrEmpty(GetDataValue) = True Then
                                                    ' Example: a slip name of "ABC" is kept as it is,
                                                    ' while an empty slip name is replaced by the name
                                                    ' from the company master.
                                                    GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If

                                        End Select

                                    End With


                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    'コード管理マスタの登録得意先
                                    '⇒コード管理マスタの得意先名を印字しない場合があるそのための処理!!
                                    With ClsPub_Table.MyCompanyInfo
                                        ' The master name is tried first; if GetTokuisaki returns
                                        ' Nothing or an empty string, the slip's partner name is
                                        ' used instead.
                                        GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(GetDataValue) = True Then
                                            GetDataValue = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    '得意先名称
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    ' This is the reverse order from STYLE_KanriTbl: the slip's
                                    ' value wins whenever it is non-empty.
                                    If String.IsNullOrEmpty(GetDataValue) = True Then
                                        With ClsPub_Table.MyCompanyInfo
                                            GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If

                            End Select

                            If BlnPub_SampleProgram = False Then
                                If ClsRef_ValueInfo.Bln_Preview = False Then
                                    GetDataValue = "見本商事㈱" & vbNewLine _
                                                    & "東京都架空区見本町1-2-3" & vbNewLine _
                                                    & "電話 (000)000-0000"
                                End If
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MeisaiBikouName
                            '明細備考名称
                            GetDataValue = .Cls_HeaderData.Str_MeisaiBikou

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HakouYMD
                            '発行日
                            Dim Date_hakou As DateTime
                            ' Sample-data mode swaps in the current time, so a sample print shows
                            ' today's date instead of the stored issue date.
                            Date_hakou = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet = True Then
                                Date_hakou = Now
                            End If

                            ' The layout entry's own format is used only when Bln_DayChange is on
                            ' and the format is non-empty. Otherwise the default prints a
                            ' two-digit year, month and day with no separators.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso _
                                    String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                GetDataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_hakou, True)
                            Else
                                GetDataValue = .OneDate.GetDay_DateFormat("yyMMdd", Date_hakou, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            '相手先伝票№
                            GetDataValue = .Cls_HeaderData.Str_AitesakiDenpyouNo


                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        ' Detail columns fill Cls_PrintInfo.StrCls_Data row by row and return
                        ' Nothing; Bln_NotDataSet tells the caller not to store that return value
                        ' over the rows.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            .Bln_NotDataSet = True  'データのセットは行わない

                            '商品番号
                            For i As Integer = 0 To intMeisaiGyou
                                ' With no goods link number, the goods number as read from the
                                ' input is printed. With a link number, the goods master's code
                                ' number is printed instead.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(i).Str_Goods_LinkNo) = True Then
                                    'リンク№がないため表示データをセット
                                    .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Goods_ReadNo
                                Else
                                    'リンク№があるため商品マスタの商品番号を取得
                                    .Cls_PrintInfo.StrCls_Data(i) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(i).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' A row's strike flag is written only when its correction
                                    ' style is Zero; otherwise the flag keeps the value it had
                                    ' before this call. Each column reads its own slot of
                                    ' Bln_Line_Teisei_Zero: GoodsNo 0, GoodsName 1, Kikaku 2, Suu
                                    ' 3, TeiseiSuu 4, Hikiai 5, GenkaTanka 6, GenkaKin 7,
                                    ' TeiseiGenkaKin 8, BaikaTanka 9, BaikaKin 10, TeiseiBaikaKin
                                    ' 11, MeisaiBikou 12.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '商品名
                            For i As Integer = 0 To intMeisaiGyou
                                ' The goods-name column prints the row's name as stored and
                                ' applies only the zero-correction strikethrough rule.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_HinName

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '規格
                            For i As Integer = 0 To intMeisaiGyou
                                ' The Kikaku column is a plain copy per row, with the same
                                ' zero-correction strikethrough rule as the name column.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Kikaku

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '訂正数
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To intMeisaiGyou
                                ' The printed text comes from the detail row's Str_TeiseiSuu,
                                ' while the strike decision is based on the value-info object's
                                ' Str_TeiseiSuu(i) array, which is a separate source.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_TeiseiSuu

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                End If

                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '数量
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Quantity is one of three columns (with GenkaKin and BaikaKin) that
                            ' tell a non-zero correction apart from a zero correction. Each of
                            ' these columns also latches a flag that its footer total reads later.
                            For i As Integer = 0 To intMeisaiGyou
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Suu

                                '訂正取消線
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i))
                                    ' A non-zero correction uses Bln_Line_Teisei_NotZero(0) and a
                                    ' zero correction uses Bln_Line_Teisei_Zero(3); any other
                                    ' style leaves the row's flag as it was.
                                    Case NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)
                                    Case NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)
                                End Select

                                ' Any struck row, including one whose flag was already True on
                                ' entry, sets the total flag. Nothing here sets it back to False,
                                ' so it stays set for Footer_TotalSuu.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = True Then
                                    .Bln_Total_Suuryou_StrikethroughLine = True
                                End If

                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '引合№
                            For i As Integer = 0 To intMeisaiGyou
                                ' The Hikiai column is a plain copy per row and uses slot 5 of the
                                ' zero-correction strike table.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Hikiai

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '原価単価
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' GenkaTanka is the only column that also sets BlnCls_CutDesimalMark.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For i As Integer = 0 To intMeisaiGyou
                                ' The raw unit cost is stored first and then rewritten by
                                ' SetDecimal with 2 and the calc info's zero style, so the cell
                                ' shows the adjusted text rather than the raw value.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_GenkaTanka

                                '小数点以下の調整
                                .Cls_PrintInfo.StrCls_Data(i) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(i), 2, ClsRef_ValueInfo.Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '訂正原価金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To intMeisaiGyou
                                ' The corrected cost amount gets only the zero-correction strike
                                ' (slot 8) and does not latch any total flag.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_TeiseiGenkaKin

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '原価金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To intMeisaiGyou
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_GenkaKin

                                '訂正取消線
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i))
                                    ' The cost amount uses NotZero slot 1 or Zero slot 7, and
                                    ' latches Bln_Total_GenkaKin_StrikethroughLine for
                                    ' Footer_TotalGenkaKin.
                                    Case NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)
                                    Case NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)
                                End Select

                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = True Then
                                    .Bln_Total_GenkaKin_StrikethroughLine = True
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '売価単価
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To intMeisaiGyou
                                ' Unlike the unit cost, the selling unit price is printed without
                                ' a SetDecimal pass.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_BaikaTanka

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '訂正売価金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To intMeisaiGyou
                                ' The corrected selling amount uses Zero slot 11 and latches
                                ' nothing.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_TeiseiBaikaKin

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '売価金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To intMeisaiGyou
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_BaikaKin

                                '訂正取消線
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i))
                                    ' The selling amount uses NotZero slot 2 or Zero slot 10, and
                                    ' any struck row latches Bln_Total_BykaKin_StrikethroughLine.
                                    Case NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)
                                    Case NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)
                                End Select

                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = True Then
                                    .Bln_Total_BykaKin_StrikethroughLine = True
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True  'データのセットは行わない
                            '明細備考
                            For i As Integer = 0 To intMeisaiGyou
                                ' The row remark is a plain copy per row and uses the last
                                ' zero-correction slot, 12.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Bikou

                                '訂正取消線
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        ' Footer remarks come from the header data object, not from the detail
                        ' rows.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo1
                            '適用１
                            GetDataValue = .Cls_HeaderData.Str_Tekiyo1

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo2
                            '適用２
                            GetDataValue = .Cls_HeaderData.Str_Tekiyo2

                        ' The footer total's slot 0 copies the flag latched during Meisai_Suu. If
                        ' that column has not been handled on this value-info object yet, the
                        ' flag's earlier value is printed instead.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            '合計数量
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalSuu
                            '訂正取消線
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_Suuryou_StrikethroughLine

                        ' Corrected totals are formatted like the other totals but never receive a
                        ' strikethrough assignment.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalSuu
                            '訂正合計数量金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalTeiseiSuu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            '原価合計金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Struck only if some row of the GenkaKin column was struck earlier on
                            ' this value-info object.
                            GetDataValue = .Cls_HeaderData.Str_TotalGenka
                            '訂正取消線
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            '訂正原価合計金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalTeiseiGenka

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            '売価合計金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Struck only if some row of the BaikaKin column was struck earlier on
                            ' this value-info object.
                            GetDataValue = .Cls_HeaderData.Str_TotalBaika
                            '訂正取消線
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BykaKin_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalBaikaKin
                            '訂正売価合計金額
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalTeiseiBaika

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_JyuryouYMD
                            '受領日
                            Dim Date_hakou As DateTime
                            ' Same rules as the issue date: sample mode uses the current time, and
                            ' the layout format wins only when it is turned on and non-empty.
                            Date_hakou = .Cls_HeaderData.Date_JyuryouDay
                            If .Bln_SampleDataSet = True Then
                                Date_hakou = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso _
                                    String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                GetDataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_hakou, True)
                            Else
                                ' The default receipt-date format separates year, month and day
                                ' with spaces, unlike the issue date's unbroken six digits.
                                GetDataValue = .OneDate.GetDay_DateFormat("yy MM dd", Date_hakou, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        ' The own slip number is passed through GetJisyaDenpyouNo rather than
                        ' printed raw.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            '自社伝票№
                            GetDataValue = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            '請求日
                            Dim Date_seikyu As DateTime
                            Date_seikyu = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet = True Then
                                Date_seikyu = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso _
                                    String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                GetDataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_seikyu, True)
                            Else
                                ' The billing date defaults to a four-digit year with slash
                                ' separators.
                                GetDataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Date_seikyu, True)
                            End If

                        Case Else
                            ' Only indexes not listed above reach this branch; Bln_Exit tells the
                            ' caller that this index has no data source here.
                            .Bln_Exit = True
                    End Select
                End With

            Catch ex As Exception
            Finally

            End Try

        End Function

#End Region

#Region "帳票のデータ項目情報を配列にセットする"
        ''' <summary>
        ''' 帳票のデータ項目情報を配列にセットする
        ''' </summary>
        ''' <param name="ClsRef_PPI"></param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)

            ' Exceptions are swallowed, so a failure partway through leaves the item table only
            ' partly filled and gives the caller no signal.
            Try

                ' ClsRef_PPI is passed ByRef, so a layout created here replaces the caller's
                ' Nothing reference.
                If ClsRef_PPI Is Nothing Then
                    '領域がなければ確保する
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If

                '段の取得
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo                          '★段をセット
                ' The slip style is handed to Cls_Item before any Set_Item call, so every entry is
                ' built for that style.
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                ' ReDim without Preserve discards any existing entries and always allocates 40
                ' slots, indexes 0 to 39.
                ReDim ClsRef_PPI.EntryItems(39)
                For i As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Filling stops at the first entry for which Set_Item returns False; that
                    ' entry and every later one stay as ReDim left them.
                    If Set_Item(i, ClsRef_PPI.EntryItems(i)) = False Then
                        Exit Sub
                    End If
                Next

            Catch ex As Exception
            Finally

            End Try

        End Sub
#End Region

#Region "伝票スタイルNo毎.ini情報の初期化"
        ''' <summary>
        ''' 伝票スタイルNo毎.ini情報の初期化
        ''' </summary>
        ''' <param name="IntVal_StyleNo">カスタマースタイルNo</param>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' The result starts as True, and only a caught exception changes it to False.
            Init_DenpyouStyleNo = True

            Try

                ' The style number is stored on every call, even when the folder step below is
                ' skipped.
                IntCls_StyleNo = IntVal_StyleNo

                ' The guard makes the folder segment be appended only once per Cls_Item. A second
                ' call with style 3 would otherwise add the separator, folder name and "3" a
                ' second time, and a later call with a different number does not change the path.
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    '----------------------------------------------------------------
                    '段のフォルダパスを確定
                    '----------------------------------------------------------------
                    With Cls_Item.Cls_PrinterInfo
                        ' The path is the existing InformationFolder, plus the platform directory
                        ' separator, plus StrPub_DenpyouStyleFolderName, plus the style number as
                        ' text.
                        .InformationFolder &= Path.DirectorySeparatorChar & StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                    End With

                    '----------------------------------------------------------------
                    'フォルダの生成
                    '----------------------------------------------------------------
                    Using ClsFile As New NSDFile
                        ' The folder is created through NSDFile inside a Using block, so the
                        ' helper is disposed even if CreateFolder throws.
                        ClsFile.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using

                    'ここまで到達したら初期化済
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If

            Catch ex As Exception
                ' A failure here leaves BlnCls_InitDenpyouStyleNo False, because the flag is set
                ' only after the folder has been created.
                Init_DenpyouStyleNo = False
            Finally

            End Try

        End Function

#End Region

#Region "金額が取消線を引く金額なのかを判断する"
        ''' <summary>
        ''' 金額が取消線を引く金額なのかを判断する
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo">得意先リンク№</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            GetGroupNo = False

            Try

                ' The decision is passed to Cls_Item with the Kagu strikethrough style constant;
                ' if that call throws, the result stays False.
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo)

            Catch ex As Exception

            End Try

        End Function


#End Region

#Region "金消線付き帳票の消費税を外税にするグループの情報をセット"
        ''' <summary>
        ''' 金消線付き帳票の消費税を外税にするグループの情報をセット
        ''' </summary>
        ''' <param name="ClsVal_GroupInfo">外税設定のあるグループの情報</param>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try

                ' Replaces any group info Cls_Item held before; the strikethrough and tax handling
                ' elsewhere reads it from Cls_Item.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo

            Catch ex As Exception

            End Try

        End Sub

#End Region

    End Class


End Class
