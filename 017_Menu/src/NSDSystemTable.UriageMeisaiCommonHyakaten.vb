' Builds fixed tables of field descriptors as nested classes of NSDSystemTable, each filled by its
' constructor one slot at a time with ReDim Preserve. The write classes hold NSDWrite_ItemName
' entries keyed to NSDSystemTableWrite text-index enum values. The search classes pair a Japanese
' caption with a record field name in NSDSearch_ItemName entries. The output class builds
' NSDOut_ItemName entries with a running column number. For the Hyakaten01 set, the write and
' output arrays list the same fields in the same order at slots 0 to 24, while the search array
' leaves out the six Str_Tax* fields. Every constructor catches and discards any exception, so a
' failing entry leaves its array holding only the entries built before it.
Imports System.IO
Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "NSDSystem 01.構成定数　構成構造体定義"

#Region "NSDSystem 01.構成定数　構成構造体定義 02.複数潰し項目　構成構造体定義"
    Partial Public Class NSDWrite_Uriage_Meisai_Common_InfoInfo
        ''' <summary>
        ''' Fills Items with five write descriptors whose slots are literal numbers (0 to 4) rather
        ''' than a counter, so inserting one means renumbering every later ReDim and index by hand.
        ''' Each entry uses a value of the NSD_Uriage_Meisai_Common_Info_TextIndex enum. All five
        ''' share the remaining arguments 100, 0, STYLE_NotChange, False, -1, -1. The empty Catch
        ''' swallows any exception, leaving Items with whatever was built so far.
        ''' </summary>
        Sub New()
            Const CstPrgID As String = "NSDWrite_Uriage_Meisai_Common_InfoInfo.New" 'プログラムＩＤ
            Try

                '-------------------------
                'Index = 0
                '-------------------------
                ReDim Preserve Me.Items(0)
                ' ReDim Preserve grows the array by one and keeps earlier entries; on this first
                ' pass it creates the array if Items is still Nothing.
                Me.Items(0) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Common_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})

                '-------------------------
                'Index = 1
                '-------------------------
                ReDim Preserve Me.Items(1)
                ' Txt_GyouNo follows at slot 1, the same place Str_GyouNo takes in every search,
                ' write and output list in this class.
                Me.Items(1) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Common_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})

                '-------------------------
                'Index = 2
                '-------------------------
                ReDim Preserve Me.Items(2)
                ' Slot 2 is the goods link. In the Hyakaten01 output table, the same field at slot
                ' 2 is the one column given a ValueInfo pointing at Tbl_GoodsCommonInfo.
                Me.Items(2) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Common_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})

                '-------------------------
                'Index = 3
                '-------------------------
                ReDim Preserve Me.Items(3)
                ' Memo sits at slot 3, directly after the goods link. This list has none of the
                ' value fields (Field_A through the tax fields) that the Hyakaten01 write list
                ' places between them.
                Me.Items(3) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Common_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})

                '-------------------------
                'Index = 4
                '-------------------------
                ReDim Preserve Me.Items(4)
                ' DataInputLastDay closes the list at slot 4. The Hyakaten01 write list also ends
                ' with Memo followed by this field, so both lists finish with the same pair.
                Me.Items(4) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Common_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})

            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search column list for the Hyakaten01 field set: 19 NSDSearch_ItemName entries at slots 0 to
    ''' 18. Slots 0 to 16 name the same fields, in the same order, as the Hyakaten01 output table.
    ''' The list then jumps to memo and update date, leaving out the six Str_Tax* fields that the
    ''' write and output tables carry.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_Hyakaten01_Info
        ''' <summary>
        ''' Starts as Nothing. The constructor's first ReDim Preserve creates it with one element
        ''' and each later ReDim adds one, ending at upper bound 18 when nothing throws.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        '２）採番を記憶する配列
        Sub New()
            Const CstPrgID As String = "NSDSearch_Uriage_Meisai_Hyakaten01_Info.New" 'プログラムＩＤ
            ' Every entry is built from the same six-element shape: a Japanese caption string, a
            ' field name, 100, two empty strings and All_Style. Only the caption and field name
            ' differ from row to row.
            Try
                '-------------------------
                'Index = 0
                '-------------------------
                Dim All_Style As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' All_Style, read once just above from Style_All, is passed as the last element of
                ' all 19 entries, so that one variable sets the style for the whole list.
                ReDim Preserve Me.Item(0)
                ' Str_DAtamagaki_LinkNo, Str_GyouNo and Str_Goods_LinkNo open every list in this
                ' class at slots 0 to 2. Here the field names are literal strings, spelled the
                ' same as in the output table.
                Me.Item(0) = New NSDSearch_ItemName(New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", All_Style})
                '-------------------------
                'Index = 1
                '-------------------------
                ReDim Preserve Me.Item(1)
                Me.Item(1) = New NSDSearch_ItemName(New Object() {"行番号", "Str_GyouNo", 100, "", "", All_Style})
                '-------------------------
                'Index = 2
                '-------------------------
                ReDim Preserve Me.Item(2)
                Me.Item(2) = New NSDSearch_ItemName(New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", All_Style})
                '-------------------------
                'Index = 3
                '-------------------------
                ReDim Preserve Me.Item(3)
                ' The lists diverge at slot 3: this one has Str_Field_A here, while the Common
                ' write list has Memo at slot 3.
                Me.Item(3) = New NSDSearch_ItemName(New Object() {"A欄の内容", "Str_Field_A", 100, "", "", All_Style})
                '-------------------------
                'Index = 4
                '-------------------------
                ReDim Preserve Me.Item(4)
                Me.Item(4) = New NSDSearch_ItemName(New Object() {"品名", "Str_HinName", 100, "", "", All_Style})
                '-------------------------
                'Index = 5
                '-------------------------
                ReDim Preserve Me.Item(5)
                ' The field name is spelled Str_OderSuu, matching the output table and the
                ' Txt_OderSuu write enum value, so a text search has to use this spelling to find
                ' all three.
                Me.Item(5) = New NSDSearch_ItemName(New Object() {"発注数量", "Str_OderSuu", 100, "", "", All_Style})
                '-------------------------
                'Index = 6
                '-------------------------
                ReDim Preserve Me.Item(6)
                ' Str_TeiseiNouhinSuu comes before Str_NouhinSuu, the same order the output table
                ' and the Hyakaten01 write list use at slots 6 and 7.
                Me.Item(6) = New NSDSearch_ItemName(New Object() {"訂正納品数量", "Str_TeiseiNouhinSuu", 100, "", "", All_Style})
                '-------------------------
                'Index = 7
                '-------------------------
                ReDim Preserve Me.Item(7)
                Me.Item(7) = New NSDSearch_ItemName(New Object() {"納品数量", "Str_NouhinSuu", 100, "", "", All_Style})
                '-------------------------
                'Index = 8
                '-------------------------
                ReDim Preserve Me.Item(8)
                Me.Item(8) = New NSDSearch_ItemName(New Object() {"単位", "Str_Unit", 100, "", "", All_Style})
                '-------------------------
                'Index = 9
                '-------------------------
                ReDim Preserve Me.Item(9)
                ' Slots 9 to 15 follow the output table's order: Str_GenkaTanka,
                ' Str_TeiseiGenkaKin, Str_GenkaKin, then Str_Hikiai, then the matching three Baika
                ' fields.
                Me.Item(9) = New NSDSearch_ItemName(New Object() {"原価単価", "Str_GenkaTanka", 100, "", "", All_Style})

                '-------------------------
                'Index = 10
                '-------------------------
                ReDim Preserve Me.Item(10)
                Me.Item(10) = New NSDSearch_ItemName(New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 11
                '-------------------------
                ReDim Preserve Me.Item(11)
                Me.Item(11) = New NSDSearch_ItemName(New Object() {"原価金額", "Str_GenkaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 12
                '-------------------------
                ReDim Preserve Me.Item(12)
                ' Str_Hikiai at slot 12 sits between the two groups of three price fields, as it
                ' does in the output and write tables.
                Me.Item(12) = New NSDSearch_ItemName(New Object() {"引合", "Str_Hikiai", 100, "", "", All_Style})
                '-------------------------
                'Index = 13
                '-------------------------
                ReDim Preserve Me.Item(13)
                Me.Item(13) = New NSDSearch_ItemName(New Object() {"売価単価", "Str_BaikaTanka", 100, "", "", All_Style})

                '-------------------------
                'Index = 14
                '-------------------------
                ReDim Preserve Me.Item(14)
                Me.Item(14) = New NSDSearch_ItemName(New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 15
                '-------------------------
                ReDim Preserve Me.Item(15)
                Me.Item(15) = New NSDSearch_ItemName(New Object() {"売価金額", "Str_BaikaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 16
                '-------------------------
                ReDim Preserve Me.Item(16)
                ' Str_Field_D at slot 16 is the last slot shared with the output table. After it
                ' the output table inserts six tax fields that this list does not have.
                Me.Item(16) = New NSDSearch_ItemName(New Object() {"D欄", "Str_Field_D", 100, "", "", All_Style})

                '-------------------------
                'Index = 17
                '-------------------------
                ReDim Preserve Me.Item(17)
                ' Memo and update date take their field names from the shared StrPub_Field_Name_*
                ' members rather than literals. Slot 17 here corresponds to slot 23 in the output
                ' table, a gap of six from the skipped tax fields.
                Me.Item(17) = New NSDSearch_ItemName(New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", All_Style})

                '-------------------------
                'Index = 18
                '-------------------------
                ReDim Preserve Me.Item(18)
                ' Final slot 18. The output table maps two columns onto this same field, one with
                ' a date-only pattern and one with time, while this list has one entry.
                Me.Item(18) = New NSDSearch_ItemName(New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", All_Style})

            Catch ex As Exception
            End Try
        End Sub
    End Class

    '   Detail : 出力",売上明細100主要情報　テーブル構造
    '1-2)DB用構造体

    Public Class NSDOut_Uriage_Meisai_Hyakaten01_InfoInfo

        '3)テーブル定義
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Builds 26 output column descriptors at slots 0 to 25. Cnt_Ins is the array slot and
        ''' Cnt_Col the ColNo written into it; both start at 0 and rise by one per entry, so ColNo
        ''' equals the slot index (slot 7 gets ColNo 7). Changing one counter without the other
        ''' would shift every later ColNo away from its slot.
        ''' </summary>
        Sub New()
            Const CstPrgID As String = "NSDOut_Uriage_Meisai_Hyakaten01_InfoInfo.New"
            Try
                Dim Cnt_Ins As Integer = 0
                Dim Cnt_Col As Integer = 0
                ' Def_Ins is assigned once, for the slot 2 column only; no other column sets
                ' ValueInfo in this constructor.
                Dim Def_Ins As NSDOut_ItemName_ValueInfo

                '---------------------------
                'カラム名称
                'Type File
                'Start Position
                'DataLen

                'データタイプ
                'セパレータ(定数の後に付く文字)

                'データ存在チェック(データがある時だけセパレータを出力するかどうか?)
                'コントロール定数(Value_Normal 通常方式)
                'コントロール定数(ValueCount    コントロール数)
                'コントロール方式
                'コントロール、テーブル ID
                'コントロール、行 ID
                'コントロール、列 ID

                '出力時の構造だから、列にそって定義すべし！（Select Fieldとは違って、必ず並べて見ること)

                '-------------------------
                'Index = 0
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' All entries share a ten-element shape: a caption, the field name, -1, -1, "",
                ' Run_Normal, 0, then two format strings and a Boolean. Only the update-date
                ' columns at 24 and 25 change the format strings, and only 25 sets the Boolean to
                ' False.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                ' When DispName comes out empty, it falls back to OutName, so DispName stays empty
                ' only if OutName is empty too. The same guard follows every entry.
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                ' ColNo is read from Cnt_Col before the increment, so this first column gets 0.
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 1
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 2
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Unlike its neighbours, this goods-link column advances its counters only after
                ' ValueInfo is attached below, and in the opposite order (Cnt_Ins first). The
                ' result is the same: ColNo 2 at slot 2.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col

                ''コントロール定数()
                Def_Ins = New NSDOut_ItemName_ValueInfo
                ' Configures this column with the Value_GetLinkData style: a single entry naming
                ' Tbl_GoodsCommonInfo and its Str_No field, plus Int_GroupNo 1.
                With Def_Ins
                    .ValueStyle = NSDSystemTable.NSD_OutItemValueStyle.Value_GetLinkData         'コントロール方式
                    .ValueCount = 1                  'コントロール数
                    ' ValueEntry is sized from ValueCount. ValueCount 1 gives ReDim
                    ' .ValueEntry(0), a one-slot array, so a second entry would need ValueCount 2
                    ' and an assignment to ValueEntry(1).
                    ReDim .ValueEntry(.ValueCount - 1)
                    ' The entry's first two strings are blank; the table number and the field name
                    ' are its third and fourth elements.
                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, "Str_No"})     'コントロール、テーブル ID
                    .Int_GroupNo = 1 'コントロール、列 ID
                End With
                ' Def_Ins is a new object created just for this column, so no other column shares
                ' this ValueInfo instance.
                Me.Items(Cnt_Ins).ValueInfo = Def_Ins
                Cnt_Ins = Cnt_Ins + 1
                Cnt_Col = Cnt_Col + 1

                '-------------------------
                'Index = 3
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Str_Field_A at slot 3 with ColNo 3. From here to slot 16, the order matches the
                ' Hyakaten01 search list exactly.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"A欄の内容", "Str_Field_A", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 4
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"品名", "Str_HinName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 5
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"発注数量", "Str_OderSuu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 6
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"訂正納品数量", "Str_TeiseiNouhinSuu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 7
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"納品数量", "Str_NouhinSuu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 8
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"単位", "Str_Unit", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 9
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' The counters stay in step through slots 9 to 16; at Str_Field_D both reach 16
                ' before the tax block starts.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"原価単価", "Str_GenkaTanka", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 10
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 11
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"原価金額", "Str_GenkaKin", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 12
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"引合", "Str_Hikiai", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 13
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"売価単価", "Str_BaikaTanka", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 14
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 15
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"売価金額", "Str_BaikaKin", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 16
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"D欄", "Str_Field_D", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 17
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Slots 17 to 22 hold the six tax fields, Str_TaxGenkaKin1 to 3 and then
                ' Str_TaxBaikaKin1 to 3. The write list has them at the same slots and the search
                ' list omits them, which puts memo at slot 23 here and slot 17 there.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 18
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 19
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 20
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' The Baika tax trio follows the Genka trio, the same order the write list uses at
                ' slots 20 to 22.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 21
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 22
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 23
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Memo at slot 23 with ColNo 23, using the shared StrPub_Field_Name_Memo value
                ' like the search and write lists.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 24
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' This is the first of two columns on StrPub_Field_Name_DataInputLastDay. Slot 24
                ' carries the yyyy/MM/dd pattern and its companion pattern in place of the "" and
                ' "@" pair used elsewhere, and keeps True like every earlier column.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 25
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Slot 25 reads the same field again, with patterns that add a time part. It is
                ' the only column whose last element is False. The write list has no slot 25, so
                ' this column has no write counterpart.
                Me.Items(Cnt_Ins) = New NSDOut_ItemName(New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False})
                If String.IsNullOrEmpty(Me.Items(Cnt_Ins).DispName) Then Me.Items(Cnt_Ins).DispName = Me.Items(Cnt_Ins).OutName
                Me.Items(Cnt_Ins).ColNo = Cnt_Col
                Cnt_Col = Cnt_Col + 1
                Cnt_Ins = Cnt_Ins + 1

            Catch ex As Exception
            End Try
        End Sub
    End Class
#End Region

#Region "NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo"
    ''' <summary>
    ''' Write descriptor list for the Hyakaten01 field set: 25 NSDWrite_ItemName entries at slots 0
    ''' to 24, each pointing at a value of the NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex enum. The
    ''' slots line up one for one with slots 0 to 24 of the Hyakaten01 output table.
    ''' </summary>
    Public Class NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo
        ''' <summary>
        ''' Grows from Nothing to 25 elements as the constructor runs; a swallowed exception partway
        ''' through leaves it shorter.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        Sub New()
            Const CstPrgID As String = "NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo.New" 'プログラムＩＤ
            Try
                ' Cnt_Ins serves as both the ReDim bound and the index, then is bumped. An entry
                ' can therefore be inserted without renumbering the ones after it, unlike the
                ' Common write list.
                Dim Cnt_Ins As Integer = 0

                '-------------------------
                'Index = 0
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' All 25 entries share the arguments 100, 0, STYLE_NotChange, False, -1, -1 and
                ' differ only in the text-index enum value.
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 1
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 2
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 3
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Txt_Field_A at slot 3 is where this list departs from the Common write list,
                ' which has Txt_Memo at slot 3.
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_A, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 4
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 5
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_OderSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 6
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Txt_TeiseiNouhinSuu before Txt_NouhinSuu mirrors slots 6 and 7 of the output
                ' table.
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiNouhinSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 7
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_NouhinSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 8
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 9
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 10
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiGenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 11
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 12
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Txt_Hikiai at slot 12 keeps the same position as Str_Hikiai in the output and
                ' search lists.
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 13
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 14
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiBaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 15
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 16
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_D, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 17
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Slots 17 to 22 are the six tax text indexes. They are present here and in the
                ' output table but not in the search list.
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 18
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 19
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 20
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 21
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 22
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1
                '-------------------------
                'Index = 23
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                ' Memo at slot 23 and DataInputLastDay at slot 24 close the list in the same order
                ' as the last two entries of the Common write list.
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                Cnt_Ins = Cnt_Ins + 1

                '-------------------------
                'Index = 24
                '-------------------------
                ReDim Preserve Me.Items(Cnt_Ins)
                Me.Items(Cnt_Ins) = New NSDWrite_ItemName(New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1})
                ' After the last entry Cnt_Ins is 25, the element count of Items. It is a local
                ' variable and is not kept.
                Cnt_Ins = Cnt_Ins + 1
            Catch ex As Exception
            End Try
        End Sub
    End Class
#End Region

#Region "NSDSearch_Uriage_Meisai_Hyakaten02_Info"

    ''' <summary>
    ''' Search column list for the Hyakaten02 field set: 18 entries at slots 0 to 17, built the same
    ''' way as the Hyakaten01 search list. It shares slots 0 to 2 and the trailing memo and
    ''' update-date pair with that list. In between it adds Str_GoodsCode, Str_TeiseiSuu,
    ''' Str_Syougou and Str_Bikou. It has no Str_Field_A, Str_TeiseiNouhinSuu, Str_NouhinSuu,
    ''' Str_Hikiai or Str_Field_D.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_Hyakaten02_Info
        ''' <summary>
        ''' Nothing until the constructor's first ReDim Preserve; it ends with upper bound 17 when
        ''' nothing throws.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        '２）採番を記憶する配列

        Sub New()
            Const CstPrgID As String = "NSDSearch_Uriage_Meisai_Hyakaten02_Info.New" 'プログラムＩＤ
            ' Each entry has the same six-element shape as the Hyakaten01 search list: caption,
            ' field name, 100, two empty strings, All_Style.
            Try

                '-------------------------
                'Index = 0
                '-------------------------
                Dim All_Style As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                ReDim Preserve Me.Item(0)
                Me.Item(0) = New NSDSearch_ItemName(New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", All_Style})
                '-------------------------
                'Index = 1
                '-------------------------
                ReDim Preserve Me.Item(1)
                Me.Item(1) = New NSDSearch_ItemName(New Object() {"行番号", "Str_GyouNo", 100, "", "", All_Style})
                '-------------------------
                'Index = 2
                '-------------------------
                ReDim Preserve Me.Item(2)
                Me.Item(2) = New NSDSearch_ItemName(New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", All_Style})
                '-------------------------
                'Index = 3
                '-------------------------
                ReDim Preserve Me.Item(3)
                ' The two search lists diverge at slot 3: Str_GoodsCode here, Str_Field_A in the
                ' Hyakaten01 list. Slot 4 (Str_HinName) matches again.
                Me.Item(3) = New NSDSearch_ItemName(New Object() {"商品コード", "Str_GoodsCode", 100, "", "", All_Style})
                '-------------------------
                'Index = 4
                '-------------------------
                ReDim Preserve Me.Item(4)
                Me.Item(4) = New NSDSearch_ItemName(New Object() {"品名", "Str_HinName", 100, "", "", All_Style})
                '-------------------------
                'Index = 5
                '-------------------------
                ReDim Preserve Me.Item(5)
                Me.Item(5) = New NSDSearch_ItemName(New Object() {"発注数量", "Str_OderSuu", 100, "", "", All_Style})
                '-------------------------
                'Index = 6
                '-------------------------
                ReDim Preserve Me.Item(6)
                ' Str_Unit moves up to slot 6 here, versus slot 8 in the Hyakaten01 list. It is
                ' followed by Str_TeiseiSuu and Str_Syougou, which that list does not have.
                Me.Item(6) = New NSDSearch_ItemName(New Object() {"単位", "Str_Unit", 100, "", "", All_Style})
                '-------------------------
                'Index = 7
                '-------------------------
                ReDim Preserve Me.Item(7)
                Me.Item(7) = New NSDSearch_ItemName(New Object() {"訂正数量", "Str_TeiseiSuu", 100, "", "", All_Style})
                '-------------------------
                'Index = 8
                '-------------------------
                ReDim Preserve Me.Item(8)
                Me.Item(8) = New NSDSearch_ItemName(New Object() {"照合", "Str_Syougou", 100, "", "", All_Style})
                '-------------------------
                'Index = 9
                '-------------------------
                ReDim Preserve Me.Item(9)
                ' The field name Str_GenkaTanka is reused from the Hyakaten01 list, but the
                ' caption is 原単価 instead of 原価単価. Slot 12 likewise reuses Str_BaikaTanka under
                ' 売単価.
                Me.Item(9) = New NSDSearch_ItemName(New Object() {"原単価", "Str_GenkaTanka", 100, "", "", All_Style})
                '-------------------------
                'Index = 10
                '-------------------------
                ReDim Preserve Me.Item(10)
                Me.Item(10) = New NSDSearch_ItemName(New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 11
                '-------------------------
                ReDim Preserve Me.Item(11)
                ' Slots 10 and 11 keep the Teisei-then-plain order for the Genka amounts, as in
                ' the Hyakaten01 list, and slots 13 and 14 do the same for Baika.
                Me.Item(11) = New NSDSearch_ItemName(New Object() {"原価金額", "Str_GenkaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 12
                '-------------------------
                ReDim Preserve Me.Item(12)
                Me.Item(12) = New NSDSearch_ItemName(New Object() {"売単価", "Str_BaikaTanka", 100, "", "", All_Style})

                '-------------------------
                'Index = 13
                '-------------------------
                ReDim Preserve Me.Item(13)
                Me.Item(13) = New NSDSearch_ItemName(New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 14
                '-------------------------
                ReDim Preserve Me.Item(14)
                Me.Item(14) = New NSDSearch_ItemName(New Object() {"売価金額", "Str_BaikaKin", 100, "", "", All_Style})

                '-------------------------
                'Index = 15
                '-------------------------
                ReDim Preserve Me.Item(15)
                ' Str_Bikou at slot 15 fills the place that Str_Field_D holds (at slot 16) in the
                ' Hyakaten01 list, just before the shared memo and update-date pair.
                Me.Item(15) = New NSDSearch_ItemName(New Object() {"明細備考", "Str_Bikou", 100, "", "", All_Style})

                '-------------------------
                'Index = 16
                '-------------------------
                ReDim Preserve Me.Item(16)
                ' Memo at slot 16 and update date at slot 17 use the shared StrPub_Field_Name_*
                ' members, like the last two entries of every other list in this class.
                Me.Item(16) = New NSDSearch_ItemName(New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", All_Style})

                '-------------------------
                'Index = 17
                '-------------------------
                ReDim Preserve Me.Item(17)
                Me.Item(17) = New NSDSearch_ItemName(New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", All_Style})

            Catch ex As Exception
            End Try
        End Sub
    End Class

#End Region

#Region "NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo "
    '   Detail : 出力",売上明細100主要情報　テーブル構造
    '1-2)DB用構造体
    Partial Public Class NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo

        '3)テーブル定義
        Public Items() As NSDOut_ItemName

    End Class

#End Region
#End Region
End Class
