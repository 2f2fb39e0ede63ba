' Declares a footer panel with 65 text fields numbered 0 to 64 by its nested SyneLinIndex,
' followed by a second set of names that reuse those numbers for form-level items. Labels, text
' boxes, combo boxes and buttons are all looked up by that index. GetUsedTextIndex walks the
' text-box accessor from the first or the last number to find the first enabled field. The panel
' declares three click events and routes button clicks through Btn_Click.
Option Explicit On
Option Strict Off
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

''' <summary>
''' Footer panel with 65 fields, indexed 0 to 64 by the nested SyneLinIndex. These numbers are
''' local to this panel, so a value taken from another footer panel's enum may name a different
''' field here.
''' </summary>
Public Class NSDD_Footer_Kashi

#Region "列挙定数"
    '-----------------------------------------------------------------------------------
    '   列挙定数
    '-----------------------------------------------------------------------------------
    ''' <summary>Controlのインデックスを定義</summary>
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Numbers are contiguous from 0 to MaxIndex, and GetUsedTextIndex visits each integer in
        ''' that range. An added field takes the next free number, and MaxIndex must move with it.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0
        Txt_CustomerLinkNo = 1
        Txt_CustomerName = 2
        Txt_DenpyouSubKind = 3
        Txt_AitesakiDenpyouNo = 4
        Txt_Day01 = 5
        Txt_Day02 = 6
        Txt_SeikyuDay = 7
        Txt_TokuisakiName = 8
        Txt_1Code = 9
        Txt_3Code = 10
        Txt_OtodokeCode = 11
        Txt_ChainCode = 12
        Txt_TorihikisakiCode = 13
        Txt_TorihikisakiName = 14
        Txt_MakerCode = 15
        Txt_CalcStyle = 16
        Txt_ShiireDenpyouNo = 17
        Txt_OroshiDenpyouNo = 18
        Txt_TorihikiKbn = 19
        Txt_SenyouDenpyoDay = 20
        Txt_SenyouDenpyoNo = 21
        Txt_TeibanTokubaiKbn = 22
        Txt_MakerTeiseiDay = 23
        Txt_MakerTeiseiDNo = 24
        Txt_OroshiTeiseiDay = 25
        Txt_OroshiTeiseiDNo = 26
        Txt_Tekiyou1 = 27
        Txt_Tekiyou2 = 28
        Txt_TotalNiawaseCaseSuu = 29
        Txt_TotalCaseSuu = 30
        Txt_TotalNiawaseBallSuu = 31
        Txt_TotalBallSuu = 32
        Txt_TotalBaraSuu = 33
        Txt_TotalKin = 34
        Txt_TotalTeiseiKin = 35
        Txt_TotalBakiaKin = 36
        Txt_TotalBakiaTax = 37
        Txt_TotalTeiseiBakiaKin = 38
        Txt_TotalTeiseiBakiaTax = 39
        Txt_TaxGenkaKin1 = 40
        Txt_TaxGenkaKin2 = 41
        Txt_TaxGenkaKin3 = 42
        Txt_TaxBaikaKin1 = 43
        Txt_TaxBaikaKin2 = 44
        Txt_TaxBaikaKin3 = 45
        ''' <summary>
        ''' Txt_1Code is 9 while Txt_1CodeNo is 47; numbers are not grouped by name, so a forward
        ''' scan reaches a code field long before its related fields.
        ''' </summary>
        Txt_TokuisakiNameECode = 46
        Txt_1CodeNo = 47
        Txt_1CodeName = 48
        Txt_1CodeECode = 49
        Txt_3CodeNo = 50
        Txt_3CodeName = 51
        Txt_3CodeECode = 52
        Txt_OtodokeCodeNo = 53
        Txt_OtodokeCodeName = 54
        Txt_OtodokeCodeECode = 55
        Txt_OtodokeCodeAddress = 56
        Txt_OtodokeCodeTEL = 57
        Txt_ChainCodeNo = 58
        Txt_ChainCodeName = 59
        Txt_ChainCodeECode = 60
        Txt_DenpyouPrint = 61
        Txt_DenpyouWriteStyle = 62
        Txt_MeisaiID = 63
        Txt_DataInputLastDay = 64
        ''' <summary>
        ''' MaxIndex equals 64, the last field's own number, so it serves as an inclusive bound.
        ''' </summary>
        MaxIndex = 64
        ' フォームで使われる項目名
        Txt_1_1_Zei = Txt_TaxGenkaKin1
        Txt_1_2_Zei = Txt_TaxGenkaKin2
        Txt_1_3_Zei = Txt_TaxGenkaKin3
        Txt_2_1_Zei = Txt_TaxBaikaKin1
        Txt_2_2_Zei = Txt_TaxBaikaKin2
        Txt_2_3_Zei = Txt_TaxBaikaKin3
        Txt_Burikage = Txt_TotalBakiaTax
        Txt_Burikage_Zeinuki_1 = Txt_TotalTeiseiBakiaKin
        Txt_Burikage_Zeinuki_2 = Txt_TotalTeiseiBakiaTax
        ''' <summary>
        ''' Later aliases jump around the range: Txt_CommissionX is 22 (Txt_TeibanTokubaiKbn) and
        ''' Txt_HaraiCode is 26 (Txt_OroshiTeiseiDNo).
        ''' </summary>
        Txt_CommissionX = Txt_TeibanTokubaiKbn
        Txt_ForceBallSuu = Txt_TotalBallSuu
        Txt_ForceBaraSuu = Txt_TotalBaraSuu
        Txt_ForceCaseSuu = Txt_TotalCaseSuu
        Txt_HaraiCode = Txt_OroshiTeiseiDNo
        Txt_HaraiDay_1 = Txt_Tekiyou1
        Txt_Hikazei = Txt_TotalBakiaKin
        Txt_KurikosiKin = Txt_DenpyouWriteStyle
        Txt_RebateAN = Txt_SenyouDenpyoNo
        Txt_RuikeiKin_1 = Txt_MeisaiID
        Txt_SeikyuMemo = Txt_OroshiTeiseiDay
        Txt_SeikyuName = Txt_MakerTeiseiDNo
        Txt_SeikyuuForceBallSuu = Txt_TotalNiawaseBallSuu
        Txt_SeikyuuForceCaseSuu = Txt_TotalNiawaseCaseSuu
        Txt_SiharaiDay = Txt_SenyouDenpyoDay
        Txt_SyouMi_Hizuke = Txt_TorihikiKbn
        Txt_TegataCode = Txt_DenpyouPrint
        Txt_TegataKijitu = Txt_Tekiyou2
        Txt_TesuryoDay = Txt_MakerTeiseiDay
        ''' <summary>
        ''' Txt_ZandakaKin_1 is 64, shared with Txt_DataInputLastDay and MaxIndex. With three names
        ''' on one number, converting 64 to text may give any of them.
        ''' </summary>
        Txt_ZandakaKin_1 = Txt_DataInputLastDay
        Txt_ZeiKomi_Kin1 = Txt_TotalKin
        Txt_ZeiKomi_Kin2 = Txt_TotalTeiseiKin
        Txt_ZeiSeikyuDay = Txt_SeikyuDay
    End Enum
