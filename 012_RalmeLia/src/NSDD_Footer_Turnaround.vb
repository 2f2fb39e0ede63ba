''' <summary>
''' Footer of the slip entry screen. The shared SyneLinIndex lists every box of the screen, but
''' this class maps only the indexes of the boxes it holds, and the rest resolve to Nothing.
''' </summary>
Public Class NSDD_Footer_Turnaround
    Inherits System.Windows.Forms.UserControl

#Region "コントロール定義"

    'コントロールの格納ディレクトリー
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Members have no explicit values, so they count up from 0 in declaration order, and the
        ''' trailing comments give one-based positions: Txt_JisyaDenpyouNo is 0, Txt_Bin is 18,
        ''' Txt_Field_A is 26 and Txt_DataInputLastDay is 47.
        ''' </summary>
        Txt_JisyaDenpyouNo              '1
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_Day02
        Txt_SeikyuDay
        Txt_SyaName
        Txt_ShopCode
        Txt_ShopName
        Txt_BunruiCode
        Txt_DenpyoKbn
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_JituNouhinDay
        Txt_TeiseiAri
        Txt_TeiseiNothing
        Txt_Bin                         '19
        Txt_TotalSuu
        Txt_TotalCaseSuu
        Txt_TotalGenka
        Txt_TotalSellPrice
        Txt_TotalTeiseiSuu
        Txt_TotalTeiseiGenka
        Txt_TotalTeiseiSellPrice
        Txt_Field_A                     '27
        Txt_Field_B
        Txt_Field_C
        Txt_Field_D
        Txt_Field_E
        Txt_Field_F
        Txt_Field_G
        Txt_Field_K
        Txt_Field_H
        Txt_Field_I
        Txt_Field_J
        Txt_Field_L                     '38
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay            '48
        ''' <summary>
        ''' Ctrl_Txt maps no box to this member, so a scan in GetUsedTextIndex always passes over
        ''' it.
        ''' </summary>
        Txt_Teisei                      'dummy
        ''' <summary>
        ''' MaxIndex is an alias of Txt_Teisei, value 48, not a new member, and it marks the
        ''' inclusive upper bound that GetUsedTextIndex loops to.
        ''' </summary>
        MaxIndex = Txt_Teisei
        ' フォームで使われる項目名
        Index_FooterItem31 = Txt_Field_F
        ''' <summary>
        ''' Each alias takes the value of the member it names, so the number in a FooterItem name
        ''' equals that value: Txt_Field_F is 31, Txt_Field_G is 32 and Txt_DataInputLastDay is 47.
        ''' Because aliases add no new values, MaxIndex stays the highest value in the enum.
        ''' </summary>
        Index_FooterItem32 = Txt_Field_G
        Index_FooterItem33 = Txt_Field_K
        Index_FooterItem34 = Txt_Field_H
        Index_FooterItem35 = Txt_Field_I
        Index_FooterItem36 = Txt_Field_J
        Index_FooterItem37 = Txt_Field_L
        Index_FooterItem44 = Txt_DenpyouPrint
        Index_FooterItem45 = Txt_DenpyouWriteStyle
        Index_FooterItem46 = Txt_MeisaiID
        Index_FooterItem47 = Txt_DataInputLastDay
        Index_SeikyuDay = Txt_SeikyuDay
        Index_TaxBaikaKin1 = Txt_TaxBaikaKin1
        Index_TaxBaikaKin2 = Txt_TaxBaikaKin2
        Index_TaxBaikaKin3 = Txt_TaxBaikaKin3
        Index_TaxGenkaKin1 = Txt_TaxGenkaKin1
        Index_TaxGenkaKin2 = Txt_TaxGenkaKin2
        Index_TaxGenkaKin3 = Txt_TaxGenkaKin3
        Index_TotalBaikaKin = Txt_TotalSellPrice
        Index_TotalCase = Txt_TotalCaseSuu
        Index_TotalGenkaKin = Txt_TotalGenka
        Index_TotalSuu = Txt_TotalSuu
        Index_TotalTeiseiBaikaKin = Txt_TotalTeiseiSellPrice
        Index_TotalTeiseiGenkaKin = Txt_TotalTeiseiGenka
        Index_TotalTeiseiSuu = Txt_TotalTeiseiSuu
    End Enum

#End Region

