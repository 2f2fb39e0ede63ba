' Builds column-definition tables used to read, write, list and search records: one for the
' sales-detail turnaround write record, one for the issued manifest voucher list, four output
' classes for manifest and waste detail, and one for zip-code search. Each populated constructor
' moves an integer index through a Select Case, takes one Object array per case, and grows the
' target array one slot at a time until Case Else ends the loop. Array order is the order of the
' cases, so moving or inserting a case shifts the position of every later entry. The classes share
' no state with each other; they only read field-name constants from Mdl_Common.
Option Strict Off
Option Explicit On

Imports NSD_Base.NSD_Base
Imports NSD_Base.NSD_Base.NSD_Base_General_Function
Imports NSD_Base.NSD_Base.NSD_Base_File
Imports System.Data.SqlClient
Imports NSD_Base.NSD_Base.NSD_Base_DB

Partial Public Class NSDSystemTable
    Implements IDisposable


#Region "NSDW●●●Info"

#Region "書き込み用"

    '一覧データの挿入・更新・削除
    Partial Public Class NSDWrite_Uriage_Meisai_Turnaround_InfoInfo
        ''' <summary>
        ''' Fills the class's Items array with one NSDWrite_ItemName per text index, in case order 0
        ''' to 29. Any exception is caught and ignored, so a failure part-way leaves Items holding
        ''' only the entries built so far, and the caller gets no error.
        ''' </summary>
        Public Sub New()
            Try
                Dim IntNowIndex As Integer = 0
                Dim IntDispCol As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Dim ItemName As Object()
                ' The loop has no counter limit of its own; it ends only when IntNowIndex reaches
                ' a value with no matching case and Case Else runs Exit While.
                While True
                    ItemName = Nothing
                    Select Case IntNowIndex
                        Case 0
                            ' All thirty rows share the same six values (100, 0, STYLE_NotChange,
                            ' False, -1, -1) and differ only in the second element, the
                            ' NSD_Uriage_Meisai_Turnaround_Info_TextIndex member. A new text field
                            ' is added by inserting a case with a number here and renumbering
                            ' every later case.
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Kikaku, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GoodsCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Color, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_IriSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Size, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_CaseSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_KBN, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiGenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiBaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 24
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 25
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 26
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 27
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 28
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 29
                            ItemName = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Reached when IntNowIndex is 30. The exit comes before the ReDim, so
                        ' Items ends with exactly 30 elements (0 to 29) and no empty trailing
                        ' slot.
                        Case Else

                            Exit While
                    End Select
                    ' ReDim Preserve resizes to the current index, which keeps every earlier
                    ' entry. On the first pass the upper bound is 0, so the array has one element.
                    ReDim Preserve Items(IntNowIndex)
                    Items(IntNowIndex) = New NSDWrite_ItemName(ItemName)
                    IntNowIndex += 1
                End While
                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

#End Region

#End Region

#Region "検索用クラス"

    ''' <summary>
    ''' Holds only the Item array. It starts as Nothing and nothing in this class fills it.
    ''' </summary>
    Public Class NSDSearch_ManifestDenpyouInfo
        Public Item() As NSDSearch_ItemName = Nothing
    End Class

#End Region

