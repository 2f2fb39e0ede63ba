' Describes the fields behind the system-table input screens. Given a table number, a field
' position and, for sales slips, a style number, it returns the field's internal column name and
' fills an NSD_PG_TableFieldInfo with the caption, control kind, IME mode, allowed characters and
' explanation used to build its text box. GetTableFieldName sends each table to its own per-table
' routine, and the postal-code routine here finishes by passing the filled object to
' SetExplanation. Other lookups give a per-table index and decide, per slip text box position,
' whether input is allowed and whether the box is shown. Every routine swallows exceptions and
' falls back to Nothing, False or 0.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class NSDSystemTableWrite
    Implements IDisposable


#Region "private function"
    '-----------------------------------------------------------------------------------------------
    '   機能:テーブルフィールド情報を取得する(Tbl_ZipCode)
    '   引数:
    '         ByVal         IntVal_FieldNo          :フィールド位置
    '         ByRef         ClsRef_Info             :フィールド情報
    '   戻値:  正常に処理できた場合は、フィールド名
    '-----------------------------------------------------------------------------------------------
    Private Function GetFieldName_ZipCode(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' The name to return. It stays Nothing when IntVal_FieldNo matches no case, so a caller
        ' can detect an unknown position by a Nothing result.
        Dim StrFiledName As String

        GetFieldName_ZipCode = Nothing

        StrFiledName = Nothing
        ' ClsRef_Info must already exist. A Nothing reference makes the With block throw, the
        ' Catch swallows it and Nothing is returned. GetTableFieldName creates the object before
        ' calling here, so that path always passes a real object.
        Try

            With ClsRef_Info
                ' Every position of this table, known or not, gets the text-box control kind
                ' before the field is chosen.
                .Int_ControlKind = Menu.NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Positions 0 to 11 are defined. Each case sets only the properties it needs, so
                ' properties not named in a case keep whatever value the passed object already
                ' held. For example, Int_InputStyle is written only for position 0, and
                ' Int_MaxInputCount only for position 9.
                Select Case IntVal_FieldNo
                    Case 0
                        StrFiledName = "Str_ZipCode"
                        .Str_Name = "郵便番号(7桁)"
                        ' The postal code turns IME off and limits input to the zip-code character
                        ' set and zip-code input style. The text fields at positions 1 to 8
                        ' instead turn IME on and allow all characters.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ZipCode
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ZIPCODE
                    Case 1
                        StrFiledName = "Str_KoukyouCode"
                        .Str_Name = "全国地方公共団体コード(5桁)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrFiledName = "Str_Ken"
                        .Str_Name = "都道府県名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 3
                        StrFiledName = "Str_City"
                        .Str_Name = "市町村名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 4
                        StrFiledName = "Str_Town"
                        .Str_Name = "町域名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '20210609 ZIP CODE OKD LINES
                    Case 5
                        ' Positions 5 to 7 are the kana versions of the prefecture, city and town
                        ' fields. They use the same settings as positions 2 to 4 and differ only
                        ' in column name and caption.
                        StrFiledName = "Str_K_Ken"
                        .Str_Name = "都道府県名(カナ)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 6
                        StrFiledName = "Str_K_City"
                        .Str_Name = "市町村名(カナ)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 7
                        StrFiledName = "Str_K_Town"
                        .Str_Name = "町域名(カナ)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 8
                        StrFiledName = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 9
                        ' Positions 9 to 11 take their column names from shared constants in
                        ' Mdl_Common rather than literals, so changing a constant there changes
                        ' what these positions return.
                        StrFiledName = Mdl_Common.StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The memo field is marked with the special memo style and limited to 2048
                        ' input characters.
                        .Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        StrFiledName = Mdl_Common.StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Combo contents are "|"-separated entries whose parts are separated by
                        ' colons. SetExplanation turns these three entries into the code list
                        ' shown in this field's explanation.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 11
                        StrFiledName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' The update date accepts only date-number characters, with IME off.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Str_InsideName mirrors the returned name. For an unknown position it becomes
                ' Nothing, while the caption and other properties keep any earlier values.
                .Str_InsideName = StrFiledName
                ' This runs even for an unknown position, so the explanation is built from
                ' whatever Str_Name and Str_ComboBoxContents the object holds at this point.
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try

        ' Reached whether or not an exception was caught. A failure after the Select still returns
        ' the name already chosen, and a failure before it returns Nothing.
        Return StrFiledName

    End Function

    '----------------------------------------------------------------------
    '   機能:説明を設定する
    '   引数:
    '          ByRef        ClsRef_Info  :フィールド情報(説明を返す)
    '   戻値:無し
    '----------------------------------------------------------------------
    Private Sub SetExplanation(ByRef ClsRef_Info As NSD_PG_TableFieldInfo)
        ' Builds Str_Explanation from Str_Name and, when present, the combo-box entries. The field
        ' routine must set both before calling this, which is why the call comes last in
        ' GetFieldName_ZipCode.
        Try
            With ClsRef_Info
                ' An explanation that is already present is kept as is. This means a reused info
                ' object, or a field routine that wrote its own explanation, is never overwritten
                ' here.
                If String.IsNullOrEmpty(.Str_Explanation) = False Then
                    Exit Sub
                End If
                ' With combo contents, the explanation lists each code and label inside
                ' parentheses. Without them, it is just the caption followed by the fixed sentence
                ' ending.
                If String.IsNullOrEmpty(.Str_ComboBoxContents) = False Then
                    ' Cleared to Nothing so the first entry is appended without a leading space.
                    ' VB string concatenation treats Nothing as an empty string, so the += below
                    ' works on it.
                    .Str_Explanation = vbNullString
                    Dim StrArrList1() As String
                    ' With Option Strict Off, the string "|" is converted to its single character
                    ' for Split. An empty entry, such as one left by a trailing "|", is skipped by
                    ' the check below.
                    StrArrList1 = .Str_ComboBoxContents.Split("|")
                    For lngCnt As Integer = 0 To StrArrList1.Length - 1
                        If String.IsNullOrEmpty(StrArrList1(lngCnt)) = False Then
                            Dim StrArrList2() As String
                            ' Appending "::" guarantees at least three parts, so index 1 exists
                            ' even when an entry has no colon. For example, "5" becomes "5::",
                            ' which splits into "5", "", "" and contributes "5:". The entry
                            ' "1:停止中:30" splits into "1", "停止中", "30", "", "".
                            StrArrList2 = (StrArrList1(lngCnt) & "::").Split(":")
                            If IsNumeric(StrArrList2(0)) Then
                                System.Convert.ToInt32(StrArrList2(0))
                            End If
                            ' A single space separates entries after the first.
                            If String.IsNullOrEmpty(.Str_Explanation) = False Then
                                .Str_Explanation += " "
                            End If
                            ' Each entry contributes only its first two parts joined by a colon. A
                            ' third part, such as 10 in "0:使用中:10", never appears in the text.
                            .Str_Explanation += StrArrList2(0) & ":" & StrArrList2(1)
                        End If
                    Next
                    ' Worked example for position 10: Str_Name "使用種類" with entries
                    ' "0:使用中:10|1:停止中:30|2:削除:90" gives "使用種類(0:使用中 1:停止中 2:削除)を入力します。".
                    .Str_Explanation = .Str_Name & "(" & .Str_Explanation & ")を入力します。"
                Else
                    ' For the postal-code field this gives "郵便番号(7桁)を入力します。".
                    .Str_Explanation = .Str_Name & "を入力します。"
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Public function"
    '-----------------------------------------------------------------------------------------------
    '   機能:テーブルフィールド情報を取得する(テーブルNoを指定)
    '   引数:
    '         ByVal         IntVal_TableNo      :テーブル番号
    '         ByVal         IntVal_FieldNo      :フィールド位置
    '         ByRef         ClsRef_Info         :フィールド情報
    '         ByVal         IntVal_StyleNo      :伝票スタイル No.
    '   戻値:  正常に処理できた場合は、フィールド名
    '-----------------------------------------------------------------------------------------------
    Public Function GetTableFieldName(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                      ByVal IntVal_FieldNo As Integer, _
                                      ByRef ClsRef_Info As NSD_PG_TableFieldInfo, _
                                      Optional ByVal IntVal_StyleNo As Integer = -1) As String

        ' Stays Nothing when the table or style number matches no case. An unlisted table, or a
        ' sales-slip call made without a style number (the default -1), therefore returns Nothing.
        Dim StrFiledName As String

        GetTableFieldName = Nothing

        StrFiledName = Nothing
        Try

            ' A Nothing reference is replaced with a new object. Because the parameter is ByRef,
            ' the caller receives that new object, and the per-table routines can write into it
            ' without checking for Nothing.
            If ClsRef_Info Is Nothing Then
                ClsRef_Info = New NSD_PG_TableFieldInfo
            End If
            ' The field number is recorded before dispatch, so the object carries it even when the
            ' table matches no case.
            ClsRef_Info.Int_FieldNo = IntVal_FieldNo    '2018/02/15
            ' Each table number selects one per-table routine that both returns the column name
            ' and fills ClsRef_Info. Adding a table means adding a case here, and in
            ' GetTableNoIndex if its index is not 0.
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                    StrFiledName = GetFieldName_CustomerCommonInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                    StrFiledName = GetFieldName_CustomerOtodokeListInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info   ' タイプA（百貨店1号）
                    StrFiledName = GetFieldName_CustomerHyakaten1Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                    StrFiledName = GetFieldName_CustomerHyakaten02Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                    StrFiledName = GetFieldName_CustomerKaguInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                    StrFiledName = GetFieldName_CustomerKashiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                    StrFiledName = GetFieldName_CustomerGyousaiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                    StrFiledName = GetFieldName_CustomerTypeCInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                    StrFiledName = GetFieldName_CustomerTypeEInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                    StrFiledName = GetFieldName_CustomerSportInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                    StrFiledName = GetFieldName_CustomerTurnaroundInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                    StrFiledName = GetFieldName_GoodsCommonInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                    StrFiledName = GetFieldName_GoodsHyakaten1Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                    StrFiledName = GetFieldName_GoodsHyakaten02Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                    StrFiledName = GetFieldName_GoodsKaguInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                    StrFiledName = GetFieldName_GoodsKashiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                    StrFiledName = GetFieldName_GoodsGyousaiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                    StrFiledName = GetFieldName_GoodsTypeCInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                    StrFiledName = GetFieldName_GoodsTypeEInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                    StrFiledName = GetFieldName_GoodsSportsInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                    StrFiledName = GetFieldName_GoodsTurnaroundInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo
                    StrFiledName = GetFieldName_GoodsGaldenexInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo
                    StrFiledName = GetFieldName_GoodsSagawaInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo
                    StrFiledName = GetFieldName_GoodsSeinouInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                    StrFiledName = GetFieldName_GoodsYubinInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                    StrFiledName = GetFieldName_OtodokeInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Tantousya
                    StrFiledName = GetFieldName_Tantousya(IntVal_FieldNo, ClsRef_Info)

                Case NSDSystemTable.TableNo.Tbl_Bikou
                    StrFiledName = GetFieldName_Bikou(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                    StrFiledName = GetFieldName_NyuukinStyle(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    StrFiledName = GetFieldName_NyuukinDenpyou(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    StrFiledName = GetFieldName_NyuukinDenpyouMeisai(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Saiken
                    StrFiledName = GetFieldName_Saiken(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_ZipCode
                    StrFiledName = GetFieldName_ZipCode(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Tanka
                    StrFiledName = GetFieldName_Tanka(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Bunrui
                    StrFiledName = GetFieldName_Bunrui(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ' Sales-slip headers are split by style numbers 0 to 9, with style 0 as the
                    ' common header. Any other style, including the default -1, leaves the name
                    ' Nothing and the object untouched apart from Int_FieldNo.
                    Select Case IntVal_StyleNo
                        Case 0
                            StrFiledName = GetFieldName_UriageCommonHeader(IntVal_FieldNo, ClsRef_Info)
                        Case 1
                            StrFiledName = GetFieldName_Uriage_Header_Hyakaten01_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 2
                            StrFiledName = GetFieldName_Uriage_Header_Hyakaten02_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 3
                            StrFiledName = GetFieldName_Uriage_Header_Kagu_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 4
                            StrFiledName = GetFieldName_Uriage_Header_Kashi_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 5
                            StrFiledName = GetFieldName_Uriage_Header_Gyousai_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 6
                            StrFiledName = GetFieldName_Uriage_Header_TypeC_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 7
                            StrFiledName = GetFieldName_Uriage_Header_TypeE_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 8
                            StrFiledName = GetFieldName_Uriage_Header_Sports_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 9
                            StrFiledName = GetFieldName_Uriage_Header_Turnaround_Info(IntVal_FieldNo, ClsRef_Info)
                    End Select
                ' Sales-slip detail lines use the same style numbers 0 to 9, with their own
                ' per-style routines. Again, any other style returns Nothing.
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Select Case IntVal_StyleNo
                        Case 0
                            StrFiledName = GetFieldName_Uriage_Meisai_Common_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 1
                            StrFiledName = GetFieldName_Uriage_Meisai_Hyakaten01_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 2
                            StrFiledName = GetFieldName_Uriage_Meisai_Hyakaten02_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 3
                            StrFiledName = GetFieldName_Uriage_Meisai_Kagu_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 4
                            StrFiledName = GetFieldName_Uriage_Meisai_Kashi_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 5
                            StrFiledName = GetFieldName_Uriage_Meisai_Gyousai_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 6
                            StrFiledName = GetFieldName_Uriage_Meisai_TypeC_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 7
                            StrFiledName = GetFieldName_Uriage_Meisai_TypeE_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 8   ' 2014/02/07 スポーツ商品追加
                            StrFiledName = GetFieldName_Uriage_Meisai_Sports_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 9   ' 2014/12/17
                            StrFiledName = GetFieldName_Uriage_Meisai_Turnaround_Info(IntVal_FieldNo, ClsRef_Info)
                    End Select
            End Select
        Catch ex As Exception

        End Try

        ' An exception thrown inside a per-table routine is swallowed before the assignment
        ' completes, so Nothing is returned in that case.
        Return StrFiledName

    End Function

    '-----------------------------------------------------------------------------------------------
    '   機能:テーブルフィールド名を取得する(テーブルNoを指定)
    '   引数:
    '         ByVal         IntVal_TableNo      :テーブル番号
    '         ByVal         IntVal_FieldNo      :フィールド位置
    '         ByVal         IntVal_StyleNo      :伝票スタイル No.
    '   戻値:  正常に処理できた場合は、フィールド名
    '-----------------------------------------------------------------------------------------------
    Public Function GetTableFieldName(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                      ByVal IntVal_FieldNo As Integer, _
                                      Optional ByVal IntVal_StyleNo As Integer = -1) As String

        ' For callers that need only the column name. A fresh info object is built per call and
        ' dropped afterwards, so settings from an earlier field never affect this lookup.
        Dim ClsInfo As NSD_PG_TableFieldInfo

        GetTableFieldName = Nothing

        Try
            ClsInfo = New NSD_PG_TableFieldInfo
            ' Passing an NSD_PG_TableFieldInfo variable selects the four-argument overload. Its
            ' ByRef write-back lands only in the local object, and only the name is handed back.
            GetTableFieldName = GetTableFieldName(IntVal_TableNo, IntVal_FieldNo, ClsInfo, IntVal_StyleNo)
        Catch ex As Exception

        End Try

    End Function

    '-----------------------------------------------------------------------------------------------
    '   機能:テーブルフィールド情報のインデックス番号を取得する(テーブルNoを指定)
    '   引数:
    '         ByVal         IntVal_TableNo      :テーブル番号
    '         ByVal         IntVal_StyleNo      :伝票スタイル No.
    '   戻値:  テーブルフィールド情報のインデックス番号
    '-----------------------------------------------------------------------------------------------
    Public Function GetTableNoIndex(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                      Optional ByVal IntVal_StyleNo As Integer = -1) As Integer

        ' Returns 1 only for Tbl_OtodokeInfo. Every other listed table, every unlisted table, and
        ' every style number, listed or not, yields this initial 0.
        GetTableNoIndex = 0

        Try
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info   ' タイプA（百貨店1号）
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                    ' The only case whose result differs from 0.
                    GetTableNoIndex = 1
                Case NSDSystemTable.TableNo.Tbl_Tantousya
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_Bikou
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_Saiken
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_Tanka  ' 2017/09/20
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_Bunrui  ' 2017/09/20
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_ZipCode
                    GetTableNoIndex = 0
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ' Header styles 0 and -1 are not listed here, but they fall through with the
                    ' same 0 result as the listed styles.
                    Select Case IntVal_StyleNo
                        Case 1
                            GetTableNoIndex = 0
                        Case 2
                            GetTableNoIndex = 0
                        Case 3
                            GetTableNoIndex = 0
                        Case 4
                            GetTableNoIndex = 0
                        Case 5
                            GetTableNoIndex = 0
                        Case 6
                            GetTableNoIndex = 0
                        Case 7
                            GetTableNoIndex = 0
                        Case 8
                            GetTableNoIndex = 0
                        Case 9
                            GetTableNoIndex = 0

                    End Select
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Select Case IntVal_StyleNo
                        Case 0
                            GetTableNoIndex = 0
                        Case 1
                            GetTableNoIndex = 0
                        Case 2
                            GetTableNoIndex = 0
                        Case 3
                            GetTableNoIndex = 0
                        Case 4
                            GetTableNoIndex = 0
                        Case 5
                            GetTableNoIndex = 0
                        Case 6
                            GetTableNoIndex = 0
                        Case 7
                            GetTableNoIndex = 0
                        Case 8
                            '  2014/02/07
                            GetTableNoIndex = 0
                        Case 9
                            '  2014/12/17
                            GetTableNoIndex = 0
                    End Select
            End Select
        Catch ex As Exception

        End Try

    End Function

    '--------------------------------------------------------------------
    '機能：伝票の入力テキストボックスか判断する
    '
    '   引数：
    '       ByVal        IntVal_TableNo          ：テーブル番号
    '       ByVal        IntVal_TextIndexNo      ：テキストボックス位置
    '       ByVal        IntVal_StyleNo          ：シリーズ
    '       ByRef        BlnVal_Visibled         ：表示するか
    '       Optional     ByVal        IntVal_StyleNo2          ：シリーズ
    '
    '   戻値：入力可能なテキストボックスか
    '--------------------------------------------------------------------
    Public Function IsDenpyouInputTextBox(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                           ByVal IntVal_TextIndexNo As Integer, _
                                           ByVal IntVal_StyleNo As Integer, _
                                           ByRef BlnVal_Visibled As Boolean, _
                                           Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean

        '   2011/11/24
        IsDenpyouInputTextBox = False

        Try
            ' Visibility defaults to shown before any case. Every table and position not listed
            ' below comes back visible, and the result stays False unless a case sets it to True.
            BlnVal_Visibled = True
            Select Case IntVal_TableNo
                ' For this table, positions 0 to 7 accept input. Position 10 is hidden and not an
                ' input. Positions 8, 9 and any other position are shown but do not accept input.
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    Select Case IntVal_TextIndexNo
                        Case Is = 0
                            IsDenpyouInputTextBox = True
                        Case Is = 1
                            IsDenpyouInputTextBox = True
                        Case Is = 2
                            IsDenpyouInputTextBox = True
                        Case Is = 3
                            IsDenpyouInputTextBox = True
                        Case Is = 4
                            IsDenpyouInputTextBox = True
                        Case Is = 5
                            IsDenpyouInputTextBox = True
                        Case Is = 6
                            IsDenpyouInputTextBox = True
                        Case Is = 7
                            IsDenpyouInputTextBox = True
                        Case Is = 10
                            BlnVal_Visibled = False
                    End Select
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    ' For the detail table, positions 2 to 6 accept input, and positions 0, 1 and
                    ' 7 are hidden. Any other position is shown but does not accept input.
                    ' Example: position 7 returns False with BlnVal_Visibled False, while position
                    ' 8 returns False with it True.
                    Select Case IntVal_TextIndexNo
                        Case Is = 0
                            BlnVal_Visibled = False
                        Case Is = 1
                            BlnVal_Visibled = False
                        Case Is = 2
                            IsDenpyouInputTextBox = True
                        Case Is = 3
                            IsDenpyouInputTextBox = True
                        Case Is = 4
                            IsDenpyouInputTextBox = True
                        Case Is = 5
                            IsDenpyouInputTextBox = True
                        Case Is = 6
                            IsDenpyouInputTextBox = True
                        Case Is = 7
                            BlnVal_Visibled = False
                    End Select
            End Select
        Catch ex As Exception

        End Try

    End Function

    '--------------------------------------------------------------------
    '機能：売上伝票の入力テキストボックスのみ（テキストボックス書式追加のため）
    '
    '   引数：
    '       ByVal        IntVal_TableNo          ：テーブル番号
    '       ByVal        IntVal_TextIndexNo      ：テキストボックス位置
    '       ByVal        IntVal_StyleNo          ：シリーズ
    '       ByRef        BlnRef_Visibled         ：表示するか
    '       Optional     ByVal        IntVal_StyleNo2          ：シリーズ
    '
    '   戻値：入力可能なテキストボックスか
    '--------------------------------------------------------------------
    Public Function IsUriageDenpyou_InputTextBox(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                           ByVal IntVal_TextIndexNo As Integer, _
                                           ByVal IntVal_StyleNo As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND, _
                                        ByRef BlnRef_Visibled As Boolean, _
                                           Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean

        '   2011/11/24
        IsUriageDenpyou_InputTextBox = False

        ' Unlike IsDenpyouInputTextBox, this function does not reset BlnRef_Visibled itself. For
        ' table and style pairs not handled here, the caller's value comes back unchanged and the
        ' result is False.
        Try
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ' For the header table, only the Hyakaten01 style is handled. The helper is
                    ' called for the visibility it writes into BlnRef_Visibled, and the result of
                    ' this function stays False.
                    Select Case IntVal_StyleNo
                        Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                            IsDenpyouInputTextBox_Hyakaten01(IntVal_TableNo, IntVal_TextIndexNo, BlnRef_Visibled, IntVal_StyleNo2)
                    End Select
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Select Case IntVal_StyleNo
                        ' For detail lines, only the Kashi style is handled, and the helper's
                        ' result becomes this function's result.
                        Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                            IsUriageDenpyou_InputTextBox = IsDenpyouInputTextBox_Kashi(IntVal_TableNo, IntVal_TextIndexNo, BlnRef_Visibled, IntVal_StyleNo2)
                    End Select
            End Select
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Decides visibility of header text boxes for the Hyakaten01 sales-slip style, using the
    ''' position and the secondary style number IntVal_StyleNo2. It returns False for every input.
    ''' </summary>
    Private Function IsDenpyouInputTextBox_Hyakaten01(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                           ByVal IntVal_TextIndexNo As Integer, _
                                            ByRef BlnRef_Visibled As Boolean, _
                                           Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean

        IsDenpyouInputTextBox_Hyakaten01 = False

        Try

            ' Chg 2015/07/22　百貨店送り状
            BlnRef_Visibled = True
            ' After the reset to visible, only three pairs hide a box: position 12 with StyleNo2
            ' 25, and positions 13 and 14 with StyleNo2 27. Example: position 13 with StyleNo2 25
            ' stays visible, but with 27 it is hidden. Position 12 with 27 stays visible.
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Select Case IntVal_TextIndexNo
                        Case 12
                            Select Case IntVal_StyleNo2
                                Case Is = 25
                                    BlnRef_Visibled = False
                            End Select
                        Case 13
                            Select Case IntVal_StyleNo2
                                Case Is = 27
                                    BlnRef_Visibled = False
                            End Select

                        Case 14
                            Select Case IntVal_StyleNo2
                                Case Is = 27
                                    ' 郵便物内容内容
                                    BlnRef_Visibled = False
                            End Select

                    End Select
                ' Detail-line calls reach no case, so they come back visible.
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
            End Select
        Catch ex As Exception

        End Try

    End Function
    '2016/10/31 売掛の先方品名受け取り伝票対応
    Private Function IsDenpyouInputTextBox_Kashi(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                           ByVal IntVal_TextIndexNo As Integer, _
                                                ByRef BlnRef_Visibled As Boolean, _
                                           Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean

        ' Returns False for every table and position and never writes BlnRef_Visibled. Through
        ' IsUriageDenpyou_InputTextBox, the caller therefore gets False and its own visibility
        ' value back unchanged.
        IsDenpyouInputTextBox_Kashi = False

        Try
            Select Case IntVal_TableNo

                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Select Case IntVal_TextIndexNo
                        Case Is = 0
                        Case Is = 1
                        Case Is = 2
                        Case Is = 3
                        Case Is = 4
                        Case Is = 5
                        Case Is = 6
                        Case Is = 7
                        Case Is = 8
                        Case Is = 9
                        Case Is = 10
                        Case Is = 11
                        Case Is = 12
                        Case Is = 13
                        Case Is = 14
                        Case Is = 15
                        Case Is = 16
                        Case Is = 17
                    End Select
            End Select

        Catch ex As Exception

        End Try

    End Function


#End Region

End Class
