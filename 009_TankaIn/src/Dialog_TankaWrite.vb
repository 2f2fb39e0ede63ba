' Event logic of a dialog that registers a unit price for a goods item, a customer or a customer
' group. The caller sets SourceStd, SourceID and TankaID before showing the dialog. Load lays out
' the key panel and controls, caches the goods' standard prices through SetStdTanka, shows
' "No：Name" for the source and passes the IDs to SetTankaDisp. On first activation a one-shot
' timer sets focus depending on whether a price ID was given. OK writes through WriteData and then
' either keeps the dialog open for another entry or closes it with DialogResult.OK; Cancel closes
' it with DialogResult.Cancel. Every event handler here swallows exceptions.
Imports NSDSystemTable

Partial Public Class Dialog_TankaWrite
	Inherits System.Windows.Forms.Form

#Region " 固有のコード "

#Region "ボタンイベント"
    ''' <summary>
    ''' 単価登録情報登録（保守プログラムのみ使用）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The work is kept in a separate Sub so this handler only catches and discards any
        ' exception. A failed save therefore leaves the dialog open and shows no error.
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Saves the entry, then asks whether to register more prices. Yes keeps the dialog open for
    ''' the next entry; No closes it with DialogResult.OK.
    ''' </summary>
    Private Sub OK_Button_Click_Sub()
        Try
            ' A False result from WriteData ends the click here, so the dialog stays open and the
            ' user can correct the input.
            If WriteData() = False Then Exit Sub

            '他の単価も書き換えます。
            Dim StrLocal_Msg As String = Nothing
            ' The prompt depends on both sides of the price. From a goods source, the style chosen
            ' in Cmb_SelectStd decides between "other customer group prices" and "other customer
            ' prices". From a customer or group source, the question is about other goods prices.
            ' Other combinations leave the text as Nothing.
            Select Case Me.IntCls_SourceStd
                Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                    Dim TmpInfo As SFrm_Tanka.NSD_PG_SELECT_STD_INFO = CType(Me.Cmb_SelectStd.SelectedItem, SFrm_Tanka.NSD_PG_SELECT_STD_INFO)
                    Select Case TmpInfo.Int_Style
                        Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                            StrLocal_Msg = "他の取引先グループ単価も登録しますか？"
                        Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                            StrLocal_Msg = "他の取引先単価も登録しますか？"
                    End Select
                Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer, NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                    StrLocal_Msg = "他の商品単価も登録しますか？"
            End Select
            ' Yes means "enter another", so focus goes back to an input control instead of
            ' closing. DialogResult stays unset, and the caller only sees OK once the user answers
            ' No.
            If NSDMsgBox(StrLocal_Msg, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                ' When there is at most one search key, the first search text box is the entry
                ' point. With several keys, NUD_DispData is focused instead. Cls_SearchTextBox(0)
                ' is assumed to exist in the first case.
                If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length <= 1 Then
                    Cls_SearchTextBox(0).SetTextBox.Focus()
                Else
                    NUD_DispData.Focus()
                End If
                Exit Sub
            End If


            ' Setting DialogResult before Close lets a ShowDialog caller tell a completed
            ' registration (OK) apart from Cancel.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Cancel does no write. Anything already saved by earlier OK clicks, when the user answered
    ''' Yes to continue, stays saved.
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    '単価登録情報を書き込んだ時の情報種類
    Public Property SourceStd() As NSDTbl_Tanka.NSD_TANKA_DATA_STYLE
        Set(ByVal Value As NSDTbl_Tanka.NSD_TANKA_DATA_STYLE)
            ' SourceStd says which kind of record SourceID points to. Load and the OK prompt both
            ' branch on this value.
            Me.IntCls_SourceStd = Value
        End Set
        Get
            Return (Me.IntCls_SourceStd)
        End Get
    End Property

    '書き込んだ時の単価情報ＩＤ
    '（商品・取引先・取引先グループＩＤ）
    Public Property SourceID() As Long
        Set(ByVal Value As Long)
            ' SourceID is read as a goods ID, customer ID or customer group ID depending on
            ' SourceStd. For a group, Load uses it directly as the group number and as the index
            ' into MyCustomerGroupInfo.
            Me.IntCls_SourceID = Value
        End Set
        Get
            Return (Me.IntCls_SourceID)
        End Get
    End Property

    '選択された単価データのID
    Public Property TankaID() As Long
        Set(ByVal Value As Long)
            ' A TankaID of 0 means no existing price record was selected. The timer then focuses
            ' the selection controls, and Load passes True as the last argument to SetTankaDisp.
            Me.IntCls_TankaID = Value
        End Set
        Get
            Return (Me.IntCls_TankaID)
        End Get
    End Property

    '呼び出し元のデータグリッドビューのリストビュー
    Public Property DataListView() As ListView
        Set(ByVal Value As ListView)
            ' This is only a stored reference to the caller's ListView; this file does not read
            ' it.
            Me.Cls_LvData = Value
        End Set
        Get
            Return (Me.Cls_LvData)
        End Get
    End Property

    '単価登録情報を書き込む事で情報が更新されているかを知る
    Public Property DataChange() As Boolean
        Set(ByVal Value As Boolean)
            ' DataChange is a flag the caller can read after the dialog closes. Nothing in this
            ' file assigns it.
            Me.BlnCls_DataChange = Value
        End Set
        Get
            Return (Me.BlnCls_DataChange)
        End Get
    End Property

    ''' <summary>
    ''' Activated fires every time the form regains focus. BlnCls_Start limits the focus timer to
    ''' the first activation, so switching windows later does not move the cursor.
    ''' </summary>
    Private Sub Dialog_TankaWrite_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If Me.BlnCls_Start = False Then
                Me.BlnCls_Start = True
                ' Focus is set from the timer, not here. Calling Focus during activation can be
                ' overridden while the form is still being shown.
                Me.Timer_SetFocus.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One-shot handler that puts the cursor on the first control the user needs.
    ''' </summary>
    Private Sub Timer_SetFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_SetFocus.Tick
        Try
            With CType(sender, Timer)
                ' The timer is disabled first so the focus logic runs exactly once.
                .Enabled = False
                '選択単価データが無ければ単価選択とする
                If Me.IntCls_TankaID = 0 Then
                    ' No price ID given: focus follows the style selected in Cmb_SelectStd.
                    ' Customer and goods styles go to the first search text box, and customer
                    ' group goes to Txt_GroupNo.
                    Dim TmpCmbItems As SFrm_Tanka.NSD_PG_SELECT_STD_INFO
                    If Me.Cmb_SelectStd.Items.Count > 0 Then
                        TmpCmbItems = CType(Me.Cmb_SelectStd.SelectedItem, SFrm_Tanka.NSD_PG_SELECT_STD_INFO)
                        Select Case TmpCmbItems.Int_Style
                            Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer, NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                Me.Cls_SearchTextBox(0).SetTextBox.Focus()
                            Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                                Me.Txt_GroupNo.Focus()
                        End Select
                    Else
                        ' With an empty combo there is no style to act on. The combo is focused
                        ' and dropped down, but only if it is enabled.
                        If Me.Cmb_SelectStd.Enabled = True Then
                            Me.Cmb_SelectStd.Focus()
                            Me.Cmb_SelectStd.DroppedDown = True
                        End If
                    End If
                    Exit Sub
                End If
                ' With an existing price ID the selection is already fixed, so editing starts at
                ' Chk_GenTanka when that box is enabled.
                If Me.Chk_GenTanka.Enabled = True Then
                    Me.Chk_GenTanka.Focus()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the whole dialog. Order matters: layout and scaling come first, then centering and
    ''' font correction, and only then the data reads that fill labels and price fields.
    ''' </summary>
    Private Sub Dialog_TankaWrite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The key-info object is created once per form instance and bound to this window's
            ' handle.
            If Me.Cls_KeyInfo Is Nothing Then
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If
            ' Five function keys are labelled. The list key and the ledger-registration key are
            ' then disabled, so only new, register and close stay usable in this dialog.
            With Me.Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = Me.P_KeyInfo
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, "新規")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, "登録")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg, "台帳登録")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, "閉じる")
                .SetKeyPanel()
                .KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
                .KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False
            End With

            ' Common initialisation runs before any field is filled. Cls_InpuCommon is created
            ' lazily in the same way as Cls_KeyInfo.
            Call Init_PGControl(CType(Me, System.Windows.Forms.Form))
            If Cls_InpuCommon Is Nothing Then
                Cls_InpuCommon = New NSDInputCommon()
            End If

            ' The main table is set to the price table before SetHelpList, SetOtherFormInfo and
            ' Init_Control run, presumably because they configure controls for that table.
            Me.IntCls_MainTableNo = TableNo.Tbl_Tanka
            Call Me.SetHelpList(True)   '一覧のデータ一覧設定
            Call SetOtherFormInfo(True) 'その他Ｆｏｒｍ情報設定
            Call Init_Control() 'コントロール初期化

            '現在、状態確認
            Using TmpStateCls As New NSDClass.NSD_ControlStateInfo
                ' GetInitState records the designed layout before SetStateStyle rescales it for
                ' the configured display size. NUD_DispData is excluded from resizing, and the
                ' resulting rate is stored in SngPub_DispSizeRate.
                TmpStateCls.GetInitState(CType(Me, Form)) 'この時点で解像度をチェックする
                TmpStateCls.AddNotSizeChangeCtrl(NUD_DispData)
                TmpStateCls.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize) '表示レイアウトの設定がされていれば、状態設定
                SngPub_DispSizeRate = TmpStateCls.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            ' Help labels are resized after scaling so their text fits the new dimensions.
            If Me.Cls_HelpLabelList IsNot Nothing Then
                Dim I As Int32
                Dim LblTmp As NSDLabel
                For I = 0 To Me.Cls_HelpLabelList.Count - 1
                    LblTmp = CType(Me.Cls_HelpLabelList.Item(I), NSDLabel)
                    LblTmp.AutoSizeRefresh()
                Next
            End If

            '項目名称表示テキストボックスの基本位置をリセット
            Call RestTextStdFont()

            '表示位置を中央（フォームが表示されていない）
            Using TmpCls As New NSDClass.NSD_WindowsStartPosition
                ' The form is centred while it is still hidden. ChangeDispFontSize then corrects
                ' positions for the font change, and the key panel is rebuilt against the final
                ' layout.
                TmpCls.SetPosition(CType(Me, Form), NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
            Call ChangeDispFontSize() 'フォント変更による位置補正を行う

            Call Me.Cls_KeyInfo.ReSetKeyPanel(Me.P_KeyInfo)

            ' Index 0 is selected before any data is read, so the timer tick later finds a
            ' SelectedItem to inspect.
            Me.Cmb_SelectStd.SelectedIndex = 0
            ' Set mode with goods ID 0: for a goods source this caches that item's standard prices
            ' in Cls_StdTanka. For a customer or group source it does nothing.
            Call SetStdTanka(True, Nothing, 0)

            Dim LngLocal_CustomerID As Long = 0                 '取引先ＩＤ
            Dim LngLocal_GoodsID As Long = 0                    '商品ＩＤ
            Dim ObjLocal_ReadData As Object = Nothing           '動作用取得データ
            Dim StrLocal_No As String = Nothing                 '商品Ｎｏ,取引先Ｎｏ
            Dim StrLocal_Name As String = Nothing               '商品名、取引先名
            Dim BlnLocal_DataStarte As Boolean = False          '基の単価データがあったか
            ' The flag passed to SetTankaDisp is True exactly when no price ID was supplied.
            If Me.IntCls_TankaID = 0 Then
                BlnLocal_DataStarte = True
            End If
            ' Each branch fills the label text and works out the customer/goods ID pair. The
            ' source ID fills one side and Int64Cls_CustomerGoodsID fills the other. Example: a
            ' goods source with SourceID 15 gives goods ID 15, with the customer taken from
            ' Int64Cls_CustomerGoodsID.
            Using TmpTableSearch As New NSD_TableSearch
                Select Case Me.IntCls_SourceStd
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        Call TmpTableSearch.ReadOneData(ObjLocal_ReadData, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, Me.IntCls_SourceID)
                        Dim TmpGoodsInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo = CType(ObjLocal_ReadData, NSDSystemTable.NSDTbl_GoodsCommonInfo)
                        StrLocal_No = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_No)
                        StrLocal_Name = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_RName)
                        TmpGoodsInfo = Nothing
                        LngLocal_GoodsID = Me.IntCls_SourceID
                        LngLocal_CustomerID = Me.Int64Cls_CustomerGoodsID
                        ' Only a goods source shows a tax rate at load time, because only then is
                        ' the goods item known.
                        Call SetTaxRitu(CInt(LngLocal_GoodsID))
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                        Call TmpTableSearch.ReadOneData(ObjLocal_ReadData, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, Me.IntCls_SourceID)
                        Dim TmpCustomInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo = CType(ObjLocal_ReadData, NSDSystemTable.NSDTbl_CustomerCommonInfo)
                        StrLocal_No = Mdl_LowLevelFunction.CloneStringValue(TmpCustomInfo.Str_No)
                        StrLocal_Name = Mdl_LowLevelFunction.CloneStringValue(TmpCustomInfo.Str_RName)
                        TmpCustomInfo = Nothing
                        LngLocal_CustomerID = Me.IntCls_SourceID
                        LngLocal_GoodsID = Me.Int64Cls_CustomerGoodsID
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                        ' A customer group has no record lookup here. Its number is the ID as
                        ' text, and its name comes from the in-memory group list indexed by that
                        ' ID.
                        StrLocal_No = Mdl_LowLevelFunction.CloneStringValue(CStr(IntCls_SourceID))
                        StrLocal_Name = Mdl_LowLevelFunction.CloneStringValue(ClsPub_Table.MyCustomerGroupInfo.Cls_Item(CInt(Me.IntCls_SourceID)).Str_Name)
                        LngLocal_CustomerID = Me.IntCls_SourceID
                        LngLocal_GoodsID = Me.Int64Cls_CustomerGoodsID
                End Select
                ' The label reads "No：Name", for example "A001：Name". A new NSDLabel wrapper
                ' resizes it to fit and is added to Cls_HelpLabelList so it is handled with the
                ' other help labels.
                Me.Lbl_SelectDataName.Text = StrLocal_No & "：" & StrLocal_Name
                Dim TmpSelectLabel As New NSDLabel(Me.Lbl_SelectDataName, 1, 2)
                TmpSelectLabel.AutoSizeWHChange = True
                TmpSelectLabel.AutoSizeRefresh()
                Me.Cls_HelpLabelList.Add(TmpSelectLabel)
            End Using

            ' Fills the price fields from the chosen record, or prepares a new entry when TankaID
            ' is 0.
            Call Me.SetTankaDisp(IntCls_TankaID, LngLocal_CustomerID, LngLocal_GoodsID, BlnLocal_DataStarte)
        Catch ex As Exception
            ' Any failure ends Load at that point. The form still opens, with whatever was
            ' initialised up to the failing step.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 単価データを設定、取得します。
    ''' </summary>
    ''' <param name="BlnVal_SetOrGet">設定、取得フラグ</param>
    ''' <param name="ObjRef_Data">参照単価データ</param>
    ''' <remarks></remarks>
    Private Sub SetStdTanka(ByVal BlnVal_SetOrGet As Boolean, ByRef ObjRef_Data As Object, ByVal IntVal_GoodsID As Int64)
        ' Dual-purpose routine. Passing True reads goods prices from the goods table; passing
        ' False copies the cached Cls_StdTanka into ObjRef_Data. IntVal_GoodsID picks which goods
        ' item to read and where the result goes.
        Const CstBln_Set As Boolean = True

        Try
            ' Get mode: if nothing was cached, ObjRef_Data is left untouched. Otherwise a new
            ' NSDTbl_Tanka is created when ObjRef_Data is Nothing, and the twenty price, quantity
            ' and tax-kind fields are copied as cloned strings so later edits do not share values
            ' with the cache.
            If BlnVal_SetOrGet = False Then
                If Me.Cls_StdTanka IsNot Nothing Then
                    If ObjRef_Data Is Nothing Then
                        ObjRef_Data = New NSDTbl_Tanka
                    End If
                    With CType(ObjRef_Data, NSDTbl_Tanka)
                        .Str_GenkaTanka1 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka1)
                        .Str_GenkaTanka2 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka2)
                        .Str_GenkaTanka3 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka3)
                        .Str_GenkaTanka4 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka4)
                        .Str_GenkaTanka5 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka5)
                        .Str_Tanka1 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Tanka1)
                        .Str_Irisuu1 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Irisuu1)
                        .Str_TankaIrisuu1 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_TankaIrisuu1)
                        .Str_Tanka2 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Tanka2)
                        .Str_Irisuu2 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Irisuu2)
                        .Str_TankaIrisuu2 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_TankaIrisuu2)
                        .Str_Tanka3 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Tanka3)
                        .Str_Irisuu3 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Irisuu3)
                        .Str_TankaIrisuu3 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_TankaIrisuu3)
                        .Str_Tanka4 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Tanka4)
                        .Str_Irisuu4 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Irisuu4)
                        .Str_TankaIrisuu4 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_TankaIrisuu4)
                        .Str_Tanka5 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Tanka5)
                        .Str_Irisuu5 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_Irisuu5)
                        .Str_TankaIrisuu5 = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_TankaIrisuu5)
                        .Str_TaxKind = Mdl_LowLevelFunction.CloneStringValue(Me.Cls_StdTanka.Str_TaxKind)
                    End With
                End If
                Exit Sub
            End If

            If BlnVal_SetOrGet = CstBln_Set Then
                Dim TmpTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                Dim ObjLocal_ReadData As Object = Nothing
                Dim BlnLocalFlg As Boolean = False
                ' Set mode reads goods data only for a goods source, or for a customer or group
                ' source when a specific goods ID is passed. With a customer source and goods ID 0
                ' it returns without doing anything.
                Select Case Me.IntCls_SourceStd
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        BlnLocalFlg = True
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup, NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                        If IntVal_GoodsID <> 0 Then
                            BlnLocalFlg = True
                        End If
                End Select
                If BlnLocalFlg = True Then
                    Dim TmpTargetTanka As NSDTbl_Tanka = Nothing
                    Dim LngLocal_TargetItemID As Long = IntVal_GoodsID

                    ' Goods ID 0 (reached only for a goods source) means "standard price of the
                    ' source item". Cls_StdTanka is replaced by a fresh object that receives the
                    ' data.
                    If LngLocal_TargetItemID = 0 Then
                        LngLocal_TargetItemID = Me.IntCls_SourceID
                        Me.Cls_StdTanka = New NSDTbl_Tanka
                        TmpTargetTanka = Me.Cls_StdTanka
                    Else
                        ' A non-zero goods ID returns the prices through ObjRef_Data, which is
                        ' always replaced with a new object. Cls_StdTanka is not changed. Example:
                        ' IntVal_GoodsID 42 fills a new ObjRef_Data from goods 42.
                        ObjRef_Data = New NSDSystemTable.NSDTbl_Tanka
                        TmpTargetTanka = CType(ObjRef_Data, NSDSystemTable.NSDTbl_Tanka)
                    End If
                    ' If the source ID is also 0 no read happens, and Cls_StdTanka stays as a new,
                    ' empty object.
                    If LngLocal_TargetItemID <> 0 Then
                        Using TmpTableSearch As New NSD_TableSearch
                            '参照データ取得
                            TmpTableNo = TableNo.Tbl_GoodsCommonInfo
                            Call TmpTableSearch.ReadOneData(ObjLocal_ReadData, TmpTableNo, LngLocal_TargetItemID)
                            Dim TmpGoodsInfo As NSDTbl_GoodsCommonInfo = CType(ObjLocal_ReadData, NSDTbl_GoodsCommonInfo)
                            TmpTargetTanka.Str_GenkaTanka1 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_GenkaTanka1)
                            TmpTargetTanka.Str_GenkaTanka2 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_GenkaTanka2)
                            TmpTargetTanka.Str_GenkaTanka3 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_GenkaTanka3)
                            TmpTargetTanka.Str_GenkaTanka4 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_GenkaTanka4)
                            TmpTargetTanka.Str_GenkaTanka5 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_GenkaTanka5)
                            TmpTargetTanka.Str_Tanka1 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Tanka1)
                            TmpTargetTanka.Str_Irisuu1 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Irisuu1)
                            TmpTargetTanka.Str_TankaIrisuu1 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_TankaIrisuu1)
                            TmpTargetTanka.Str_Tanka2 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Tanka2)
                            TmpTargetTanka.Str_Irisuu2 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Irisuu2)
                            TmpTargetTanka.Str_TankaIrisuu2 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_TankaIrisuu2)
                            TmpTargetTanka.Str_Tanka3 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Tanka3)
                            TmpTargetTanka.Str_Irisuu3 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Irisuu3)
                            TmpTargetTanka.Str_TankaIrisuu3 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_TankaIrisuu3)
                            TmpTargetTanka.Str_Tanka4 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Tanka4)
                            TmpTargetTanka.Str_Irisuu4 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Irisuu4)
                            TmpTargetTanka.Str_TankaIrisuu4 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_TankaIrisuu4)
                            TmpTargetTanka.Str_Tanka5 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Tanka5)
                            TmpTargetTanka.Str_Irisuu5 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_Irisuu5)
                            TmpTargetTanka.Str_TankaIrisuu5 = Mdl_LowLevelFunction.CloneStringValue(TmpGoodsInfo.Str_TankaIrisuu5)
                            ' The tax kind is always set to "1" and is not copied from the goods
                            ' record, unlike every other field.
                            TmpTargetTanka.Str_TaxKind = "1"
                            TmpGoodsInfo = Nothing
                        End Using
                    End If
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 商品の演算税率を得て、表示パネルに表示する。
    ''' </summary>
    ''' <param name="IntVal_GoodsID">Int32[In] 商品ＩＤ</param>
    ''' <remarks></remarks>
    Private Sub SetTaxRitu(ByVal IntVal_GoodsID As Int32)
        ' Shows the current tax rate for one goods item in Lbl_Tax_Ritu. If the item cannot be
        ' read, the label keeps its previous text.
        Try
            Dim ObjLocal_Data As Object = Nothing
            Using TmpSearch As New NSD_TableSearch()
                TmpSearch.ReadOneData(ObjLocal_Data, TableNo.Tbl_GoodsCommonInfo, IntVal_GoodsID)
            End Using

            If ObjLocal_Data IsNot Nothing Then

                'システムの情報から現在の税率を得る
                Dim TmpUr As New NSDUriageDenpyou()
                ' The tax table row is picked by GetTaxIndex for the current date and time, so the
                ' rate shown depends on the day the dialog opens.
                Dim IntLocal_NowRituIndex As Int32 = TmpUr.GetTaxIndex(Now)

                Dim SngLocal_Ritu As Single = 0.0F
                ' The tax kind string is converted to an integer. Kinds 0 and 11 map to Sng_Ritu1,
                ' 1 and 12 to Sng_Ritu2, and 2 and 13 to Sng_Ritu3. Any other value leaves the
                ' rate at 0 and shows "税率：0%".
                Select Case Mdl_LowLevelFunction.ConvertInt32(CType(ObjLocal_Data, NSDTbl_GoodsCommonInfo).Str_TaxKind)
                    Case 0
                        SngLocal_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntLocal_NowRituIndex).Sng_Ritu1
                    Case 1
                        SngLocal_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntLocal_NowRituIndex).Sng_Ritu2
                    Case 2
                        SngLocal_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntLocal_NowRituIndex).Sng_Ritu3
                    Case 11
                        SngLocal_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntLocal_NowRituIndex).Sng_Ritu1
                    Case 12
                        SngLocal_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntLocal_NowRituIndex).Sng_Ritu2
                    Case 13
                        SngLocal_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntLocal_NowRituIndex).Sng_Ritu3
                End Select

                ' Example: tax kind "12" with Sng_Ritu2 equal to 8 displays "税率：8%". CStr formats
                ' the Single using the current culture.
                Me.Lbl_Tax_Ritu.Text = "税率：" & CStr(SngLocal_Ritu) & "%"

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 項目名称表示のテキストボックスに基本のフォントを適用
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RestTextStdFont()
        ' Restores the base font on the main table's item text boxes and on the search text boxes,
        ' so Load can apply its own scaling on top of it.
        Try

            With Me.Cls_MainTableCtrlInfo
                If .Cls_TextBox IsNot Nothing Then
                    Dim I As Int32
                    For I = 0 To .Cls_TextBox.Length - 1
                        .Cls_TextBox(I).ResetStdFont()
                    Next
                End If
            End With
            ' The search box array is checked separately because it can be Nothing even when the
            ' main table text boxes exist.
            If Me.Cls_SearchTextBox IsNot Nothing Then
                Dim J As Int32
                For J = 0 To Cls_SearchTextBox.Length - 1
                    Cls_SearchTextBox(J).ResetStdFont()
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region



End Class