#End Region

#Region "変数定義"
    '-----------------------------------------------------------------------------------
    '   変数定義
    '-----------------------------------------------------------------------------------
    Private IntCls_Btn_Click_Index As SyneLinIndex			'クリックされたボタンのインデックス格納用

#End Region

#Region "デリゲート定義"
    '-----------------------------------------------------------------------------------
    '   デリゲート定義
    '-----------------------------------------------------------------------------------
    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

#End Region

#Region "ラベル変数定義"
    '-----------------------------------------------------------------------------------
    '   処理名   :Ctrl_Labelの定義ーーーーーーーーーーーーーーーーーーーーーーーーーー
    '   機能     :
    '   返り値   :
    '   備考     :
    '-----------------------------------------------------------------------------------
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            ' This is the default property, so panel(i) stands for panel.Ctrl_Label(i). The getter
            ' yields Nothing for every index, and the setter keeps nothing.
            Return Nothing
        End Get
        Set(ByVal value As Label)

        End Set
    End Property

#End Region

#Region "テキスト変数定義"
    '-----------------------------------------------------------------------------------
    '   処理名   :Ctrl_Txtの定義ーーーーーーーーーーーーーーーーーーーーーーーーーー
    '   機能     :
    '   返り値   :
    '   備考     :
    '-----------------------------------------------------------------------------------
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            ' GetUsedTextIndex calls this getter for each index it visits and reads Enabled on the
            ' result.
            Return Nothing
        End Get
        Set(ByVal value As TextBox)

        End Set
    End Property

