''' <summary>
''' Footer panel whose fields are addressed by SyneLinIndex. The enum order is also the order
''' GetUsedTextIndex walks when choosing a field to focus.
''' </summary>
Public Class NSDD_Footer_TypeE
    ''' <summary>Ctrl_Label Index</summary>
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Members without explicit values count up from this 0, so each field's number is its
        ''' position in the list: Txt_Day01 is 5, Txt_SeikyuDay is 6 and Txt_DataInputLastDay is 32.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_SeikyuDay
        Txt_TokuisakiName
        Txt_NouhinArea
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_SeikyuMonth
        Txt_OderName
        Txt_OderNo
        Txt_NouhinKbn
        Txt_OderShopCode
        Txt_OderShopName
        Txt_CD
        Txt_Tekiyo
        Txt_TotalSuu
        Txt_TotalKin
        Txt_JuryoukakuninCode
        Txt_JuryoukakuninName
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
        ''' MaxIndex and the Kind_Txt_NouDay alias below reuse existing values (32 and 6). They add
        ''' no new slots, so a search from 0 to MaxIndex visits 33 distinct fields.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay
        ' フォームで使われる項目名
        Kind_Txt_NouDay = Txt_SeikyuDay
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
            ' The getter returns Nothing for every index, so any caller has to test the result
            ' before using it.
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
            ' There are no Case branches, so every index falls through to the Return Nothing
            ' below.
            Select Case IntVal_Index
            End Select
            Return Nothing
        End Get
        Set(ByVal Value As ComboBox)
            ' The setter matches no index in the same way, so an assigned ComboBox is not stored.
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
            ' Nothing is returned whatever the button kind and index are.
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

        ' The default of 0 is also the index of the first field, so a caller cannot tell "first
        ' field usable" from "no field found".
        Dim IntVal_FocusedIndex As SyneLinIndex = 0

        Try
            IntVal_Start = 0
            ' The scan runs forward over 0..MaxIndex by default. First_Last and any direction
            ' without its own Case keep this range.
            IntVal_End = SyneLinIndex.MaxIndex
            IntVal_Advance = 1

            Select Case IntVal_Direction
                Case RalmeLia.CYRIBEXDirectionIndex.First_Last

                Case RalmeLia.CYRIBEXDirectionIndex.Last_First
                    ' Last_First reverses the range, for example 32 down to 0 in this enum, with a
                    ' step of -1.
                    IntVal_Start = SyneLinIndex.MaxIndex
                    IntVal_End = 0
                    IntVal_Advance = -1

                Case Else
            End Select

            ' With a negative Step the For counts down, and both bounds are inclusive in either
            ' direction.
            For IntVal_LoopIndex = IntVal_Start To IntVal_End Step IntVal_Advance
                ' The Integer counter is passed where a SyneLinIndex is expected, which relies on
                ' implicit conversion to the enum.
                ObjVal_CTRL = Me.Ctrl_Txt(IntVal_LoopIndex)
                If ObjVal_CTRL.Enabled Then
                    ' The first Enabled box in scan order wins, and Exit For stops the scan so
                    ' later fields are not checked.
                    IntVal_FocusedIndex = IntVal_LoopIndex
                    Exit For
                End If
                ObjVal_CTRL = Nothing
            Next

        Catch ex As Exception

        End Try

        ' This assignment comes after the Try, so a result is returned even when the scan ends in
        ' the Catch. In that case the result is 0 unless a match was already stored.
        GetUsedTextIndex = IntVal_FocusedIndex
    End Function

    ''' <summary>
    ''' Each event uses the EventHandler signature, so handlers receive a sender and an EventArgs.
    ''' </summary>
    Public Event Control_Help_ButtonClick As System.EventHandler
    Public Event Control_DayHelp_ButtonClick As System.EventHandler
    Public Event Control_Write_ButtonClick As System.EventHandler

    ''' <summary>
    ''' As an enum-typed field it holds 0 (Txt_JisyaDenpyouNo) until something assigns it.
    ''' </summary>
    Private IntCls_Btn_Click_Index As SyneLinIndex

    ''' <summary>
    ''' Buttonコントロール クリックイベントプロシージャ
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Btn_Click has the EventHandler shape, so it can be attached to a button with AddHandler.
        ' Any exception inside is caught here and goes no further.
        Try

        Catch ex As Exception

        End Try
    End Sub

End Class