#Region "プロパティー"

    ''' <summary>
    ''' カーソル位置
    ''' </summary>
    Private IntCls_Btn_Click_Index As SyneLinIndex

    ''' <summary>
    ''' Indexを設定／取得
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Label
        Get
            ' This is the default property, so footer(index) returns a caption label. Any index
            ' not listed below leaves LblRtn as Nothing, which is the case for every box from
            ' Txt_JisyaDenpyouNo to Txt_Bin except Txt_SeikyuDay.
            Dim LblRtn As Windows.Forms.Label = Nothing
            Select Case IntVal_Index
                ' The four total boxes share one label and the three correction totals share
                ' another, so these indexes return the same object.
                Case SyneLinIndex.Txt_TotalSuu, SyneLinIndex.Txt_TotalCaseSuu, SyneLinIndex.Txt_TotalGenka, SyneLinIndex.Txt_TotalSellPrice
                    LblRtn = Lbl_Total
                Case SyneLinIndex.Txt_TotalTeiseiSuu, SyneLinIndex.Txt_TotalTeiseiGenka, SyneLinIndex.Txt_TotalTeiseiSellPrice
                    LblRtn = Lbl_TotalTeisei
                Case SyneLinIndex.Txt_Field_F
                    LblRtn = Lbl_Field_F
                Case SyneLinIndex.Txt_Field_G
                    LblRtn = Lbl_Field_G
                Case SyneLinIndex.Txt_Field_K
                    LblRtn = Lbl_Field_K
                Case SyneLinIndex.Txt_Field_H
                    LblRtn = Lbl_Field_H
                Case SyneLinIndex.Txt_Field_I
                    LblRtn = Lbl_Field_I
                Case SyneLinIndex.Txt_Field_J
                    LblRtn = Lbl_Field_J
                Case SyneLinIndex.Txt_Field_L
                    LblRtn = Lbl_Field_L
                Case SyneLinIndex.Txt_SeikyuDay
                    LblRtn = Lbl_SeikyuDay
            End Select
            ' Callers must allow for Nothing here, since most indexes of the enum have no label in
            ' this footer.
            Return LblRtn
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            ' Setting through any of the four total indexes replaces the single Lbl_Total field,
            ' so the change shows for all four. An index that is not listed is ignored without
            ' error.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_TotalSuu, SyneLinIndex.Txt_TotalCaseSuu, SyneLinIndex.Txt_TotalGenka, SyneLinIndex.Txt_TotalSellPrice
                    Lbl_Total = Value
                Case SyneLinIndex.Txt_TotalTeiseiSuu, SyneLinIndex.Txt_TotalTeiseiGenka, SyneLinIndex.Txt_TotalTeiseiSellPrice
                    Lbl_TotalTeisei = Value
                Case SyneLinIndex.Txt_Field_F
                    Lbl_Field_F = Value
                Case SyneLinIndex.Txt_Field_G
                    Lbl_Field_G = Value
                Case SyneLinIndex.Txt_Field_K
                    Lbl_Field_K = Value
                Case SyneLinIndex.Txt_Field_H
                    Lbl_Field_H = Value
                Case SyneLinIndex.Txt_Field_I
                    Lbl_Field_I = Value
                Case SyneLinIndex.Txt_Field_J
                    Lbl_Field_J = Value
                Case SyneLinIndex.Txt_Field_L
                    Lbl_Field_L = Value
                Case SyneLinIndex.Txt_SeikyuDay
                    Lbl_SeikyuDay = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Indexを設定／取得
    ''' </summary>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.TextBox
        Get
            ' A box is returned only for the totals, the tax amounts, Txt_Field_F through
            ' Txt_Field_L, Txt_SeikyuDay and the last four fields. Txt_Field_A to Txt_Field_E, the
            ' header indexes other than Txt_SeikyuDay, and Txt_Teisei give Nothing, and
            ' GetUsedTextIndex relies on that Nothing to skip them.
            Dim TxtRtn As Windows.Forms.TextBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_TotalSuu
                    TxtRtn = Txt_TotalSuu
                Case SyneLinIndex.Txt_TotalCaseSuu
                    TxtRtn = Txt_TotalCaseSuu
                Case SyneLinIndex.Txt_TotalGenka
                    TxtRtn = Txt_TotalGenka
                Case SyneLinIndex.Txt_TotalSellPrice
                    TxtRtn = Txt_TotalSellPrice
                Case SyneLinIndex.Txt_TotalTeiseiSuu
                    TxtRtn = Txt_TotalTeiseiSuu
                Case SyneLinIndex.Txt_TotalTeiseiGenka
                    TxtRtn = Txt_TotalTeiseiGenka
                Case SyneLinIndex.Txt_TotalTeiseiSellPrice
                    TxtRtn = Txt_TotalTeiseiSellPrice
                Case SyneLinIndex.Txt_Field_F
                    TxtRtn = Txt_Field_F
                Case SyneLinIndex.Txt_Field_G
                    TxtRtn = Txt_Field_G
                Case SyneLinIndex.Txt_Field_K
                    TxtRtn = Txt_Field_K
                Case SyneLinIndex.Txt_Field_H
                    TxtRtn = Txt_Field_H
                Case SyneLinIndex.Txt_Field_I
                    TxtRtn = Txt_Field_I
                Case SyneLinIndex.Txt_Field_J
                    TxtRtn = Txt_Field_J
                Case SyneLinIndex.Txt_Field_L
                    TxtRtn = Txt_Field_L
                Case SyneLinIndex.Txt_SeikyuDay
                    TxtRtn = Txt_SeikyuDay

                ' The tax amounts keep the enum order: three cost amounts (38 to 40) followed by
                ' three selling amounts (41 to 43).
                Case SyneLinIndex.Txt_TaxGenkaKin1
                    TxtRtn = Txt_TaxGenkaKin1
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    TxtRtn = Txt_TaxGenkaKin2
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    TxtRtn = Txt_TaxGenkaKin3
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    TxtRtn = Txt_TaxBaikaKin1
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    TxtRtn = Txt_TaxBaikaKin2
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    TxtRtn = Txt_TaxBaikaKin3
                Case SyneLinIndex.Txt_DenpyouPrint
                    TxtRtn = Chk_DenpyouPrint
                Case SyneLinIndex.Txt_DenpyouWriteStyle
                    TxtRtn = Txt_DenpyouWriteStyle
                Case SyneLinIndex.Txt_MeisaiID
                    TxtRtn = Txt_MeisaiID
                Case SyneLinIndex.Txt_DataInputLastDay
                    TxtRtn = Txt_DataInputLastDay
            End Select
            Return TxtRtn
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            ' The setter covers the same indexes as the getter, so a box stored here can be read
            ' back through the same index. Unlisted indexes are silently ignored.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_TotalSuu
                    Txt_TotalSuu = Value
                Case SyneLinIndex.Txt_TotalCaseSuu
                    Txt_TotalCaseSuu = Value
                Case SyneLinIndex.Txt_TotalGenka
                    Txt_TotalGenka = Value
                Case SyneLinIndex.Txt_TotalSellPrice
                    Txt_TotalSellPrice = Value
                Case SyneLinIndex.Txt_TotalTeiseiSuu
                    Txt_TotalTeiseiSuu = Value
                Case SyneLinIndex.Txt_TotalTeiseiGenka
                    Txt_TotalTeiseiGenka = Value
                Case SyneLinIndex.Txt_TotalTeiseiSellPrice
                    Txt_TotalTeiseiSellPrice = Value
                Case SyneLinIndex.Txt_Field_F
                    Txt_Field_F = Value
                Case SyneLinIndex.Txt_Field_G
                    Txt_Field_G = Value
                Case SyneLinIndex.Txt_Field_K
                    Txt_Field_K = Value
                Case SyneLinIndex.Txt_Field_H
                    Txt_Field_H = Value
                Case SyneLinIndex.Txt_Field_I
                    Txt_Field_I = Value
                Case SyneLinIndex.Txt_Field_J
                    Txt_Field_J = Value
                Case SyneLinIndex.Txt_Field_L
                    Txt_Field_L = Value
                Case SyneLinIndex.Txt_SeikyuDay
                    Txt_SeikyuDay = Value

                Case SyneLinIndex.Txt_TaxGenkaKin1
                    Txt_TaxGenkaKin1 = Value
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    Txt_TaxGenkaKin2 = Value
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    Txt_TaxGenkaKin3 = Value
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    Txt_TaxBaikaKin1 = Value
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    Txt_TaxBaikaKin2 = Value
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    Txt_TaxBaikaKin3 = Value
                Case SyneLinIndex.Txt_DenpyouPrint
                    Chk_DenpyouPrint = Value
                Case SyneLinIndex.Txt_DenpyouWriteStyle
                    Txt_DenpyouWriteStyle = Value
                Case SyneLinIndex.Txt_MeisaiID
                    Txt_MeisaiID = Value
                Case SyneLinIndex.Txt_DataInputLastDay
                    Txt_DataInputLastDay = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Indexを設定／取得
    ''' </summary>
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.ComboBox
        Get
            Dim CmbRtn As Windows.Forms.ComboBox = Nothing
            Select Case IntVal_Index
            End Select
            Return CmbRtn
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Index値に対するボタンオブジェクトを設定／取得
    ''' </summary>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button
        Get
            ' The button is picked by kind first and then by index. Only the pair Button_DayHelp
            ' with Txt_SeikyuDay yields a button, and every other pair returns Nothing.
            Dim BtnRtn As Windows.Forms.Button = Nothing
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                    End Select
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_SeikyuDay
                            BtnRtn = Btn_Help_SeikyuDay
                    End Select
                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                    End Select
            End Select
            Return BtnRtn

        End Get
        Set(ByVal Value As System.Windows.Forms.Button)
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                    End Select
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_SeikyuDay
                            ' Btn_Help_SeikyuDay appears in the Handles clause of Btn_Click, so it
                            ' is a WithEvents field. Assigning a new button here moves the Click
                            ' handling to that button in place of the old one.
                            Btn_Help_SeikyuDay = Value
                    End Select
                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                    End Select
            End Select
        End Set
    End Property


