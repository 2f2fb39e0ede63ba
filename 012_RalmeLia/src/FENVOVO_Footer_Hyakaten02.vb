' Declares a footer panel whose 47 text fields are numbered 0 to 46 by the nested SyneLinIndex
' enum, followed by alias names that reuse those numbers for form-level items. The label, text
' box, combo box and button accessors all take that index. GetUsedTextIndex walks the text-box
' accessor from either end to find the first enabled field. Button clicks go through Btn_Click,
' which raises Control_DayHelp_ButtonClick to listeners. Option Strict Off lets Integer loop
' bounds convert implicitly to the enum.
Option Explicit On
Option Strict Off
Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

''' <summary>
''' Footer panel whose fields are addressed through the nested SyneLinIndex. Because the enum
''' is nested, its numbers belong to this panel alone, and the same name in another footer panel may
''' carry a different number.
''' </summary>
Public Class NSDD_Footer_Hyakaten02

#Region "列挙定数"
    '-----------------------------------------------------------------------------------
    '   列挙定数
    '-----------------------------------------------------------------------------------
    ''' <summary>Controlのインデックスを定義</summary>
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Values run without gaps from 0 to MaxIndex, and GetUsedTextIndex relies on that by
        ''' visiting every integer in the range; a new field needs the next free number, and
        ''' MaxIndex must move up with it.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0
        Txt_CustomerLinkNo = 1
        Txt_CustomerName = 2
        Txt_DenpyouSubKind = 3
        Txt_AitesakiDenpyouNo = 4
        Txt_Day01 = 5
        Txt_Day02 = 6
        Txt_SeikyuDay = 7
        Txt_IDCode = 8
        Txt_HyakatenCode = 9
        Txt_MiseCode = 10
        Txt_HyakatenName = 11
        Txt_SiireKeitai = 12
        Txt_HinNo = 13
        Txt_Field_A = 14
        Txt_Nefuda = 15
        Txt_TaxKind = 16
        Txt_NefudaHouhou = 17
        Txt_TorihikisakiCode = 18
        Txt_BR = 19
        Txt_TorihikisakiName = 20
        Txt_NouhinArea = 21
        Txt_MisedashiArea = 22
        Txt_UribaArea = 23
        Txt_Tantousya = 24
        Txt_NaisenTEL = 25
        Txt_Field_B = 26
        Txt_Field_C = 27
        Txt_TotalOderSuu = 28
        Txt_TotalTeiseiSuu = 29
        Txt_TotalGenka = 30
        Txt_TotalTax = 31
        Txt_TotalTeiseiGenka = 32
        Txt_TotalBaika = 33
        Txt_TotalNoTax = 34
        Txt_TotalTeiseiBaika = 35
        Txt_Field_D = 36
        Txt_TaxGenkaKin1 = 37
        Txt_TaxGenkaKin2 = 38
        Txt_TaxGenkaKin3 = 39
        Txt_TaxBaikaKin1 = 40
        Txt_TaxBaikaKin2 = 41
        Txt_TaxBaikaKin3 = 42
        Txt_DenpyouPrint = 43
        Txt_DenpyouWriteStyle = 44
        Txt_MeisaiID = 45
        Txt_DataInputLastDay = 46
        ''' <summary>
        ''' MaxIndex shares 46 with Txt_DataInputLastDay rather than being one past it, so any loop
        ''' bound that uses it is inclusive.
        ''' </summary>
        MaxIndex = 46
        ' フォームで使われる項目名
        Index_BaikaKin = Txt_TotalTax
        Index_BaikaKin_Keigen = Txt_TotalBaika
        Index_BaikaKin_TaxCut = Txt_TotalTeiseiBaika
        Index_GenkaKin = Txt_TotalGenka
        Index_GenkaKin_Keigen = Txt_TotalTeiseiGenka
        Index_GenkaKin_TaxCut = Txt_TotalNoTax
        Index_GoukeiBikou = Txt_Field_D
        Index_HatyuuGoukei = Txt_Field_B
        Index_HatyuuSuu = Txt_TotalOderSuu
        Index_SeikyuYMD = Txt_SeikyuDay
        Index_TaxBaikaKin1 = Txt_TaxBaikaKin1
        Index_TaxBaikaKin2 = Txt_TaxBaikaKin2
        Index_TaxBaikaKin3 = Txt_TaxBaikaKin3
        Index_TaxGenkaKin1 = Txt_TaxGenkaKin1
        Index_TaxGenkaKin2 = Txt_TaxGenkaKin2
        Index_TaxGenkaKin3 = Txt_TaxGenkaKin3
        Index_TeiseiGoukei = Txt_Field_C
        Index_TeiseiSuu = Txt_TotalTeiseiSuu
        ''' <summary>
        ''' Index_Yobi1 to Index_Yobi4 cover the last four fields, 43 to 46, so Index_Yobi4 has the
        ''' same value as MaxIndex.
        ''' </summary>
        Index_Yobi1 = Txt_DenpyouPrint
        Index_Yobi2 = Txt_DenpyouWriteStyle
        Index_Yobi3 = Txt_MeisaiID
        Index_Yobi4 = Txt_DataInputLastDay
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
    ''' <summary>
    ''' Btn_Click raises this event and passes the panel itself as sender, not the clicked button.
    ''' </summary>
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
            ' This is the default property, so panel(i) is shorthand for panel.Ctrl_Label(i). The
            ' getter yields Nothing for any index, and the setter keeps no value.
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
            ' GetUsedTextIndex reads Enabled on whatever this getter returns, once for each index
            ' in its range.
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

            ' There are no Case branches, so every index falls through and cmbRet keeps its
            ' initial Nothing.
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
            ' Keyed by both a button kind and a field index; the getter returns Nothing for every
            ' pair.
            Dim btnRet As Button = Nothing
            Return btnRet
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
        End Set
    End Property

#End Region

#Region "クリックされたボタンのインデックスを返す"
    '-----------------------------------------------------------------------------------
    '   処理名   :ClickButtonIndex
    '   機能     :クリックされたボタンのインデックスを返す
    '   返り値   :クリックされたボタンのインデックス
    '   備考     :無し
    '-----------------------------------------------------------------------------------
    Public ReadOnly Property ClickButtonIndex() As SyneLinIndex
        Get
            ' Returns the stored field, which holds the enum default of 0 (Txt_JisyaDenpyouNo)
            ' until something in the class assigns it.
            Return IntCls_Btn_Click_Index
        End Get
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
        ' 0 doubles as the not-found result, so a caller cannot tell "field 0 is the first enabled
        ' field" from "no field is enabled" or "the scan failed".
        Dim intRet As SyneLinIndex = SyneLinIndex.Txt_JisyaDenpyouNo
        Dim intFrom As Integer
        Dim intTo As Integer
        Dim intStep As Integer

        Try

            intFrom = 0
            intTo = SyneLinIndex.MaxIndex
            intStep = 1

            ' A direction other than the two handled here keeps the forward bounds set above.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                    '何もしない
                Case CYRIBEXDirectionIndex.Last_First
                    ' Reverse scan from 46 down to 0, so the highest-numbered enabled field is the
                    ' one returned.
                    intFrom = SyneLinIndex.MaxIndex
                    intTo = 0
                    intStep = -1
            End Select

            ' The bounds are Integer but the loop variable is the enum; with Option Strict Off
            ' each value converts implicitly. Example: in a forward scan with fields 0 to 2
            ' disabled and 3 enabled, the result is Txt_DenpyouSubKind (3).
            For i As SyneLinIndex = intFrom To intTo Step intStep
                If Ctrl_Txt(i).Enabled Then
                    intRet = i
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try
        ' Any exception inside the scan is swallowed. Because intRet changes only right before
        ' Exit For, a caught exception always leaves it at 0.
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
        ' Whatever the sender, this raises Control_DayHelp_ButtonClick. An exception thrown by a
        ' handler is swallowed here, and any later handlers in the invocation list do not run.
        Try
            'Helpボタン

            RaiseEvent Control_DayHelp_ButtonClick(Me, e)

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
