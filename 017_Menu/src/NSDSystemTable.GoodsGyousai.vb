' Builds fixed column tables for one goods record in two constructors. The output table turns each
' field into an NSDOut_ItemName with a display name, a column number and, for the use-kind field,
' a preset value list. The write table turns each field into an NSDWrite_ItemName keyed by a text
' index. Both constructors step a counter through a Select Case, add one slot to Items per pass
' and stop at the first number with no case, so the case numbers must run without gaps from zero.
' The output table ends with 11 entries and the write table with 10, because the last-update field
' appears twice in the output: once as a date and once as a date-time. Exceptions are caught and
' dropped, so Items stays as far as it was filled.
Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "物品情報アウトプット"
    Partial Public Class CYRIBEXOut_GoodsGyousaiInfoInfo

#Region "New"
        ''' <summary>
        ''' Takes no arguments, so Items comes out as the same fixed field list each time unless one
        ''' of the item constructors called inside throws.
        ''' </summary>
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0
                ' Column number for each entry. It rises in step with intCnt, so entry n gets
                ' ColNo n, giving 0 through 10 here.
                Dim intDispNo As Integer = 0

                ' Helper used only in case 7 to fetch the preset value list for the use-kind
                ' column, and released after the loop.
                Dim InfoItem As New NSDOut_ItemNameInfo()
                Do
                    Dim ItemInfo() As Object = Nothing
                    ' The explicit Nothing resets this on every pass. A VB local declared inside a
                    ' loop without an initializer keeps its previous value, so without it the case
                    ' 7 value list would be copied onto columns 8, 9 and 10.
                    Dim IteminfoV As NSDOut_ItemName_ValueInfo = Nothing

                    ' Each case supplies one field as an Object array that is handed whole to the
                    ' NSDOut_ItemName constructor. Element order inside the array must match what
                    ' that constructor reads, and the rows differ only in label, field name,
                    ' format pair and final flag.
                    Select Case intCnt
                        Case 0
                            ItemInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemInfo = New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ItemInfo = New Object() {"引合", "Str_Reference", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            ItemInfo = New Object() {"明細備考", "Str_MisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            ItemInfo = New Object() {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ItemInfo = New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ItemInfo = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            ItemInfo = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            'アイテムに設定される値を設定
                            IteminfoV = InfoItem.GetItemNameValueInfo_UseInfo()
                        Case 8
                            ItemInfo = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ' Cases 9 and 10 read the same field. Case 9 has a date-only format
                            ' pair and True in the last slot; case 10 has a date-time pair and
                            ' False. The result is two columns built from one value.
                            ItemInfo = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 10
                            ItemInfo = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Leaving here, before ReDim, keeps Items at exactly one slot per
                            ' matched case: 11 slots for cases 0 to 10.
                            Exit Do
                    End Select
                    'アイテム名情報データ用の領域追加
                    ReDim Preserve Items(intCnt)
                    'アイテム名データ領域にデータを設定
                    Items(intCnt) = New CYRIBEXSystemTable.NSDOut_ItemName(ItemInfo)

                    '表示名が設定されていない項目に項目名と同じ表示名を設定する
                    If String.IsNullOrEmpty(Items(intCnt).DispName) = True Then
                        ' Falls back to the output name, so an empty or Nothing display name never
                        ' reaches the table.
                        Items(intCnt).DispName = Items(intCnt).OutName
                    End If
                    'カラム№設定
                    Items(intCnt).ColNo = intDispNo
                    '項目にユーザ設定とは関係のない値を設定している場合は設定する
                    If IsNothing(IteminfoV) = False Then
                        ' Only case 7 sets IteminfoV, so only the use-kind column gets a ValueInfo
                        ' here. The other columns keep whatever their constructor left.
                        Items(intCnt).ValueInfo = IteminfoV
                    End If

                    'カラム№カウントアップ
                    intDispNo += 1
                    intCnt += 1
                Loop
                ' Drops the helper reference. If an exception is raised earlier, control goes
                ' straight to the empty catch, and Items keeps the slots added so far. The newest
                ' slot may be Nothing, because ReDim runs before the assignment.
                InfoItem = Nothing '明示的な廃棄
            Catch e As Exception
            End Try
        End Sub
#End Region

    End Class
#End Region

#Region "物品情報インプット"
    ''' <summary>
    ''' Serializable, so an instance and its Items array can go through .NET serialization as long
    ''' as NSDWrite_ItemName also allows it.
    ''' </summary>
    <Serializable()> _
    Public Class CYRIBEXWrite_GoodsGyousaiInfoInfo

        ''' <summary>
        ''' Filled by the constructor in case order, so Items(n) holds the entry for case n.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
#Region "New"
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0

                Do
                    Dim ItemInfo() As Object = Nothing
                    Select Case intCnt
                        Case 0
                            ' Every row starts with 100 and differs from the others only in its
                            ' NSD_GoodsGyousaiInfo_TextIndex member. The 0, STYLE_NotChange, False
                            ' and two -1 values are the same across all ten rows.
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_Reference, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_MisaiBikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_Bikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_DGetCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ' The last-update field appears only once here, unlike the output
                            ' table's two entries, so this table ends at 10 entries.
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' Stops at intCnt 10, before ReDim, so Items ends with upper bound 9.
                            Exit Do
                    End Select
                    'アイテム名情報データ用の領域追加
                    ReDim Preserve Items(intCnt)
                    'アイテム名データ領域にデータを設定
                    Items(intCnt) = New CYRIBEXSystemTable.NSDWrite_ItemName(ItemInfo)

                    'カウントアップ
                    intCnt += 1
                Loop
            Catch e As Exception
            End Try
        End Sub
#End Region

    End Class
#End Region

End Class
