''' <summary>
''' Header panel whose fields are addressed by SyneLinIndex. The enum order is the order
''' GetUsedTextIndex searches for the first usable field.
''' </summary>
Public Class NSDD_Head_Gyousai

    ''' <summary>Ctrl_Label Index</summary>
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Implicit numbering gives each field its position, for example Txt_Day02 = 6,
        ''' Txt_SeikyuDay = 7 and Txt_DataInputLastDay = 38. Inserting a member shifts every value
        ''' after it.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_Day02

        Txt_SeikyuDay

        Txt_TCode1
        Txt_TokuisakiName
        Txt_TCode2
        Txt_TokuisakiName2
        Txt_OtodokesakiCode
        Txt_OtodokesakiName
        Txt_OtodokesakiAddress
        Txt_TorihikisakiName

        Txt_DenpyouKindName

        Txt_TorihikisakiKbun

        Txt_OderNo

        Txt_BunruiCode
        Txt_DenpyouKbn
        Txt_TorihikisakiCode
        Txt_JitunouhinDay
        Txt_MeisaiBikou


        Txt_Tekiyo

        Txt_TotalCaseSuu
        Txt_TotalSuu
        Txt_TotalNouhinSuu
        Txt_TotalKin

        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint
        Txt_DenpyouWriteStyle
        Txt_MeisaiID

        Txt_DataInputLastDay

        ''' <summary>
        ''' MaxIndex equals the last field (38), so forward and backward searches cover 39 fields
        ''' without visiting the alias twice.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay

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
            ' Every index yields Nothing here, so callers must check for Nothing before touching
            ' the label.
            Return Nothing
        End Get
        Set(ByVal Value As Label)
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
            Return Nothing
        End Get
        Set(ByVal Value As TextBox)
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
            ' An empty Select matches nothing, so control always reaches Return Nothing.
            Select Case IntVal_Index
            End Select
            Return Nothing
        End Get
        Set(ByVal Value As ComboBox)
            ' No index is matched, so the assigned value is dropped.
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
            ' The result is Nothing for any combination of button kind and field index.
            Return Nothing
        End Get
        Set(ByVal Value As Button)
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

        ' This index starts at 0, which means a first-field hit and a no-hit case return the same
        ' value.
        Dim IntVal_FocusedIndex As SyneLinIndex = 0

        Try
            IntVal_Start = 0
            ' The forward range 0..38 is the default. It applies to First_Last and to any
            ' direction not listed below.
            IntVal_End = SyneLinIndex.MaxIndex
            IntVal_Advance = 1

            Select Case IntVal_Direction
                Case RalmeLia.CYRIBEXDirectionIndex.First_Last

                Case RalmeLia.CYRIBEXDirectionIndex.Last_First
                    ' For Last_First the bounds swap and the step becomes -1, so the scan goes
                    ' from 38 down to 0.
                    IntVal_Start = SyneLinIndex.MaxIndex
                    IntVal_End = 0
                    IntVal_Advance = -1

                Case Else
            End Select

            ' The loop variable is Integer, and Step is read once at loop start, so the direction
            ' is fixed before the first iteration.
            For IntVal_LoopIndex = IntVal_Start To IntVal_End Step IntVal_Advance
                ' The Integer counter converts implicitly to SyneLinIndex when passed to Ctrl_Txt.
                ObjVal_CTRL = Me.Ctrl_Txt(IntVal_LoopIndex)
                If ObjVal_CTRL.Enabled Then
                    ' Only the first Enabled box found in the chosen direction is recorded before
                    ' the loop exits.
                    IntVal_FocusedIndex = IntVal_LoopIndex
                    Exit For
                End If
                ObjVal_CTRL = Nothing
            Next

        Catch ex As Exception

        End Try

        ' The return value is set outside the Try, so a failure during the scan still returns 0 or
        ' the index already found.
        GetUsedTextIndex = IntVal_FocusedIndex
    End Function

    ''' <summary>
    ''' These events follow the EventHandler pattern, so a subscriber's handler takes a sender and
    ''' an EventArgs.
    ''' </summary>
    Public Event Control_Help_ButtonClick As System.EventHandler
    Public Event Control_DayHelp_ButtonClick As System.EventHandler
    Public Event Control_Write_ButtonClick As System.EventHandler

    ''' <summary>
    ''' This field defaults to 0, the Txt_JisyaDenpyouNo slot, until assigned.
    ''' </summary>
    Private IntCls_Btn_Click_Index As SyneLinIndex

    ''' <summary>
    ''' Buttonコントロール クリックイベントプロシージャ
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The sender/EventArgs signature lets this Sub be wired to a button's Click with
        ' AddHandler. The Try keeps exceptions from leaving the handler.
        Try

        Catch ex As Exception

        End Try
    End Sub

End Class
