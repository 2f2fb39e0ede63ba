' Builds fixed column definitions for customer sport records and customer turnaround records:
' columns for search lists, columns for output, and text fields for the write form. Each
' constructor steps an index through a Select Case, packs one column's settings into an Object
' array, and passes that array to an item-name object. It grows the target array by one slot each
' pass with ReDim Preserve. The loop stops at the first index that has no Case, so the order of
' the cases sets each entry's array position. Every constructor catches and discards all
' exceptions, so a failure leaves its array partly filled or Nothing.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "メンバクラス/構造体/列挙子"

#Region "お客様スポーツ情報"

    Partial Public Class NSDSearch_CustomerSportInfo
        ''' <summary>
        ''' Each value is the position of its column in Item as the constructor builds it:
        ''' Index_No=0 is the 取引先№ entry, Index_Name=1 is お得意先 and Index_DataInputLastDay=2 is 更新日.
        ''' If the cases are reordered or a column is inserted, the enum must change with them.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No = 0                'No.
            Index_Name                  '得意先
            Index_DataInputLastDay      '更新日
        End Enum

        ''' <summary>
        ''' Builds Item from three cases (0 to 2). Any exception is dropped, so Item may end shorter
        ''' than the enum expects.
        ''' </summary>
        Public Sub New()
            Try
                Dim ListStyle As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle
                ListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim lngIdx As Integer = 0
                Dim objItem() As Object = Nothing
                ' The loop has no other exit condition. It ends only when lngIdx reaches a value
                ' with no Case, here 3.
                While True
                    objItem = Nothing
                    Select Case lngIdx
                        ' The array holds the display name, the field name, a fixed 100, two empty
                        ' strings and the shared list style. Only the first two values differ
                        ' between columns.
                        Case 0 : objItem = New Object() {"取引先№", StrPub_Field_Name_No, 100, "", "", ListStyle}       'No.
                        Case 1 : objItem = New Object() {"お得意先", "Str_Name", 100, "", "", ListStyle}                '得意先
                        Case 2 : objItem = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", ListStyle}                                       '更新日

                        Case Else
                            Exit While

                    End Select
                    ' ReDim Preserve keeps the entries already stored while growing the array by
                    ' one. After the three passes Item has upper bound 2.
                    ReDim Preserve Item(lngIdx)
                    Item(lngIdx) = New NSDSystemTable.NSDSearch_ItemName(objItem)
                    lngIdx += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDOut_CustomerSportInfo
        ''' <summary>
        ''' Filled by the constructor. Each element's ColNo is set to its own array position.
        ''' </summary>
        Public Items() As NSDSystemTable.NSDOut_ItemName

        Public Sub New()
            ' An empty Catch follows, so a failing NSDOut_ItemName construction stops the loop
            ' silently and keeps the entries built so far.
            Try
                Dim ItemName_Info As New NSDSystemTable.NSDOut_ItemNameInfo

                ' iIndex and lngIdx start equal and rise together, so ColNo always equals the
                ' element's index in Items.
                Dim iIndex As Integer = 0
                Dim lngIdx As Integer = 0

                Dim objItem() As Object = Nothing
                Dim objValueInfo As NSDSystemTable.NSDOut_ItemName_ValueInfo = Nothing
                While True
                    objItem = Nothing
                    objValueInfo = Nothing

                    ' There are 14 cases, 0 to 13, so Items ends with upper bound 13 when nothing
                    ' fails.
                    Select Case iIndex
                        Case 0 : objItem = New Object() {"取引先№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True} 'No.
                        Case 1 : objItem = New Object() {"お得意先", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True} '得意先
                        Case 2 : objItem = New Object() {"A欄のタイトル", "Str_A_Title", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3 : objItem = New Object() {"A欄の内容", "Str_A_Content", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 : objItem = New Object() {"取引先コード", "Str_TCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 : objItem = New Object() {"取引先", "Str_TName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6 : objItem = New Object() {"運送方法", "Str_UnsouHouhou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7 : objItem = New Object() {"運賃区分", "Str_UntinKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8 : objItem = New Object() {"伝票スタイル", "Int_Denpyou_Style", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9 : objItem = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            objItem = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}      '使用種類
                            ' Of all the columns, only the 使用種類 column gets extra value
                            ' information, taken from the helper created above.
                            objValueInfo = ItemName_Info.GetItemNameValueInfo_UseInfo
                        Case 11 : objItem = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 12 and 13 both read the DataInputLastDay field. Case 12 uses a
                        ' date-only pair of formats and case 13 a date-and-time pair. The last
                        ' flag is True here and False for case 13.
                        Case 12 : objItem = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}                         '更新日
                        Case 13 : objItem = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}                         '更新日時
                        Case Else
                            Exit While
                    End Select
                    ReDim Preserve Items(lngIdx)
                    Items(lngIdx) = New NSDSystemTable.NSDOut_ItemName(objItem)
                    ' The display name falls back to the output name when it is empty or Nothing.
                    If String.IsNullOrEmpty(Items(lngIdx).DispName) Then
                        Items(lngIdx).DispName = Items(lngIdx).OutName
                    End If
                    Items(lngIdx).ColNo = iIndex
                    ' objValueInfo is reset to Nothing at the top of every pass. This stops the
                    ' 使用種類 value info from carrying over to columns 11 to 13.
                    If objValueInfo IsNot Nothing Then
                        Items(lngIdx).ValueInfo = objValueInfo
                    End If
                    iIndex += 1
                    lngIdx += 1
                End While
                ' Drops the local reference to the helper once the loop has ended.
                ItemName_Info = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDWrite_CustomerSportInfo
        ''' <summary>
        ''' Write-form field definitions, one for each text box index, built in the same order as
        ''' the output columns 0 to 12.
        ''' </summary>
        Public Items() As NSDSystemTable.NSDWrite_ItemName

        Public Sub New()
            Try
                Dim ItemName_Info As New NSDSystemTable.NSDOut_ItemNameInfo

                Dim iIndex As Integer = 0
                Dim lngIdx As Integer = 0

                Dim objItem() As Object = Nothing
                While True
                    objItem = Nothing
                    Select Case lngIdx
                        ' Every entry has the form {100, text index, 0, STYLE_NotChange, False,
                        ' -1, -1}, and only the NSD_CustomerSportInfo_TextIndex value changes.
                        ' There is no entry to match the 更新日時 output column.
                        Case 0 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}    'No.
                        Case 1 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '得意先
                        Case 2 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_A_Title, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_A_Content, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_TCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}          '取引先コード
                        Case 5 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_TName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}          '取引先
                        Case 6 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UnsouHouhou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '運送方法
                        Case 7 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UntinKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}       '運賃区分
                        Case 8 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Denpyou_Style, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}   '伝票スタイル
                        Case 9 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}             'メモ
                        Case 10 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}    '使用種類
                        Case 11 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}      '連動親データID
                        Case 12 : objItem = New Object() {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}      '更新日
                        ' The loop exits at lngIdx 13, which leaves 13 entries (upper bound 12).
                        Case Else : Exit While
                    End Select
                    ReDim Preserve Items(lngIdx)
                    Items(lngIdx) = New NSDSystemTable.NSDWrite_ItemName(objItem)
                    lngIdx += 1
                End While
                ItemName_Info = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

#End Region

#Region "お客様折り返し情報"

    Partial Public Class NSDSearch_CustomerTurnaroundInfo
        ''' <summary>
        ''' Values 0 to 4 match the five positions the constructor fills in Item, in the same order.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No = 0                'No.
            Index_SyaName               '社名
            Index_TenName               '店名
            Index_MiseCode              '店コード
            Index_DataInputLastDay      '更新日
        End Enum

        ''' <summary>
        ''' Stays Nothing if the very first item construction throws, because that exception is
        ''' swallowed.
        ''' </summary>
        Public Item() As NSDSystemTable.NSDSearch_ItemName = Nothing

        Public Sub New()
            Try
                Dim ListStyle As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle
                ListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim lngIdx As Integer = 0
                Dim objItem() As Object = Nothing
                While True
                    objItem = Nothing
                    Select Case lngIdx
                        ' The No. and 更新日 columns use the shared field-name constants. 社名, 店名 and
                        ' 店コード use literal field names.
                        Case 0 : objItem = New Object() {"取引先№", StrPub_Field_Name_No, 100, "", "", ListStyle}       'No.
                        Case 1 : objItem = New Object() {"社名", "Str_SyaName", 100, "", "", ListStyle}                '社名
                        Case 2 : objItem = New Object() {"店名", "Str_TenName", 100, "", "", ListStyle}               '店名
                        Case 3 : objItem = New Object() {"店コード", "Str_MiseCode", 100, "", "", ListStyle}         '店コード
                        Case 4 : objItem = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", ListStyle}                                       '更新日

                        Case Else
                            Exit While

                    End Select
                    ' Grows Item one slot per column, reaching upper bound 4 after case 4.
                    ReDim Preserve Item(lngIdx)
                    Item(lngIdx) = New NSDSystemTable.NSDSearch_ItemName(objItem)
                    lngIdx += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDOut_CustomerTurnaroundInfo
        ''' <summary>
        ''' Holds output column definitions for turnaround records, using the same element type as
        ''' NSDOut_CustomerSportInfo.Items.
        ''' </summary>
        Public Items() As NSDSystemTable.NSDOut_ItemName
    End Class

#End Region

#End Region


End Class
