' Builds fixed tables of item settings for NSDSystemTable: search-list columns for PB and
' Tantousya records, output columns for PB records, and input-field settings for PB and Otodoke
' write forms. Every constructor walks a counter through a Select Case and builds one Object array
' of settings per case. It grows its public array by one with ReDim Preserve and wraps the
' settings in an item object. The first counter value with no matching case ends the loop, so
' entry order is the Case order, and a new entry needs the next Case number before Case Else. An
' exception inside a constructor is caught and dropped, leaving only the entries stored before it.
Option Explicit On

Imports System.Windows.Forms
Imports SyneLin
Imports SyneLin.NSDCommon
Imports SyneLin.NSDCommon.ModuleNSDCommon

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDWrite_OtodokeInfo
        ''' <summary>
        ''' Filled by the constructor with twelve entries, one per Otodoke text index from
        ''' Txt_CustomerLinkID to Txt_DataInputLastDay, in Case order; stays Nothing if construction
        ''' fails before the first entry is stored.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        Public Sub New()
            Try
                Dim iCnt As Integer = 0
                Dim i As Integer = 0
                Dim ItemInfo As New NSDOut_ItemNameInfo
                ' The counter i picks one Case per pass; at i = 12 the Case Else exits, so the
                ' loop body stores exactly twelve entries.
                Do
                    Dim Item() As Object = Nothing
                    Select Case (i)
                        Case 0
                            ' Every Otodoke entry has the same shape, 100, the text index, 0,
                            ' STYLE_NotChange, False, -1, -1, and only the text index differs
                            ' between cases.
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_CustomerLinkID, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_No, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Name, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_KanaName, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_ZipCode, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Address, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Tel_1, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Tel_2, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_EMail, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Memo, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_UseKind, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Item = New Object() {100, NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_DataInputLastDay, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ' ReDim Preserve resizes to i + 1 elements and keeps earlier entries, so after
                    ' pass 0 Items has one element and after pass 11 it has twelve.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(Item)
                    i += 1
                Loop
                ItemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

    Public Class NSDSearch_PBInfo
        ''' <summary>
        ''' Search columns built by the constructor; starts as Nothing and stays Nothing if no
        ''' column is stored.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        Public Sub New()
            Try
                Dim iCnt As Integer = 0
                Dim DispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    ' This local array shadows the Item field, which is why the field is reached
                    ' through Me.Item below; a plain Item there would resize this local instead of
                    ' the field.
                    Dim Item() As Object = Nothing
                    Select Case iCnt
                        Case 0
                            ' Each array is header text, field name, column width, two empty
                            ' strings and the display style; every column in this list uses
                            ' Style_All.
                            Item = New Object() {"事業所№", Mdl_Common.StrPub_Field_Name_No, 60, "", "", DispStyle}
                        Case 1
                            Item = New Object() {"フリガナ", "Str_KanaName", 110, "", "", DispStyle}
                        Case 2
                            Item = New Object() {"名称", "Str_Name", 110, "", "", DispStyle}
                        Case 3
                            Item = New Object() {"名前", "Str_PersonalName", 100, "", "", DispStyle}
                        Case 4
                            ' The field string names two fields joined by '+' rather than a single
                            ' field, and this column gets the widest width, 200.
                            Item = New Object() {"住所", "Str_Address_1+Str_Address_2", 200, "", "", DispStyle}
                        Case 5
                            Item = New Object() {"電話番号", "Str_Tel_1", 100, "", "", DispStyle}
                        Case 6
                            Item = New Object() {"分類", "Str_Bunrui1", 60, "", "", DispStyle}
                        Case 7
                            ' Case 7 is the last column; at iCnt = 8 the Case Else exits, giving
                            ' eight columns.
                            Item = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispStyle}
                        Case Else
                            Exit Do
                    End Select
                    ' Me. targets the field rather than the shadowing local, and each pass grows
                    ' it by exactly one element.
                    ReDim Preserve Me.Item(iCnt)
                    Me.Item(iCnt) = New NSDSearch_ItemName(Item)
                    iCnt += 1
                Loop
            Catch ex As Exception

            End Try

        End Sub
    End Class

    Public Class NSDOut_PBInfo
        ''' <summary>
        ''' After construction holds twenty-one output columns, one per Case 0 to 20, each with
        ''' ColNo equal to its array position.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        Public Sub New()
            Try
                Dim iCnt As Integer = 0
                ' ColNo rises in step with iCnt, so column 0 is 事業所№ and column 20 is 更新日時.
                Dim ColNo As Integer = 0
                ' Used only by case 18, to fetch the value information attached to the 使用種類
                ' column.
                Dim ItemInfo As New NSDOut_ItemNameInfo
                Do
                    Dim Item() As Object = Nothing
                    ' Reset to Nothing on every pass, so value information set by one case cannot
                    ' carry over to the next column.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case iCnt
                        Case 0
                            ' Each array holds header, field name, -1, -1, an empty string, the
                            ' run style, 0, a format string, a second format string and a flag;
                            ' the flag is True for every column except 住所1, 住所2 and 更新日時.
                            Item = New Object() {"事業所№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "",
                                                    NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Item = New Object() {"名称", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Item = New Object() {"名前", "Str_PersonalName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Item = New Object() {"フリガナ", "Str_KanaName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Item = New Object() {"郵便番号", "Str_ZipCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Combined address column naming two fields joined by '+'; cases 6 and
                            ' 7 list the same two fields as separate columns.
                            Item = New Object() {"住所", "Str_Address_1+Str_Address_2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Item = New Object() {"住所1", "Str_Address_1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 7
                            Item = New Object() {"住所2", "Str_Address_2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 8
                            Item = New Object() {"電話番号", "Str_Tel_1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Item = New Object() {"FAX番号", "Str_Tel_2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Item = New Object() {"電話番号2", "Str_Tel_3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Item = New Object() {"業種", "Str_Gyousyu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Item = New Object() {"排出場所番号", "Str_DE_Place_No", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            Item = New Object() {"業者番号", "Str_Collection_No", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Item = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            Item = New Object() {"ホームページアドレス", "Str_URL", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            Item = New Object() {"E-Mailアドレス", "Str_EMail", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            Item = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            Item = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The only column that receives a ValueInfo; it is attached after the
                            ' item object is created.
                            ValueInfo = ItemInfo.GetItemNameValueInfo_UseInfo()
                        Case 19
                            ' Cases 19 and 20 read the same field and differ only in header, the
                            ' two format strings and the flag, giving a date-only and a
                            ' date-and-time column.
                            Item = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 20
                            Item = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(iCnt)
                    Items(iCnt) = New NSDOut_ItemName(Item)
                    ' An empty display name is filled from the output name, so the column falls
                    ' back to that name as its label.
                    If String.IsNullOrEmpty(Items(iCnt).DispName) Then
                        Items(iCnt).DispName = Items(iCnt).OutName
                    End If
                    Items(iCnt).ColNo = ColNo
                    ' The Nothing check leaves the item's own ValueInfo untouched for every column
                    ' other than case 18.
                    If ValueInfo IsNot Nothing Then
                        Items(iCnt).ValueInfo = ValueInfo
                    End If
                    ColNo += 1
                    iCnt += 1
                Loop
                ItemInfo = Nothing
            Catch ex As Exception

            End Try

        End Sub
    End Class

    Public Class NSDWrite_PBInfo
        ''' <summary>
        ''' Nineteen input-field settings, one per Case 0 to 18, stored in Case order.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        Public Sub New()
            Try
                Dim iCnt As Integer = 0
                Dim ColNo As Integer = 0
                Dim ItemInfo As New NSDOut_ItemNameInfo
                Do
                    Dim Item() As Object = Nothing
                    Select Case iCnt
                        Case 0
                            ' Plain fields pass four values: 100, the text index, 0 and a style;
                            ' fields linked to another field add True and a number after the
                            ' style.
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_No, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 1
                            ' The 3 equals the position of the Txt_KanaName entry (case 3) in this
                            ' list; both name fields pair it with STYLE_NameToFurigana, so
                            ' reordering cases changes which entry sits at that position.
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Name, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana, True, 3}
                        Case 2
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_PersonalName, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana, True, 3}
                        Case 3
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_KanaName, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 4
                            ' The 5 equals the position of the Txt_Address_1 entry (case 5),
                            ' paired here with STYLE_ZipCodeToAddress.
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_ZipCode, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_ZipCodeToAddress, True, 5}
                        Case 5
                            ' The 4 equals the position of the Txt_ZipCode entry (case 4), and
                            ' "5+6" names the positions of both address entries; Address_2 repeats
                            ' exactly the same values.
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Address_1, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode, True, 4, "5+6"}
                        Case 6
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Address_2, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode, True, 4, "5+6"}
                        Case 7
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Tel_1, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 8
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Tel_2, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 9
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Tel_3, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 10
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Gyousyu, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 11
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_DE_Place_No, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 12
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Collection_No, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 13
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Bunrui1, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 14
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_URL, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 15
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_EMail, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 16
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_Memo, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 17
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_UseKind, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange}
                        Case 18
                            ' This is the only PB write entry ending in False, -1, -1, the shape
                            ' every Otodoke entry uses; the others stop after the style or after
                            ' the linked number.
                            Item = New Object() {100, NSDSystemTableWrite.NSD_PBInfo_TextIndex.Txt_DataInputLastDay, 0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ' Grows Items by one per pass, so after Case 18 it has nineteen elements.
                    ReDim Preserve Items(iCnt)
                    Items(iCnt) = New NSDWrite_ItemName(Item)
                    iCnt += 1
                Loop
                ItemInfo = Nothing
            Catch ex As Exception

            End Try

        End Sub
    End Class

    Public Class NSDSearch_Tantousya
        ''' <summary>
        ''' Seven search columns from Case 0 to 6, built the same way as NSDSearch_PBInfo but with
        ''' 所属 and without 名称 or 住所.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        Public Sub New()
            Try
                Dim iCnt As Integer = 0
                Dim DispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    ' Shadows the Item field just as in NSDSearch_PBInfo, so the field must again
                    ' be written as Me.Item.
                    Dim Item() As Object = Nothing
                    Select Case iCnt
                        Case 0
                            Item = New Object() {"担当者№", Mdl_Common.StrPub_Field_Name_No, 60, "", "", DispStyle}
                        Case 1
                            Item = New Object() {"所属", "Str_Syozoku", 110, "", "", DispStyle}
                        Case 2
                            Item = New Object() {"フリガナ", "Str_KanaName", 110, "", "", DispStyle}
                        Case 3
                            Item = New Object() {"名前", "Str_PersonalName", 100, "", "", DispStyle}
                        Case 4
                            Item = New Object() {"電話番号", "Str_Tel_1", 100, "", "", DispStyle}
                        Case 5
                            Item = New Object() {"分類", "Str_Bunrui1", 60, "", "", DispStyle}
                        Case 6
                            Item = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispStyle}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Me.Item(iCnt)
                    Me.Item(iCnt) = New NSDSearch_ItemName(Item)
                    iCnt += 1
                Loop
            Catch ex As Exception

            End Try

        End Sub
    End Class

End Class
