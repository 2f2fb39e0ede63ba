' Builds the column-definition tables that the generic search, output and write code use for the
' NyuukinDenpyou header, the NyuukinMeisai detail rows and the Saiken records. Each nested class
' fills a public array in its constructor. The constructor steps an index from 0 through a Select
' Case, grows the array with ReDim Preserve, and leaves the loop at the first index that has no
' case, so an entry's array position always equals its case number. Search classes produce
' NSDSearch_ItemName entries, output classes produce NSDOut_ItemName entries with a column number
' and optional linked-table settings, and write classes produce NSDWrite_ItemName entries keyed by
' a text-box index. If any constructor call throws, the empty Catch ends the loop, and the array
' keeps only the entries built before the failure.
Imports NetSQL_Ctrl.NSDDataBase
Imports NetSQL_Ctrl.NSDException
Imports NetSQL_Ctrl.NET_SQL_Function
Imports NetSQL_Ctrl.NSDConst
Imports NetSQL_Ctrl.NSD_TextBox.NSDTextBox


Partial Public Class NSDSystemTable
    Implements IDisposable


    Partial Public Class NSDSearch_NyuukinDenpyou

        ''' <summary>
        ''' Builds Item for the header search with one entry for each case from 0 to 8. The position
        ''' of each entry is the number that NSD_SearchIndexNo gives it, so adding or reordering a
        ''' case must be mirrored in that enum.
        ''' </summary>
        Sub New()
            Dim i As Integer
            ' Cases 0 to 7 pass this Style_All value; only the composite entry in case 8 passes a
            ' different style.
            Dim State As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

            Try
                i = 0
                ' The loop has no counter bound. It ends only through Exit Do in Case Else or
                ' through an exception, so the highest case number sets the array length (here 9
                ' entries, indexes 0 to 8).
                Do
                    ' The initializer runs on every pass, so Params starts each pass as Nothing
                    ' and never carries over the previous case's values.
                    Dim Params As Object() = Nothing
                    Select Case i
                        Case 0
                            ' The parameter order is display label, field name, the number 100,
                            ' two empty strings, then the list style; some later cases append more
                            ' values after these six.
                            Params = {"伝票№", "Str_JisyaDenpyouNo", 100, "", "", State}
                        Case 1
                            Params = {"入金日", "Date_NyukinDay", 100, "", "", State}
                        Case 2
                            Params = {"入金処理日", "Date_NyukinProcessDay", 100, "", "", State}
                        Case 3
                            ' Appends eight values to the usual six, among them
                            ' TableNo.Tbl_CustomerCommonInfo, the column Str_RName, a "0", a False
                            ' and, last, Str_No.
                            Params = {"入金先", "Str_Nyukin_LinkNo", 100, "", "", State, "", TableNo.Tbl_CustomerCommonInfo, "Str_RName", "0", "", "", False, "Str_No"}
                        Case 4
                            Params = {"入金先の名称", "Str_NyukinName", 100, "", "", State}
                        Case 5
                            Params = {"担当者", "Str_NyukinTantousya_LinkNo", 100, "", "", State}

                        Case 6
                            Params = {"メモ", StrPub_Field_Name_Memo, 100, "", "", State}
                        Case 7
                            Params = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", State}
                        Case 8
                            ' Names two fields in one comma-separated string, the link number and
                            ' then the processing day, under Style_Unknown. Its tail is shorter
                            ' than case 3's, and this is the entry that Index_LinkNoProcessDay
                            ' points at.
                            Params = {"入金先+入金処理日", "Str_Nyukin_LinkNo,Date_NyukinProcessDay", 100, "", "", NSDSearch_ItemName.NSDDispListStyle.Style_Unknown, "", "", "", "0"}

                        Case Else
                            Exit Do
                    End Select
                    ' ReDim Preserve copies the existing entries into an array one slot longer, so
                    ' after pass i the array holds i + 1 slots; nine cases mean nine
                    ' reallocations.
                    ReDim Preserve Item(i)
                    ' On the final pass Exit Do runs before this line, so the Params passed here
                    ' is always one that a case has set.
                    Item(i) = New NSDSearch_ItemName(Params)
                    i += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' The values run from 0 to 8 in the same order as the constructor's cases. For example,
        ''' Index_Memo is 6 because case 6 builds the memo entry, so each value can index straight
        ''' into Item.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_JisyaDenpyouNo = 0 '自社伝票№
            Index_NyukinDay '入金日
            Index_NyukinProcessDay '入金処理日
            Index_Nyukin_LinkNo '入金先
            Index_NyukinName '入金先の名称
            Index_NyukinTantousya_LinkNo '担当者

            Index_Memo
            Index_DataInputLastDay  '更新日
            Index_LinkNoProcessDay  '入金先+入金処理日
        End Enum

    End Class
    ''' <summary>
    ''' Output column definitions for the header. Cases 0 to 10 pass ten parameters, and cases 11 to
    ''' 19 add four more that end with TableNo.Tbl_NyukinMeisai.
    ''' </summary>
    Public Class NSDOut_NyuukinDenpyouInfo
        Public Items As NSDOut_ItemName()

        ''' <summary>
        ''' Besides the parameter array, a pass may also prepare an NSDOut_ItemName_ValueInfo. When
        ''' it does, that object is attached to the new item after construction; when it does not,
        ''' ValueInfo keeps whatever the item's constructor gave it.
        ''' </summary>
        Sub New()
            ' j counts columns and i counts cases. Both start at 0 and rise by one on every pass,
            ' so ColNo always equals the entry's index (the amount entry in case 8 gets ColNo 8).
            Dim i, j As Integer

            Try
                i = 0
                j = 0
                '**************************
                'NSDOut_ItemName(0)
                '**************************
                Do
                    Dim Params As Object() = Nothing
                    ' Declared inside the loop with an initializer, so it is Nothing again at the
                    ' start of every pass, and the link settings of one case cannot leak into the
                    ' next.
                    Dim NSDOut_ItemName_Value As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case i
                        Case 0
                            ' Each set holds a label, the field name, -1, -1, an empty string,
                            ' Run_Normal, 0, a .NET date format (empty for text), a second format
                            ' string ("@" for non-date values) and a flag. The flag is False only
                            ' in cases 10, 11, 18 and 19.
                            Params = {"伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ' Date columns pair the .NET pattern yyyy/MM/dd with the unpadded
                            ' yyyy/m/d; the date-and-time cases 10 and 19 extend both patterns
                            ' with a time part.
                            Params = {"入金日", "Date_NyukinDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 2
                            Params = {"入金処理日", "Date_NyukinProcessDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 3
                            Params = {"入金先", "Str_Nyukin_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            '=====================
                            'Get_Valueデーター作成
                            '=====================
                            NSDOut_ItemName_Value = New NSDOut_ItemName_ValueInfo
                            With NSDOut_ItemName_Value
                                ' Sets up a single value entry of style Value_GetLinkData, naming
                                ' Tbl_CustomerCommonInfo and its Str_No column.
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ReDim to ValueCount - 1 gives exactly ValueCount slots. With
                                ' ValueCount 1 only ValueEntry(0) exists, so raising ValueCount
                                ' requires filling the matching extra entries below.
                                ReDim .ValueEntry(.ValueCount - 1)
                                '*************************
                                'NSDOut_ItemName_Value(0)
                                '*************************
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})

                                ' Group 0 is used only by this column; cases 5 and 6 share group
                                ' 1, and cases 13 and 14 share group 2.
                                .Int_GroupNo = 0

                            End With
                        Case 4
                            Params = {"入金先の名称", "Str_NyukinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Cases 5 and 6 both read Str_NyukinTantousya_LinkNo against
                            ' Tbl_Tantousya. They differ only in the column taken from that table:
                            ' Str_No here and Str_PersonalName in case 6.
                            Params = {"担当者№", "Str_NyukinTantousya_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            '=====================
                            'Get_Valueデーター作成
                            '=====================
                            NSDOut_ItemName_Value = New NSDOut_ItemName_ValueInfo
                            With NSDOut_ItemName_Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                '*************************
                                'NSDOut_ItemName_Value(0)
                                '*************************
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_Tantousya, "Str_No"})

                                ' Uses the same group number as case 6, whose entry uses the same
                                ' link field and table.
                                .Int_GroupNo = 1
                            End With
                        Case 6
                            Params = {"担当者名", "Str_NyukinTantousya_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            '=====================
                            'Get_Valueデーター作成
                            '=====================
                            NSDOut_ItemName_Value = New NSDOut_ItemName_ValueInfo
                            With NSDOut_ItemName_Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                '*************************
                                'NSDOut_ItemName_Value(0)
                                '*************************
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_Tantousya, "Str_PersonalName"})

                                .Int_GroupNo = 1
                            End With
                        Case 7
                            Params = {"頭書メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            ' The total amount is given the "@" format string and no date format,
                            ' the same as the other non-date columns.
                            Params = {"入金合計額", "Int_NyukinTotalMoney", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Params = {"頭書更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 10
                            Params = {"頭書更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case 11
                            ' From here on, each set also carries three empty strings and
                            ' TableNo.Tbl_NyukinMeisai as its last four values; the header cases 0
                            ' to 10 omit these.
                            Params = {"入金伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False, "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 12
                            Params = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 13
                            ' Cases 13 and 14 both read Str_NyukinStyle_LinkNo and look it up in
                            ' Tbl_NyuukinStyle under group 2, taking Str_No and Str_Name
                            ' respectively.
                            Params = {"入金区分№", "Str_NyukinStyle_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_NyukinMeisai}
                            '=====================
                            'Get_Valueデーター作成
                            '=====================
                            NSDOut_ItemName_Value = New NSDOut_ItemName_ValueInfo
                            With NSDOut_ItemName_Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                '*************************
                                'NSDOut_ItemName_Value(0)
                                '*************************
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_NyuukinStyle, "Str_No"})

                                .Int_GroupNo = 2

                            End With

                        Case 14
                            Params = {"入金区分名", "Str_NyukinStyle_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_NyukinMeisai}
                            '=====================
                            'Get_Valueデーター作成
                            '=====================
                            NSDOut_ItemName_Value = New NSDOut_ItemName_ValueInfo
                            With NSDOut_ItemName_Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                '*************************
                                'NSDOut_ItemName_Value(0)
                                '*************************
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_NyuukinStyle, "Str_Name"})

                                .Int_GroupNo = 2
                            End With
                        Case 15
                            Params = {"金額", "Str_NyukinMoney", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 16
                            Params = {"期日", "Date_Day", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True, "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 17
                            Params = {"明細メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 18
                            Params = {"明細更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", False, "", "", "", TableNo.Tbl_NyukinMeisai}
                        Case 19
                            Params = {"明細更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False, "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case Else
                            ' This is reached at i = 20, so Items ends with 20 entries, indexes 0
                            ' to 19.
                            Exit Do

                    End Select

                    '************************
                    'NSDOut_ItemInfo設定
                    '************************
                    ReDim Preserve Items(i)
                    ' The ReDim has already added slot i. If this constructor throws, that slot
                    ' stays Nothing, and the Catch leaves it as the last element of Items.
                    Items(i) = New NSDOut_ItemName(Params)
                    ' Falls back to OutName, so a column whose DispName came out empty takes
                    ' OutName as its label instead.
                    If String.IsNullOrEmpty(Items(i).DispName) Then
                        Items(i).DispName = Items(i).OutName
                    End If

                    '表示カラム番号設定
                    Items(i).ColNo = j


                    '************************  
                    'ValueInfoセッティング      
                    '************************
                    If NSDOut_ItemName_Value IsNot Nothing Then
                        '*****************
                        'ValueInfo代入する
                        '*****************
                        Items(i).ValueInfo = NSDOut_ItemName_Value
                    End If

                    j += 1

                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Write definitions for the header: nine NSDWrite_ItemName entries from cases 0 to 8, each
    ''' tied to one NSD_NyuukinDenpyou_TextIndex value.
    ''' </summary>
    Public Class NSDWrite_NyuukinDenpyouInfo
        Public Items As NSDWrite_ItemName()

        Sub New()
            Dim i As Integer
            Try
                i = 0
                Do
                    Dim Params As Object() = Nothing
                    Select Case i
                        Case 0
                            ' Every set is identical except for the text index: 100, the index, 0,
                            ' STYLE_NotChange, False, -1, -1.
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_JisyaDenpyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_NyukinDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_NyukinProcessDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_Nyukin_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_NyukinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_NyukinTantousya_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_NyukinTotalMoney, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinDenpyou_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else
                            Exit Do

                    End Select
                    ' Growth works as in the other constructors, one slot per case, so Items(k)
                    ' holds the entry built in case k.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(Params)

                    i += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Search definitions for NyuukinMeisai: seven entries from cases 0 to 6, listing the same
    ''' fields in the same order as the detail write definitions.
    ''' </summary>
    Public Class NSDSearch_NyuukinMeisai
        Public Item As NSDSearch_ItemName() = Nothing '検索セル情報定義

        Sub New()
            Dim i As Integer
            Dim State As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

            Try
                i = 0
                Do
                    Dim Params As Object() = Nothing
                    Select Case i
                        Case 0
                            ' Every entry here uses the plain six-value form with Style_All, and
                            ' none carries linked-table values.
                            Params = {"入金伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", State}
                        Case 1
                            Params = {"行番号", "Str_GyouNo", 100, "", "", State}
                        Case 2
                            Params = {"入金区分のID", "Str_NyukinStyle_LinkNo", 100, "", "", State}

                        Case 3
                            Params = {"金額", "Str_NyukinMoney", 100, "", "", State}

                        Case 4
                            Params = {"期日", "Date_Day", 100, "", "", State}
                        Case 5
                            Params = {"メモ", StrPub_Field_Name_Memo, 100, "", "", State}

                        Case 6
                            Params = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", State}

                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Item(i)
                    Item(i) = New NSDSearch_ItemName(Params)
                    i += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Output definitions for detail rows: the seven detail fields plus case 7, which shows the
    ''' update field a second time with a date-and-time format, giving eight columns with ColNo 0 to
    ''' 7.
    ''' </summary>
    Public Class NSDOut_NyuukinMeisaiInfo
        Public Items As NSDOut_ItemName()

        Sub New()
            Dim i, j As Integer

            Try
                i = 0
                j = 0
                '**************************
                'NSDOut_ItemName(0)
                '**************************
                Do
                    Dim Params As Object() = Nothing
                    Dim NSDOut_ItemName_Value As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case i
                        Case 0
                            Params = {"入金伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Params = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Params = {"入金区分のID", "Str_NyukinStyle_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Params = {"金額", "Str_NyukinMoney", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            Params = {"期日", "Date_Day", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 5
                            Params = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6
                            Params = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 7
                            ' Reads the same field as case 6. Only the format strings differ, plus
                            ' the final flag, which is False here.
                            Params = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            Exit Do

                    End Select

                    '************************
                    'NSDOut_ItemInfo設定
                    '************************
                    ReDim Preserve Items(i)
                    Items(i) = New NSDOut_ItemName(Params)
                    If String.IsNullOrEmpty(Items(i).DispName) Then
                        Items(i).DispName = Items(i).OutName
                    End If

                    '表示カラム番号設定
                    Items(i).ColNo = j


                    '************************  
                    'ValueInfoセッティング      
                    '************************
                    If NSDOut_ItemName_Value IsNot Nothing Then
                        '*****************
                        'ValueInfo代入する
                        '*****************
                        Items(i).ValueInfo = NSDOut_ItemName_Value
                    End If

                    j += 1

                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Write definitions for detail rows: one entry for each NSD_NyuukinMeisai_TextIndex value used
    ''' in cases 0 to 6, each with the same fixed values as the header write entries.
    ''' </summary>
    Public Class NSDWrite_NyuukinMeisaiInfo
        Public Items As NSDWrite_ItemName()

        Sub New()
            Dim i As Integer
            Try
                i = 0
                Do
                    Dim Params As Object() = Nothing
                    Select Case i
                        Case 0
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_NyukinDenpyou_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_NyukinStyle_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_NyukinMoney, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_Day, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            Params = {100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else
                            Exit Do

                    End Select
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(Params)

                    i += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Search definitions for Saiken records: six entries from cases 0 to 5, whose positions match
    ''' NSD_SearchIndexNo below.
    ''' </summary>
    Public Class NSDSearch_Saiken
        Public Item As NSDSearch_ItemName() = Nothing '検索セル情報定義

        Sub New()
            Dim i As Integer
            Dim ListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

            Try
                i = 0
                Do
                    Dim Params As Object() = Nothing
                    Select Case i
                        Case 0
                            ' Names two fields, Str_Seikyu_LinkNo and Date_Seikyu_EndDay, and
                            ' gives a header text for each in the fourth and fifth values. The
                            ' lookup on Tbl_CustomerCommonInfo lists Str_No, a literal ' (',
                            ' Str_RName and ')' as one comma-separated expression. Unlike header
                            ' search case 3, there is no False before the final Str_No, so Str_No
                            ' sits one position earlier.
                            Params = {"請求先", "Str_Seikyu_LinkNo,Date_Seikyu_EndDay", 100, "請求先", "請求〆切日", ListStyle, "", TableNo.Tbl_CustomerCommonInfo, "Str_No,' (',Str_RName,')'", "0", "", "", "Str_No"}
                        Case 1
                            Params = {"請求〆始日", "Date_Seikyu_StartDay", 100, "", "", ListStyle}
                        Case 2
                            Params = {"請求〆切日", "Date_Seikyu_EndDay", 100, "", "", ListStyle}
                        Case 3
                            Params = {"請求処理日", "Date_Seikyu_ProcessDay", 100, "", "", ListStyle}
                        Case 4
                            Params = {"使用種類", StrPub_Field_Name_UseKind, 100, "", "", ListStyle}
                        Case 5
                            Params = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", ListStyle}
                        ' This is reached at i = 6, leaving six entries.
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Item(i)
                    Item(i) = New NSDSearch_ItemName(Params)
                    i += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' *************************************************
        ''' 検索インデックス順定義
        ''' *************************************************
        ''' 0.請求先+請求〆切
        ''' 1.請求〆始日
        ''' 2.請求〆切日
        ''' 3.請求処理日
        ''' 4.使用種類
        ''' 5.更新日
        ''' *************************************************
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Zero is the combined billing-target-plus-closing-day entry of case 0; each later
            ''' value is one higher, matching cases 1 to 5.
            ''' </summary>
            Index_Seikyu_LinkNo_EndDay = 0
            Index_Seikyu_StartDay
            Index_Seikyu_EndDay
            Index_Seikyu_ProcessDay
            Index_UseKind
            Index_DataInputLastDay
        End Enum
    End Class
    Partial Public Class NSDOut_SaikenInfo
        ''' <summary>
        ''' Has no initializer, so Items stays Nothing until something assigns it.
        ''' </summary>
        Public Items As NSDOut_ItemName()
    End Class
End Class
