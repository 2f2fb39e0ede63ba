' Builds fixed column tables for three customer record kinds (type E, sport and turnaround):
' output columns, edit text-box settings and search list columns. Each constructor steps a counter
' through a Select Case and builds one Object() row per case. It grows the array by one with ReDim
' Preserve and hands the row to the item type's constructor, which reads the elements by position.
' The first counter value with no matching case ends the loop, so case order fixes each row's
' index. Any exception is caught and dropped, leaving the array holding only the rows built before
' the failure.
Option Strict On

Imports System.Drawing


Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "  NSD更新情報に対する設定  "
    Partial Public Class CYRIBEXOut_CustomerTypeEInfo
        ''' <summary>
        ''' Output column list for type E customers. After the constructor runs it holds 16 entries,
        ''' indexes 0 to 15, each at the index of the case that built it.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Loads one row per case into Items. For each row it also sets a display name and a column
        ''' number, and attaches value info where the case supplies it. Changing the case order
        ''' changes both the array index and the ColNo of every later column.
        ''' </summary>
        Public Sub New()
            Try

                ' Column counter. It starts at the Integer default of 0 and rises by one on every
                ' pass together with sCt, so each item's ColNo equals its index in Items. For
                ' example, the use-kind row at case 12 gets ColNo 12.
                Dim iCt As Integer
                Dim sCt As Integer = 0
                ' Created once before the loop and used only to fetch value info for the use-kind
                ' column. The reference is dropped after the loop ends.
                Dim NSDOut_ItemNameInfo As New NSDOut_ItemNameInfo()
                Do
                    Dim Obj() As Object = Nothing
                    ' Reset to Nothing on every pass, so only a case that assigns it, here case
                    ' 12, passes value info to its item. Declaring it outside the loop would carry
                    ' case 12's value info into cases 13 to 15.
                    Dim NSDOut_ItemName_ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case sCt
                        Case 0
                            Obj = {"取引先№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Obj = {"お得意先", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Obj = {"納品場所", "Str_NouhinArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Obj = {"取引先コード", "Str_TCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Obj = {"取引先", "Str_TName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Obj = {"発注者", "Str_Hatyuusya", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Obj = {"納品区分", "Str_NouhinKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Obj = {"発注店コード", "Str_HatyutenCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Obj = {"発注店名", "Str_HatyutenName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Obj = {"受領確認コード", "Str_JyuryouCheckCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Obj = {"受領確認者", "Str_JyuryouCheckName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Obj = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Obj = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The use-kind column is the only type E output column that gets value
                            ' info, supplied by the helper's GetItemNameValueInfo_UseInfo.
                            NSDOut_ItemName_ValueInfo = NSDOut_ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 13
                            Obj = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            ' Cases 14 and 15 both read the same last-input-day field. Case 14
                            ' formats it as a date and case 15 as a date and time. The last
                            ' element is True for the date column and False for the date-time
                            ' column.
                            Obj = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 15
                            Obj = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Reached when sCt becomes 16. The loop leaves before the ReDim, so
                            ' Items keeps exactly 16 entries.
                            Exit Do
                    End Select
                    ' ReDim Preserve grows Items to sCt + 1 elements and keeps the rows already
                    ' stored, so on pass n the array has n + 1 slots.
                    ReDim Preserve Items(sCt)
                    Items(sCt) = New NSDOut_ItemName(Obj)
                    ' When the constructed item has no display name, it falls back to its output
                    ' name. Every row here passes an empty string in the fifth slot.
                    If String.IsNullOrEmpty(Items(sCt).DispName) = True Then Items(sCt).DispName = Items(sCt).OutName
                    Items(sCt).ColNo = iCt
                    ' Assigned only when the case supplied value info. Other items keep whatever
                    ' their constructor set.
                    If (NSDOut_ItemName_ValueInfo Is Nothing) = False Then Items(sCt).ValueInfo = NSDOut_ItemName_ValueInfo
                    iCt = iCt + 1
                    sCt = sCt + 1
                Loop
                NSDOut_ItemNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Edit text-box settings for type E customers. There are 15 rows, cases 0 to 14. There is no
    ''' separate date-time row, so this table has one entry fewer than the type E output table.
    ''' </summary>
    Public Class NSDWrite_CustomerTypeEInfo

        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Builds Items the same way as the output constructor. There is no column counter,
        ''' display-name fallback or value info here; each row is passed straight to
        ''' NSDWrite_ItemName.
        ''' </summary>
        Public Sub New()
            Try

                Dim sCt As Integer = 0
                Do
                    Dim Obj() As Object = Nothing
                    Select Case sCt
                        Case 0
                            ' The rows differ only in their second element, a
                            ' NSD_CustomerTypeEInfo_TextIndex value from NSDSystemTableWrite.
                            ' Every other element is the same in all 15 rows.
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_NouhinArea, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_TCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_TName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Hatyuusya, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_NouhinKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_HatyutenCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_HatyutenName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_JyuryouCheckCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_JyuryouCheckName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' Reached at sCt 15, so Items ends with indexes 0 to 14.
                            Exit Do
                    End Select
                    ' ReDim Preserve grows the array by one slot each pass while keeping the
                    ' earlier rows.
                    ReDim Preserve Items(sCt)
                    Items(sCt) = New NSDWrite_ItemName(Obj)
                    sCt = sCt + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search list columns for sport customers: number, name and last update day.
    ''' </summary>
    Public Class NSDSearch_CustomerSportInfo
        ''' <summary>
        ''' The members take the values 0, 1 and 2 in declaration order, matching cases 0 to 2.
        ''' Item(NSD_SearchIndexNo.Index_Name) is therefore the お得意先 row. Reordering either the enum
        ''' or the cases breaks that match.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No
            Index_Name
            Index_DataInputLastDay
        End Enum
        ''' <summary>
        ''' Nothing until the constructor runs. It holds 3 entries afterwards, or fewer if a row's
        ''' constructor throws.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                ' Starts at the Integer default of 0.
                Dim sCt As Integer
                ' Every search column uses the same display style, Style_All.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim stData() As Object = Nothing
                    Select Case sCt
                        Case 0
                            stData = {"取引先№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1
                            stData = {"お得意先", "Str_Name", 100, "", "", DispListStyle}
                        Case 2
                            stData = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            ' Reached at sCt 3, ending the table at three rows.
                            Exit Do 'ループ処理から抜ける。
                    End Select
                    ' Grows Item to sCt + 1 slots, keeping earlier rows, before the new row is
                    ' stored.
                    ReDim Preserve Item(sCt)
                    Item(sCt) = New NSDSearch_ItemName(stData)
                    sCt += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Output column list for sport customers, with 14 entries, indexes 0 to 13. It replaces the
    ''' type E delivery, orderer and receipt columns with A-field title and content, transport, fare
    ''' and slip columns.
    ''' </summary>
    Public Class NSDOut_CustomerSportInfo
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Same build steps as the type E output constructor. ColNo equals the array index, and
        ''' blank display names take the output name.
        ''' </summary>
        Public Sub New()
            Try

                Dim iCt As Integer
                Dim sCt As Integer = 0
                Dim NSDOut_ItemNameInfo As New NSDOut_ItemNameInfo()
                Do
                    Dim Obj() As Object = Nothing
                    ' Cleared each pass so value info reaches only the row whose case sets it,
                    ' case 10.
                    Dim NSDOut_ItemName_ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case sCt
                        Case 0
                            Obj = {"取引先№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Obj = {"お得意先", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Obj = {"A欄のタイトル", "Str_A_Title", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Obj = {"A欄の内容", "Str_A_Content", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Obj = {"取引先コード", "Str_TCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Obj = {"取引先", "Str_TName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Obj = {"運送方法", "Str_UnsouHouhou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Obj = {"運賃区分", "Str_UntinKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            ' The slip-style column reads an Int_ field but is passed the same "@"
                            ' format element as the string columns.
                            Obj = {"伝票スタイル", "Int_Denpyou_Style", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Obj = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Obj = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Here use-kind sits at case 10 rather than 12, so its ColNo is 10.
                            NSDOut_ItemName_ValueInfo = NSDOut_ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 11
                            Obj = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            ' Both date columns read the last-input-day field. The date-only row
                            ' has True in its last slot, while the date-time row at case 13 has
                            ' False.
                            Obj = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 13
                            Obj = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Reached at sCt 14.
                            Exit Do
                    End Select
                    ReDim Preserve Items(sCt)
                    Items(sCt) = New NSDOut_ItemName(Obj)
                    If String.IsNullOrEmpty(Items(sCt).DispName) = True Then Items(sCt).DispName = Items(sCt).OutName
                    Items(sCt).ColNo = iCt
                    If (NSDOut_ItemName_ValueInfo Is Nothing) = False Then Items(sCt).ValueInfo = NSDOut_ItemName_ValueInfo
                    iCt = iCt + 1
                    sCt = sCt + 1
                Loop
                ' Drops the helper reference once the loop is done.
                NSDOut_ItemNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Edit text-box settings for sport customers. There are 13 rows, cases 0 to 12, one fewer than
    ''' the sport output table because there is no date-time row.
    ''' </summary>
    Public Class NSDWrite_CustomerSportInfo

        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Each row is passed unchanged to NSDWrite_ItemName. Only the
        ''' NSD_CustomerSportInfo_TextIndex element differs between rows.
        ''' </summary>
        Public Sub New()
            Try

                Dim sCt As Integer = 0
                Do
                    Dim Obj() As Object = Nothing
                    Select Case sCt
                        Case 0
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_A_Title, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_A_Content, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_TCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_TName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UnsouHouhou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UntinKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Denpyou_Style, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            Obj = {100, NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' Reached at sCt 13, leaving Items at indexes 0 to 12.
                            Exit Do
                    End Select
                    ReDim Preserve Items(sCt)
                    Items(sCt) = New NSDWrite_ItemName(Obj)
                    sCt = sCt + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search list columns for turnaround customers: number, company name, store name, store code
    ''' and last update day.
    ''' </summary>
    Public Class NSDSearch_CustomerTurnaroundInfo
        ''' <summary>
        ''' The five members take the values 0 to 4 in the same order as cases 0 to 4. For example,
        ''' Index_MiseCode is 3, which selects the 店コード row.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No
            Index_SyaName
            Index_TenName
            Index_MiseCode
            Index_DataInputLastDay
        End Enum
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim sCt As Integer
                ' As in the sport search table, all five columns share Style_All.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim stData() As Object = Nothing
                    Select Case sCt
                        Case 0
                            stData = {"取引先№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1
                            stData = {"社名", "Str_SyaName", 100, "", "", DispListStyle}
                        Case 2
                            stData = {"店名", "Str_TenName", 100, "", "", DispListStyle}
                        Case 3
                            stData = {"店コード", "Str_MiseCode", 100, "", "", DispListStyle}
                        Case 4
                            stData = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            ' Reached at sCt 5, giving five rows.
                            Exit Do 'ループ処理から抜ける。
                    End Select
                    ReDim Preserve Item(sCt)
                    Item(sCt) = New NSDSearch_ItemName(stData)
                    sCt += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    Partial Public Class NSDOut_CustomerTurnaroundInfo
        ''' <summary>
        ''' Output column list for turnaround customers. This class has no constructor, so a new
        ''' instance leaves Items as Nothing until something assigns it.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class
#End Region

End Class
