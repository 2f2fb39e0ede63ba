' Builds fixed column-definition tables for detail-line records, one per nested class, each when
' that class is constructed. Every constructor runs a counter through a Select Case, turning each
' case's object array into one item appended to an array grown by ReDim Preserve, until Case Else
' ends the loop. The search and output tables label their entries in Japanese and pair each label
' with a field name string, while the write table refers to fields through a text-index enum. Any
' exception in a constructor is caught and dropped, so the array keeps whatever entries were added
' before the failure.
Option Strict Off
Option Explicit On

Imports System.Math
Imports SyneLin.NSDSystemsTable.NSD_YEN_TYPE
Imports SyneLin.NSDSystemsTable.NSD_Chu_Warikiri_KeisanType
Imports SyneLin.NSDSystemsTable.NSD_Chu_GetWarimashiRitu
Imports SyneLin.Mod_NSDCommon.NSD_Format
Partial Public Class NSDSystemTable
    Implements IDisposable
    Partial Public Class NSDWrite_Uriage_Meisai_Gyousai_InfoInfo

        ''' <summary>
        ''' Fills Items with 20 write-item definitions, one per case from 0 to 19. Every entry uses
        ''' the same pattern: 100, a text index from NSD_Uriage_Meisai_Gyousai_Info_TextIndex, 0,
        ''' STYLE_NotChange, False, -1, -1. Only the text index changes. Items(n) ends up holding
        ''' case n, so inserting a case in the middle shifts the index of every later entry.
        ''' </summary>
        Public Sub New()
            Try
                Dim cnt As Integer = 0
                Dim myNo As Integer = 0
                Dim new_table As New NSDOut_ItemNameInfo
                ' The loop has no condition of its own. It stops only when cnt reaches a value
                ' with no case, here 20, and Case Else exits before anything is appended. The
                ' array therefore ends with upper bound 19.
                Do
                    Dim itm() As Object = Nothing
                    Select Case cnt
                        Case 0 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DAtamagaki_LinkNo _
                            , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_GyouNo _
                            , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Goods_LinkNo _
                             , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_HinName _
                             , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_IriSuu _
                              , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_CaseSuu _
                              , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Suu _
                                         , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_NouhinSuu _
                                         , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Hikiai _
                                         , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Tanka _
                                         , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Kin _
                                         , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Bikou _
                                             , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin1 _
                                         , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin2 _
                                         , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin3 _
                                        , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin1 _
                                    , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin2 _
                                    , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin3 _
                                    , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Memo _
                                 , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19 : itm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DataInputLastDay _
                                                , 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ' ReDim Preserve grows the array to cnt + 1 slots and keeps the existing
                    ' entries. On the first pass Items is Nothing, and this creates a one-element
                    ' array. If a constructor call below throws, the slot just added stays
                    ' Nothing, and the exception is swallowed by the Catch.
                    ReDim Preserve Items(cnt)
                    Items(cnt) = New NSDWrite_ItemName(itm)
                    cnt += 1
                Loop
                new_table = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search column table: 13 entries, cases 0 to 12. Each is {Japanese label, field name, 100,
    ''' "", "", list style}. It includes cost and selling price fields (Str_GenkaTanka,
    ''' Str_GenkaKin, Str_BaikaTanka, Str_BaikaKin) but none of the tax, case-count or
    ''' delivered-quantity fields found in the write table.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_TypeC_Info
        ''' <summary>
        ''' Stays Nothing if the constructor fails before the first entry is stored, so callers that
        ''' index it must allow for Nothing.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim cnt As Integer = 0
                ' One list style, Style_All, is shared by every search entry. Changing it here
                ' changes all 13 entries.
                Dim ListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim itm() As Object = Nothing
                    Select Case cnt
                        Case 0 : itm = {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", ListStyle}
                        Case 1 : itm = {"行番号", "Str_GyouNo", 100, "", "", ListStyle}
                        Case 2 : itm = {"商品№のID", "Str_Goods_LinkNo", 100, "", "", ListStyle}
                        Case 3 : itm = {"品名", "Str_HinName", 100, "", "", ListStyle}
                        Case 4 : itm = {"数量", "Str_Suu", 100, "", "", ListStyle}
                        Case 5 : itm = {"引合", "Str_Hikiai", 100, "", "", ListStyle}
                        Case 6 : itm = {"単価", "Str_GenkaTanka", 100, "", "", ListStyle}
                        Case 7 : itm = {"金額", "Str_GenkaKin", 100, "", "", ListStyle}
                        Case 8 : itm = {"売単価", "Str_BaikaTanka", 100, "", "", ListStyle}
                        Case 9 : itm = {"売金額", "Str_BaikaKin", 100, "", "", ListStyle}
                        Case 10 : itm = {"明細備考", "Str_Bikou", 100, "", "", ListStyle}
                        ' The memo and last-update entries take their field names from the shared
                        ' StrPub_ constants rather than literals. A renamed common field therefore
                        ' follows automatically.
                        Case 11 : itm = {"メモ", StrPub_Field_Name_Memo, 100, "", "", ListStyle}
                        Case 12 : itm = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", ListStyle}
                        Case Else
                            Exit Do
                    End Select
                    ' Same growth rule as the write table. After case 12, Item holds 13 elements,
                    ' indices 0 to 12.
                    ReDim Preserve Item(cnt)
                    Item(cnt) = New NSDSearch_ItemName(itm)
                    cnt += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Output column table: 20 entries, cases 0 to 19. Each is {label, field name, -1, -1, "",
    ''' Run_Normal, 0, format, second format, flag}. Each entry also gets a column number, and the
    ''' goods entry carries extra value-lookup settings.
    ''' </summary>
    Public Class NSDOut_Uriage_Meisai_TypeC_InfoInfo
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim cnt As Integer = 0
                Dim myNo As Integer = 0
                Dim new_table As New NSDOut_ItemNameInfo
                Do
                    Dim itm() As Object = Nothing
                    ' Reset to Nothing on every pass, so only the iteration that builds one
                    ' carries it into the item below. Without this, a value built for case 2 would
                    ' leak into cases 3 onward.
                    Dim value As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case cnt
                        Case 0 : itm = {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : itm = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' The goods entry is the only one with value settings. Its style is
                        ' Value_GetLinkData, with a single entry that names table
                        ' Tbl_GoodsCommonInfo and field "Str_No", in group 1.
                        Case 2
                            itm = {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            value = New NSDOut_ItemName_ValueInfo
                            With value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' With ValueCount = 1, ValueEntry is sized to upper bound 0, which
                                ' is exactly one slot. ValueEntry(0) is filled on the next line.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1
                            End With
                        Case 3 : itm = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 : itm = {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 : itm = {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6 : itm = {"単価", "Str_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7 : itm = {"金額", "Str_GenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8 : itm = {"売単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9 : itm = {"売金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10 : itm = {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11 : itm = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12 : itm = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13 : itm = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14 : itm = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15 : itm = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16 : itm = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17 : itm = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 18 and 19 both read the same last-input-date field. Case 18 uses a
                        ' date-only format pair, and case 19 uses a date-and-time pair. Case 19 is
                        ' also the only entry whose final flag is False; every other entry passes
                        ' True.
                        Case 18 : itm = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 19 : itm = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else : Exit Do
                    End Select
                    ReDim Preserve Items(cnt)
                    Items(cnt) = New NSDOut_ItemName(itm)
                    ' When the item's DispName comes out empty, it takes the OutName value, so the
                    ' column always has a non-empty display name whenever OutName has one.
                    If String.IsNullOrEmpty(Items(cnt).DispName) Then
                        Items(cnt).DispName = Items(cnt).OutName
                    End If
                    ' myNo and cnt both start at 0 and rise together, so ColNo always equals the
                    ' array index. For example, case 5 ("引合") is stored at Items(5) with ColNo 5.
                    ' Adding a case that skips the increment would break this match.
                    Items(cnt).ColNo = myNo
                    ' Attaches the lookup settings only when this pass built them, which happens
                    ' in case 2. All other items keep whatever ValueInfo their constructor gives
                    ' them.
                    If Not value Is Nothing Then Items(cnt).ValueInfo = value
                    myNo += 1 : cnt += 1
                Loop
                new_table = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
    Partial Public Class NSDWrite_Uriage_Meisai_TypeC_InfoInfo
        ''' <summary>
        ''' Declared without an initializer, so it holds Nothing until some code assigns an array to
        ''' it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class
End Class
