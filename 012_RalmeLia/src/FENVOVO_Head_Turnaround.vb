' Exposes the header panel's labels, text boxes, combo boxes and day buttons through lookups keyed
' by the SyneLinIndex numbering, so a host form can reach a field by number instead of by control
' name. Each lookup is a Select Case that maps only some indices to a control and returns Nothing
' for the rest, and each setter ignores unmapped indices without error. GetUsedTextIndex walks
' that numbering through Ctrl_Txt to find the first or last enabled text box, so a caller can
' enter the panel from either end. Option Strict Off is what lets Integer loop counters be passed
' and assigned where a SyneLinIndex is expected.
Option Strict Off

Imports System.Windows.Forms


''' <summary>
''' Header panel whose captions, text boxes, combos and date buttons are reached by
''' SyneLinIndex. A date button click records which field it belongs to and raises
''' Control_DayHelp_ButtonClick.
''' </summary>
Public Class NSDD_Head_Turnaround
    '■□■コントロールのコレクション
    '◆テキスト
    Enum SyneLinIndex
        '伝票局名
        Txt_JisyaDenpyouNo = 0
        '相手先リンク番号
        Txt_CustomerLinkNo = 1
        '相手先名称
        Txt_CustomerName = 2
        '伝票種類
        Txt_DenpyouSubKind = 3
        '相手先伝票番号
        Txt_AitesakiDenpyouNo = 4
        '日付１（発注日）
        Txt_Day01 = 5
        '日付２（納品日）
        Txt_Day02 = 6
        '請求適用日
        Txt_SeikyuDay = 7
        '社名
        Txt_SyaName = 8
        ''' <summary>
        ''' Values 0 to 48 run without gaps, which GetUsedTextIndex relies on when it counts from 0
        ''' to MaxIndex and converts each counter back to this enum.
        ''' </summary>
        Txt_ShopCode = 9
        Txt_ShopName = 10
        Txt_BunruiCode = 11
        Txt_DenpyoKbn = 12
        Txt_TorihikisakiCode = 13
        Txt_TorihikisakiName = 14
        Txt_JituNouhinDay = 15
        Txt_TeiseiAri = 16
        Txt_TeiseiNothing = 17
        Txt_Bin = 18
        Txt_TotalSuu = 19
        Txt_TotalCaseSuu = 20
        '合計原価金額
        Txt_TotalGenka = 21
        '合計売価金額
        Txt_TotalSellPrice = 22
        '訂正相殺数量
        Txt_TotalTeiseiSuu = 23
        '訂正相殺原価金額
        Txt_TotalTeiseiGenka = 24
        '訂正相殺売価金額
        Txt_TotalTeiseiSellPrice = 25
        ''' <summary>
        ''' Txt_Field_K takes 33, ahead of Txt_Field_H at 34, so the letter order of these names
        ''' differs from their numeric order, and a numeric scan reaches K between G and H.
        ''' </summary>
        Txt_Field_A = 26
        Txt_Field_B = 27
        Txt_Field_C = 28
        Txt_Field_D = 29
        Txt_Field_E = 30
        Txt_Field_F = 31
        Txt_Field_G = 32
        Txt_Field_K = 33
        Txt_Field_H = 34
        Txt_Field_I = 35
        Txt_Field_J = 36
        Txt_Field_L = 37

        '消費税率
        Txt_TaxGenkaKin1 = 38
        ''' <summary>
        ''' Indices 38 to 47 appear in none of the lookups below, so every accessor returns Nothing
        ''' for them and every setter does nothing.
        ''' </summary>
        Txt_TaxGenkaKin2 = 39
        Txt_TaxGenkaKin3 = 40

        '消費税率
        Txt_TaxBaikaKin1 = 41
        Txt_TaxBaikaKin2 = 42
        Txt_TaxBaikaKin3 = 43

        '伝票印刷区分
        Txt_DenpyouPrint = 44
        '伝票記入スタイル
        Txt_DenpyouWriteStyle = 45
        'MeisaiID
        Txt_MeisaiID = 46
        'データ入力最終日
        Txt_DataInputLastDay = 47

        ''' <summary>
        ''' Txt_Teisei has a branch in Ctrl_Label but none in Ctrl_Txt or Ctrl_Cmb, so through these
        ''' accessors only its caption label can be reached.
        ''' </summary>
        Txt_Teisei = 48

        ''' <summary>
        ''' MaxIndex shares the value 48 with Txt_Teisei and is the inclusive bound of the scan in
        ''' GetUsedTextIndex, so a field numbered above 48 must raise it or the scan will never
        ''' visit that field.
        ''' </summary>
        MaxIndex = 48
        ' フォームで使われる項目名
        Index_DenpyouDay = Txt_Day01
        ''' <summary>
        ''' The Index_ names below are aliases sharing numbers with Txt_ members, so a Select Case
        ''' reaches the same branch for either name; for example Index_DenpyouDay is 5, and
        ''' Ctrl_Label returns Lbl_Day01 for it.
        ''' </summary>
        Index_DenpyouDay2 = Txt_Day02
        Index_DenpyouDay3 = Txt_JituNouhinDay
        Index_HeadItem04 = Txt_AitesakiDenpyouNo
        Index_HeadItem08 = Txt_SyaName
        Index_HeadItem09 = Txt_ShopCode
        Index_HeadItem10 = Txt_ShopName
        Index_HeadItem11 = Txt_BunruiCode
        Index_HeadItem12 = Txt_DenpyoKbn
        Index_HeadItem13 = Txt_TorihikisakiCode
        Index_HeadItem14 = Txt_TorihikisakiName
        Index_HeadItem18 = Txt_Bin
        Index_HeadItem26 = Txt_Field_A
        Index_HeadItem27 = Txt_Field_B
        Index_HeadItem28 = Txt_Field_C
        Index_HeadItem29 = Txt_Field_D
        Index_HeadItem30 = Txt_Field_E
        ''' <summary>
        ''' Index_HenpinUmu and Index_UmuLabel both equal Txt_TeiseiAri (16), so they select the
        ''' same label, text box and combo box and cannot be told apart at run time.
        ''' </summary>
        Index_HenpinUmu = Txt_TeiseiAri
        Index_SetIraiUmu = Txt_TeiseiNothing
        ''' <summary>
        ''' Index_TyousaTao is 3, which, like 16 and 17, gets a control from all three of
        ''' Ctrl_Label, Ctrl_Txt and Ctrl_Cmb.
        ''' </summary>
        Index_TyousaTao = Txt_DenpyouSubKind
        Index_UmuLabel = Txt_TeiseiAri
    End Enum

    '____________________________________________________________
    'メンバー定義変数
    Private IntCls_Btn_Click_Index As SyneLinIndex


    '___________________________________________________
    'イベントハンドラー
    'ヘルプボタン押下イベント
    Public Event Control_Help_ButtonClick As EventHandler
    '日付用ヘルプボタン押下イベント
    Public Event Control_DayHelp_ButtonClick As EventHandler
    '日付書込みボタン押下イベント
    Public Event Control_Write_ButtonClick As EventHandler

    '___________________________________________________
    'テキストボックスコントロールプロパティー
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            ' As the Default property, this lets a caller write panel(SyneLinIndex.Txt_Day01) to
            ' get a caption label. Ctrls starts as Nothing and is returned unchanged for 0, 1, 2,
            ' 7, 19 to 25 and 31 to 47, so callers must test the result before using it.
            Dim Ctrls As Label = Nothing

            Select Case IntVal_Index
                ' An empty Case such as this one matches the index but assigns nothing, giving the
                ' same Nothing result as an index with no Case at all.
                Case SyneLinIndex.Txt_JisyaDenpyouNo

                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Ctrls = Lbl_AitesakiDenpyouNo

                Case SyneLinIndex.Txt_Day01
                    Ctrls = Lbl_Day01

                Case SyneLinIndex.Txt_Day02
                    Ctrls = Lbl_Day02

                Case SyneLinIndex.Txt_CustomerLinkNo

                Case SyneLinIndex.Txt_CustomerName

                Case SyneLinIndex.Txt_DenpyouSubKind
                    Ctrls = Lbl_DenpyouSubKind
                Case SyneLinIndex.Txt_SeikyuDay

                Case SyneLinIndex.Txt_SyaName
                    Ctrls = Lbl_SyaName
                Case SyneLinIndex.Txt_ShopCode
                    Ctrls = Lbl_ShopCode
                Case SyneLinIndex.Txt_ShopName
                    Ctrls = Lbl_ShopName
                Case SyneLinIndex.Txt_BunruiCode
                    Ctrls = Lbl_BunruiCode

                Case SyneLinIndex.Txt_DenpyoKbn
                    Ctrls = Lbl_DenpyoKbn

                Case SyneLinIndex.Txt_TorihikisakiCode
                    Ctrls = Lbl_TorihikisakiCode
                Case SyneLinIndex.Txt_Bin
                    Ctrls = Lbl_Bin
                Case SyneLinIndex.Txt_JituNouhinDay
                    Ctrls = Lbl_JituNouhinDay
                Case SyneLinIndex.Txt_Teisei
                    Ctrls = Lbl_Teisei
                Case SyneLinIndex.Txt_TeiseiAri
                    Ctrls = Lbl_TeiseiAri
                Case SyneLinIndex.Txt_TeiseiNothing
                    Ctrls = Lbl_TeiseiNothing
                Case SyneLinIndex.Txt_TorihikisakiName
                    Ctrls = Lbl_TorihikisakiName
                Case SyneLinIndex.Txt_Field_A
                    Ctrls = Lbl_Field_A
                Case SyneLinIndex.Txt_Field_B
                    Ctrls = Lbl_Field_B
                Case SyneLinIndex.Txt_Field_C
                    Ctrls = Lbl_Field_C
                Case SyneLinIndex.Txt_Field_D
                    Ctrls = Lbl_Field_D
                Case SyneLinIndex.Txt_Field_E
                    Ctrls = Lbl_Field_E
            End Select

            Return Ctrls
        End Get
        Set(ByVal value As Label)
            ' The setter only rebinds the named field; it does not add the new label to the
            ' panel's Controls collection or remove the old one. Unmapped indices drop the value
            ' without error.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_JisyaDenpyouNo

                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Lbl_AitesakiDenpyouNo = value
                Case SyneLinIndex.Txt_Day01
                    Lbl_Day01 = value
                Case SyneLinIndex.Txt_Day02
                    Lbl_Day02 = value
                Case SyneLinIndex.Txt_CustomerLinkNo

                Case SyneLinIndex.Txt_CustomerName

                Case SyneLinIndex.Txt_DenpyouSubKind
                    Lbl_DenpyouSubKind = value

                Case SyneLinIndex.Txt_SeikyuDay

                Case SyneLinIndex.Txt_SyaName
                    Lbl_SyaName = value
                Case SyneLinIndex.Txt_ShopCode
                    Lbl_ShopCode = value
                Case SyneLinIndex.Txt_ShopName
                    Lbl_ShopName = value
                Case SyneLinIndex.Txt_BunruiCode
                    Lbl_BunruiCode = value

                Case SyneLinIndex.Txt_DenpyoKbn
                    Lbl_DenpyoKbn = value
                Case SyneLinIndex.Txt_TorihikisakiCode
                    Lbl_TorihikisakiCode = value

                Case SyneLinIndex.Txt_Bin
                    Lbl_Bin = value

                Case SyneLinIndex.Txt_JituNouhinDay
                    Lbl_JituNouhinDay = value

                Case SyneLinIndex.Txt_Teisei
                    Lbl_Teisei = value
                Case SyneLinIndex.Txt_TeiseiAri
                    Lbl_TeiseiAri = value
                Case SyneLinIndex.Txt_TeiseiNothing
                    Lbl_TeiseiNothing = value

                Case SyneLinIndex.Txt_TorihikisakiName
                    Lbl_TorihikisakiName = value
                Case SyneLinIndex.Txt_Field_A
                    Lbl_Field_A = value
                Case SyneLinIndex.Txt_Field_B
                    Lbl_Field_B = value
                Case SyneLinIndex.Txt_Field_C
                    Lbl_Field_C = value
                Case SyneLinIndex.Txt_Field_D
                    Lbl_Field_D = value
                Case SyneLinIndex.Txt_Field_E
                    Lbl_Field_E = value

            End Select
        End Set
    End Property

    ''' <summary>
    ''' Uses the same mapping as Ctrl_Label, except that Txt_Teisei (48) has no text box branch, so
    ''' this returns Nothing for it even though a label exists. GetUsedTextIndex calls this getter
    ''' once per index it visits.
    ''' </summary>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Dim Ctrls As TextBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_JisyaDenpyouNo

                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Ctrls = Txt_AitesakiDenpyouNo

                Case SyneLinIndex.Txt_Day01
                    Ctrls = Txt_Day01

                Case SyneLinIndex.Txt_Day02
                    Ctrls = Txt_Day02

                Case SyneLinIndex.Txt_CustomerLinkNo

                Case SyneLinIndex.Txt_CustomerName

                Case SyneLinIndex.Txt_DenpyouSubKind
                    Ctrls = Txt_DenpyouSubKind

                Case SyneLinIndex.Txt_SeikyuDay

                Case SyneLinIndex.Txt_SyaName
                    Ctrls = Txt_SyaName
                Case SyneLinIndex.Txt_ShopCode
                    Ctrls = Txt_ShopCode
                Case SyneLinIndex.Txt_ShopName
                    Ctrls = Txt_ShopName
                Case SyneLinIndex.Txt_BunruiCode
                    Ctrls = Txt_BunruiCode

                Case SyneLinIndex.Txt_DenpyoKbn
                    Ctrls = Txt_DenpyoKbn

                Case SyneLinIndex.Txt_TorihikisakiCode
                    Ctrls = Txt_TorihikisakiCode
                Case SyneLinIndex.Txt_Bin
                    Ctrls = Txt_Bin
                Case SyneLinIndex.Txt_JituNouhinDay
                    Ctrls = Txt_JituNouhinDay

                Case SyneLinIndex.Txt_TeiseiAri
                    Ctrls = Txt_TeiseiAri
                Case SyneLinIndex.Txt_TeiseiNothing
                    Ctrls = Txt_TeiseiNothing
                Case SyneLinIndex.Txt_TorihikisakiName
                    Ctrls = Txt_TorihikisakiName
                Case SyneLinIndex.Txt_Field_A
                    Ctrls = Txt_Field_A
                Case SyneLinIndex.Txt_Field_B
                    Ctrls = Txt_Field_B
                Case SyneLinIndex.Txt_Field_C
                    Ctrls = Txt_Field_C
                Case SyneLinIndex.Txt_Field_D
                    Ctrls = Txt_Field_D
                Case SyneLinIndex.Txt_Field_E
                    Ctrls = Txt_Field_E
            End Select

            Return Ctrls
        End Get
        Set(ByVal value As TextBox)
            ' Replacing a text box here also changes which control GetUsedTextIndex tests for
            ' Enabled, because that scan reads the field through the getter above.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_JisyaDenpyouNo

                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Txt_AitesakiDenpyouNo = value
                Case SyneLinIndex.Txt_Day01
                    Txt_Day01 = value
                Case SyneLinIndex.Txt_Day02
                    Txt_Day02 = value
                Case SyneLinIndex.Txt_CustomerLinkNo

                Case SyneLinIndex.Txt_CustomerName

                Case SyneLinIndex.Txt_DenpyouSubKind
                    Txt_DenpyouSubKind = value
                Case SyneLinIndex.Txt_SeikyuDay

                Case SyneLinIndex.Txt_SyaName
                    Txt_SyaName = value
                Case SyneLinIndex.Txt_ShopCode
                    Txt_ShopCode = value
                Case SyneLinIndex.Txt_ShopName
                    Txt_ShopName = value
                Case SyneLinIndex.Txt_BunruiCode
                    Txt_BunruiCode = value

                Case SyneLinIndex.Txt_DenpyoKbn
                    Txt_DenpyoKbn = value
                Case SyneLinIndex.Txt_TorihikisakiCode
                    Txt_TorihikisakiCode = value
                Case SyneLinIndex.Txt_Bin
                    Txt_Bin = value
                Case SyneLinIndex.Txt_JituNouhinDay
                    Txt_JituNouhinDay = value

                Case SyneLinIndex.Txt_TeiseiAri
                    Txt_TeiseiAri = value
                Case SyneLinIndex.Txt_TeiseiNothing
                    Txt_TeiseiNothing = value
                Case SyneLinIndex.Txt_TorihikisakiName
                    Txt_TorihikisakiName = value
                Case SyneLinIndex.Txt_Field_A
                    Txt_Field_A = value
                Case SyneLinIndex.Txt_Field_B
                    Txt_Field_B = value
                Case SyneLinIndex.Txt_Field_C
                    Txt_Field_C = value
                Case SyneLinIndex.Txt_Field_D
                    Txt_Field_D = value
                Case SyneLinIndex.Txt_Field_E
                    Txt_Field_E = value

            End Select
        End Set
    End Property

    '___________________________________________________
    'コンボボックスコントロールプロパティー
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            ' Only 3, 16 and 17 map to combo boxes, and each of these also has a text box, so a
            ' caller that needs both controls of a field passes the same index to Ctrl_Txt and
            ' Ctrl_Cmb.
            Dim Cmbs As ComboBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DenpyouSubKind
                    Cmbs = Cmb_DenpyouSubKind
                Case SyneLinIndex.Txt_TeiseiAri
                    Cmbs = Cmb_TeiseiAri
                Case SyneLinIndex.Txt_TeiseiNothing
                    Cmbs = Cmb_TeiseiNothing
            End Select

            Return Cmbs
        End Get
        Set(ByVal value As ComboBox)
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DenpyouSubKind
                    Cmb_DenpyouSubKind = value
                Case SyneLinIndex.Txt_TeiseiAri
                    Cmb_TeiseiAri = value
                Case SyneLinIndex.Txt_TeiseiNothing
                    Cmb_TeiseiNothing = value
            End Select
        End Set
    End Property

    '___________________________________________________
    'ボタンコントロールプロパティー
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            ' Only the Button_DayHelp kind has branches. Button_Help, Button_Write and any other
            ' kind give Nothing, and so does any index other than 5, 6 and 15.
            Dim Ctrls As Button = Nothing
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                    End Select
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Day01
                            Ctrls = Btn_Help_Day01
                        Case SyneLinIndex.Txt_Day02
                            Ctrls = Btn_Help_Day02
                        Case SyneLinIndex.Txt_JituNouhinDay
                            Ctrls = Btn_Help_JituNouhinDay
                    End Select
                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                    End Select

            End Select
            Return Ctrls
        End Get
        Set(ByVal value As Button)
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                    End Select
                ' These three buttons are wired to Btn_Click by a Handles clause, which makes them
                ' WithEvents fields; assigning a new button here moves that wiring from the old
                ' button to the new one.
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Day01
                            Btn_Help_Day01 = value
                        Case SyneLinIndex.Txt_Day02
                            Btn_Help_Day02 = value
                        Case SyneLinIndex.Txt_JituNouhinDay
                            Btn_Help_JituNouhinDay = value

                    End Select
                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                    End Select

            End Select
        End Set
    End Property

    '___________________________________________________
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    '___________________________________________________
    '次の入力欄を返す関数
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As NSDD_Head_Turnaround.SyneLinIndex
        ' Returns the SyneLinIndex of the first enabled text box found while counting up from 0 to
        ' MaxIndex, or down from MaxIndex to 0 for Last_First; any other direction keeps the
        ' upward defaults. Index 0 never maps to a text box, so a result of 0 means none
        ' qualified. Forward example: 0 to 2 give Nothing, so if Txt_DenpyouSubKind is enabled the
        ' result is 3.
        Dim IntVal_Index As NSDD_Head_Turnaround.SyneLinIndex = SyneLinIndex.Txt_JisyaDenpyouNo
        Try
            Dim IntVal_StartIndex As Integer = 0
            Dim IntVal_EndIndex As Integer = SyneLinIndex.MaxIndex
            Dim IntVal_Stap As Integer = 1
            Select Case IntVal_Direction
                ' This branch is empty because the start of 0, the end of MaxIndex and the step of
                ' 1 set above already describe the upward scan.
                Case CYRIBEXDirectionIndex.First_Last
                Case CYRIBEXDirectionIndex.Last_First
                    ' Backward example: 48 down to 31 all give Nothing from Ctrl_Txt, so the first
                    ' candidate tested is Txt_Field_E at 30, then 29, 28 and so on.
                    IntVal_StartIndex = SyneLinIndex.MaxIndex
                    IntVal_EndIndex = 0
                    IntVal_Stap = -1
            End Select
            For i As Integer = IntVal_StartIndex To IntVal_EndIndex Step IntVal_Stap
                ' i is an Integer, and Option Strict Off lets it be passed here as a SyneLinIndex
                ' and assigned to IntVal_Index below without a cast. The Nothing test is required
                ' because most indices have no text box.
                Dim WK_Ctrls As TextBox = Me.Ctrl_Txt(i)
                ' Only Enabled is tested, so a hidden but enabled text box still qualifies. In
                ' Windows Forms a text box inside a disabled container also reports Enabled as
                ' False.
                If WK_Ctrls IsNot Nothing AndAlso WK_Ctrls.Enabled = True Then
                    IntVal_Index = i
                    Exit For
                End If
                WK_Ctrls = Nothing
            Next
        Catch ex As Exception

        End Try
        ' If the loop throws, the exception is discarded and the default 0 is returned, the same
        ' value as when no text box is enabled.
        Return IntVal_Index
    End Function

    '___________________________________________________
    'ヘルプボタン押下
    Private Sub Btn_Click(sender As Object, e As EventArgs) Handles Btn_Help_Day01.Click, Btn_Help_JituNouhinDay.Click, Btn_Help_Day02.Click
        ' One handler serves all three day buttons. It compares sender by reference to find the
        ' date field, stores that index, then raises Control_DayHelp_ButtonClick, so the stored
        ' index is already current while handlers run. The event's sender is the panel itself, so
        ' handlers cannot tell the buttons apart from sender. Handlers run synchronously inside
        ' this Try, so any exception they throw is caught here and goes no further.
        Try
            ' A sender that matches none of the three buttons falls through without changing the
            ' stored index or raising the event.
            If sender Is Btn_Help_Day01 Then
                ' IntCls_Btn_Click_Index keeps the last clicked field between clicks; before any
                ' click it holds the enum default 0.
                IntCls_Btn_Click_Index = SyneLinIndex.Txt_Day01
                RaiseEvent Control_DayHelp_ButtonClick(Me, e)
            ElseIf sender Is Btn_Help_Day02 Then
                IntCls_Btn_Click_Index = SyneLinIndex.Txt_Day02
                RaiseEvent Control_DayHelp_ButtonClick(Me, e)
            ElseIf sender Is Btn_Help_JituNouhinDay Then
                IntCls_Btn_Click_Index = SyneLinIndex.Txt_JituNouhinDay
                RaiseEvent Control_DayHelp_ButtonClick(Me, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
