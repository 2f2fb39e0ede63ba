' Builds fixed item definitions for the Uriage_Meisai_Hyakaten tables. One class builds a
' write-side item list, another builds a search column list, and a third only declares an output
' item array. Each constructor counts an index up from zero through a Select Case and turns that
' case's object array into one item. The array grows by one slot per item until an index has no
' matching case. Every instance builds its own list, and the classes share no state.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "■構造体定義"

#Region "■売上明細売変計画定義情報"
    Partial Public Class NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo
        ''' <summary>
        ''' Stays Nothing until the constructor runs. A complete run leaves 25 entries, and each
        ''' position equals the case number that produced it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        Public Sub New()
            Dim itemInfo As NSDOut_ItemNameInfo
            Dim count As Integer
            Dim index As Integer
            ' Any exception from the item constructors is caught and dropped. Items then keeps
            ' only what was built before the failure, so callers cannot tell a partial list from a
            ' full one except by its length.
            Try
                index = 0
                count = 0
                itemInfo = New NSDOut_ItemNameInfo()
                ' The Do loop has no condition. It ends only through Exit Do in Case Else, which
                ' is reached when index hits 25.
                Do
                    Dim values() As Object = Nothing
                    Select Case index
                        Case 0
                            ' All 25 entries share the values 100, 0, STYLE_NotChange, False, -1
                            ' and -1, and only the text index member differs. To add a column,
                            ' insert a Case with the next index; the Case Else bound then moves on
                            ' its own.
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_A, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_OderSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiNouhinSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_NouhinSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiGenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiBaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_D, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 24
                            values = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ' The array is resized before the item is created. If the NSDWrite_ItemName
                    ' constructor throws at index n, Items is left with n+1 slots and the last one
                    ' Nothing. For example, a failure at index 3 gives length 4 with Items(3)
                    ' empty.
                    ReDim Preserve Items(index)
                    ' Each item is built from the whole object array of the chosen case, so the
                    ' element order within that array must match what NSDWrite_ItemName expects.
                    Items(index) = New NSDWrite_ItemName(values)
                    ' Moving to the next index is what eventually makes the Select fall into Case
                    ' Else. Without it the loop would rebuild entry 0 forever.
                    index += 1
                Loop
                itemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
#End Region

#Region "■売上明細売変問い合わせ定義情報"
    ''' <summary>
    ''' Defines the columns offered for searching and listing these records. Each entry pairs a
    ''' caption with a field name.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_Hyakaten02_Info
        ''' <summary>
        ''' Explicitly Nothing until the constructor fills it. A complete run leaves 18 entries, at
        ''' indexes 0 to 17.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        Public Sub New()
            Dim style As NSDSearch_ItemName.NSDDispListStyle
            Dim index As Integer
            Try
                index = 0
                ' The same style value is captured once and placed in every entry, so all 18
                ' columns get Style_All.
                style = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim values() As Object = Nothing
                    Select Case index
                        Case 0
                            ' Each array holds, in order, a caption, a field name string, the
                            ' number 100, two empty strings and the shared style. These are passed
                            ' positionally to NSDSearch_ItemName.
                            values = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", style}
                        Case 1
                            values = New Object() {"行番号", "Str_GyouNo", 100, "", "", style}
                        Case 2
                            values = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", style}
                        Case 3
                            values = New Object() {"商品コード", "Str_GoodsCode", 100, "", "", style}
                        Case 4
                            values = New Object() {"品名", "Str_HinName", 100, "", "", style}
                        Case 5
                            values = New Object() {"発注数量", "Str_OderSuu", 100, "", "", style}
                        Case 6
                            values = New Object() {"単位", "Str_Unit", 100, "", "", style}
                        Case 7
                            values = New Object() {"訂正数量", "Str_TeiseiSuu", 100, "", "", style}
                        Case 8
                            values = New Object() {"照合", "Str_Syougou", 100, "", "", style}
                        Case 9
                            values = New Object() {"原単価", "Str_GenkaTanka", 100, "", "", style}
                        Case 10
                            values = New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", 100, "", "", style}
                        Case 11
                            values = New Object() {"原価金額", "Str_GenkaKin", 100, "", "", style}
                        Case 12
                            values = New Object() {"売単価", "Str_BaikaTanka", 100, "", "", style}
                        Case 13
                            values = New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", 100, "", "", style}
                        Case 14
                            values = New Object() {"売価金額", "Str_BaikaKin", 100, "", "", style}
                        Case 15
                            values = New Object() {"明細備考", "Str_Bikou", 100, "", "", style}
                        Case 16
                            ' The last two entries take their field names from shared Mdl_Common
                            ' values instead of literals. Their column names therefore follow
                            ' whatever those values hold.
                            values = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", style}
                        Case 17
                            values = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", style}
                        Case Else
                            ' Exit Sub leaves the constructor outright when index reaches 18. This
                            ' is the loop's only exit, and nothing after the loop runs.
                            Exit Sub
                    End Select
                    ' The array grows before the item is created, just as in the write-side class.
                    ' If the constructor for entry n throws, the exception is swallowed and Item
                    ' ends with n+1 slots, the last one Nothing.
                    ReDim Preserve Item(index)
                    Item(index) = New NSDSearch_ItemName(values)
                    index += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
#End Region

    Partial Public Class NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo
        ''' <summary>
        ''' Declared without an initializer, so it is Nothing until some code assigns it. Nothing in
        ''' this class fills it.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class

#End Region

End Class
