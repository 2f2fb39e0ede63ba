'-------------------------------------------------------------------------------
' nsdSystemTableXml操作管理クラス
'-------------------------------------------------------------------------------
Partial Public Class NSDSystemTable
    Implements IDisposable

    '######################################################################################
    ' 各システムごとの情報
    '######################################################################################
    '----------------------------------------------------------------------------
    ' 事業所情報(検索用)
    '----------------------------------------------------------------------------
    Partial Public Class NSDOut_PBInfo

        ''' <summary>
        ''' Builds the Items array of output column definitions, one per Case. It walks iCnt upward
        ''' from 0 until it reaches an index with no Case, so Cases 0 through 20 give 21 items. Each
        ''' pass fills a row array o, wraps it in an NSDOut_ItemName, then sets its display name,
        ''' column number and value info.
        ''' </summary>
        Public Sub New()
            Try
                Dim iCnt As Integer

                Dim iColNo As Integer
                Dim o As Object()

                ' iCnt picks the row and is also the array index. iColNo is kept separately but
                ' advances in lockstep, so each ColNo ends up equal to its item's position in
                ' Items.
                iCnt = 0
                iColNo = 0
                ' One NSDOut_ItemNameInfo serves every pass. In this table only the use-kind row
                ' (Case 18) asks it for anything.
                Dim ItemInfoClass As New NSDOut_ItemNameInfo
                Do
                    o = Nothing
                    ' The "= Nothing" initializer matters. A Dim inside a Visual Basic loop
                    ' without an initializer keeps its value from the previous pass, so without it
                    ' the value info fetched at Case 18 would also be attached to the two date
                    ' rows after it.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    '----------------------------------------
                    Select Case iCnt
                        Case 0
                            ' Every row in this table has ten elements in the same order. Only the
                            ' caption, the field name, the two format strings and the final
                            ' Boolean vary from row to row; the rest stay at -1, -1, "",
                            ' Run_Normal and 0.
                            o = {"事業所№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            o = {"名称", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            o = {"名前", "Str_PersonalName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            o = {"フリガナ", "Str_KanaName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            o = {"郵便番号", "Str_ZipCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' The field string joins two field names with "+", giving one combined
                            ' address column. The separate Address_1 and Address_2 rows that
                            ' follow carry False in the last element, where this one carries True.
                            o = {"住所", "Str_Address_1+Str_Address_2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            o = {"住所1", "Str_Address_1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 7
                            o = {"住所2", "Str_Address_2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 8
                            o = {"電話番号", "Str_Tel_1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            o = {"FAX番号", "Str_Tel_2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            o = {"電話番号2", "Str_Tel_3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            o = {"業種", "Str_Gyousyu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            o = {"排出場所番号", "Str_DE_Place_No", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            o = {"業者番号", "Str_Collection_No", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            o = {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            o = {"ホームページアドレス", "Str_URL", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            o = {"E-Mailアドレス", "Str_EMail", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            o = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            o = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this row gets a value info object, and it is stored on the item
                            ' after the item is built.
                            ValueInfo = ItemInfoClass.GetItemNameValueInfo_UseInfo()
                        Case 19
                            ' Date rows differ from text rows in the last two strings. The eighth
                            ' element is a .NET-style pattern (MM for month, HH for 24-hour
                            ' hours), and the ninth uses its own notation, which on text rows is
                            ' "@". Both date rows read the same field.
                            o = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 20
                            ' Same field as the previous row but with time of day added and False
                            ' in the last element, so the table holds two views of the last input
                            ' day.
                            o = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            '----------------------------------------
                        Case Else
                            ' This is the only exit from the loop, so Cases must stay numbered
                            ' without gaps. A missing number ends the table at that point and
                            ' drops every later row without any error.
                            Exit Do
                    End Select

                    ' The array grows by one element per row, and Preserve keeps the earlier rows.
                    ' After a full run Items has exactly as many elements as there are Cases.
                    ReDim Preserve Items(iCnt)
                    Items(iCnt) = New NSDOut_ItemName(o)
                    ' When the constructed item has no display name, its output name is copied in,
                    ' so a row that builds successfully never leaves DispName empty.
                    If String.IsNullOrEmpty(Items(iCnt).DispName) = True Then
                        Items(iCnt).DispName = Items(iCnt).OutName
                    End If
                    ' Example: the 住所1 row is Case 6, so it gets ColNo 6. Inserting a row above it
                    ' shifts this column number and every later one by one.
                    Items(iCnt).ColNo = iColNo
                    If ValueInfo IsNot Nothing Then
                        Items(iCnt).ValueInfo = ValueInfo
                    End If

                    iColNo += 1
                    iCnt = iCnt + 1
                Loop
                '
                ItemInfoClass = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class


    '----------------------------------------------------------------------------
    ' 事業所情報(登録用)
    '----------------------------------------------------------------------------
    Public Class NSDWrite_PBInfo
        Public Items As NSDSystemTable.NSDWrite_ItemName()

        ''' <summary>
        ''' Builds Items for the input table, one NSDWrite_ItemName per Case from 0 to 18, giving 19
        ''' rows. Unlike the output tables, it sets no column number, display name or value info
        ''' after construction.
        ''' </summary>
        Public Sub New()
            Try
                Dim iCnt As Integer

                iCnt = 0
                Do
                    ' o is declared inside the loop with an initializer, so each pass starts from
                    ' Nothing. Because Case Else exits before o is used, every array passed to the
                    ' constructor comes from a Case.
                    Dim o As Object() = Nothing
                    '----------------------------------------
                    Select Case iCnt
                        Case 0
                            ' Rows start with 100, a text index, 0 and a text-change style. Some
                            ' rows add more elements, so the arrays in this table have four, six
                            ' or seven entries.
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_No, 0, _
                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 1
                            ' The trailing 3 matches the position of the Txt_KanaName row (Case 3)
                            ' in this same table. If rows are reordered, check these trailing
                            ' numbers against the new positions.
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Name, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana, True, 3}
                            '
                        Case 2
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_PersonalName, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana, True, 3}
                            '
                        Case 3
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_KanaName, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 4
                            ' The trailing 5 matches the position of the Txt_Address_1 row (Case
                            ' 5).
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_ZipCode, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_ZipCodeToAddress, True, 5}
                            '
                        Case 5
                            ' Both address rows carry 4, the position of the Txt_ZipCode row. The
                            ' "5+6" names the positions of the two address rows themselves, joined
                            ' by "+" in the same way as the combined address field in the output
                            ' table.
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Address_1, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode, True, 4, "5+6"}
                            '
                        Case 6
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Address_2, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode, True, 4, "5+6"}
                            '
                        Case 7
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Tel_1, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 8
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Tel_2, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 9
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Tel_3, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 10
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Gyousyu, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 11
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_DE_Place_No, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 12
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Collection_No, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 13
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Bunrui1, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 14
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_URL, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 15
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_EMail, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 16
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Memo, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 17
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_UseKind, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                            '
                        Case 18
                            ' This is the only row in this table with False in the fifth element.
                            ' Where other rows carry a row position, it carries -1 twice.
                            o = {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_DataInputLastDay, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case Else
                            ' As in the output table, the row count is fixed by the first index
                            ' that has no Case.
                            Exit Do
                    End Select
                    '
                    ReDim Preserve Items(iCnt)
                    ' The ReDim above has already made room at iCnt. If this constructor throws,
                    ' the Catch below ends construction, leaving this last slot as Nothing and the
                    ' earlier rows intact.
                    Items(iCnt) = New NSDWrite_ItemName(o)
                    iCnt = iCnt + 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class


    '----------------------------------------------------------------------------
    ' 担当者情報(検索用)
    '----------------------------------------------------------------------------
    Public Class NSDSearch_Tantousya
        Public Item As NSDSearch_ItemName()

        ''' <summary>
        ''' Builds Item, the column list for the person search, from Cases 0 through 6, giving seven
        ''' columns.
        ''' </summary>
        Public Sub New()
            ' Starts from Nothing, so if the first row fails to build, Item stays Nothing.
            Item = Nothing
            Try
                Dim iCnt As Integer

                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle
                Dim o As Object()

                iCnt = 0
                ' DispListStyle is set once before the loop and never changed, so every column in
                ' this table gets Style_All. A row that needs another style would have to set its
                ' own value.
                DispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    o = Nothing
                    '----------------------------------------
                    Select Case iCnt
                        Case 0
                            ' The third element differs between rows here (60, 100 or 110), while
                            ' the two empty strings are the same on every row.
                            o = {"担当者№", StrPub_Field_Name_No, 60, "", "", DispListStyle}
                        Case 1
                            o = {"所属", "Str_Syozoku", 110, "", "", DispListStyle}
                        Case 2
                            o = {"フリガナ", "Str_KanaName", 110, "", "", DispListStyle}
                        Case 3
                            o = {"名前", "Str_PersonalName", 100, "", "", DispListStyle}
                        Case 4
                            o = {"電話番号", "Str_Tel_1", 100, "", "", DispListStyle}
                        Case 5
                            o = {"分類", "Str_Bunrui1", 60, "", "", DispListStyle}
                        Case 6
                            o = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            Exit Do
                    End Select
                    '
                    ReDim Preserve Item(iCnt)
                    ' One item is created per Case, so the array length equals the number of Cases
                    ' reached.
                    Item(iCnt) = New NSDSearch_ItemName(o)
                    iCnt = iCnt + 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class


    '----------------------------------------------------------------------------
    ' 担当者の出力情報(印字用)
    '----------------------------------------------------------------------------
    Public Class NSDOut_TantousyaInfo
        Public Items() As NSDSystemTable.NSDOut_ItemName

        ''' <summary>
        ''' Uses the same construction as the office output table. Cases 0 through 9 give ten
        ''' columns with ColNo 0 to 9; the use-kind row at Case 7 gets a value info, and the last
        ''' two rows both read the last input day.
        ''' </summary>
        Public Sub New()
            Try
                Dim iCnt As Integer
                Dim iColNo As Integer
                Dim o As Object()

                iCnt = 0
                iColNo = 0
                Dim ItemInfoClass As New NSDOut_ItemNameInfo
                Do
                    o = Nothing
                    ' Reset on each pass for the same reason as in the office output table, so
                    ' only Case 7 carries a value info.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    '----------------------------------------
                    Select Case iCnt
                        Case 0
                            o = {"担当者№.", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            o = {"所属", "Str_Syozoku", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            o = {"名前", "Str_PersonalName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            o = {"フリガナ", "Str_KanaName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            o = {"電話番号", "Str_Tel_1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            o = {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            o = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            o = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The value info is fetched from the shared ItemInfoClass here and
                            ' attached after NSDOut_ItemName is created.
                            ValueInfo = ItemInfoClass.GetItemNameValueInfo_UseInfo()

                        Case 8
                            o = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 9
                            o = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            '----------------------------------------
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(iCnt)
                    Items(iCnt) = New NSDOut_ItemName(o)
                    ' Falls back to the output name when the row array gave no display name.
                    If String.IsNullOrEmpty(Items(iCnt).DispName) = True Then
                        Items(iCnt).DispName = Items(iCnt).OutName
                    End If
                    ' ColNo equals the array index, so the 使用種類 row at Case 7 becomes column 7.
                    Items(iCnt).ColNo = iColNo
                    If ValueInfo IsNot Nothing Then
                        Items(iCnt).ValueInfo = ValueInfo
                    End If

                    iColNo += 1
                    iCnt = iCnt + 1
                Loop
                '
                ItemInfoClass = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class


    '----------------------------------------------------------------------------
    ' 担当者情報(登録用)
    '----------------------------------------------------------------------------
    Public Class NSDWrite_TantousyaInfo
        Public Items As NSDSystemTable.NSDWrite_ItemName()

        ''' <summary>
        ''' Builds the person input table from Cases 0 through 8, giving nine rows. Every row here
        ''' has seven elements, unlike the office input table, where lengths vary.
        ''' </summary>
        Public Sub New()
            Try
                Dim iCnt As Integer

                iCnt = 0
                Do
                    Dim o As Object() = Nothing
                    '----------------------------------------
                    Select Case iCnt
                        Case 0
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_No, 0, _
                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case 1
                            ' Only this row has True in the fifth element; all other rows in this
                            ' table have False.
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_Syozoku, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, True, -1, -1}
                            '
                        Case 2
                            ' As in the office input table, the 3 matches the position of the
                            ' Txt_KanaName row (Case 3). The last element is -1.
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_PersonalName, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana, False, 3, -1}
                            '
                        Case 3
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_KanaName, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case 4
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_Tel_1, 0, _
                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case 5
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_Bunrui1, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case 6
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_Memo, 0, _
                                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case 7
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_UseKind, 0, _
                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case 8
                            o = {100, NSDSystemTableWrite.NSD_Tantousya_TextIndex.Txt_DataInputLastDay, 0, _
                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '
                        Case Else
                            Exit Do
                    End Select
                    '
                    ReDim Preserve Items(iCnt)
                    ' If this constructor throws, the table ends early through the Catch below,
                    ' and the slot already allocated for this row is left as Nothing.
                    Items(iCnt) = New NSDWrite_ItemName(o)
                    iCnt = iCnt + 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class


    '----------------------------------------------------------------------------
    ' 車両情報(検索用)
    '----------------------------------------------------------------------------
    Public Class NSDSearch_Syaryou
        Public Item As NSDSearch_ItemName()

        ''' <summary>
        ''' Builds the vehicle search columns from Cases 0 through 5, giving six columns. All of
        ''' them have the same third value, 100, and the style Style_All.
        ''' </summary>
        Public Sub New()
            Item = Nothing
            Try
                Dim iCnt As Integer

                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle
                Dim o As Object()

                iCnt = 0
                ' Fixed once for all rows, as in the person search table.
                DispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    o = Nothing
                    '----------------------------------------
                    Select Case iCnt
                        Case 0
                            o = {"車両№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1
                            ' Like row 0, each row has six elements: caption, field,
                            ' width, two strings and the style.
                            o = {"車両番号", "Str_SyaryouBangou", 100, "", "", DispListStyle}
                        Case 2
                            o = {"車種", "Str_Syasyu", 100, "", "", DispListStyle}
                        Case 3
                            o = {"車種№", "Str_SyasyuNo", 100, "", "", DispListStyle}
                        Case 4
                            o = {"分類", "Str_Bunrui1", 100, "", "", DispListStyle}
                        Case 5
                            o = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            Exit Do
                    End Select
                    '
                    ReDim Preserve Item(iCnt)
                    ' After construction, the length of Item equals the number of Cases, which is
                    ' six.
                    Item(iCnt) = New NSDSearch_ItemName(o)
                    iCnt = iCnt + 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class


    '----------------------------------------------------------------------------
    ' 車両の出力情報(印字用)
    '----------------------------------------------------------------------------
    Public Class NSDOut_SyaryouInfo
        Public Items() As NSDSystemTable.NSDOut_ItemName

        ''' <summary>
        ''' Builds the vehicle output table. Cases 0 through 8 give nine columns numbered 0 to 8;
        ''' the use-kind row at Case 6 receives a value info, and two rows read the last input day.
        ''' </summary>
        Public Sub New()
            Try
                Dim iCnt As Integer
                Dim iColNo As Integer
                Dim o As Object()

                iCnt = 0
                iColNo = 0

                Dim ItemInfoClass As New NSDOut_ItemNameInfo
                Do
                    o = Nothing
                    ' Keep the "= Nothing" here, so that the value info from Case 6 does not carry
                    ' into the date rows at Cases 7 and 8.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    '----------------------------------------
                    Select Case iCnt
                        Case 0
                            o = {"車両№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            o = {"車両番号", "Str_SyaryouBangou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            o = {"車種", "Str_Syasyu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            o = {"車種№", "Str_SyasyuNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            o = {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            o = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            o = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Fetched from the shared ItemInfoClass and stored on the item after
                            ' the item is built.
                            ValueInfo = ItemInfoClass.GetItemNameValueInfo_UseInfo()
                        Case 7
                            o = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 8
                            ' Paired with the row above: same field, a longer date-and-time
                            ' pattern, and False in the last element.
                            o = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            '----------------------------------------
                        Case Else
                            Exit Do
                    End Select
                    '
                    ReDim Preserve Items(iCnt)
                    ' ColNo is always assigned after this constructor runs, so whatever the
                    ' constructor set for it is replaced by iColNo. DispName is replaced only when
                    ' empty, and ValueInfo only when this row fetched one.
                    Items(iCnt) = New NSDOut_ItemName(o)
                    If String.IsNullOrEmpty(Items(iCnt).DispName) = True Then
                        Items(iCnt).DispName = Items(iCnt).OutName
                    End If
                    Items(iCnt).ColNo = iColNo
                    If ValueInfo IsNot Nothing Then
                        Items(iCnt).ValueInfo = ValueInfo
                    End If

                    ' Both counters advance together on every pass, so iColNo always equals iCnt
                    ' in this loop.
                    iColNo += 1
                    iCnt = iCnt + 1
                Loop

                '
                ItemInfoClass = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    '----------------------------------------------------------------------------
    ' 車両情報(登録用)
    '----------------------------------------------------------------------------
    Partial Public Class CYRIBEXWrite_SyaryouInfo
    End Class
End Class