#Region "OUTITEMINFO"

    '交付してある 産廃マニュフェスト伝票(一覧用)
    Public Class NSDOut_ManifestDenpyouInfo
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Builds the six columns of the issued manifest voucher list. ColNo follows the position
        ''' in the array, and case 3 also gets link information for the person-in-charge table.
        ''' </summary>
        Public Sub New()
            Try
                Dim IntNowIndex As Integer = 0
                Dim IntDispCol As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Dim ItemName As Object()
                Dim ItemValueInfo As NSDOut_ItemName_ValueInfo
                While True
                    ItemName = Nothing
                    ' Cleared on each pass so that the link info set in case 3 does not carry into
                    ' case 4 and later cases.
                    ItemValueInfo = Nothing
                    Select Case IntNowIndex

                        Case 0
                            ' Row layout used by every case here: label, field name, -1, -1, "",
                            ' run style, 0, a .NET format string, a second format string, and a
                            ' Boolean flag. Text columns use "" and "@" for the two formats, and
                            ' date columns use a date pattern in both.
                            ItemName = {"自社伝票№", Mdl_Common.StrPub_Field_Name_JisyaDenpyouNo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemName = {"交付年月日", "Date_GrantDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 2
                            ItemName = {"交付番号", "Str_GrantNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            ItemName = {"担当者No", "Str_GrantTantousya_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The column holds a link number. GetItemNameValueInfo_LinkData ties
                            ' it to Tbl_Tantousya through the No field name, so the stored value
                            ' can be matched to a row of that table.
                            ItemValueInfo = ItemNameInfo.GetItemNameValueInfo_LinkData(TableNo.Tbl_Tantousya, Mdl_Common.StrPub_Field_Name_No)
                        Case 4
                            ' Cases 4 and 5 both read DataInputLastDay. Case 4 formats it as a
                            ' date only (yyyy/MM/dd). Case 5 adds the time (HH:mm:ss) and is the
                            ' only row whose last flag is False.
                            ItemName = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 5
                            ' The second format string uses a different notation from the first.
                            ' Here the .NET side is "yyyy/MM/dd HH:mm:ss" and the other is
                            ' "yyyy/m/d h:mm:ss", so changing one does not change the other.
                            ItemName = {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select
                    ReDim Preserve Items(IntNowIndex)
                    Items(IntNowIndex) = New NSDOut_ItemName(ItemName)
                    ' When the label taken from the array is empty or Nothing, DispName falls back
                    ' to OutName, so every column ends up with a display name.
                    If String.IsNullOrEmpty(Items(IntNowIndex).DispName) = True Then Items(IntNowIndex).DispName = Items(IntNowIndex).OutName
                    ' IntDispCol and IntNowIndex both start at 0 and rise together, so ColNo
                    ' always equals the array index. For example, "更新日時" at index 5 gets ColNo 5.
                    ' Skipping a column would require these two counters to diverge.
                    Items(IntNowIndex).ColNo = IntDispCol
                    ' Only case 3 produces a non-Nothing ItemValueInfo. Every other column keeps
                    ' whatever ValueInfo NSDOut_ItemName sets up itself.
                    If ItemValueInfo IsNot Nothing Then Items(IntNowIndex).ValueInfo = ItemValueInfo
                    IntDispCol += 1
                    IntNowIndex += 1
                End While
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' The constructor has no loop and an empty Select Case, so it adds nothing. Items is still
    ''' Nothing after construction, and code reading Items must check for Nothing before using its
    ''' length or elements.
    ''' </summary>
    Public Class NSDOut_Manifest_Wastes_Info
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim IntNowIndex As Integer = 0
                Dim IntDispCol As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Dim ItemName As Object()
                Dim ItemValueInfo As NSDOut_ItemName_ValueInfo
                ItemName = Nothing
                ItemValueInfo = Nothing
                Select Case IntNowIndex
                End Select
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class


    '交付してある 産廃マニュフェスト伝票(詳細用)
    Public Class NSDOut_DManifest_IndustrialWaste_A_Nonstop_Info
        ''' <summary>
        ''' Works the same way as NSDOut_Manifest_Wastes_Info: no cases are defined, so Items stays
        ''' Nothing after New.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim IntNowIndex As Integer = 0
                Dim IntDispCol As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Dim ItemName As Object()
                Dim ItemValueInfo As NSDOut_ItemName_ValueInfo
                ItemName = Nothing
                ItemValueInfo = Nothing
                Select Case IntNowIndex
                End Select
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' No cases are defined in the Select Case, so construction leaves Items as Nothing.
    ''' </summary>
    Public Class NSDOut_Manifest_IndustrialWaste_A_Transshipment_Info
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim IntNowIndex As Integer = 0
                Dim IntDispCol As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Dim ItemName As Object()
                Dim ItemValueInfo As NSDOut_ItemName_ValueInfo
                ItemName = Nothing
                ItemValueInfo = Nothing
                Select Case IntNowIndex
                End Select
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Again no cases: construction leaves Items as Nothing, and the local variables are set but
    ''' never read.
    ''' </summary>
    Public Class NSDOut_IndustrialWaste_Construction_Relation_Waste_Data_Info
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim IntNowIndex As Integer = 0
                Dim IntDispCol As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Dim ItemName As Object()
                Dim ItemValueInfo As NSDOut_ItemName_ValueInfo
                ItemName = Nothing
                ItemValueInfo = Nothing
                Select Case IntNowIndex
                End Select
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class


#Region "郵便番号"
    ''' <summary>
    ''' Defines the ten columns of the zip-code search. Entries 0 to 5 use Style_All, entries 6 to 9
    ''' use Style_Unknown, and only the zip-code column gets the Style_ZipCode data style.
    ''' </summary>
    Public Class NSDSearch_ZipCode

        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Builds Item in case order. Exceptions are swallowed, so a failure leaves Item holding
        ''' only the entries created before it.
        ''' </summary>
        Public Sub New()
            Try
                Dim IntNowIndex As Integer = 0
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' Its declared type is NSDDispListStyle, not a separate search-style enum. Its
                ' value, Style_Unknown, is passed as the last array element for cases 6 to 9.
                Dim DispSearchStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown
                Dim OutDispStyle As NSDOutDispStyle
                While True
                    ' Declared inside the loop, so it starts as Nothing on every pass. Case Else
                    ' therefore exits without an array ever being assigned for index 10.
                    Dim ItemName As Object() = Nothing
                    ' Reset to Style_Normal on every pass. Only case 0 overrides it, so without
                    ' this reset every column after the zip code would inherit Style_ZipCode.
                    OutDispStyle = NSDOutDispStyle.Style_Normal
                    Select Case IntNowIndex
                        Case 0
                            ' Row layout: label, field expression, numeric value, "", "", list
                            ' style. Only the label, field, number and style differ between cases.
                            ItemName = {"郵便番号", "Str_ZipCode", 70, "", "", DispListStyle}
                            OutDispStyle = NSDOutDispStyle.Style_ZipCode
                        Case 1
                            ' The field expression joins three field names with "+" instead of
                            ' naming one column. Cases 3 to 5 also list those same three fields
                            ' one at a time.
                            ItemName = {"住所", "Str_Ken+Str_City+Str_Town", 380, "", "", DispListStyle}
                        Case 2
                            ItemName = {"備考", "Str_Bikou", 120, "", "", DispListStyle}
                        Case 3
                            ItemName = {"都道府県", "Str_Ken", 70, "", "", DispListStyle}
                        Case 4
                            ItemName = {"市町村", "Str_City", 80, "", "", DispListStyle}
                        Case 5
                            ItemName = {"町域", "Str_Town", 100, "", "", DispListStyle}
                        Case 6
                            ItemName = {"全国地方公共団体コード", "Str_KoukyouCode", 100, "", "", DispSearchStyle}
                        Case 7
                            ' Cases 7 to 9 take their field names from Mdl_Common constants rather
                            ' than literals, so renaming those constants changes these columns
                            ' too.
                            ItemName = {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", DispSearchStyle}
                        Case 8
                            ItemName = {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, 100, "", "", DispSearchStyle}
                        Case 9
                            ItemName = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispSearchStyle}
                        Case Else
                            Exit While
                    End Select
                    ' Grows Item to an upper bound equal to the index while keeping earlier
                    ' entries. After index 9 the array has ten elements.
                    ReDim Preserve Item(IntNowIndex)
                    Item(IntNowIndex) = New NSDSearch_ItemName(ItemName)
                    ' The display style is set after construction, so it overrides whatever
                    ' default NSDSearch_ItemName gives DispDataStyle.
                    Item(IntNowIndex).DispDataStyle = OutDispStyle
                    IntNowIndex += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDOut_ZipCodeInfo
        ''' <summary>
        ''' Declares Items without filling it; no constructor in this part of the class populates
        ''' the array.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class


#End Region

#End Region

End Class
