' Builds fixed column-definition tables for goods types C and E: output columns, write-side text
' entries, and the type E search items. Each constructor steps an index i through a Select Case.
' Each case yields an Object array that goes to an item constructor and is appended to an array
' grown with ReDim Preserve. The first index with no case ends the loop. Every constructor
' swallows exceptions, so its array keeps only the entries built before a failure, or Nothing if
' none were built. The output tables also set sequential column numbers and attach use-kind value
' info.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports SyneLin

Partial Public Class NSDSystemTable
    Implements IDisposable
    Partial Public Class NSDOut_GoodsTypeCInfoInfo
        ''' <summary>
        ''' Filled only by the constructor, one entry per case; on success it holds 11 entries
        ''' (indexes 0 to 10), each at the position of its case number.
        ''' </summary>
        Public Items() As NSDOut_ItemName 'データ格納配列
        '----------------------------------------------------------------------------------------------------
        'イニシャライズ
        '----------------------------------------------------------------------------------------------------
        Public Sub New()
            ' Any exception ends the loop silently; Items then holds the entries added so far, or
            ' Nothing if the first entry failed.
            Try
                ' i picks the definition and is also the array index; lng_Col is incremented
                ' alongside it, so ColNo always equals the entry's index here.
                Dim i As Integer = 0
                Dim lng_Col As Integer = 0

                ' Used only to obtain the use-kind value info in case 7; it is dropped after the
                ' loop.
                Dim NSDOut_ItemNameInfo As New NSDSystemTable.NSDOut_ItemNameInfo
                ' The loop stops at the first i with no case, so a new column must take the next
                ' consecutive Case number; a gap would cut the table short at that point.
                Do
                    Dim obj_Item() As Object = Nothing
                    Dim objValue As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case i
                        Case 0
                            ' The element order must match what the NSDOut_ItemName constructor
                            ' reads; the first two elements are a Japanese label and a field name,
                            ' given either as a shared constant or a literal.
                            obj_Item = {"商品№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            obj_Item = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            obj_Item = {"引合", "Str_Reference", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            obj_Item = {"明細備考", "Str_MeisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            obj_Item = {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            obj_Item = {"データ取込コード", "Str_DGetCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            obj_Item = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            obj_Item = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this column gets value info; every other column keeps whatever
                            ' its constructor set.
                            objValue = NSDOut_ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 8
                            obj_Item = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ' Cases 9 and 10 bind the same field and differ only in their format
                            ' strings and final flag (True here, False in case 10), so one value
                            ' appears as a date column and as a date-time column.
                            obj_Item = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 10
                            obj_Item = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            Exit Do
                    End Select

                    '項目追加
                    ReDim Preserve Items(i)
                    Items(i) = New NSDOut_ItemName(obj_Item)
                    ' Fallback so no column is left with an empty display name: DispName takes
                    ' OutName whenever the constructor left it empty.
                    If String.IsNullOrEmpty(Items(i).DispName) = True Then
                        Items(i).DispName = Items(i).OutName
                    End If


                    ' ColNo is zero-based; for example, the date-time column at i = 10 gets ColNo
                    ' 10.
                    Items(i).ColNo = lng_Col
                    ' objValue is reset to Nothing at the top of every pass, so the value info
                    ' from case 7 cannot carry over to case 8 or later.
                    If objValue IsNot Nothing Then
                        Items(i).ValueInfo = objValue
                    End If

                    lng_Col += 1
                    i += 1
                Loop
                NSDOut_ItemNameInfo = Nothing
                '-----------------------------------------------------------------------------------------------

            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Write-side definitions for goods type C: 10 entries (0 to 9), each keyed by a member of the
    ''' type C text index enum; the single Txt_DataInputLastDay entry matches the field that both
    ''' output date columns share.
    ''' </summary>
    Public Class NSDWrite_GoodsTypeCInfoInfo
        Public Items() As NSDWrite_ItemName 'データ格納配列
        Public Sub New()
            ' As in the output table, an exception leaves Items partly built or Nothing, and no
            ' error is reported.
            Try
                Dim i As Integer = 0
                Dim lng_Col As Integer = 0

                Dim NSDOut_ItemNameInfo As New NSDOut_ItemNameInfo
                ' The loop ends at the first index without a case, so entries must use consecutive
                ' Case numbers starting at 0.
                Do
                    Dim obj_Item() As Object = Nothing
                    Select Case i
                        Case 0
                            ' Every entry is the same except for its text index member, so an
                            ' entry's position in Items is set only by its case number.
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Reference, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '----------------------------------------------------------------------------------------------
                        Case 3
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_MeisaiBikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_DGetCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    '項目追加
                    ReDim Preserve Items(i)
                    ' Each entry's position in Items equals its case number, because i is the
                    ' index and rises by one per pass.
                    Items(i) = New NSDWrite_ItemName(obj_Item)
                    i += 1
                Loop
                NSDOut_ItemNameInfo = Nothing
                '-----------------------------------------------------------------------------------------------

            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search definitions for goods type E; five items, each built from a label, a field name, 100
    ''' and two empty strings, all with the same display style.
    ''' </summary>
    Public Class NSDSearch_GoodsTypeEInfo

        ''' <summary>
        ''' The enum values 0 to 4 follow the same order as the constructor's cases (Index_No is
        ''' case 0, Index_DGetCode is case 4), so they line up with positions in Item only while
        ''' both keep that order.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No
            Index_HinName
            Index_KataBan
            Index_Code
            Index_DGetCode
        End Enum
        ''' <summary>
        ''' Starts as Nothing and stays Nothing if the constructor fails before its first entry.
        ''' </summary>
        Public Item() As NSDSystemTable.NSDSearch_ItemName = Nothing 'データ格納配列
        Public Sub New()

            Try
                Dim i As Integer = 0
                ' Every search item receives this same display style, Style_All.
                Dim intDispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

                Do
                    Dim obj_Item() As Object = Nothing
                    Select Case i
                        Case 0
                            ' The element order must match what the NSDSearch_ItemName constructor
                            ' reads; 100 and the two empty strings are the same for all five
                            ' items.
                            obj_Item = {"商品№", StrPub_Field_Name_No, 100, "", "", intDispListStyle}
                        Case 1
                            obj_Item = {"商品名", "Str_HinName", 100, "", "", intDispListStyle}
                        Case 2
                            obj_Item = {"型番", "Str_KataBan", 100, "", "", intDispListStyle}
                        Case 3
                            obj_Item = {"商品コード", "Str_Code", 100, "", "", intDispListStyle}
                        Case 4
                            obj_Item = {"データ取込コード", "Str_DGetCode", 100, "", "", intDispListStyle}
                        Case Else
                            Exit Do
                    End Select

                    '項目追加
                    ReDim Preserve Item(i)
                    ' The array index equals the case number, which is the correspondence the enum
                    ' above relies on.
                    Item(i) = New NSDSearch_ItemName(obj_Item)
                    i += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Output definitions for goods type E: 14 columns (0 to 13), built the same way as the type C
    ''' output table but with their own column set.
    ''' </summary>
    Public Class NSDOut_GoodsTypeEInfoInfo
        Public Items() As NSDOut_ItemName 'データ格納配列
        Public Sub New()

            Try
                Dim i As Integer = 0
                Dim lng_Col As Integer = 0

                ' Used only to fetch the use-kind value info in case 10, then dropped.
                Dim NSDOut_ItemNameInfo As New NSDOut_ItemNameInfo
                Do
                    Dim obj_Item() As Object = Nothing
                    Dim objValue As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case i
                        Case 0
                            obj_Item = {"商品№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            obj_Item = {"商品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            obj_Item = {"型番", "Str_KataBan", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            obj_Item = {"商品コード", "Str_Code", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            obj_Item = {"発注№", "Str_HatyuNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            obj_Item = {"明細チェック", "Str_MeisaiCheck", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            obj_Item = {"明細摘要", "Str_MeisaiTekiyou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            obj_Item = {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            obj_Item = {"データ取込コード", "Str_DGetCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            obj_Item = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            obj_Item = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The use-kind column here is at index 10, so it gets ColNo 10 and is
                            ' the only column given value info.
                            objValue = NSDOut_ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 11
                            obj_Item = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            ' As in type C, cases 12 and 13 bind the same field and differ only in
                            ' their formats and final flag.
                            obj_Item = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 13
                            obj_Item = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            Exit Do
                    End Select

                    '項目追加
                    ReDim Preserve Items(i)
                    Items(i) = New NSDOut_ItemName(obj_Item)
                    ' Same fallback as in type C: an empty DispName is replaced by OutName.
                    If String.IsNullOrEmpty(Items(i).DispName) = True Then
                        Items(i).DispName = Items(i).OutName
                    End If


                    ' ColNo equals i; for example, the date-time column at i = 13 gets ColNo 13.
                    Items(i).ColNo = lng_Col
                    ' objValue is cleared at the start of every pass, so only case 10 ever sets
                    ' ValueInfo.
                    If objValue IsNot Nothing Then
                        Items(i).ValueInfo = objValue
                    End If

                    lng_Col += 1
                    i += 1
                Loop
                NSDOut_ItemNameInfo = Nothing
                '-----------------------------------------------------------------------------------------------

            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Write-side definitions for goods type E: 13 entries (0 to 12) keyed by the type E text index
    ''' enum, with one date entry matching the field behind both output date columns.
    ''' </summary>
    Public Class NSDWrite_GoodsTypeEInfoInfo
        Public Items() As NSDWrite_ItemName 'データ格納配列
        Public Sub New()
            ' Exceptions are swallowed, so Items may be incomplete or Nothing after construction.
            Try
                Dim i As Integer = 0
                Dim lng_Col As Integer = 0

                Dim NSDOut_ItemNameInfo As New NSDOut_ItemNameInfo
                Do
                    Dim obj_Item() As Object = Nothing
                    Select Case i
                        Case 0
                            ' All entries share the same settings apart from the text index
                            ' member; each entry's order in Items follows its case number.
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_KataBan, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            '----------------------------------------------------------------------------------------------
                        Case 3
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Code, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_HatyuNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_MeisaiCheck, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_MeisaiTekiyou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_DGetCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 10
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            obj_Item = {100, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    '項目追加
                    ReDim Preserve Items(i)
                    ' The entry lands at index i, and the next pass grows the array by one before
                    ' adding the following entry.
                    Items(i) = New NSDWrite_ItemName(obj_Item)
                    i += 1
                Loop
                NSDOut_ItemNameInfo = Nothing
                '-----------------------------------------------------------------------------------------------

            Catch ex As Exception

            End Try
        End Sub
    End Class
    Partial Public Class NSDSearch_GoodsSportsInfo
        ''' <summary>
        ''' Nothing is assigned to Item in this class, so it holds Nothing until some other code
        ''' sets it.
        ''' </summary>
        Public Item() As NSDSystemTable.NSDSearch_ItemName 'データ格納配列

    End Class
End Class
