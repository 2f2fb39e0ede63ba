' Builds fixed field-definition tables for staff (担当者), vehicle (車両) and packing (荷姿) records as
' nested classes of CYRIBEXSystemTable. There are three kinds: output layouts with display names,
' field names and formats; save layouts that tie each entry to a text-box index; and search/list
' column sets. Each constructor runs a Do loop over an index, picks one hard-coded Object array
' per index in a Select Case, grows its public array by one with ReDim Preserve and wraps the row
' in an item object. The loop ends at the first index with no case. The output and save tables of
' one entity follow the same database column order, so entry i in both refers to the same column.
' Each instance fills its array once, in its constructor, and any exception there is swallowed.
Option Explicit On
Imports System.Data.SqlClient

Partial Public Class CYRIBEXSystemTable

    Implements IDisposable

    '********************************************
    '
    '       各テーブル項目の詳細情報
    '
    '********************************************

    '　***　***
    '   テーブルカラムエクセル書き込み位置（各項目）
    '　***.***
    Public Class CYRIBEXOut_TantousyaInfo
        '項目数
        Public Items() As CYRIBEXOut_ItemName
        '       ※使用種類に関しては、処理内で個別指定 

        Public Sub New()

            ' Fills Items with the ten output columns of the staff table, indexes 0 to 9. Info is
            ' used only to fetch the value-decoding info attached to the 使用種類 entry.
            Dim Info As CYRIBEXOut_ItemNameInfo
            ' No rises in step with iFld and becomes each entry's ColNo, so ColNo always equals
            ' the array index; for example 更新日時 gets 9.
            Dim No As Integer
            ' iFld picks the Select Case branch; 10 is the first index with no case, which ends
            ' the loop with ten entries.
            Dim iFld As Integer

            ' Any exception in the loop is caught and dropped, so Items can end up Nothing or hold
            ' only the entries built before the failure, and the caller gets no signal.
            Try

                iFld = 0
                No = 0
                Info = New CYRIBEXOut_ItemNameInfo

                Do

                    ' Declared inside the loop so each pass starts from Nothing and only the
                    ' branch taken fills it.
                    Dim data As Object() = Nothing
                    ' Reset on every pass, so only the 使用種類 branch leaves a value here and every
                    ' other entry keeps ValueInfo untouched.
                    Dim dataValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing

                    '　***　***
                    '   項目順はデータベース上の並び通り（Create_KanriIn.ksにて定義）
                    '　***.***           
                    Select Case iFld

                        'No.
                        Case 0
                            '                           '   項目名　             フィールド名            書き込み位置　       書込桁数(指定なしは-1）  備考説明（今使用していないため、「""」でOK）
                            '                           '   オプションボタン分　　　　　　　　　　　                         最後に結合するか
                            '                           '   Items[第n項目]なので、その項目再定義時はオプションメニューなどでは重複しないよう
                            '                           '   注意
                            data = New Object() {"担当者№.", StrPub_Field_Name_No, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Each output row holds ten values in order: display name, field name, two
                        ' -1 values for write position and digit count (unspecified), an empty
                        ' remarks string, the run style, 0, a .NET format string, an Excel number
                        ' format and a final flag. "@" is Excel's text format, so these columns
                        ' are written as text.
                        Case 1
                            '所属
                            data = New Object() {"所属", "Str_Syozoku", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            '名前
                            data = New Object() {"名前", "Str_PersonalName", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' The kana column sits at index 3, and the save table's name entry carries
                        ' 3 as its linked value. Moving either entry means checking both tables.
                        Case 3
                            'カナ名
                            '           ※カナ名は姓・名が一体となって認識される模様
                            data = New Object() {"フリガナ", "Str_KanaName", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            '代表電話番号
                            data = New Object() {"電話番号", "Str_Tel_1", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' 分類 uses the literal column name "Str_Bunrui1", while No, memo and use
                        ' kind use shared field-name constants. The same literal also appears in
                        ' the vehicle and packing tables.
                        Case 5
                            '分類
                            data = New Object() {"分類", "Str_Bunrui1", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            'フィールドは配列「CYRIBEX_TANTOUSYA_TABLE」にて定義
                        Case 6
                            'メモ
                            data = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            'フィールドは配列「CYRIBEX_TANTOUSYA_TABLE」にて定義
                        Case 7
                            '使用種類
                            data = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            'データ方法：
                            'データベースレコード上では圧縮値で記録されているが
                            'これを解凍し、各ビット位置に当該項目が使用中か否かの
                            '論理値としてビットをトグルさせ、その値に従い列を出力する
                            'データのマスターについては、arrDataValue_UseInfo　の配列要素順で取得可能。
                            'arrDataValue_UseInfo：CYRIBEX_Common
                            dataValueInfo = Info.GetItemNameValueInfo_UseInfo
                        ' 更新日 and 更新日時 read the same field, StrPub_Field_Name_DataInputLastDay,
                        ' and differ only in format. In the .NET pattern MM is month because mm
                        ' would be minutes, while in the Excel pattern mm after yyyy is read as
                        ' month.
                        Case 8
                            '更新日
                            'Data Add Name/DB Field Name
                            'Add 20141016
                            data = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}

                        ' Pairs "yyyy/MM/dd HH:mm:ss" for .NET with "yyyy/m/d h:mm:ss" for Excel,
                        ' where mm following h is minutes. It is the only entry whose last flag is
                        ' False. It gets ColNo 9 while 更新日 gets 8, though both come from one
                        ' database field.
                        Case 9
                            '更新日時
                            'Data Add Name/DB Field Name
                            'Add 20141016
                            '★最終タブにおける表示用に、VB表示用を併記
                            data = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        ' Reached first at index 10, before any ReDim, so Items has exactly ten
                        ' entries and no empty slot at the end.
                        Case Else
                            Exit Do
                    End Select

                    ' Preserve keeps entries 0 to iFld-1 while adding slot iFld, so after this
                    ' line the array length is always iFld+1.
                    ReDim Preserve Items(iFld)
                    ' The row goes to CYRIBEXOut_ItemName's constructor as a raw Object array, so
                    ' the order of values in every row must match what that constructor reads.
                    Items(iFld) = New CYRIBEXOut_ItemName(data)

                    '20141016
                    'DispNameの処理(オプションフォーム説明文用)
                    If String.IsNullOrEmpty(Items(iFld).DispName) = True Then
                        ' If the item leaves DispName null or empty, OutName is copied in, so no
                        ' row here needs to supply its own description text.
                        Items(iFld).DispName = Items(iFld).OutName
                    End If
                    '決定ボタン押下時の決定処理分
                    Items(iFld).ColNo = No
                    '20141015　レコードセットの列No
                    If dataValueInfo IsNot Nothing Then
                        ' Only the 使用種類 entry reaches this assignment, because dataValueInfo is
                        ' Nothing for every other branch.
                        Items(iFld).ValueInfo = dataValueInfo
                    End If

                    ' No and iFld always rise together, so the ColNo set above never differs from
                    ' the entry's index in Items.
                    No = No + 1
                    iFld = iFld + 1
                Loop
                ' Info is dropped once the table is built; the 使用種類 entry keeps the reference
                ' returned by GetItemNameValueInfo_UseInfo.
                Info = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class
    '　***　***
    '   テーブルカラムエクセル書き込み位置（各項目）
    '　***.***
    'Save処理用の項目定義
    Public Class CYRIBEXWrite_TantousyaInfo
        ''' <summary>
        ''' One save entry per database column of the staff table: nine entries, indexes 0 to 8.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName

        ''' <summary>
        ''' Has no 更新日時 entry, so there are nine entries against the output table's ten. Indexes 0
        ''' to 8 here and in CYRIBEXOut_TantousyaInfo name the same columns in the same order.
        ''' </summary>
        Public Sub New()
            Dim Info As CYRIBEXOut_ItemNameInfo
            Dim No As Integer
            Dim iFld As Integer

            ' As in the output table, an exception is swallowed and leaves Items Nothing or partly
            ' filled.
            Try
                iFld = 0
                No = 0
                Info = New CYRIBEXOut_ItemNameInfo

                Do
                    Dim data As Object() = Nothing
                    '　***　***
                    '   項目順はデータベース上の並び通り（Create_KanriIn.ksにて定義）
                    '                       Save処理に使用することの項目名
                    '　***.***
                    Select Case iFld

                        'No.
                        Case 0
                            '                       書込桁数           書込位置   　個別処理(オプションメニュー)
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Save rows hold seven values, following the header comments: digit count
                        ' 100, the text-box index from CYRIBEX_Tantousya_TextIndex, 0, the
                        ' text-change style, a hide flag, a linked-text value and a linked
                        ' display-text value, where -1 means none.
                        Case 1
                            ' 所属 is the only entry in this table whose hide flag is True.
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_Syozoku, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, True, -1, -1}

                        ' The name entry uses STYLE_NameToFurigana and has 3 as its linked-text
                        ' value, which is the index of the kana entry just below. It is the only
                        ' entry with a linked value other than -1.
                        Case 2
                            '名前
                            '　***　***
                            '   カナ名の入力サポート処理
                            '　***.***
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_PersonalName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana, False, 3, -1}
                        Case 3

                            '　***　***
                            '   カナ名の書込位置指定
                            '　***.***
                            '                       書込桁数           書込位置    　テキスト変更モード  非表示処理 連結して実行のあるテキスト　連結者表示テキスト
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_KanaName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            '代表電話番号
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_Tel_1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            '分類
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_Bunrui1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            'メモ
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' In these tables the use-kind entry carries no decoding info on the save
                        ' side; GetItemNameValueInfo_UseInfo is attached only in the output
                        ' tables.
                        Case 7
                            '使用種類
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            'データ方法：
                            'データベースレコード上では圧縮値で記録されているが
                            'これを解凍し、各ビット位置に当該項目が使用中か否かの
                            '論理値としてビットをトグルさせ、その値に従い列を出力する
                            'データのマスターについては、arrDataValue_UseInfo　の配列要素順で取得可能。
                            'arrDataValue_UseInfo：CYRIBEX_Common

                        Case 8
                            '更新日
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Tantousya_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Index 9 is the first with no case, leaving nine entries.
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(iFld)
                    ' Each row goes to CYRIBEXWrite_ItemName's constructor, so its value order
                    ' must match what that constructor reads.
                    Items(iFld) = New CYRIBEXWrite_ItemName(data)

                    ' Unlike the output tables, no ColNo, DispName or ValueInfo is set here, so
                    ' each entry holds only what its row supplies.
                    iFld = iFld + 1
                Loop
                Info = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

    '検索・一覧表示・データダンプ における 車両情報のデータ取得処理
    Public Class CYRIBEXSearch_Syaryou

        ''' <summary>
        ''' Search and list columns for the vehicle table, six in all. Unlike the vehicle output
        ''' table it has no メモ or 使用種類 column.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            ' ColNo here is only the loop index and array position; no column number is stored on
            ' the items.
            Dim ColNo As Integer
            Dim opt As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle
            Try
                ColNo = 0
                ' Every column in this table gets Style_All as its list style.
                opt = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                Do
                    Dim data As Object() = Nothing

                    Select Case ColNo
                        '項目名　          フィールド名    桁数
                        Case 0
                            ' Search rows hold six values: display name, field name, 100 as the
                            ' digit count, two empty strings and the list style.
                            data = New Object() {"車両№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", opt}
                        Case 1
                            data = New Object() {"車両番号", "Str_SyaryouBangou", 100, "", "", opt}
                        Case 2
                            data = New Object() {"車種", "Str_Syasyu", 100, "", "", opt}
                        Case 3
                            data = New Object() {"車種№", "Str_SyasyuNo", 100, "", "", opt}
                        Case 4
                            data = New Object() {"分類", "Str_Bunrui1", 100, "", "", opt}
                        Case 5
                            data = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", opt}

                        ' Index 6 is the first with no case, so Item ends with six entries.
                        Case Else
                            Exit Do
                    End Select
                    ' Grows Item by one slot per pass; after the loop its length equals the number
                    ' of cases, 6.
                    ReDim Preserve Item(ColNo)
                    Item(ColNo) = New CYRIBEXSearch_ItemName(data)
                    ColNo = ColNo + 1
                Loop

            Catch Ex As Exception

            End Try
        End Sub
    End Class


    '　***　***
    '   テーブルカラムエクセル書き込み位置（各項目）
    '　***.***
    '検索・一覧表示・データダンプ における 車両情報のデータ取得処理
    Public Class CYRIBEXOut_SyaryouInfo
        '項目数
        Public Items() As CYRIBEXOut_ItemName
        '       ※使用種類に関しては、処理内で個別指定 

        Public Sub New()

            ' Fills Items with nine vehicle output columns, indexes 0 to 8. They follow the staff
            ' layout, with 車両番号, 車種 and 車種№ in place of 所属, 名前, フリガナ and 電話番号. Because of that,
            ' 使用種類 sits at index 6 here rather than 7.
            Dim Info As CYRIBEXOut_ItemNameInfo
            Dim No As Integer
            Dim iFld As Integer

            ' An exception in the loop is swallowed and leaves Items Nothing or partly filled.
            Try

                iFld = 0
                No = 0
                Info = New CYRIBEXOut_ItemNameInfo

                Do

                    Dim data As Object() = Nothing
                    Dim dataValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing

                    '　***　***
                    '   項目順はデータベース上の並び通り（Create_KanriIn.ksにて定義）
                    '　***.***           
                    Select Case iFld

                        'No.
                        Case 0
                            '                           '   項目名　             フィールド名            書き込み位置　       書込桁数(指定なしは-1）  備考説明（今使用していないため、「""」でOK）
                            '                           '   オプションボタン分　　　　　　　　　　　                         最後に結合するか
                            '                           '   Items[第n項目]なので、その項目再定義時はオプションメニューなどでは重複しないよう
                            '                           '   注意
                            data = New Object() {"車両№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Vehicle-specific columns use literal field names; 分類 at index 4 shares
                        ' "Str_Bunrui1" with the staff and packing tables.
                        Case 1
                            '車両番号
                            data = New Object() {"車両番号", "Str_SyaryouBangou", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            '車種
                            data = New Object() {"車種", "Str_Syasyu", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            '車種№
                            data = New Object() {"車種№", "Str_SyasyuNo", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            '分類
                            data = New Object() {"分類", "Str_Bunrui1", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            'メモ
                            data = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            '使用種類
                            data = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            'データ方法：
                            'データベースレコード上では圧縮値で記録されているが
                            'これを解凍し、各ビット位置に当該項目が使用中か否かの
                            '論理値としてビットをトグルさせ、その値に従い列を出力する
                            'データのマスターについては、arrDataValue_UseInfo　の配列要素順で取得可能。
                            'arrDataValue_UseInfo：CYRIBEX_Common
                            dataValueInfo = Info.GetItemNameValueInfo_UseInfo
                        ' 更新日 and 更新日時 at indexes 7 and 8 again read the same field with different
                        ' .NET and Excel formats.
                        Case 7
                            '更新日
                            'Data Add Name/DB Field Name
                            'Add 20141016
                            data = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        ' The only entry with the final flag False in this table; its ColNo is 8.
                        Case 8
                            '更新日時
                            'Data Add Name/DB Field Name
                            'Add 20141016
                            '★最終タブにおける表示用に、VB表示用を併記
                            data = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' Index 9 ends the loop with nine entries.
                        Case Else
                            Exit Do
                    End Select

                    ' Array length is iFld+1 after this line, so the final length is 9.
                    ReDim Preserve Items(iFld)
                    Items(iFld) = New CYRIBEXOut_ItemName(data)

                    '20141016
                    'DispNameの処理(オプションフォーム説明文用)
                    If String.IsNullOrEmpty(Items(iFld).DispName) = True Then
                        ' Falls back to OutName when the item has no description text of its own.
                        Items(iFld).DispName = Items(iFld).OutName
                    End If
                    '決定ボタン押下時の決定処理分
                    Items(iFld).ColNo = No
                    '20141015　レコードセットの列No
                    If dataValueInfo IsNot Nothing Then
                        ' Only the use-kind entry at index 6 gets ValueInfo here.
                        Items(iFld).ValueInfo = dataValueInfo
                    End If

                    ' Keeps ColNo equal to the array index, as in the staff table.
                    No = No + 1
                    iFld = iFld + 1
                Loop
                Info = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class
    '　***　***
    '   テーブルカラムエクセル書き込み位置（各項目）
    '　***.***
    'Save処理用の項目定義
    Public Class CYRIBEXWrite_SyaryouInfo
        ''' <summary>
        ''' Eight save entries, indexes 0 to 7, matching vehicle output entries 0 to 7; output entry
        ''' 8, 更新日時, has no save entry.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName

        ''' <summary>
        ''' Builds the table with the same loop as the staff save table; an exception is swallowed
        ''' and may leave Items partly filled.
        ''' </summary>
        Public Sub New()
            Dim Info As CYRIBEXOut_ItemNameInfo
            Dim No As Integer
            Dim iFld As Integer

            Try
                iFld = 0
                No = 0
                Info = New CYRIBEXOut_ItemNameInfo

                Do
                    Dim data As Object() = Nothing
                    '　***　***
                    '   項目順はデータベース上の並び通り（Create_KanriIn.ksにて定義）
                    '                       Save処理に使用することの項目名
                    '　***.***
                    Select Case iFld
                        'No.
                        Case 0
                            '                       書込桁数           書込位置   　個別処理(オプションメニュー)
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 1
                            ' The vehicle save entries follow the vehicle output layout order from
                            ' 0 to 7, with each text index taken from CYRIBEX_Syaryou_TextIndex.
                            ' Keep this order matched to the output layout when adding a field.
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_SyaryouBangou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Every vehicle save entry uses STYLE_NotChange with -1 linked values, so
                        ' no field here drives input support for another.
                        Case 2
                            '車種
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_Syasyu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3

                            '車種№
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_SyasyuNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            '分類
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_Bunrui1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            'メモ
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Text index Txt_UseKind; as in the staff save table, no decoding info is
                        ' attached on this side.
                        Case 6
                            '使用種類
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            'データ方法：
                            'データベースレコード上では圧縮値で記録されているが
                            'これを解凍し、各ビット位置に当該項目が使用中か否かの
                            '論理値としてビットをトグルさせ、その値に従い列を出力する
                            'データのマスターについては、arrDataValue_UseInfo　の配列要素順で取得可能。
                            'arrDataValue_UseInfo：CYRIBEX_Common

                        Case 7
                            '更新日
                            data = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Index 8 ends the loop with eight entries.
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(iFld)
                    Items(iFld) = New CYRIBEXWrite_ItemName(data)
                    ' No ColNo is stored; the entry's position in Items is its index.
                    iFld = iFld + 1
                Loop
                Info = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class



    '検索・一覧表示・データダンプ における 荷姿情報のデータ取得処理
    Public Class CYRIBEXSearch_Nisugata
        ''' <summary>
        ''' Four search and list columns for the packing table, indexes 0 to 3.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            Dim ColNo As Integer
            Dim opt As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle
            Try
                ColNo = 0
                opt = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                Do
                    Dim data As Object() = Nothing
                    Select Case ColNo
                        '項目名　          フィールド名    桁数
                        Case 0
                            data = New Object() {"荷姿№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", opt}
                        Case 1
                            ' The field slot holds "Str_Contents1+Str_Contents2", two column names
                            ' joined with +. Whatever builds a query or lookup from the field name
                            ' gets this expression rather than a single column name.
                            data = New Object() {"内容", "Str_Contents1+Str_Contents2", 100, "", "", opt}
                        Case 2
                            data = New Object() {"分類", "Str_Bunrui1", 100, "", "", True}
                        Case 3
                            data = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", opt}

                        ' Index 4 is the first with no case, so Item ends with four entries.
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Item(ColNo)
                    ' Each row goes to CYRIBEXSearch_ItemName's constructor, so its six values
                    ' must stay in the order that constructor reads.
                    Item(ColNo) = New CYRIBEXSearch_ItemName(data)
                    ColNo = ColNo + 1
                Loop

            Catch Ex As Exception

            End Try
        End Sub

    End Class



    '　***　***
    '   テーブルカラムエクセル書き込み位置（各項目）
    '　***.***
    Partial Public Class CYRIBEXOut_NisugataInfo
        '項目数
        Public Items() As CYRIBEXOut_ItemName
        '       ※使用種類に関しては、処理内で個別指定 


    End Class

End Class
