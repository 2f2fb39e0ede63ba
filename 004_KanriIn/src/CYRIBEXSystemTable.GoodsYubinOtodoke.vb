' Builds fixed column tables for goods-shipping (商品郵便対応) records and delivery-destination (お届先)
' records. These cover output columns, text-box write entries and search-list columns. Each
' constructor steps a counter through a Select Case, packs one column's settings into an Object
' array, grows its array with ReDim Preserve and passes the Object array to the item constructor.
' It stops at the first counter value that has no case. The output tables also give each item a
' fallback caption, a column number and, for the use-kind column, value info. The nested classes
' share no state: each instance builds its own array when it is created.
Partial Public Class CYRIBEXSystemTable
    Implements System.IDisposable

    ''' <summary>
    ''' 商品郵便対応検索出力ユーザー設定用の項目名管理テーブル(摘要欄用)
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CYRIBEXOut_GoodsYubinInfoInfo
        ''' <summary>
        ''' One entry per output column, stored at the index equal to the case number that built it,
        ''' giving 17 entries (0 to 16) once construction completes.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
        Public Sub New()

            ' An exception ends construction without reaching the caller, leaving Items with only
            ' the entries added before it, or Nothing if none were added.
            Try

                Dim I As Integer = 0
                Dim J As Integer = 0
                ' Used only to fetch the value info for the use-kind column in case 13.
                Dim Tbl_ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                With Tbl_ItemNameInfo
                    Dim Obj As Object() = Nothing
                    Do
                        ' Erase sets Obj to Nothing, so an array left from the previous pass can
                        ' never be reused.
                        Erase Obj
                        ' The "= Nothing" initializer resets ValueInfo on every pass; a Dim inside
                        ' a loop without it would keep the previous pass's value and copy the
                        ' use-kind value info onto every later column.
                        Dim ValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                        ' Every case supplies ten values in one positional order that the
                        ' CYRIBEXOut_ItemName constructor reads, so a new column must keep the
                        ' same count and order.
                        Select Case I
                            Case 0 : Obj = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 1 : Obj = New Object() {"商品番号", "Str_HinBan", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 2 : Obj = New Object() {"商品名", "Str_HinName", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 3 : Obj = New Object() {"色", "Str_Color", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 4 : Obj = New Object() {"サイズ", "Str_Size", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 5 : Obj = New Object() {"クール種類", "Str_Cool", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 6 : Obj = New Object() {"こわれもの", "Str_Waremono", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 7 : Obj = New Object() {"なまもの", "Str_Namamono", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 8 : Obj = New Object() {"ビン類", "Str_Bin", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 9 : Obj = New Object() {"逆さま厳禁", "Str_Sakasama", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 10 : Obj = New Object() {"下積み厳禁", "Str_Shitazumi", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 11 : Obj = New Object() {"セキュリティ", "Str_Security", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 12 : Obj = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 13 : Obj = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True} : ValueInfo = .GetItemNameValueInfo_UseInfo
                            Case 14 : Obj = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The update-date field appears twice: here with date-only format
                            ' strings, and at case 16 with time formats and a last flag of False
                            ' instead of True.
                            Case 15 : Obj = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 16 : Obj = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            Case Else
                                ' The first index without a case ends the loop, so a new column
                                ' needs the next consecutive case number; a gap would drop every
                                ' case after it.
                                Exit Do
                        End Select
                        ' Grows the array by one and keeps the existing entries; for example, at I
                        ' = 3 it goes from 3 to 4 elements (indices 0 to 3).
                        ReDim Preserve Me.Items(I)
                        Me.Items(I) = New CYRIBEXOut_ItemName(Obj)
                        ' An empty display name falls back to the output name, so every column
                        ' ends up with a caption.
                        If Me.Items(I).DispName = "" Then Me.Items(I).DispName = Me.Items(I).OutName
                        Me.Items(I).ColNo = J
                        ' Only case 13 sets ValueInfo, so every other item keeps whatever
                        ' ValueInfo the item constructor gave it.
                        If Not (ValueInfo Is Nothing) Then Me.Items(I).ValueInfo = ValueInfo
                        J += 1
                        I += 1
                    Loop

                End With

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 商品郵便対応書込管理テーブル(摘要欄用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXWrite_GoodsYubinInfoInfo
        Public Items() As CYRIBEXWrite_ItemName
        Public Sub New()

            ' As in the output table, an exception stops the build silently and leaves only the
            ' entries added so far.
            Try

                Dim I As Integer = 0
                Dim J As Integer = 0
                Dim Tbl_ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                With Tbl_ItemNameInfo
                    Dim Obj As Object() = Nothing
                    Do
                        Erase Obj
                        ' Each case passes seven values, and only the text-index enum differs
                        ' between them; 100, 0, STYLE_NotChange, False, -1 and -1 are the same for
                        ' every field.
                        Select Case I
                            Case 0 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 1 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_HinBan, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 2 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 3 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Color, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 4 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Size, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 5 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Cool, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 6 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Waremono, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 7 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Namamono, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 8 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Bin, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 9 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Sakasama, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 10 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Shitazumi, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 11 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Security, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 12 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 13 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 14 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 15 : Obj = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsYubinInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case Else
                                ' Reached at I = 16, after the update-date entry.
                                Exit Do
                        End Select
                        ReDim Preserve Me.Items(I)
                        ' Unlike the output tables, no caption fallback, column number or value
                        ' info is applied; each item stays as its constructor built it.
                        Me.Items(I) = New CYRIBEXWrite_ItemName(Obj)
                        I += 1
                    Loop

                End With

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' お届先検索リスト情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXSearch_OtodokeInfo
        ''' <summary>
        ''' Starts as Nothing and holds 9 search columns (0 to 8) after construction.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            Try

                Dim I As Integer = 0
                ' All columns share the Style_All list style.
                Dim ObjStyleOut As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                Dim Col As Object() = Nothing
                Do
                    Erase Col
                    Select Case I
                        ' Only this column passes ten values. Its field entry joins
                        ' Int64_CustomerLinkID and the No field with a comma. Its extra values
                        ' name the customer common table, a field list of the No field and
                        ' Str_RName, and "0+1".
                        Case 0 : Col = New Object() {"取引先", "Int64_CustomerLinkID," & Mdl_Common.StrPub_Field_Name_No, 100, "取引先", "お届先№", ObjStyleOut, "", CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo, Mdl_Common.StrPub_Field_Name_No & ",Str_RName", "0+1"}
                        ' The remaining columns pass six values and leave both header-name
                        ' positions empty.
                        Case 1 : Col = New Object() {"名前", "Str_Name", 100, "", "", ObjStyleOut}
                        Case 2 : Col = New Object() {"フリガナ", "Str_KanaName", 100, "", "", ObjStyleOut}
                        Case 3 : Col = New Object() {"郵便番号", "Str_ZipCode", 100, "", "", ObjStyleOut}
                        Case 4 : Col = New Object() {"住所", "Str_Address", 100, "", "", ObjStyleOut}
                        Case 5 : Col = New Object() {"電話番号①", "Str_Tel_1", 100, "", "", ObjStyleOut}
                        Case 6 : Col = New Object() {"電話番号②", "Str_Tel_2", 100, "", "", ObjStyleOut}
                        Case 7 : Col = New Object() {"E-Mailアドレス", "Str_EMail", 100, "", "", ObjStyleOut}
                        Case 8 : Col = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", ObjStyleOut}
                        Case Else
                            ' Exit Sub leaves the constructor directly, which here has the same
                            ' effect as leaving the loop because nothing follows it.
                            Exit Sub
                    End Select
                    ' Grows Item by one per column while keeping earlier entries, as in the output
                    ' tables.
                    ReDim Preserve Item(I)
                    Item(I) = New CYRIBEXSearch_ItemName(Col)
                    I += 1
                Loop

            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' お届先出力管理情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXOut_OtodokeInfo
        ''' <summary>
        ''' Holds 13 output columns (0 to 12) for delivery destinations, with ColNo equal to each
        ''' index.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
        Public Sub New()

            Try

                Dim I As Integer = 0
                Dim J As Integer = 0
                Dim Tbl_ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                With Tbl_ItemNameInfo
                    Dim Obj As Object() = Nothing
                    Do
                        Erase Obj
                        Dim ValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                        Select Case I
                            ' The customer link ID and the destination number are separate columns
                            ' here, whereas the search list packs both into its first column.
                            Case 0 : Obj = New Object() {"取引先№", "Int64_CustomerLinkID", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 1 : Obj = New Object() {"お届先№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 2 : Obj = New Object() {"名前", "Str_Name", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 3 : Obj = New Object() {"フリガナ", "Str_KanaName", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 4 : Obj = New Object() {"郵便番号", "Str_ZipCode", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 5 : Obj = New Object() {"住所", "Str_Address", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 6 : Obj = New Object() {"電話番号①", "Str_Tel_1", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 7 : Obj = New Object() {"電話番号②", "Str_Tel_2", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 8 : Obj = New Object() {"E-Mailアドレス", "Str_EMail", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 9 : Obj = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The only column given value info, fetched the same way as case 13 of
                            ' the goods output table.
                            Case 10 : Obj = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True} : ValueInfo = .GetItemNameValueInfo_UseInfo
                            ' As in the goods table, the update-date field is listed twice: here
                            ' as a date only and at case 12 with time, with the last flag
                            ' differing.
                            Case 11 : Obj = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 12 : Obj = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            Case Else
                                ' Reached at I = 13, which ends the build.
                                Exit Do
                        End Select
                        ReDim Preserve Me.Items(I)
                        Me.Items(I) = New CYRIBEXOut_ItemName(Obj)
                        ' Captions fall back to the output name when the display name is empty.
                        If Me.Items(I).DispName = "" Then Me.Items(I).DispName = Me.Items(I).OutName
                        Me.Items(I).ColNo = J
                        ' ValueInfo is non-Nothing only on the pass for case 10, because it is
                        ' reset at the top of every pass.
                        If Not (ValueInfo Is Nothing) Then Me.Items(I).ValueInfo = ValueInfo
                        J += 1
                        I += 1
                    Loop

                End With

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' お届先書込管理テーブル
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CYRIBEXWrite_OtodokeInfo
        ''' <summary>
        ''' Holds the same element type as the goods write table's Items, so code that reads one
        ''' table's write entries can read the other's.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName
    End Class

End Class
