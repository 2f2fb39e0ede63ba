' Builds the goods common-information input area of SFrm_GoodsMain for one table entry. It resets
' the tax and use-kind combo boxes, sizes the per-table text-box and check-box holders, binds each
' text-box field of the table definition to its form controls and registers it with a buffer
' helper. It then builds the check boxes, links them, and sets per-field maintenance settings. The
' form fields Cls_MainCtrlInfo, Cls_HelpLabelList, Cls_LastInputTextBoxCheck and
' BlnCls_Found_GenTanka are shared with the rest of the form, and BlnCls_Found_GenTanka decides
' the help messages and the control move order applied at the end.
Imports SyneLin
Imports GalteDor.CYRIBEX_DataInput_StaticClass
Imports GalteDor.CYRIBEXClass

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IntVal_Index selects both the table number and the Cls_OneTableInfo holder in
    ''' Cls_MainCtrlInfo that receives every wrapper built here. Nothing is returned, and an
    ''' exception inside is caught, so a failure leaves that holder partly configured.
    ''' </summary>
    Private Sub Init_GoodsCommonInfoControl(IntVal_Index As CYRIBEX_PG_CtrlTableInfo)

        '//入力コントロール制御情報
        Dim Cls_BufferInfo As CYRIBEX_ControlToBuffer_Info = Nothing   '//コントロールの値の取得
        ' The outer Try has only a Finally, so the buffer helper created below is disposed whether
        ' setup finishes or the inner Catch absorbed an error.
        Try

            Dim BlnLocal_CheckVal As Boolean

            '//マスタつながっている場合の呼び出し元情報を記憶するクラスのインスタンス
            Dim Cls_AddChangeGetTextBox() As ArrayList

            ' Per-table holder of text-box and check-box wrappers taken from Cls_MainCtrlInfo; all
            ' the wrappers and lists built below are stored into it.
            Dim Cls_OneTableInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo
            ' One settings object is created per call and reused for every field in the
            ' maintenance loop.
            Dim Cls_PG_MCsInfo As CYRIBEX_PG_MaintenanceCtrlSettingInfo

            '//テーブルの情報
            Dim Cls_TableItemIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            ' Items holds the per-field input definitions (control kind, read-only flag) for the
            ' selected table and data style, indexed by field index; Cls_TableItemIndexInfo above
            ' maps the same field index to a slot in Cls_TextBox or Cls_CheckBox.
            Dim Cls_TableItemInputInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo

            ' Number of check-box fields in the table; zero skips the whole check-box pass.
            Dim IntLocal_Mac_ChkCount As Integer
            ' Highest field index; the text-box, check-box and maintenance loops all run up to and
            ' including this value.
            Dim IntLocal_Max_Item As Integer
            Dim IntLocal_FieldIndex As CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex
            ' Number of text-box wrappers; Cls_TextBox gets this many slots, numbered 0 to this
            ' count minus 1.
            Dim IntLocal_MaxTextCount As Integer
            Dim Enu_Table As CYRIBEXSystemTable.TableNo 'テーブルNo
            ' Data-style index; it starts at 0, is passed to InitControl_GetMaxCount, and then
            ' selects the table layout and the buffer helper's style.
            Dim Int_SetCtrlIndex As Integer     'フィールドのコントロール一覧のindex

            ' The value carries over between iterations: a field whose Case does not assign it
            ' reuses the previous field's label. The value left after the text-box loop is what
            ' every check box receives.
            Dim Obj_AddSetGroupTitleLabel As Object    '//グループタイトルラベル（コントロールの先頭行を隠す為・前のグループにコントロールを配置する）
            Dim Obj_AddSetLabel As Object
            Dim Cls_TabPageCtrl As Object

            ' True for the price and quantity fields; after the Select it turns on lost-focus
            ' conversion and comma grouping.
            Dim BlnLocal_ChangeKanma As Boolean

            Dim Lbl_Work As Label

            ' Slot in Cls_TextBox for the current field, looked up through Cls_TableItemIndexInfo
            ' rather than being the field index itself.
            Dim Int_TextBoxIndex As Integer '//テキストボックスのインデックス

            Dim Cls_NlabelCtrl As CYRIBEXLabel

            Dim Int_TextItemIndex As Integer    '//テキストの数値
            ' Set only for the memo field and forwarded to InitControl_OneTextBoxItem.
            Dim BlnLocal_DataMultilineSetting As Boolean

            Dim Int_CheckBoxIndex As Integer
            Dim Cls_TableFieldInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo    'フィールドの情報
            Dim Cls_CtrlMoveStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style               'フィールドの入力コントロール情報

            '//不要なコントロールの移動ポイント
            Dim Int_CtrlSetMoveIndex As Integer()

            '//ERROR
            Dim Cls_Error As System.Exception

            ' An error in any step below jumps to the Catch at the end, so every step after the
            ' failing one is skipped.
            Try
                Int_SetCtrlIndex = 0

                '//テーブル№の初期化
                Enu_Table = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

                ' GB_Main and Btn_Memo get black text before any field is bound to them.
                InitControl_SetForeColorBlack(GB_Main)   '//文字の色を黒くする

                InitControl_SetForeColorBlack(Btn_Memo)   '//文字の色を黒くする

                With Cmb_TaxKbn
                    ' The items are cleared first so that a repeated call does not add the three
                    ' tax entries twice.
                    .Items.Clear()

                    ' Each entry pairs its caption with an NSD_DATA_USE_KIND value, so the
                    ' selected item carries the stored code and not just the text.
                    .Items.Add(New CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("外税①", CYRIBEXDataFile.NSD_DATA_USE_KIND.OutTax_Use1))
                    .Items.Add(New CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("外税②", CYRIBEXDataFile.NSD_DATA_USE_KIND.OutTax_Use2))
                    .Items.Add(New CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("外税③", CYRIBEXDataFile.NSD_DATA_USE_KIND.OutTax_Use3))
                End With

                ' Both combo boxes are prepared here and are attached to their text boxes later,
                ' inside the Select.
                InitControl_ComboBox(Cmb_TaxKbn, Nothing, Tab_Goods)
                Init_UseComboBox(Cmb_UseKind)

                ' The three counters are zeroed before InitControl_GetMaxCount; whatever they hold
                ' afterwards sizes the arrays that follow.
                IntLocal_Max_Item = 0
                IntLocal_MaxTextCount = 0
                IntLocal_Mac_ChkCount = 0

                '//テキストボックスのコントロールの数を取得する
                InitControl_GetMaxCount(CInt(Enu_Table), Int_SetCtrlIndex, IntLocal_Max_Item, IntLocal_MaxTextCount, IntLocal_Mac_ChkCount)

                '//マスタつながっている場合の呼び出し元を渡すため
                '//配列の準備
                ReDim Cls_AddChangeGetTextBox(IntLocal_Max_Item)

                ' The default indexer returns the field input definitions for this table and data
                ' style. The next call returns the field-to-slot map, and both must use the same
                ' Int_SetCtrlIndex so that their field indices line up.
                Cls_TableItemInputInfo = ClsPub_SystemTableWrite(CInt(Enu_Table), Int_SetCtrlIndex)

                Cls_TableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(Enu_Table), Int_SetCtrlIndex)

                '//コントロールのクラスの作成
                Cls_OneTableInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

                '//テキストボックスのコントロールの数を取得
                ReDim Cls_OneTableInfo.Cls_TextBox(IntLocal_MaxTextCount - 1)

                '//コントロールの値の取得
                Cls_BufferInfo = New CYRIBEX_ControlToBuffer_Info

                ' The helper receives the table number, style, target holder and shared data
                ' sources before any field is registered through InitControl_OneTextBoxItem in the
                ' loop.
                With Cls_BufferInfo
                    .SetTableNo = Enu_Table
                    .DataStyleNo = Int_SetCtrlIndex

                    .CtrlInfo = Cls_OneTableInfo
                    .SystemTableWrite = Cls_SystemTableWrite
                    .DataFile = ClsPub_DataFile

                    .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                    .SpeciallyIndexInfo = Cls_SpeciallyIndexInfo

                End With

                ' Field indices are walked upward from Txt_No; the check-box pass later restarts
                ' from the same value.
                IntLocal_FieldIndex = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No

                Int_TextBoxIndex = 0

                Obj_AddSetGroupTitleLabel = Nothing
                Obj_AddSetLabel = Nothing

                BlnLocal_CheckVal = True
                ' Visits every field index up to IntLocal_Max_Item. Example: with
                ' IntLocal_Max_Item = 30, indices from Txt_No through 30 are checked, text-box
                ' fields are configured and all others are stepped over.
                Do While IntLocal_FieldIndex <= IntLocal_Max_Item

                    With Cls_TableItemInputInfo

                        ' Fields that are not text boxes are skipped. The index must be advanced
                        ' before Continue Do, or the loop would never move past them.
                        If .Items(IntLocal_FieldIndex).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                            IntLocal_FieldIndex = IntLocal_FieldIndex + 1
                            Continue Do
                        End If

                    End With

                    ' Per-field flags are reset so that settings from the previous field do not
                    ' leak into this one.
                    Int_TextItemIndex = 0
                    BlnLocal_DataMultilineSetting = False
                    Lbl_Work = Nothing

                    '//入力ボックスに紐づくコントロールをメンテナンスするクラスデータの数
                    '//一覧がない場合に生成
                    If Cls_AddChangeGetTextBox(IntLocal_FieldIndex) Is Nothing Then
                        ' A field's list is created only while its slot is still Nothing, so a
                        ' list left by an earlier call is kept.
                        Cls_AddChangeGetTextBox(IntLocal_FieldIndex) = New ArrayList
                    End If

                    With Cls_TableItemIndexInfo
                        ' Converts the field index into the wrapper slot used for the rest of this
                        ' iteration.
                        Int_TextBoxIndex = .Items(IntLocal_FieldIndex)
                    End With

                    '//使用するコントロールの場所
                    If Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex) Is Nothing Then
                        ' A wrapper already in the slot is reused, not replaced.
                        Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex) = New NSDTextBox
                    End If

                    '//テキストボックス
                    InitControl_OneTextBox(Cls_OneTableInfo, Int_TextBoxIndex, IntLocal_FieldIndex, Enu_Table)

                    ' True by default; only the last-write-day field clears it before it reaches
                    ' InitControl_OneTextBoxItem.
                    BlnLocal_CheckVal = True

                    BlnLocal_ChangeKanma = False

                    ' Binds the current field to its form controls. A text-box field index not
                    ' named in any Case goes to Case Else, which exits the loop, so no text-box
                    ' field after it is set up.
                    Select Case IntLocal_FieldIndex

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_No

                                .SetLabel = Lbl_No
                            End With

                            ' The "&C" makes C the access key of the menu item.
                            TSMI_ChangeNo.Text = "商品№の変更(&C)"

                            ' The number and RName fields both attach GB_Main as their group
                            ' title.
                            Obj_AddSetGroupTitleLabel = GB_Main

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_RName

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_RName

                                .SetLabel = Lbl_RName
                            End With

                            Obj_AddSetGroupTitleLabel = GB_Main

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka1

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_GenTanka1

                                .SetLabel = Lbl_GenTanka1
                                ' With the .NET custom format "#,#.00", a value of 1234.5 shows as
                                ' "1,234.50" and 0.5 shows as ".50".
                                .MoneyChangeFormat = "#,#.00"
                            End With

                            BlnLocal_ChangeKanma = True

                            ' Cost-price fields attach no group title, which also clears any title
                            ' left by an earlier field.
                            Obj_AddSetGroupTitleLabel = Nothing

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka2

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_GenTanka2

                                .SetLabel = Lbl_GenTanka2
                                .MoneyChangeFormat = "#,#.00"
                            End With

                            BlnLocal_ChangeKanma = True

                            Obj_AddSetGroupTitleLabel = Nothing

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka3

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_GenTanka3

                                .SetLabel = Lbl_GenTanka3
                                .MoneyChangeFormat = "#,#.00"
                            End With

                            BlnLocal_ChangeKanma = True

                            Obj_AddSetGroupTitleLabel = Nothing

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka4

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_GenTanka4

                                .SetLabel = Lbl_GenTanka4
                                .MoneyChangeFormat = "#,#.00"
                            End With

                            BlnLocal_ChangeKanma = True

                            Obj_AddSetGroupTitleLabel = Nothing

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka5

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_GenTanka5

                                .SetLabel = Lbl_GenTanka5
                                .MoneyChangeFormat = "#,#.00"
                            End With

                            BlnLocal_ChangeKanma = True

                            Obj_AddSetGroupTitleLabel = Nothing

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka1

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Tanka1

                                ' Lbl_1 is the row label shared by Tanka1, Irisuu1 and
                                ' TankaIrisuu1; the column heading comes from the group title set
                                ' after the With.
                                .SetLabel = Lbl_1
                                .MoneyChangeFormat = "#,#.00"

                            End With

                            ' Sale-price fields of every set attach Lbl_Tanka as their heading,
                            ' quantity fields attach Lbl_Irisuu, and price-per-quantity fields
                            ' attach Lbl_TankaIrisuu.
                            Obj_AddSetGroupTitleLabel = Lbl_Tanka
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu1
                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                ' Quantity fields set no MoneyChangeFormat, unlike the price
                                ' fields, but still get comma grouping through
                                ' BlnLocal_ChangeKanma.
                                .SetTextBox = Txt_Irisuu1

                                .SetLabel = Lbl_1

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Irisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu1

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_TankaIrisuu1

                                .SetLabel = Lbl_1

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_TankaIrisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka2

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Tanka2

                                .SetLabel = Lbl_2
                                .MoneyChangeFormat = "#,#.00"

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Tanka
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu2

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Irisuu2

                                .SetLabel = Lbl_2

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Irisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu2

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_TankaIrisuu2

                                ' From set ② onward, the price-per-quantity fields use a label of
                                ' their own instead of the shared row label.
                                .SetLabel = Lbl_TankaIrisuu2

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_TankaIrisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka3

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Tanka3

                                .SetLabel = Lbl_3
                                .MoneyChangeFormat = "#,#.00"

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Tanka
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu3

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Irisuu3

                                .SetLabel = Lbl_3

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Irisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu3

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_TankaIrisuu3

                                .SetLabel = Lbl_TankaIrisuu3

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_TankaIrisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka4

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Tanka4

                                .SetLabel = Lbl_4
                                .MoneyChangeFormat = "#,#.00"

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Tanka
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu4

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Irisuu4

                                .SetLabel = Lbl_4

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Irisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu4

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_TankaIrisuu4

                                .SetLabel = Lbl_TankaIrisuu4

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_TankaIrisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka5

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Tanka5

                                .SetLabel = Lbl_5
                                .MoneyChangeFormat = "#,#.00"

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Tanka
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu5

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_Irisuu5

                                .SetLabel = Lbl_5

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_Irisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu5

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)

                                .SetTextBox = Txt_TankaIrisuu5

                                .SetLabel = Lbl_TankaIrisuu5

                            End With

                            Obj_AddSetGroupTitleLabel = Lbl_TankaIrisuu
                            BlnLocal_ChangeKanma = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TaxKind


                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                ' The tax field pairs its text box with Cmb_TaxKbn, filled with
                                ' three entries at the top of this method.
                                .SetTextBox = Txt_TaxKbn

                                .SetLabel = Lbl_TaxKbn

                                .SetComboBox = Cmb_TaxKbn

                                .InputTextChangeWidth = False

                            End With

                            ' After the tax field the carried group title is Nothing, so following
                            ' fields that do not assign it attach none.
                            Obj_AddSetGroupTitleLabel = Nothing

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui1ID

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_Bunrui1

                                .SetLabel = Lbl_Bunrui1

                                ' Ties this field to the Tbl_Bunrui table with its own help and
                                ' write buttons, naming Tbl_GoodsCommonInfo as the calling table.
                                Set_HelpList(Cls_OneTableInfo, Int_TextBoxIndex, CYRIBEXSystemTable.TableNo.Tbl_Bunrui, Btn_Bunrui1_Help, Btn_Bunrui1_Write, True, True, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)

                                ' Registers Lbl_Bunrui1_Help and the Tbl_Bunrui column Str_Name on
                                ' the wrapper's SetLinkInfoObject, which the cast below then
                                ' reads.
                                Add_HelpList_LinkLabelInfo(.SetLinkInfoObject, CYRIBEXSystemTable.TableNo.Tbl_Bunrui, "Str_Name", Lbl_Bunrui1_Help)

                                ' This cast requires SetLinkInfoObject to hold a
                                ' NSD_PG_Text_LinkInfo once Add_HelpList_LinkLabelInfo has
                                ' run. Any other type throws, which ends the whole setup through
                                ' the Catch below.
                                With CType(.SetLinkInfoObject, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo)
                                    .IntCls_SettingStyle = CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR
                                End With

                                ' Of the three classification fields, only the first sets
                                ' HelpStyle, RunButtonHelpOnOff, LostFocusDataChange and the link
                                ' setting style; the second and third keep the values left by the
                                ' earlier setup calls.
                                .HelpStyle = CYRIBEXTextBox.CYRIBEX_TEXT_HELP_STYLE.Style_HelpList

                                .RunButtonHelpOnOff = True

                                .LostFocusDataChange = True

                            End With

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui2ID

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_Bunrui2
                                .SetLabel = Lbl_Bunrui2
                                ' Same help-list binding as the first classification field, with
                                ' the buttons and help label of the second.
                                Set_HelpList(Cls_OneTableInfo, Int_TextBoxIndex, CYRIBEXSystemTable.TableNo.Tbl_Bunrui, Btn_Bunrui2_Help, Btn_Bunrui2_Write, True, True, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)

                                Add_HelpList_LinkLabelInfo(.SetLinkInfoObject, CYRIBEXSystemTable.TableNo.Tbl_Bunrui, "Str_Name", Lbl_Bunrui2_Help)

                            End With

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui3ID

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_Bunrui3
                                .SetLabel = Lbl_Bunrui3
                                ' Same help-list binding, with the buttons and help label of the
                                ' third classification field.
                                Set_HelpList(Cls_OneTableInfo, Int_TextBoxIndex, CYRIBEXSystemTable.TableNo.Tbl_Bunrui, Btn_Bunrui3_Help, Btn_Bunrui3_Write, True, True, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)

                                Add_HelpList_LinkLabelInfo(.SetLinkInfoObject, CYRIBEXSystemTable.TableNo.Tbl_Bunrui, "Str_Name", Lbl_Bunrui3_Help)

                            End With

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Memo

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_Memo

                                .SetLabel = Lbl_Memo

                                ' The memo field gets Btn_Memo as its button, with RunButton set
                                ' to RUN_NOTHING and button help turned off.
                                .SetButton = Btn_Memo
                                .RunButton = CYRIBEXTextBox.CYRIBEX_TEXT_BUTTON.RUN_NOTHING

                                .RunButtonHelpOnOff = False

                                .InputTextChangeWidth = False
                            End With

                            '//テキストボックスのlost時にキャレット先頭に移動する
                            BlnLocal_DataMultilineSetting = True

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_UseKind

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_UseKind
                                .SetLabel = Lbl_UseKind

                                ' The use-kind field pairs with Cmb_UseKind. Its TextBox is then
                                ' stored in the Table_GoodsCommonInfo slot of
                                ' Cls_LastInputTextBoxCheck, a fixed slot that does not depend on
                                ' IntVal_Index.
                                .SetComboBox = Cmb_UseKind
                                .InputTextChangeWidth = False
                            End With

                            '//文字制限の指定がある場合の再チェック
                            Cls_LastInputTextBoxCheck(CYRIBEX_PG_CtrlTableInfo.Table_GoodsCommonInfo) = Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex).SetTextBox

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_LinkDataID

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                ' The link-data ID field is bound to a text box with no label.
                                .SetTextBox = Txt_LinkDataID

                            End With

                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_DataInputLastDay

                            With Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex)
                                .SetTextBox = Txt_LastWriteDay   '//更新日がfreeではなくロック対象の場合
                                .SetLabel = Lbl_LastWriteDay
                                ' The last-write-day field gets its own input message, and it is
                                ' the only field whose check flag reaches
                                ' InitControl_OneTextBoxItem as False.
                                .InputCustomMsg = "更新日を表示します。"
                                BlnLocal_CheckVal = False

                            End With

                        Case Else

                            ' Exit Do also skips the registration calls and the index increment
                            ' below, but the check-box pass and the later steps still run.
                            Exit Do

                    End Select

                    If Not (Obj_AddSetGroupTitleLabel Is Nothing) Then
                        ' Attaches the carried group title, either a heading label or GB_Main, to
                        ' the current wrapper.
                        Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex).AddLabelCtrl(Obj_AddSetGroupTitleLabel, False)
                    End If

                    If Not (Lbl_Work Is Nothing) Then
                        Cls_NlabelCtrl = New CYRIBEXLabel(Lbl_Work, 1, 2)
                        Cls_NlabelCtrl.AutoSizeWHChange = True
                        Cls_NlabelCtrl.AutoSizeRefresh()

                        Cls_HelpLabelList.Add(Cls_NlabelCtrl)
                    End If

                    If BlnLocal_ChangeKanma = True Then
                        ' Price and quantity fields convert their data when the box loses focus
                        ' and show comma grouping.
                        Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex).LostFocusDataChange = True
                        Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex).MoneySetKanma = True
                    End If

                    ' The order is fixed: standard text-box settings first, then registration in
                    ' the buffer helper with this field's flags, then standard button settings.
                    InitControl_TextBox_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex))

                    ' Passes the slot, the field index, the check flag, the memo multiline flag
                    ' and Int_TextItemIndex, which nothing in the Select changes after its reset.
                    Cls_BufferInfo.InitControl_OneTextBoxItem(Int_TextBoxIndex, IntLocal_FieldIndex, BlnLocal_CheckVal, BlnLocal_DataMultilineSetting, Int_TextItemIndex)

                    InitControl_Button_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(Int_TextBoxIndex))

                    '//次のコントロール取得へ
                    IntLocal_FieldIndex += 1
                Loop

                '//テーブルの中にチェックボックスがある場合
                If IntLocal_Mac_ChkCount >= 1 Then

                    '//コントロールのチェックボックスのクラスを生成
                    ReDim Cls_OneTableInfo.Cls_CheckBox(IntLocal_Mac_ChkCount - 1)

                    ' Second pass over the same field range, run only when the table has at least
                    ' one check box.
                    IntLocal_FieldIndex = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No

                    Do While IntLocal_FieldIndex <= IntLocal_Max_Item

                        With Cls_TableItemInputInfo

                            ' Same skip pattern as the text-box pass: non-check-box fields advance
                            ' the index before Continue Do.
                            If .Items(IntLocal_FieldIndex).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                                IntLocal_FieldIndex = IntLocal_FieldIndex + 1
                                Continue Do
                            End If

                        End With

                        ' The check-box slot comes from the same field-to-slot map used for text
                        ' boxes.
                        Int_CheckBoxIndex = Cls_TableItemIndexInfo.Items(IntLocal_FieldIndex)

                        ' Unlike the text-box slots, each check-box slot gets a new wrapper on
                        ' every call.
                        Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex) = New CYRIBEXCheckBox

                        '//チェックボックスの項目の設定
                        InitControl_OneCheckBox(Cls_OneTableInfo, Int_CheckBoxIndex, IntLocal_FieldIndex)

                        '//デフォルトの枠線の太さを指定
                        If String.IsNullOrEmpty(Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex).SetCheckBox.Text) = True Then
                            ' A check box without a caption gets a border width of 2.
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex).BorderWidth = 2
                        End If

                        ' Uses the group title left by the last field of the text-box pass;
                        ' Obj_AddSetLabel is attached as well when it is set.
                        If Not (Obj_AddSetGroupTitleLabel Is Nothing) Then
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex).AddLabelCtrl(Obj_AddSetGroupTitleLabel)
                        End If

                        If Not (Obj_AddSetLabel Is Nothing) Then
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex).AddLabelCtrl(Obj_AddSetLabel)
                        End If

                        With Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex)
                            ' Example: a message "X" becomes "Xの場合はチェックを付けます。"; an empty message
                            ' stays empty.
                            If NSDIsNullOrEmpty(.CustomMsg) = False Then
                                .CustomMsg &= "の場合はチェックを付けます。"
                            End If
                        End With

                        ' Fields marked read-only in the table definition get a disabled check
                        ' box.
                        Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex).SetCheckBox.Enabled = Not (Cls_TableItemInputInfo.Items(IntLocal_FieldIndex).Txt_ReadOnly)

                        ' Standard check-box settings are applied last, after every field-specific
                        ' value is in place.
                        InitControl_CheckBox_SetStdInfo(Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxIndex))

                        IntLocal_FieldIndex += 1
                    Loop
                End If
                ' Runs after both passes, so every text box and check box already exists. Fields
                ' that were never visited keep a Nothing entry in the list array.
                Set_AddChangeGetTextBox(Cls_OneTableInfo, Cls_AddChangeGetTextBox, Cls_TableItemIndexInfo)

                ' The move info is created only once. MultilineMoveUpDown is set only at creation,
                ' so an existing object keeps its own setting.
                If Cls_OneTableInfo.Cls_CtrlMoveInfo Is Nothing Then
                    Cls_OneTableInfo.Cls_CtrlMoveInfo = New CYRIBEXControlMove.NSD_C_MoveInfo

                    '//複数行テキストボックスの移動をする
                    Cls_OneTableInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
                End If

                ' Ensures the control list exists before the maintenance settings below are
                ' applied.
                If Cls_OneTableInfo.Cls_CtrlList Is Nothing Then
                    Cls_OneTableInfo.Cls_CtrlList = New ArrayList
                End If

                Cls_PG_MCsInfo = New CYRIBEX_PG_MaintenanceCtrlSettingInfo
                ' Every maintenance call works on the same holder through Cls_DKind.
                Cls_PG_MCsInfo.Cls_DKind = Cls_OneTableInfo

                Cls_TabPageCtrl = Nothing

                ' Nothing in the loop body changes Int_MIndex, so the loop ends only if
                ' InitControl_SetMaintenanceCtrlInfo moves it past IntLocal_Max_Item.
                Do While Cls_PG_MCsInfo.Int_MIndex <= IntLocal_Max_Item

                    '//基本情報の初期化
                    Cls_TableFieldInfo = Nothing
                    ' If the lookup leaves the field info as Nothing, the Select below throws and
                    ' the Catch ends the setup.
                    ClsPub_SystemTableWrite.GetTableFieldName(Enu_Table, Cls_PG_MCsInfo.Int_MIndex, Cls_TableFieldInfo)

                    ' Text-box style is the default, so kinds other than text box and check box
                    ' keep it.
                    Cls_CtrlMoveStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    Select Case Cls_TableFieldInfo.Int_ControlKind

                        Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                            Cls_CtrlMoveStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                        Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                            Cls_CtrlMoveStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox

                    End Select

                    ' Reset for each field so that an index outside every range below gets no tab
                    ' page.
                    Cls_TabPageCtrl = Nothing

                    With Cls_PG_MCsInfo
                        .Int_CStyle = Cls_CtrlMoveStyle        '//コントロールの種類

                        .Int_SkipGroupNo = Cls_TableFieldInfo.Int_SkipGroupNo   '//コントロールの処理不要グループNo

                        ' The start index is set to the field currently being processed.
                        .Int_SIndex = .Int_MIndex         '//index
                        ' Select Case compares enum values, so each To range covers every field
                        ' whose value lies between its bounds. The number and RName stay off the
                        ' tab pages, the price sets and tax go to TabCommon, and classification
                        ' through last-write-day go to TabCommonOther.
                        Select Case .Int_MIndex
                            Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No, CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_RName '//タブページに配置しないコントロール
                            Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka1 To CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TaxKind
                                Cls_TabPageCtrl = TabCommon
                            Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui1ID To CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_DataInputLastDay
                                Cls_TabPageCtrl = TabCommonOther
                        End Select

                        ' CType of Nothing to TabPage yields Nothing, so fields without a page
                        ' pass Nothing.
                        .Ctrl_TabPage = CType(Cls_TabPageCtrl, TabPage)

                    End With

                    ' Hands the settings for the current field to the shared maintenance routine.
                    InitControl_SetMaintenanceCtrlInfo(Cls_PG_MCsInfo)

                Loop

                '//セットの指定がない場合
                If BlnCls_Found_GenTanka(0) = False Then

                    ' When the first entry of BlnCls_Found_GenTanka is False, only the set ① sale
                    ' price and quantity get short messages, and no move order is set.
                    With Cls_PG_MCsInfo.Cls_DKind
                        .Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka1).InputCustomMsg = "売単価を入力します。"
                        .Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu1).InputCustomMsg = "入数を入力します。"
                    End With
                Else
                    ' Both entries must be True to get the numbered messages and the move order.
                    ' First True and second False gives the same short messages as the False case
                    ' above.
                    If BlnCls_Found_GenTanka(1) = False Then

                        With Cls_PG_MCsInfo.Cls_DKind
                            .Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka1).InputCustomMsg = "売単価を入力します。"
                            .Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu1).InputCustomMsg = "入数を入力します。"
                        End With
                    Else

                        '//原単価
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka1).InputCustomMsg = "単価①の原単価を入力します。"
                        '//売単価
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka1).InputCustomMsg = "単価①の売単価を入力します。"
                        '//入数
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu1).InputCustomMsg = "単価①の入数を入力します。"

                        '//原単価
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka2).InputCustomMsg = "単価②の原単価を入力します。"
                        '//売単価
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka2).InputCustomMsg = "単価②の売単価を入力します。"
                        '//入数
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu2).InputCustomMsg = "単価②の入数を入力します。"
                        '//単価と入数
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu2).InputCustomMsg = "①の入数を入力します。"

                        '//原単価
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka3).InputCustomMsg = "単価③の原単価を入力します。"
                        '//売単価
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka3).InputCustomMsg = "単価③の売単価を入力します。"
                        '//入数
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu3).InputCustomMsg = "単価③の入数を入力します。"
                        '//単価と入数
                        Cls_PG_MCsInfo.Cls_DKind.Cls_TextBox(CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu3).InputCustomMsg = "②の入数を入力します。"

                        ' 30 slots, 0 to 29, one for each field listed below.
                        ReDim Int_CtrlSetMoveIndex(29)

                        ' The order is: number, RName, then sets ① to ⑤ as cost price, sale price,
                        ' quantity and price per quantity (slots 2 to 21), then tax kind through
                        ' last-write-day (slots 22 to 29).
                        Int_CtrlSetMoveIndex(0) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No
                        Int_CtrlSetMoveIndex(1) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_RName
                        '//単価①
                        Int_CtrlSetMoveIndex(2) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka1
                        Int_CtrlSetMoveIndex(3) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka1
                        Int_CtrlSetMoveIndex(4) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu1
                        Int_CtrlSetMoveIndex(5) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu1
                        '//単価②
                        Int_CtrlSetMoveIndex(6) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka2
                        Int_CtrlSetMoveIndex(7) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka2
                        Int_CtrlSetMoveIndex(8) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu2
                        Int_CtrlSetMoveIndex(9) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu2
                        '//単価③
                        Int_CtrlSetMoveIndex(10) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka3
                        Int_CtrlSetMoveIndex(11) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka3
                        Int_CtrlSetMoveIndex(12) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu3
                        Int_CtrlSetMoveIndex(13) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu3
                        '//単価④
                        Int_CtrlSetMoveIndex(14) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka4
                        Int_CtrlSetMoveIndex(15) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka4
                        Int_CtrlSetMoveIndex(16) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu4
                        Int_CtrlSetMoveIndex(17) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu4
                        '//単価⑤
                        Int_CtrlSetMoveIndex(18) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka5
                        Int_CtrlSetMoveIndex(19) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka5
                        Int_CtrlSetMoveIndex(20) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu5
                        Int_CtrlSetMoveIndex(21) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu5

                        Int_CtrlSetMoveIndex(22) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TaxKind
                        Int_CtrlSetMoveIndex(23) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui1ID
                        Int_CtrlSetMoveIndex(24) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui2ID
                        Int_CtrlSetMoveIndex(25) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui3ID
                        Int_CtrlSetMoveIndex(26) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Memo
                        Int_CtrlSetMoveIndex(27) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_UseKind
                        Int_CtrlSetMoveIndex(28) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_LinkDataID
                        Int_CtrlSetMoveIndex(29) = CYRIBEXSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_DataInputLastDay

                        ' Only this branch supplies a move order; the other branches leave the
                        ' move info's order as it already was.
                        Cls_PG_MCsInfo.Cls_DKind.Cls_CtrlMoveInfo.SetMoveIndex(Int_CtrlSetMoveIndex)

                    End If
                End If
                ' Runs on every path that gets this far; Cls_CtrlMoveInfo is never Nothing here
                ' because it is created above when missing.
                Cls_OneTableInfo.Cls_CtrlMoveInfo.SetSkipList()

            Catch ex As Exception
                ' The exception is kept in the local Cls_Error and the method returns normally.
                Cls_Error = ex

            End Try

        Finally
            ' The helper is disposed only if it was created; a failure before its creation leaves
            ' it Nothing.
            If Not (Cls_BufferInfo Is Nothing) Then
                Cls_BufferInfo.Dispose()
                ' Cleared after disposal so that the disposed helper is not kept referenced.
                Cls_BufferInfo = Nothing
            End If
        End Try

    End Sub

End Class
