' Helper functions for preparing sales-slip data for printing. They sort a correction quantity
' into styles. They split a slip number over two lines and format decimal places with space
' padding so the printed width stays steady. They apply sample data and comma or decimal stripping
' to one print item, look up master records by numeric link ID through ClsPub_DataFile, and map a
' header kind and a slip kind to a dedicated slip style number. ReadOneData feeds GetCalcInfo,
' which then chooses calculation and print settings from ClsPub_Table by the customer's group.
' Every method catches and discards any exception and returns its default or partly built value.
Imports Menu.NSDSystemTable
Imports Menu.NSDClass

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    '****************************************************************
    ' 処理概要    : 訂正数のスタイルを取得する
    ' 関数名      : GetTeiseiStyle
    ' 機能説明    :
    ' 戻り値の説明: 訂正数の状態
    ' 備考1       : 
    ' 作成        : 01/08/25
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function GetTeiseiStyle(ByVal StrVal_TeiseiSuu As String) As NSDUriage_TeiseiSuuStyle

        ' Starts as Style_Unknown, which remains the result for text that is not numeric and for
        ' any exception caught below.
        Dim Enm_Ret As NSDUriage_TeiseiSuuStyle = NSDUriage_TeiseiSuuStyle.Style_Unknown

        Try
            ' Null or empty text is Style_NoData, which is kept apart from Style_Unknown so
            ' callers can tell "nothing entered" from "not a number".
            If (String.IsNullOrEmpty(StrVal_TeiseiSuu) = False) Then

                If (IsNumeric(StrVal_TeiseiSuu)) Then

                    '入力データが数字である
                    If (ConvertSing(StrVal_TeiseiSuu) = 0) Then

                        ' The test is on the converted value, not the text, so any numeric string
                        ' that ConvertSing turns into 0 (for example "0.00") is Style_Zero, and
                        ' "3" is Style_Number.
                        Enm_Ret = NSDUriage_TeiseiSuuStyle.Style_Zero

                    Else

                        Enm_Ret = NSDUriage_TeiseiSuuStyle.Style_Number

                    End If

                End If

            Else

                Enm_Ret = NSDUriage_TeiseiSuuStyle.Style_NoData

            End If

        Catch ex As Exception

        End Try

        Return Enm_Ret

    End Function

    '****************************************************************
    ' 処理概要    : 自社伝票番号を取得する
    ' 関数名      : GetJisyaDenpyouNo
    ' 機能説明    :
    ' 戻り値の説明: 自社伝票番号
    ' 備考1       : 
    ' 作成        : 01/08/25
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function GetJisyaDenpyouNo(ByVal StrVal_SourceDenpyouNo As String) As String

        ' Stays Nothing for null or empty input, or if the split below throws.
        Dim Str_Ret As String = Nothing

        Try

            If (String.IsNullOrEmpty(StrVal_SourceDenpyouNo) = False) Then

                Dim Int_Point As Integer

                ' The split point is after the fourth character by default. Lengths 8 and 9 keep
                ' it, length 10 moves it to after the fifth, and any other length also uses 4.
                Int_Point = 4

                Select Case (StrVal_SourceDenpyouNo.Length)
                    Case 8, 9
                    Case 10
                        Int_Point = 5
                End Select

                ' Builds the first Int_Point characters, a CrLf, and then the rest. The second
                ' call passes length 0, the same form SetDecimal uses to take everything after the
                ' point. For example, a 10-character number prints its first five characters on
                ' one line and the remaining five on the next.
                Str_Ret = NSDSubstring(StrVal_SourceDenpyouNo, 0, Int_Point)
                Str_Ret += vbCrLf & NSDSubstring(StrVal_SourceDenpyouNo, Int_Point, 0)

            End If

        Catch ex As Exception

        End Try

        Return Str_Ret

    End Function

    '****************************************************************
    ' 処理概要    : 小数点処理を行う関数
    ' 関数名      : SetDecimal
    ' 機能説明    : 
    ' 戻り値の説明: 処理後の文字列
    ' 備考1       : 
    '               
    ' 作成        : 01/10/17
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function SetDecimal(ByVal StrVal_SourceData As String, ByVal IntVal_DecimalCount As Integer, ByVal IntVal_Style As NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle) As String

        ' Str_Ret is set to the input first, so non-numeric input or a DecimalCount of 0 or less
        ' returns the text unchanged, and Nothing returns Nothing.
        Dim Str_Ret As String = Nothing

        Try

            Str_Ret = StrVal_SourceData

            If (IsNumeric(StrVal_SourceData) = True) Then

                If (IntVal_DecimalCount > 0) Then
                    ' Only the first "." is located, and the integer part is everything before it.
                    ' When there is no point, the Else branch further down handles the number.
                    Dim Int_Point As Integer = StrVal_SourceData.IndexOf(".")
                    Dim Int_AddLength As Integer = 0

                    If (Int_Point <> -1) Then

                        Dim Str_IntegerPartial As String
                        Dim Str_DecimalPartial As String

                        Str_IntegerPartial = NSDSubstring(StrVal_SourceData, 0, Int_Point) '整数部
                        Str_DecimalPartial = NSDSubstring(StrVal_SourceData, Int_Point + 1, 0) '小数部
                        ' Pads with zeros and then cuts to exactly DecimalCount digits, truncating
                        ' rather than rounding. With a count of 2, "12.3" gives "30" and "12.345"
                        ' gives "34".
                        Str_DecimalPartial = NSDSubstring(Str_DecimalPartial & New String("0", IntVal_DecimalCount), 0, IntVal_DecimalCount) '小数点桁数分０で埋める

                        ' The customer group's style decides how the fixed-width decimal part is
                        ' shown. Int_AddLength counts the trailing spaces appended at the end.
                        Select Case (IntVal_Style)
                            Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint

                                ' A converted value of 0 means every kept digit is zero. The point
                                ' and digits are dropped and spaces are added for the digit count,
                                ' so "12.00" with a count of 2 becomes "12" plus two spaces.
                                If (ConvertInt32(Str_DecimalPartial) = 0) Then
                                    '特に条件はなし

                                    Int_AddLength = Str_DecimalPartial.Length
                                    Str_Ret = Str_IntegerPartial

                                Else
                                    Dim Str_2Pat As String = Nothing
                                    Dim Bln_2Pat As Boolean = False

                                    ' Walks the digits from the right. Trailing zeros become
                                    ' spaces until the first non-zero digit, and every digit after
                                    ' that is kept. So "12.30" becomes "12.3 " and "12.05" stays
                                    ' "12.05", with the width unchanged.
                                    For Int_Cnt As Integer = Str_DecimalPartial.Length - 1 To 0 Step -1
                                        Dim Str_Tmp As String = Str_DecimalPartial.Substring(Int_Cnt, 1)

                                        If (Str_Tmp = "0" AndAlso Bln_2Pat = False) Then
                                            Str_2Pat &= " "
                                        Else
                                            Bln_2Pat = True
                                            Str_2Pat = Str_Tmp & Str_2Pat
                                        End If
                                    Next

                                    Str_Ret = Str_IntegerPartial & "." & Str_2Pat

                                End If

                            ' Style_Print always shows the padded digits, so "12.3" with a count
                            ' of 2 becomes "12.30".
                            Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Print

                                '無条件で小数点以下を印字
                                Str_Ret = Str_IntegerPartial & "." & Str_DecimalPartial

                            ' Style_Nothing drops the point and decimals even when they are
                            ' non-zero.
                            Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Nothing

                                Str_Ret = Str_IntegerPartial
                                ' Spaces replace both the point and the digits, so "12.34" with a
                                ' count of 2 becomes "12" plus three spaces.
                                Int_AddLength = ("." & Str_DecimalPartial).Length

                        End Select

                    Else

                        '少数がない場合
                        Select Case (IntVal_Style)
                            ' With no point in the input, Style_NotPrint appends DecimalCount
                            ' spaces, so "12" with a count of 2 becomes "12" plus two spaces.
                            Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                                Int_AddLength = IntVal_DecimalCount
                            Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Print
                                ' Style_Print adds the point and zeros, so "12" with a count of 2
                                ' becomes "12.00".
                                Str_Ret = Str_Ret & "." & New String("0", IntVal_DecimalCount)
                            Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Nothing
                                ' Style_Nothing pads the same way as Style_NotPrint here, with
                                ' DecimalCount spaces.
                                Int_AddLength = IntVal_DecimalCount
                        End Select

                    End If

                    ' The Integer is used as the condition, so any non-zero count appends that
                    ' many half-width spaces (Chr(&H20)).
                    If (Int_AddLength) Then
                        '半角スペースの追加
                        Str_Ret = Str_Ret & New String(Chr(&H20), Int_AddLength)
                    End If

                End If

            End If

        Catch ex As Exception

        End Try

        ' After a caught exception this returns whatever Str_Ret held at that moment, which is at
        ' least the original text.
        Return Str_Ret

    End Function

    '****************************************************************
    ' 処理概要    : 各単位設定(各項目)の処理
    ' 関数名      : SetPrintData()
    ' 機能説明    : 
    ' 戻り値の説明: True/False
    ' 備考1       : 
    '               
    ' 作成        : 01/08/30
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function SetPrintData(ByRef ClsRef_EntryItem As NSDPrinterPrintInfo.NSDPPI_ItemInfo, _
            ByVal ClsVal_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo, _
            ByVal ClsVal_Item As NSDUriageItemInfo) As Boolean

        ' Stays False unless the whole body runs. After an exception, changes already made to the
        ' StrCls_Data slots remain.
        Dim Bln_Ret As Boolean = False

        Try

            ' ClsRef_EntryItem is ByRef, so the write-back at the end of this block changes the
            ' caller's item.
            With ClsRef_EntryItem

                'サンプルデータのセットが必要な時
                If ClsVal_PrintInfo.BlnCls_SampleDataSet Then


                    ' The current print-data count decides the shape. A single slot gets the
                    ' sample unless Bln_DayChange is set. Otherwise the loop indexes StrCls_Data
                    ' by the length of Str_PrintData, so StrCls_Data must have at least that many
                    ' slots.
                    If .Str_PrintData.Length = 1 Then
                        If .Bln_DayChange = False Then

                            ClsVal_PrintInfo.StrCls_Data(0) = .Str_SampleData

                        End If
                    Else
                        For Int_Loop As Integer = 0 To .Str_PrintData.Length - 1
                            ' Each slot is filled according to Int_SampleDataStyle. A style not
                            ' listed leaves the slot as it was.
                            Select Case .Int_SampleDataStyle
                                Case NSD_PrintOutItem_SampleDataStyle.Style_Normal

                                    ' Only Style_Normal honours Bln_DayChange. The other
                                    ' multi-slot styles overwrite the slot regardless.
                                    If (.Bln_DayChange = False) Then
                                        ClsVal_PrintInfo.StrCls_Data(Int_Loop) = .Str_SampleData
                                    End If

                                Case NSD_PrintOutItem_SampleDataStyle.Style_Maisai_NotChange

                                    ClsVal_PrintInfo.StrCls_Data(Int_Loop) = .Str_SampleData

                                Case NSD_PrintOutItem_SampleDataStyle.Style_Maisai_AddCount

                                    ' Appends the 1-based slot number, so a sample "ABC" across
                                    ' three slots gives "ABC1", "ABC2" and "ABC3".
                                    ClsVal_PrintInfo.StrCls_Data(Int_Loop) = .Str_SampleData & (Int_Loop + 1).ToString

                                Case NSD_PrintOutItem_SampleDataStyle.Style_Maisai_ChangeLastCount
                                    '数字前と数字後を別データに格納する場合
                                    Dim Obj_Befor As Object = Nothing
                                    Dim Obj_After As Object = Nothing

                                    ' The helper splits the sample around its last number using
                                    ' Style_CutNumeric, and the slot number goes between the two
                                    ' parts. If the helper returns False, the slot gets the sample
                                    ' unchanged.
                                    If ClsVal_Item.Cls_NSDString.GetLastNumericBeforeAndAfter(.Str_SampleData, Obj_Befor, _
                                        Obj_After, NSD_StringInfo.NSD_LastNumericBeforeAndAfterStyle.Style_CutNumeric) Then

                                        ClsVal_PrintInfo.StrCls_Data(Int_Loop) = Obj_Befor & (Int_Loop + 1).ToString & Obj_After
                                    Else
                                        ClsVal_PrintInfo.StrCls_Data(Int_Loop) = .Str_SampleData

                                    End If

                            End Select

                        Next

                    End If

                End If

                ' The three clean-up steps below run on every StrCls_Data slot, whether sample
                ' data was applied or not. Null or empty slots are skipped. Commas go first, so
                ' "1,234.50" becomes "1234.50".
                If ClsVal_PrintInfo.BlnCls_CutKanma Then
                    For Int_Loop As Integer = 0 To ClsVal_PrintInfo.StrCls_Data.Length - 1

                        If String.IsNullOrEmpty(ClsVal_PrintInfo.StrCls_Data(Int_Loop)) = False Then
                            ClsVal_PrintInfo.StrCls_Data(Int_Loop) = ClsVal_PrintInfo.StrCls_Data(Int_Loop).Replace(",", "")
                        End If
                    Next

                End If
                ' Truncates at the first point without rounding, so "1234.50" becomes "1234".
                If ClsVal_PrintInfo.BlnCls_CutDesimal Then
                    For Int_Loop As Integer = 0 To ClsVal_PrintInfo.StrCls_Data.Length - 1

                        If String.IsNullOrEmpty(ClsVal_PrintInfo.StrCls_Data(Int_Loop)) = False Then

                            Dim Int_Point As Integer = ClsVal_PrintInfo.StrCls_Data(Int_Loop).IndexOf(".")
                            If Int_Point > -1 Then

                                ClsVal_PrintInfo.StrCls_Data(Int_Loop) = NSDSubstring( _
                                    ClsVal_PrintInfo.StrCls_Data(Int_Loop), 0, Int_Point)

                            End If

                        End If
                    Next
                End If

                ' Removes every point but keeps the digits, so "1234.50" alone becomes "123450".
                ' This runs after the truncation above, so when both flags are set the truncation
                ' decides the result.
                If ClsVal_PrintInfo.BlnCls_CutDesimalMark Then
                    For Int_Loop As Integer = 0 To ClsVal_PrintInfo.StrCls_Data.Length - 1

                        If String.IsNullOrEmpty(ClsVal_PrintInfo.StrCls_Data(Int_Loop)) = False Then
                            ClsVal_PrintInfo.StrCls_Data(Int_Loop) = ClsVal_PrintInfo.StrCls_Data(Int_Loop).Replace(".", "")
                        End If

                    Next

                End If

                ' The processed array and the strike-through settings replace the entry item's
                ' values.
                .Str_PrintData = ClsVal_PrintInfo.StrCls_Data
                .Bln_StrikethroughLine = ClsVal_PrintInfo.BlnCls_StrikethroughLine
                .Int_StrikethroughLineStyle = ClsVal_PrintInfo.IntCls_StrikethroughLineStyle

            End With

            ' Reached only when no step threw.
            Bln_Ret = True

        Catch ex As Exception

        End Try

        Return Bln_Ret
    End Function


    '****************************************************************
    ' 処理概要    : リンクＩＤよりコード番号を取得する
    ' 関数名      : GetCodeNo
    ' 機能説明    : 
    ' 戻り値の説明: コード番号
    ' 備考1       : 
    '               
    ' 作成        : 01/08/30
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function GetCodeNo(ByVal StrVal_LinkID As String, ByVal IntVal_TableNo As TableNo) As String

        ' Stays Nothing when the ID converts to 0, when the read fails, or when the table is
        ' neither the customer nor the goods table.
        Dim Str_Ret As String = Nothing

        Try

            Dim Int64Val_LinkID As Int64 = ConvertInt64(StrVal_LinkID)

            ' The Int64 is used as the condition, so any non-zero ID, negative ones included, goes
            ' on to the read.
            If Int64Val_LinkID Then

                Dim Obj_Data As Object = Nothing
                'リンクＩＤを数値化

                If (ClsPub_DataFile.Read_TableDataFile(Obj_Data, IntVal_TableNo, Int64Val_LinkID)) Then

                    ' Only two tables are recognised. Obj_Data is assigned to the typed variable,
                    ' so a record of another type throws and the result stays Nothing.
                    Select Case (IntVal_TableNo)
                        Case TableNo.Tbl_CustomerCommonInfo
                            Dim Ins_Cst As NSDTbl_CustomerCommonInfo
                            Ins_Cst = Obj_Data
                            Str_Ret = Ins_Cst.Str_No

                        Case TableNo.Tbl_GoodsCommonInfo
                            Dim Ins_Goods As NSDTbl_GoodsCommonInfo
                            Ins_Goods = Obj_Data
                            Str_Ret = Ins_Goods.Str_No
                    End Select

                End If

            End If

        Catch ex As Exception

        End Try

        Return Str_Ret

    End Function

    '****************************************************************
    ' 処理概要    : 改行コードを削除する関数
    ' 関数名      : CutCrLf
    ' 機能説明    : 
    ' 戻り値の説明: 処理後文字列
    ' 備考1       : 
    '               
    ' 作成        : 01/11/12
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function CutCrLf(ByVal StrVal_SourceData As String) As String

        ' Starts from the input, so null returns Nothing and empty text returns empty text.
        Dim Str_Ret As String = Nothing

        Try

            Str_Ret = StrVal_SourceData

            ' The three passes remove CrLf pairs, then lone CR, then lone LF, so every CR and LF
            ' is gone. "A" CrLf "B" CR "C" LF "D" becomes "ABCD".
            For IntIndex As Integer = 0 To 2 Step 1

                ' Stops as soon as nothing is left, so Replace is never called on Nothing.
                If String.IsNullOrEmpty(Str_Ret) = True Then
                    Exit For
                End If

                Dim Str_CutData As String = Nothing

                Select Case (IntIndex)
                    Case 0
                        Str_CutData = vbCrLf
                    Case 1
                        Str_CutData = vbCr
                    Case 2
                        Str_CutData = vbLf
                End Select

                Str_Ret = Str_Ret.Replace(Str_CutData, "")

            Next

        Catch ex As Exception

        End Try

        Return Str_Ret

    End Function

    '****************************************************************
    ' 処理概要    : マスタデータ(単一項目データにて構成されたテーブル)を参照する関数
    ' 関数名      : ReadOneData
    ' 機能説明    : 
    ' 戻り値の説明: テーブルデータ
    ' 備考1       : 
    '               
    ' 作成        : 01/12/05
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function ReadOneData(ByVal StrVal_LinkID As String, _
         ByVal IntVal_TableNo As NSDSystemTable.TableNo) As Object

        '参照の確認
        Dim Obj_Ret As Object = Nothing

        Try

            ' A link ID that converts to 0 skips the read and returns Nothing.
            Dim Int64Val_LinkID As Int64 = ConvertInt64(StrVal_LinkID)

            ' The Boolean that Read_TableDataFile returns is ignored here. The result is whatever
            ' that call left in Obj_Ret. GetCalcInfo relies on getting Nothing when no record is
            ' read.
            If Int64Val_LinkID Then

                'リンクＩＤを数値化

                ClsPub_DataFile.Read_TableDataFile(Obj_Ret, IntVal_TableNo, Int64Val_LinkID)

            End If

        Catch ex As Exception

        End Try

        Return Obj_Ret

    End Function

    '****************************************************************
    ' 処理概要    : 得意先データを読み込む
    ' 関数名      : ReadCustomerData
    ' 機能説明    : 
    ' 戻り値の説明: 得意先データ
    ' 備考1       : 
    '               
    ' 作成        : 04/11/09
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function ReadCustomerData(ByVal StrVal_LinkID As String, ByVal IntVal_CustomerTableFileNoList() As NSDDataFile.NSD_FILE_NO, ByVal IntVal_CustomerLinkDataIDInfo() As Integer) As Object

        ' Stays Nothing when the ID converts to 0, or when an exception occurs, such as a Nothing
        ' file-number list whose Length is read below.
        Dim Obj_Ret() As Object = Nothing

        Try
            ' These closing-day and ID arrays are passed to Read_DataFile but discarded afterward.
            ' Only Obj_Ret is returned.
            Dim Int64Val_CustomerID() As Int64 = Nothing
            Dim Int64Val_GoodsID() As Int64 = Nothing
            Dim Int32ClosingDay() As Int32 = Nothing

            Dim Int64Val_LinkID As Int64 = ConvertInt64(StrVal_LinkID)

            If Int64Val_LinkID Then

                'リンクＩＤを数値化
                ReDim Obj_Ret(IntVal_CustomerTableFileNoList.Length - 1)

                ' Obj_Ret has just been sized to one slot per customer file number, so the read
                ' can fill one object per file.
                ClsPub_DataFile.Read_DataFile(Obj_Ret, Int32ClosingDay, IntVal_CustomerTableFileNoList, Int64Val_LinkID, Int64Val_CustomerID, Int64Val_GoodsID, IntVal_CustomerLinkDataIDInfo)

            End If

        Catch ex As Exception

        End Try

        Return Obj_Ret

    End Function

    '****************************************************************
    ' 処理概要    : 得意先グループごとの電算で扱う情報を取得する
    ' 関数名      : GetCalcInfo
    ' 機能説明    : 
    ' 戻り値の説明:
    ' 備考1       : 
    '               
    ' 作成        : 02/1/15
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function GetCalcInfo(ByVal StrVal_LinkID As String, ByVal IntVal_Index As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND) As NSDSystemTable.NSDCalcPrintInfo

        ' Stays Nothing if the lookup throws, for example when a group number has no entry in
        ' ClsPub_Table.
        Dim Ins_Ret As NSDSystemTable.NSDCalcPrintInfo = Nothing

        Try
            ' Group 0 is kept both when no customer record is found and when the record itself
            ' holds group 0.
            Dim IntVal_GroupNo As Integer = 0

            '得意先情報の読み込み
            Dim Ins_CstInfo As NSDTbl_CustomerCommonInfo = ReadOneData(StrVal_LinkID, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

            If (Ins_CstInfo Is Nothing = False) Then

                'グループ番号を取得
                IntVal_GroupNo = Ins_CstInfo.Int_GroupNo

            End If

            ' Group 0 uses the no-group setting for the header kind IntVal_Index. Any other group
            ' uses that group's setting and ignores IntVal_Index. The Clone is returned rather
            ' than the table's own instance, so callers edit their own object.
            If (IntVal_GroupNo = 0) Then

                '得意先がグループに所属していない時(独自設定を取得)
                Ins_Ret = ClsPub_Table.MyCustomerGroupInfo.Cls_NoGroupItem(IntVal_Index).Cls_CalcPrintInfo.Clone

            Else

                'グループが参照設定
                Ins_Ret = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntVal_GroupNo).Cls_CalcPrintInfo.Clone

            End If

        Catch ex As Exception

        End Try

        Return Ins_Ret

    End Function

    '****************************************************************
    ' 処理概要    : 伝票の種類より専用伝票の様式番号を取得する
    ' 関数名      : GetExclusiveDenpyouStyleNo
    ' 機能説明    : 
    ' 戻り値の説明: 専用伝票の様式番号
    ' 備考1       : 
    '               
    ' 作成        : 02/1/15
    ' 修正履歴    : 
    '               ****************************************************************
    Public Function GetExclusiveDenpyouStyleNo(ByVal IntVal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND, _
                                ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND) As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

        ' D_Unknown remains for unlisted header kinds, for unlisted slot kinds under headers that
        ' check the kind, and for NyuukinDenpyou.
        Dim Enm_Ret As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Unknown

        Try
            ' Two levels of matching. Some header kinds (Hyakaten02, Kagu, Kashi, Gyousai, Type_C
            ' and Type_E) give one style whatever IntVal_Kind is. The others pick a style by
            ' IntVal_Kind.
            Select Case (IntVal_HeaderKind)
                ' Hyakaten01 covers nine listed slot kinds, each mapped to its style number.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    Select Case (IntVal_Kind)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_6Line

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_6Line

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_6Line
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_6Line

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Tegaki6Line
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Tegaki6Line

                    End Select

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    ' IntVal_Kind is not consulted for this header or the five that follow.
                    Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kashi

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Gyousai

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_C

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_E

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    ' From here on, each header kind checks IntVal_Kind. A kind belonging to
                    ' another header falls through and leaves D_Unknown.
                    Select Case (IntVal_Kind)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                    End Select

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    ' Eight Turnaround slot kinds are recognised, each mapped to its style number.
                    Select Case (IntVal_Kind)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4
                    End Select

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Galdenex
                    Select Case (IntVal_Kind)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_01
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_02
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_03
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_03
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_04
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_04
                    End Select

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sagawa
                    ' Six numbered slot kinds are recognised under this header.
                    Select Case (IntVal_Kind)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_01
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_01
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_02
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_03
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_03
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_04
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_04
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_05
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_05
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_06
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_06
                    End Select

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Seinou
                    ' Seven numbered slot kinds are recognised under this header.
                    Select Case (IntVal_Kind)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_01
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_01
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_02
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_03
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_03
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_04
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_04
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_05
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_05
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_06
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_06
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_07
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_07
                    End Select

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Yupack
                    ' Only the 01 and 02 slot kinds are recognised under this header.
                    Select Case (IntVal_Kind)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Yupack_01
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_01
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Yupack_02
                            Enm_Ret = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_02
                    End Select

                ' Listed with no assignment, so this header kind keeps D_Unknown.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_NyuukinDenpyou

            End Select

        Catch ex As Exception

        End Try

        ' Returns the default D_Unknown after a caught exception.
        Return Enm_Ret

    End Function

End Class
