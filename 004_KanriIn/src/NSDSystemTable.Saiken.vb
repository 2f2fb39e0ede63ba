' Builds fixed column-definition tables, each in a constructor. The tables are a write item list
' for NSDWrite_NyuukinMeisaiInfo, a search item list keyed by NSD_SearchIndexNo, and an output
' item list with running column numbers for NSDOut_SaikenInfo. Every constructor walks an index
' through a Select Case, packs one Object array per index, grows the target array with ReDim
' Preserve and wraps the array in an item object. The loop stops when the index reaches a value
' with no Case, because Case Else runs Exit Do. Exceptions are caught and dropped, so a failure
' mid-loop leaves whatever entries were already added and no error reaches the caller.
Partial Public Class NSDSystemTable
    Implements IDisposable
    Partial Class NSDWrite_NyuukinMeisaiInfo
        ''' <summary>
        ''' Stays Nothing until the constructor's first ReDim; after a full run it holds seven
        ''' entries, indexes 0 through 6, in the order of the Select Case below.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Each pass produces one entry; when Index reaches 7 no Case matches and Case Else leaves
        ''' the loop, so adding an entry means adding a Case with the next consecutive number.
        ''' </summary>
        Sub New()
            Try
                Dim Index As Integer
                Dim ColNo As Integer
                Dim nSDItemNameInfo As New NSDOut_ItemNameInfo
                ' Index doubles as the Select Case key and the array position, so entry n always
                ' comes from Case n.
                Index = 0
                ColNo = 0

                Do
                    ' Cleared on every pass so no array from an earlier Case can carry into the
                    ' next entry.
                    Dim t_ItemName As Object() = Nothing

                    Select Case Index
                        Case 0
                            ' All seven arrays share one positional layout: 100, a
                            ' NSD_NyuukinMeisai_TextIndex member, 0, STYLE_NotChange, False, -1,
                            ' -1; NSDWrite_ItemName receives the array as is, so element order
                            ' must not change.
                            t_ItemName = {
                                100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_NyukinDenpyou_LinkNo,
                                0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                False, -1, -1}
                        Case 1
                            t_ItemName = {
                                100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_GyouNo,
                                0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                False, -1, -1}
                        Case 2
                            t_ItemName = {
                                100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_NyukinStyle_LinkNo,
                                0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                False, -1, -1}
                        Case 3
                            t_ItemName = {
                                100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_NyukinMoney,
                                0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                False, -1, -1}
                        Case 4
                            t_ItemName = {
                                100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_Day,
                                0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                False, -1, -1}
                        Case 5
                            t_ItemName = {
                                100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_Memo,
                                0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                False, -1, -1}
                        Case 6
                            t_ItemName = {
                                100, NSDSystemTableWrite.NSD_NyuukinMeisai_TextIndex.Txt_DataInputLastDay,
                                0,
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ' Grows the array to upper bound Index while keeping earlier entries; at Index
                    ' 3 it becomes four elements long, with slots 0 to 2 untouched.
                    ReDim Preserve Me.Items(Index)
                    Me.Items(Index) = New NSDWrite_ItemName(t_ItemName)
                    Index += 1
                Loop
                nSDItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Holds the search item definitions, one NSDSearch_ItemName per NSD_SearchIndexNo member,
    ''' built in enum order.
    ''' </summary>
    Class NSDSearch_Saiken
        ''' <summary>
        ''' Members take the default values 0 through 5, which the constructor's loop index is
        ''' compared against; a new member needs a matching Case, or the loop exits at that value
        ''' and skips every member after it.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_Seikyu_LinkNo_EndDay
            Index_Seikyu_StartDay
            Index_Seikyu_EndDay
            Index_Seikyu_ProcessDay
            Index_UseKind
            Index_DataInputLastDay
        End Enum
        ''' <summary>
        ''' Nothing until construction; afterwards Item(n) corresponds to the enum member whose
        ''' value is n.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim index As Integer = 0
                ' Every entry is built with this same Style_All display-list style.
                Dim t_style As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim t_Item As Object() = Nothing
                    Select Case index
                        Case NSD_SearchIndexNo.Index_Seikyu_LinkNo_EndDay
                            ' The only long-form entry, with 13 elements: it names two fields
                            ' joined by a comma, refers to Tbl_CustomerCommonInfo, and gives the
                            ' expression Str_No, ' (', Str_RName, ')' plus Str_No, so its
                            ' constructor receives extra lookup data the other entries lack.
                            t_Item = {
                                "請求先",
                                "Str_Seikyu_LinkNo,Date_Seikyu_EndDay", 100,
                                "請求先",
                                "請求〆切日",
                                t_style,
                                "",
                                TableNo.Tbl_CustomerCommonInfo,
                                "Str_No,' (',Str_RName,')'",
                                "0",
                                "",
                                "",
                                "Str_No"}
                        Case NSD_SearchIndexNo.Index_Seikyu_StartDay
                            ' The remaining entries use the six-element short form: label, field
                            ' name, 100, two empty strings and the shared style.
                            t_Item = {"請求〆始日", "Date_Seikyu_StartDay", 100, "", "", t_style}
                        Case NSD_SearchIndexNo.Index_Seikyu_EndDay
                            t_Item = {"請求〆切日", "Date_Seikyu_EndDay", 100, "", "", t_style}
                        Case NSD_SearchIndexNo.Index_Seikyu_ProcessDay
                            t_Item = {"請求処理日", "Date_Seikyu_ProcessDay", 100, "", "", t_style}
                        Case NSD_SearchIndexNo.Index_UseKind
                            ' The field name comes from the shared constant
                            ' StrPub_Field_Name_UseKind rather than a literal, and the update-date
                            ' entry below uses StrPub_Field_Name_DataInputLastDay the same way.
                            t_Item = {"使用種類", StrPub_Field_Name_UseKind, 100, "", "", t_style}
                        Case NSD_SearchIndexNo.Index_DataInputLastDay
                            t_Item = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", t_style}
                        Case Else
                            Exit Do
                    End Select
                    ' Same grow-by-one step as in the write table; index 5 leaves Item with six
                    ' elements.
                    ReDim Preserve Item(index)
                    Item(index) = New NSDSearch_ItemName(t_Item)
                    index += 1
                Loop
            Catch ex As Exception

            End Try

        End Sub
    End Class

    ''' <summary>
    ''' Defines the output columns: 26 NSDOut_ItemName entries, each given a column number equal to
    ''' its position, with link or lookup value information attached to a few of them.
    ''' </summary>
    Class NSDOut_SaikenInfo
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim index As Integer
                ' Advances together with index, so every entry's ColNo equals its array position;
                ' case 5, for example, gets ColNo 5.
                Dim col As Integer = 0
                ' Needed only by case 23, which takes its value information from this object.
                Dim itemNameInfo As New NSDOut_ItemNameInfo
                index = 0
                Do
                    Dim t_ItemName As Object() = Nothing
                    ' Reset to Nothing on each pass, so only cases 0, 1 and 23 end up with value
                    ' information attached.
                    Dim NSDOut_ItemName_ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case index
                        Case 0
                            ' Cases 0 and 1 both read Str_Seikyu_LinkNo; they differ only in the
                            ' linked column each ValueEntry names in Tbl_CustomerCommonInfo,
                            ' Str_No here and Str_RName in case 1.
                            t_ItemName = {
                                "請求先№", "Str_Seikyu_LinkNo", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                            NSDOut_ItemName_ValueInfo = New NSDOut_ItemName_ValueInfo
                            With NSDOut_ItemName_ValueInfo
                                ' Value_GetLinkData marks this column's value as fetched through
                                ' the linked table entry below rather than used directly.
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ValueCount is set first and the array sized from it, so
                                ' ValueCount 1 gives exactly one slot, index 0, keeping the count
                                ' and the array length in step.
                                ReDim .ValueEntry(.ValueCount - 1)

                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                        {"", "",
                                        TableNo.Tbl_CustomerCommonInfo,
                                        "Str_No"})
                                ' Both link columns use group number 0.
                                .Int_GroupNo = 0
                            End With
                        Case 1
                            t_ItemName = {
                                "請求先名", "Str_Seikyu_LinkNo", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@",
                                True}
                            NSDOut_ItemName_ValueInfo = New NSDOut_ItemName_ValueInfo
                            With NSDOut_ItemName_ValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)

                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                        {"", "",
                                        TableNo.Tbl_CustomerCommonInfo,
                                        "Str_RName"})
                                .Int_GroupNo = 0
                            End With

                        Case 2
                            ' Date columns replace the empty format and "@" used by the other
                            ' columns with a pair of date formats, "yyyy/MM/dd" and "yyyy/m/d".
                            t_ItemName = {
                                "請求〆始日", "Date_Seikyu_StartDay", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "yyyy/MM/dd",
                                "yyyy/m/d", True}
                        Case 3
                            t_ItemName = {
                                "請求〆切日", "Date_Seikyu_EndDay", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "yyyy/MM/dd",
                                "yyyy/m/d", True}
                        Case 4
                            t_ItemName = {
                                "請求処理日", "Date_Seikyu_ProcessDay", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "yyyy/MM/dd",
                                "yyyy/m/d", True}
                        Case 5
                            t_ItemName = {
                                "売上伝票枚数", "Int_UriageCount", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@",
                                True}
                        Case 6
                            t_ItemName = {
                                "入金伝票枚数", "Int_NyukinCount", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@",
                                True}
                        Case 7
                            t_ItemName = {
                                "前回繰越金額", "Int_KurikosiMoney", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@",
                                True}
                        Case 8
                            ' Cases 8 through 14 and case 25 pass False as the last element; all
                            ' other cases pass True.
                            t_ItemName = {
                                "当回入金額1", "Int_NyuukinMoney1", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@",
                                False}
                        Case 9
                            t_ItemName = {
                                "当回入金額2", "Int_NyuukinMoney2", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@",
                                False}
                        Case 10
                            t_ItemName = {
                                "当回入金額3", "Int_NyuukinMoney3", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@",
                                False}
                        Case 11
                            t_ItemName = {
                                "当回売上金額1(外税1対象)", "Int_UriagekinMoney1", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", False}
                        Case 12
                            t_ItemName = {
                                "当回売上金額2(外税2対象)", "Int_UriagekinMoney2", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", False}
                        Case 13
                            t_ItemName = {
                                "当回売上金額3(外税3対象)", "Int_UriagekinMoney3", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", False}
                        Case 14
                            t_ItemName = {
                                "当回売上金額(内税・非課税)", "Int_UriagekinMoney4", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", False}
                        Case 15
                            t_ItemName = {
                                "当回売上消費税", "Int_UriageTax", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 16
                            t_ItemName = {
                                "当回売上消費税1", "Int_UriageTax1", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 17
                            t_ItemName = {
                                "当回売上消費税2", "Int_UriageTax2", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 18
                            t_ItemName = {
                                "当回売上消費税3", "Int_UriageTax3", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 19
                            t_ItemName = {
                                "当回合計入金額", "Int_TotalNyuukinMoney", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 20
                            t_ItemName = {
                                "当回合計売上金額", "Int_TotalUriagekinMoney", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 21
                            t_ItemName = {
                                "当回請求額", "Int_SeikyuMoney", -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 22
                            t_ItemName = {
                                "メモ", StrPub_Field_Name_Memo, -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                        Case 23
                            t_ItemName = {
                                "使用種類", StrPub_Field_Name_UseKind, -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "",
                                "@", True}
                            ' Unlike cases 0 and 1, this column does not build its value
                            ' information inline; it reuses the object returned by
                            ' GetItemNameValueInfo_UseInfo.
                            NSDOut_ItemName_ValueInfo = itemNameInfo.GetItemNameValueInfo_UseInfo

                        Case 24
                            ' Cases 24 and 25 read the same field; case 24 uses a date-only
                            ' format, while case 25 adds HH:mm:ss and the matching "h:mm:ss" form.
                            t_ItemName = {
                                "更新日",
                                StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "yyyy/MM/dd",
                                "yyyy/m/d", True}
                        Case 25
                            t_ItemName = {
                                "更新日時",
                                StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                NSD_OutItemRunStyle.Run_Normal, 0,
                                "yyyy/MM/dd HH:mm:ss",
                                "yyyy/m/d h:mm:ss",
                                False
                            }
                        Case Else
                            Exit Do
                    End Select
                    ' Grows Items by one slot, keeping the entries built on earlier passes.
                    ReDim Preserve Items(index)
                    ' The raw array goes to NSDOut_ItemName, and the With block then adjusts the
                    ' new entry.
                    Me.Items(index) = New NSDOut_ItemName(t_ItemName)
                    With Items(index)
                        ' An entry with an empty DispName takes OutName as its display name, so
                        ' every column ends up with a non-empty display name as long as OutName
                        ' has one.
                        If String.IsNullOrEmpty(.DispName) Then
                            .DispName = .OutName
                        End If
                        ' Written after construction, so any column number the constructor set is
                        ' replaced by the running count.
                        .ColNo = col
                        ' Assigned only when value information was built, so the other entries
                        ' keep whatever ValueInfo their constructor left in place.
                        If NSDOut_ItemName_ValueInfo IsNot Nothing Then
                            .ValueInfo = NSDOut_ItemName_ValueInfo
                        End If
                    End With
                    col += 1
                    index += 1
                Loop
                itemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
    Partial Class NSDWrite_SaikenInfo
        ''' <summary>
        ''' Declared without an initializer, so it is Nothing until something assigns it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class
End Class