#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' 引数で指定された方向にそって使用中のテキストボックスを検索し返す
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex
        ' If no enabled box is found, or the scan throws, the result stays at value 0, which is
        ' Txt_JisyaDenpyouNo. That index has no box in this footer.
        Dim CtlIndex As SyneLinIndex = CType(0, SyneLinIndex)
        Try
            Dim IntLoopStart As Integer = 0
            ' The loop bound includes MaxIndex itself, so the scan covers values 0 to 48.
            Dim IntLoopEnd As Integer = SyneLinIndex.MaxIndex
            Dim IntLoopStep As Integer = 1
            Select Case IntVal_Direction
                ' First_Last keeps the forward defaults of 0 to 48 in steps of 1. Any direction
                ' other than Last_First also scans forward, because only Last_First changes the
                ' bounds.
                Case CYRIBEXDirectionIndex.First_Last
                Case CYRIBEXDirectionIndex.Last_First
                    IntLoopStart = SyneLinIndex.MaxIndex
                    IntLoopEnd = 0
                    IntLoopStep = -1
            End Select

            ' For example, in a forward scan with Txt_SeikyuDay disabled, values 0 to 18 give
            ' either Nothing or a disabled box, and the first hit is Txt_TotalSuu at 19 if it is
            ' enabled. A backward scan starts at 48, Txt_Teisei, which has no box, so its first
            ' candidate is Txt_DataInputLastDay at 47.
            For IntLoopIndex As Integer = IntLoopStart To IntLoopEnd Step IntLoopStep
                Dim txt As System.Windows.Forms.TextBox = Me.Ctrl_Txt(CType(IntLoopIndex, SyneLinIndex))
                ' Only Enabled is tested, so a box that is hidden but still enabled counts as in
                ' use.
                If txt IsNot Nothing AndAlso txt.Enabled = True Then
                    CtlIndex = CType(IntLoopIndex, SyneLinIndex)
                    Exit For
                End If
                txt = Nothing
            Next
        Catch ex As Exception

        End Try
        ' The caller gets back an enum value rather than the box. It can pass that value to
        ' Ctrl_Txt to reach the box, and gets Nothing back if the fallback 0 was returned.
        Return CtlIndex
    End Function
#End Region

#Region "プライベートメソッド"

    ''' <summary>
    ''' リンクボタンのクリックイベント
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Help_SeikyuDay.Click
        Try
            ' The handler is bound only to Btn_Help_SeikyuDay, but checking the sender keeps any
            ' other source from raising the date event.
            If sender Is Btn_Help_SeikyuDay Then
                ' The clicked box is recorded before the event is raised, so the index is already
                ' current when the listeners run. The event passes Me as its sender, so listeners
                ' receive the footer and not the button, and any exception thrown by a listener is
                ' caught and discarded by the Catch below.
                Me.IntCls_Btn_Click_Index = SyneLinIndex.Txt_SeikyuDay
                '向き直り請求日のボタンイベントを実行
                RaiseEvent Control_DayHelp_ButtonClick(Me, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "コントロールイベント"

    '切り替えボタンクリックイベント
    Public Event Control_Help_ButtonClick As System.EventHandler

    '日付選択ボタンクリックイベント
    Public Event Control_DayHelp_ButtonClick As System.EventHandler

    '書き込みボタンクリックイベント
    Public Event Control_Write_ButtonClick As System.EventHandler
#End Region

End Class
