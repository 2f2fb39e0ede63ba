''' <summary>
''' Footer panel whose fields are addressed by SyneLinIndex. The enum order is also the order
''' GetUsedTextIndex walks when it looks for a field to focus.
''' </summary>
Public Class NSDD_Footer_TypeC
    ''' <summary>Ctrl_Label Index</summary>
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Values run consecutively from 0 with no gaps, so an Integer loop from 0 to MaxIndex
        ''' visits every field exactly once. Here that is 0 to 24, 25 fields.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0
        ''' <summary>
        ''' Each name takes the previous value plus one, so Txt_CustomerLinkNo is 1 and
        ''' Txt_SeikyuDay is 6. Inserting a name here shifts every later value. MaxIndex is tied to
        ''' Txt_DataInputLastDay by name, so it moves along with it.
        ''' </summary>
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_SeikyuDay
        Txt_TokuisakiName
        Txt_TorihikisakiName
        Txt_BunruiCodeA
        Txt_BunruiCodeB
        Txt_Tekiyo
        Txt_TotalSuu
        Txt_TotalGenka
        Txt_TotalBaika
        ''' <summary>
        ''' The three Genka tax fields are 15 to 17 and the three Baika tax fields are 18 to 20.
        ''' Each of the six has both a TextBox case and a Label case in the accessors below.
        ''' </summary>
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint
        Txt_DenpyouWriteStyle
        Txt_MeisaiID

        ''' <summary>
        ''' This is value 24, the highest field. A forward scan checks it last and a backward scan
        ''' checks it first.
        ''' </summary>
        Txt_DataInputLastDay

        ''' <summary>
        ''' MaxIndex is an alias of the last field, not a field of its own. A field added after
        ''' Txt_DataInputLastDay must move MaxIndex too, or both scan directions will never reach
        ''' it.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay
        ' フォームで使われる項目名
        HS_TxtValuteCd = Txt_Tekiyo
        ''' <summary>
        ''' Each HS_ name shares its value with a Txt_ field, so it selects the same control in
        ''' every Select Case. For example, HS_TxtHinCnt is 12, the same as Txt_TotalSuu, and
        ''' Ctrl_Txt(HS_TxtHinCnt) returns Txt_TotalSuu.
        ''' </summary>
        HS_TxtHinCnt = Txt_TotalSuu
        HS_TxtGenkaKin = Txt_TotalGenka
        HS_TxtBaikaKin = Txt_TotalBaika
        HS_txtNouhinDay = Txt_SeikyuDay
        HS_TxtGenkaKin1LineNo = Txt_TaxGenkaKin1
        HS_TxtGenkaKin2LineNo = Txt_TaxGenkaKin2
        HS_TxtGenkaKin3LineNo = Txt_TaxGenkaKin3
        HS_TxtBaikaKin1LineNo = Txt_TaxBaikaKin1
        HS_TxtBaikaKin2LineNo = Txt_TaxBaikaKin2
        HS_TxtBaikaKin3LineNo = Txt_TaxBaikaKin3
        HS_TxtC20 = Txt_DenpyouPrint
        HS_TxtW20 = Txt_DenpyouWriteStyle
        HS_TxtW30 = Txt_MeisaiID
        HS_TxtW40 = Txt_DataInputLastDay
        ''' <summary>
        ''' At -1, Non lies outside 0 to MaxIndex, so GetUsedTextIndex never visits it. It also
        ''' matches no case in any accessor, so getters return Nothing for it and setters ignore the
        ''' value.
        ''' </summary>
        Non = -1
    End Enum

    ''' <summary>
    ''' Enabledプロパティを変更します
    ''' </summary>
    ''' <value>[In ] Boolean : _lt_</value>
    Public WriteOnly Property Set_Enabled() As Boolean
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Ctrl_Labelのインスタンス返却
    ''' </summary>
    ''' <param name="IntVal_Index">[In ] SyneLinIndex : コントロールINDEX</param>
    ''' <value>RalmeLia(Form)を設定し、インスタンスを取得する。</value>
    ''' <returns>[Out] Label : Ctrl_Label</returns>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            ' Ctrl_Label is the default property, so panel(index) reads the label for that field.
            Dim Ctrls As Label = Nothing
            ' Only 15 of the 25 fields have a label: Txt_SeikyuDay plus the run from Txt_Tekiyo to
            ' Txt_DataInputLastDay. Fields 0 to 10 other than Txt_SeikyuDay match no case.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_Tekiyo
                    Ctrls = Lbl_Tekiyo
                Case SyneLinIndex.Txt_TotalSuu
                    Ctrls = Lbl_TotalSuu
                Case SyneLinIndex.Txt_TotalGenka
                    Ctrls = Lbl_TotalGenka
                Case SyneLinIndex.Txt_TotalBaika
                    Ctrls = Lbl_TotalBaika
                Case SyneLinIndex.Txt_SeikyuDay
                    Ctrls = Lbl_SeikyuDay
                Case SyneLinIndex.Txt_TaxGenkaKin1
                    Ctrls = Lbl_TaxGenkaKin1
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    Ctrls = Lbl_TaxGenkaKin2
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    Ctrls = Lbl_TaxGenkaKin3
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    Ctrls = Lbl_TaxBaikaKin1
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    Ctrls = Lbl_TaxBaikaKin2
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    Ctrls = Lbl_TaxBaikaKin3
                Case SyneLinIndex.Txt_DenpyouPrint
                    Ctrls = Lbl_DenpyouPrint
                Case SyneLinIndex.Txt_DenpyouWriteStyle
                    Ctrls = Lbl_DenpyouWriteStyle
                Case SyneLinIndex.Txt_MeisaiID
                    Ctrls = Lbl_MeisaiID
                Case SyneLinIndex.Txt_DataInputLastDay
                    Ctrls = Lbl_DataInputLastDay
            End Select
            ' Ctrls is still Nothing when no case matched, so callers must check the result before
            ' using it. For example, panel(Txt_CustomerName) returns Nothing.
            Return Ctrls
        End Get
        Set(ByVal Value As Label)
            ' The setter has the same cases as the getter. Assigning through an index that has no
            ' label changes no field and the value is dropped.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_Tekiyo
                    Lbl_Tekiyo = value
                Case SyneLinIndex.Txt_TotalSuu
                    Lbl_TotalSuu = value
                Case SyneLinIndex.Txt_TotalGenka
                    Lbl_TotalGenka = value
                Case SyneLinIndex.Txt_TotalBaika
                    Lbl_TotalBaika = value
                Case SyneLinIndex.Txt_SeikyuDay
                    Lbl_SeikyuDay = value
                Case SyneLinIndex.Txt_TaxGenkaKin1
                    Lbl_TaxGenkaKin1 = value
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    Lbl_TaxGenkaKin2 = value
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    Lbl_TaxGenkaKin3 = value
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    Lbl_TaxBaikaKin1 = value
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    Lbl_TaxBaikaKin2 = value
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    Lbl_TaxBaikaKin3 = value
                Case SyneLinIndex.Txt_DenpyouPrint
                    Lbl_DenpyouPrint = value
                Case SyneLinIndex.Txt_DenpyouWriteStyle
                    Lbl_DenpyouWriteStyle = value
                Case SyneLinIndex.Txt_MeisaiID
                    Lbl_MeisaiID = value
                Case SyneLinIndex.Txt_DataInputLastDay
                    Lbl_DataInputLastDay = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Ctrl_Txtのインスタンスを取得します
    ''' </summary>
    ''' <param name="IntVal_Index">[In ] SyneLinIndex : コントロールINDEX</param>
    ''' <value>RalmeLia(Form)を設定し、インスタンスを取得する。</value>
    ''' <returns>[Out] TextBox : Ctrl_Txt</returns>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Dim Ctrls As TextBox = Nothing
            ' Every field from 0 to 24 has a case here, and GetUsedTextIndex relies on that to get
            ' a TextBox for each loop value. Non or any out-of-range number leaves Ctrls as
            ' Nothing.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_JisyaDenpyouNo
                    Ctrls = Txt_JisyaDenpyouNo
                Case SyneLinIndex.Txt_CustomerLinkNo
                    Ctrls = Txt_CustomerLinkNo
                Case SyneLinIndex.Txt_CustomerName
                    Ctrls = Txt_CustomerName
                Case SyneLinIndex.Txt_DenpyouSubKind
                    Ctrls = Txt_DenpyouSubKind
                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Ctrls = Txt_AitesakiDenpyouNo
                Case SyneLinIndex.Txt_Day01
                    Ctrls = Txt_Day01
                Case SyneLinIndex.Txt_SeikyuDay
                    Ctrls = Txt_SeikyuDay
                Case SyneLinIndex.Txt_TokuisakiName
                    Ctrls = Txt_TokuisakiName
                Case SyneLinIndex.Txt_TorihikisakiName
                    Ctrls = Txt_TorihikisakiName
                Case SyneLinIndex.Txt_BunruiCodeA
                    Ctrls = Txt_BunruiCodeA
                Case SyneLinIndex.Txt_BunruiCodeB
                    Ctrls = Txt_BunruiCodeB
                Case SyneLinIndex.Txt_Tekiyo
                    Ctrls = Txt_Tekiyo
                Case SyneLinIndex.Txt_TotalSuu
                    Ctrls = Txt_TotalSuu
                Case SyneLinIndex.Txt_TotalGenka
                    Ctrls = Txt_TotalGenka
                Case SyneLinIndex.Txt_TotalBaika
                    Ctrls = Txt_TotalBaika
                Case SyneLinIndex.Txt_TaxGenkaKin1
                    Ctrls = Txt_TaxGenkaKin1
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    Ctrls = Txt_TaxGenkaKin2
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    Ctrls = Txt_TaxGenkaKin3
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    Ctrls = Txt_TaxBaikaKin1
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    Ctrls = Txt_TaxBaikaKin2
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    Ctrls = Txt_TaxBaikaKin3
                Case SyneLinIndex.Txt_DenpyouPrint
                    Ctrls = Txt_DenpyouPrint
                Case SyneLinIndex.Txt_DenpyouWriteStyle
                    Ctrls = Txt_DenpyouWriteStyle
                Case SyneLinIndex.Txt_MeisaiID
                    Ctrls = Txt_MeisaiID
                Case SyneLinIndex.Txt_DataInputLastDay
                    Ctrls = Txt_DataInputLastDay
            End Select
            Return Ctrls
        End Get
        Set(ByVal Value As TextBox)
            ' Assigning replaces the field reference itself. Afterwards, reads through Ctrl_Txt
            ' and direct uses of the field both see the new TextBox.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_JisyaDenpyouNo
                    Txt_JisyaDenpyouNo = value
                Case SyneLinIndex.Txt_CustomerLinkNo
                    Txt_CustomerLinkNo = value
                Case SyneLinIndex.Txt_CustomerName
                    Txt_CustomerName = value
                Case SyneLinIndex.Txt_DenpyouSubKind
                    Txt_DenpyouSubKind = value
                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Txt_AitesakiDenpyouNo = value
                Case SyneLinIndex.Txt_Day01
                    Txt_Day01 = value
                Case SyneLinIndex.Txt_SeikyuDay
                    Txt_SeikyuDay = value
                Case SyneLinIndex.Txt_TokuisakiName
                    Txt_TokuisakiName = value
                Case SyneLinIndex.Txt_TorihikisakiName
                    Txt_TorihikisakiName = value
                Case SyneLinIndex.Txt_BunruiCodeA
                    Txt_BunruiCodeA = value
                Case SyneLinIndex.Txt_BunruiCodeB
                    Txt_BunruiCodeB = value
                Case SyneLinIndex.Txt_Tekiyo
                    Txt_Tekiyo = value
                Case SyneLinIndex.Txt_TotalSuu
                    Txt_TotalSuu = value
                Case SyneLinIndex.Txt_TotalGenka
                    Txt_TotalGenka = value
                Case SyneLinIndex.Txt_TotalBaika
                    Txt_TotalBaika = value
                Case SyneLinIndex.Txt_TaxGenkaKin1
                    Txt_TaxGenkaKin1 = value
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    Txt_TaxGenkaKin2 = value
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    Txt_TaxGenkaKin3 = value
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    Txt_TaxBaikaKin1 = value
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    Txt_TaxBaikaKin2 = value
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    Txt_TaxBaikaKin3 = value
                Case SyneLinIndex.Txt_DenpyouPrint
                    Txt_DenpyouPrint = value
                Case SyneLinIndex.Txt_DenpyouWriteStyle
                    Txt_DenpyouWriteStyle = value
                Case SyneLinIndex.Txt_MeisaiID
                    Txt_MeisaiID = value
                Case SyneLinIndex.Txt_DataInputLastDay
                    Txt_DataInputLastDay = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Ctrl_Cmbのインスタンスを取得します
    ''' </summary>
    ''' <param name="IntVal_Index">[In ] SyneLinIndex : コントロールINDEX</param>
    ''' <value>RalmeLia(Form)を設定し、インスタンスを取得する。</value>
    ''' <returns>[Out] ComboBox : Ctrl_Cmb</returns>
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Select Case IntVal_Index
            End Select
            Return Nothing
        End Get
        Set(ByVal Value As ComboBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Ctrl_Buttonのインスタンスを取得します
    ''' </summary>
    ''' <param name="IntVal_Index">[In ] SyneLinIndex : コントロールINDEX</param>
    ''' <value>RalmeLia(Form)を設定し、インスタンスを取得する。</value>
    ''' <returns>[Out] Button : Ctrl_Button</returns>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As RalmeLia.CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            ' Buttons are looked up by two keys, a button kind and a field index, and both must
            ' match for a result.
            Dim Ctrls As Button = Nothing
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        ' Only the pair Button_DayHelp and Txt_SeikyuDay resolves to a button. Any
                        ' other kind, or any other field under Button_DayHelp, returns Nothing.
                        Case SyneLinIndex.Txt_SeikyuDay : Ctrls = Btn_DayHelp_SeikyuDay
                    End Select
            End Select
            Return Ctrls
        End Get
        Set(ByVal Value As Button)
            ' The setter accepts the same single pair. For every other combination the assigned
            ' button is discarded.
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_SeikyuDay : Btn_DayHelp_SeikyuDay = value
                    End Select
            End Select
        End Set
    End Property

    ''' <summary>
    ''' カーソルを移動するTextBoxのインデックスを返します。
    '''  指定された方向で、最初に使用可能なTextBoxのインデックスを返します。
    ''' </summary>
    ''' <param name="IntVal_Direction">[In ] CYRIBEXDirectionIndex : 移動方向</param>
    ''' <returns>[Out] SyneLinIndex : 使用可能なTextBoxのインデックス(使用可能なTextBoxがない場合は0)</returns>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As RalmeLia.CYRIBEXDirectionIndex) As SyneLinIndex
        Dim IntVal_Start As Integer
        Dim IntVal_End As Integer
        Dim IntVal_Advance As Integer
        Dim ObjVal_CTRL As TextBox
        Dim IntVal_LoopIndex As Integer

        ' 0 is the result both when no TextBox is enabled and when the scan stops on an exception.
        ' Callers cannot tell either case from field 0 being enabled.
        Dim IntVal_FocusedIndex As SyneLinIndex = 0

        ' Any exception raised while scanning is swallowed, and the function returns whatever
        ' index was found before it.
        Try
            ' These defaults describe the forward scan, from 0 up to 24 in steps of 1. The Select
            ' below overrides them only in the backward case.
            IntVal_Start = 0
            IntVal_End = SyneLinIndex.MaxIndex
            IntVal_Advance = 1

            Select Case IntVal_Direction
                ' First_Last keeps the defaults unchanged, so its scan is the same as the one an
                ' unrecognised direction gets.
                Case RalmeLia.CYRIBEXDirectionIndex.First_Last

                ' Start, End and Advance are always set together, so the loop runs 24 down to 0
                ' rather than not at all.
                Case RalmeLia.CYRIBEXDirectionIndex.Last_First
                    IntVal_Start = SyneLinIndex.MaxIndex
                    IntVal_End = 0
                    IntVal_Advance = -1

                ' Any other direction value falls back to the forward scan set before the Select.
                Case Else
            End Select

            ' Both ends are inclusive, so field 0 and MaxIndex are both checked.
            For IntVal_LoopIndex = IntVal_Start To IntVal_End Step IntVal_Advance
                ' The Integer counter is converted to SyneLinIndex for the call. Ctrl_Txt has a
                ' case for each value from 0 to 24, so a Nothing here can only come from a field
                ' holding no TextBox. Reading Enabled on it then throws into the Catch below.
                ObjVal_CTRL = Me.Ctrl_Txt(IntVal_LoopIndex)
                ' The first enabled field in scan order wins. Disabled fields are skipped without
                ' other checks.
                If ObjVal_CTRL.Enabled Then
                    ' Forward example: with field 0 disabled and field 1 enabled, the loop checks
                    ' 0, then 1, and returns Txt_CustomerLinkNo (1). Backward example: with 24 and
                    ' 23 disabled and 22 enabled, it returns Txt_DenpyouWriteStyle (22).
                    IntVal_FocusedIndex = IntVal_LoopIndex
                    ' Exit For leaves the loop at once, so no later field can overwrite the index
                    ' already chosen.
                    Exit For
                End If
                ' This clears the local reference before the next pass. It is only reached for a
                ' disabled field, because an enabled one has already left the loop.
                ObjVal_CTRL = Nothing
            Next

        Catch ex As Exception

        End Try

        ' Assigning to the function name sets the return value. This line runs after the Try block
        ' whether or not an exception was caught, so the function always returns normally.
        GetUsedTextIndex = IntVal_FocusedIndex
    End Function

    ''' <summary>
    ''' These three click notifications a host can subscribe to all use the plain EventHandler
    ''' signature. Handlers therefore receive a sender and an EventArgs with no field index.
    ''' </summary>
    Public Event Control_Help_ButtonClick As System.EventHandler
    Public Event Control_DayHelp_ButtonClick As System.EventHandler
    Public Event Control_Write_ButtonClick As System.EventHandler

    ''' <summary>
    ''' As a SyneLinIndex field, it starts at 0, which is Txt_JisyaDenpyouNo and not Non, until
    ''' something assigns it.
    ''' </summary>
    Private IntCls_Btn_Click_Index As SyneLinIndex

    ''' <summary>
    ''' Buttonコントロール クリックイベントプロシージャ
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

        Catch ex As Exception

        End Try
    End Sub

End Class