#End Region

#Region "コンボボックス変数定義...現在は使われていないはず"
    '-----------------------------------------------------------------------------------
    '   処理名   :Ctrl_Cmbの定義ーーーーーーーーーーーーーーーーーーーーーーーーーー
    '   機能     :
    '   返り値   :
    '   備考     :
    '-----------------------------------------------------------------------------------
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim cmbRet As ComboBox = Nothing

            ' There are no Case branches, so cmbRet stays Nothing for every index, and the setter
            ' below stores nothing.
            Select Case IntVal_Index
            End Select

            Return cmbRet
        End Get
        Set(ByVal value As ComboBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

#End Region

#Region "ボタン変数定義"
    '-----------------------------------------------------------------------------------
    '   処理名   :Ctrl_Buttonの定義ーーーーーーーーーーーーーーーーーーーーーーーーーー
    '   機能     :
    '   返り値   :
    '   備考     :
    '-----------------------------------------------------------------------------------
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            ' Looked up by button kind and field index together; the getter returns Nothing for
            ' every pair.
            Dim btnRet As Button = Nothing
            Return btnRet
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
        End Set
    End Property

#End Region

#Region "全コントロールで使用可能の入力項目のインデックスを返す"
    '-----------------------------------------------------------------------------------
    '   処理名   :GetUsedTextIndex
    '   機能     :全コントロールで使用可能な項目のインデックスを返す
    '   返り値   :見つかったインデックス
    '   備考     :とりあえず実装機能番号は関係ない
    '-----------------------------------------------------------------------------------
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex
        ' 0 serves as both start value and not-found result, so a return of Txt_JisyaDenpyouNo can
        ' mean field 0 is enabled, nothing is enabled, or the scan threw.
        Dim intRet As SyneLinIndex = SyneLinIndex.Txt_JisyaDenpyouNo
        Dim intFrom As Integer
        Dim intTo As Integer
        Dim intStep As Integer

        Try

            intFrom = 0
            intTo = SyneLinIndex.MaxIndex
            intStep = 1

            ' A direction value other than the two cases keeps the forward range of 0 to 64.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                    '何もしない
                Case CYRIBEXDirectionIndex.Last_First
                    ' Reverse scan from 64 down to 0; with Step -1 the For loop runs while i is at
                    ' least intTo.
                    intFrom = SyneLinIndex.MaxIndex
                    intTo = 0
                    intStep = -1
            End Select

            ' Option Strict Off lets the Integer bounds convert to the enum loop variable.
            ' Example: with Last_First, 64 and 63 disabled and 62 enabled, the result is 62, which
            ' is both Txt_DenpyouWriteStyle and Txt_KurikosiKin.
            For i As SyneLinIndex = intFrom To intTo Step intStep
                If Ctrl_Txt(i).Enabled Then
                    intRet = i
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try
        ' Exceptions are swallowed. Because intRet is assigned only immediately before Exit For, a
        ' caught exception always returns 0.
        Return intRet
    End Function

#End Region

#Region "ボタンクリック処理"
    '-----------------------------------------------------------------------------------
    '   処理名   :Btn_Click()
    '   機能     :ボタンがクリックされたときの動作
    '   返り値   :無し
    '   機能説明 :
    '   備考     :無し
    '-----------------------------------------------------------------------------------
    Private Sub Btn_Click(ByVal sender As Object, _
                          ByVal e As EventArgs)
        ' The Try body is empty, so a click handled here raises none of the three events declared
        ' above.
        Try

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
