' Declares a footer panel with 35 text fields numbered 0 to 34 by its own nested SyneLinIndex,
' followed by Kind_Kagu_ alias names that reuse those numbers. The index feeds the label, text
' box, combo box and button accessors. GetUsedTextIndex scans the text-box accessor from either
' end for the first enabled field. Because the enum is nested, a name shared with another footer
' panel can carry a different number here.
Option Explicit On
Option Strict Off
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

''' <summary>
''' Footer panel with 35 fields, indexed 0 to 34 by the nested SyneLinIndex. These numbers are
''' local to this panel; for example, Txt_SeikyuDay is 6 here.
''' </summary>
Public Class NSDD_Footer_Kagu

#Region "列挙定数"
    '-----------------------------------------------------------------------------------
    '   列挙定数
    '-----------------------------------------------------------------------------------
    ''' <summary>Controlのインデックスを定義</summary>
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Numbers run from 0 to 34 with no gap, and GetUsedTextIndex visits each integer from 0 to
        ''' MaxIndex. An added field takes the next number, and MaxIndex must move with it.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0
        Txt_CustomerLinkNo = 1
        Txt_CustomerName = 2
        Txt_DenpyouSubKind = 3
        Txt_AitesakiDenpyouNo = 4
        Txt_Day01 = 5
        Txt_SeikyuDay = 6
        Txt_CustomerName1 = 7
        Txt_EigyousyoCode = 8
        Txt_EigyousyoName = 9
        Txt_TorihikiKbun = 10
        Txt_OderNo = 11
        Txt_OderName = 12
        Txt_TorihikisakiCode = 13
        Txt_TorihikisakiName = 14
        Txt_MeisaiBikou = 15
        Txt_Tekiyo1 = 16
        Txt_Tekiyo2 = 17
        Txt_TotalSuu = 18
        Txt_TotalTeiseiSuu = 19
        Txt_TotalGenka = 20
        Txt_TotalTeiseiGenka = 21
        Txt_TotalBaika = 22
        Txt_TotalTeiseiBaika = 23
        Txt_JyuryouDay = 24
        Txt_TaxGenkaKin1 = 25
        Txt_TaxGenkaKin2 = 26
        Txt_TaxGenkaKin3 = 27
        Txt_TaxBaikaKin1 = 28
        Txt_TaxBaikaKin2 = 29
        Txt_TaxBaikaKin3 = 30
        Txt_DenpyouPrint = 31
        Txt_DenpyouWriteStyle = 32
        Txt_MeisaiID = 33
        Txt_DataInputLastDay = 34
        ''' <summary>
        ''' MaxIndex equals the last field's own number, 34, so loops that use it treat it as an
        ''' inclusive bound.
        ''' </summary>
        MaxIndex = 34
        ' フォームで使われる項目名
        Kind_Kagu_BaikaKin = Txt_TotalBaika
        Kind_Kagu_BaikaKin_1 = Txt_TaxBaikaKin1
        Kind_Kagu_BaikaKin_2 = Txt_TaxBaikaKin2
        Kind_Kagu_BaikaKin_3 = Txt_TaxBaikaKin3
        ''' <summary>
        ''' Kind_Kagu_DenpyouBikou is 34, the same number as Txt_DataInputLastDay and MaxIndex, so
        ''' converting 34 to text may yield any of the three names.
        ''' </summary>
        Kind_Kagu_DenpyouBikou = Txt_DataInputLastDay
        Kind_Kagu_GenkaKin = Txt_TotalGenka
        Kind_Kagu_GenkaKin_1 = Txt_TaxGenkaKin1
        Kind_Kagu_GenkaKin_2 = Txt_TaxGenkaKin2
        Kind_Kagu_GenkaKin_3 = Txt_TaxGenkaKin3
        Kind_Kagu_GoodsSu = Txt_Tekiyo1
        Kind_Kagu_KosugiDay = Txt_JyuryouDay
        Kind_Kagu_SiireTesuuryou = Txt_MeisaiID
        Kind_Kagu_Suu = Txt_TotalSuu
        Kind_Kagu_TeiseiBaikaKin = Txt_TotalTeiseiBaika
        Kind_Kagu_TeiseiGenkaKin = Txt_TotalTeiseiGenka
        Kind_Kagu_TeiseiGoodsSu = Txt_Tekiyo2
        Kind_Kagu_TeiseiSuu = Txt_TotalTeiseiSuu
        ''' <summary>
        ''' Kind_Kagu_TesuryoDay shares 6 with Txt_SeikyuDay, so comparisons cannot tell the two
        ''' apart.
        ''' </summary>
        Kind_Kagu_TesuryoDay = Txt_SeikyuDay
        Kind_Kagu_TotalTesuryoKin = Txt_DenpyouWriteStyle
        Kind_Kagu_WarimasiCode = Txt_DenpyouPrint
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
            ' This is the default property, so panel(i) means panel.Ctrl_Label(i). The getter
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
            ' GetUsedTextIndex reads this getter once per visited index and checks Enabled on the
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

            ' With no Case branches, every index falls through and Nothing is returned.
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
            ' Takes a button kind and a field index together; Nothing comes back for every pair.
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
        ' 0 is both the start value and the not-found result, so "no enabled field" and "an
        ' exception during the scan" also yield Txt_JisyaDenpyouNo.
        Dim intRet As SyneLinIndex = SyneLinIndex.Txt_JisyaDenpyouNo
        Dim intFrom As Integer
        Dim intTo As Integer
        Dim intStep As Integer

        Try

            intFrom = 0
            intTo = SyneLinIndex.MaxIndex
            intStep = 1

            ' A direction other than the two handled keeps the forward range of 0 to 34.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                    '何もしない
                Case CYRIBEXDirectionIndex.Last_First
                    ' Reverse scan from 34 down to 0, so the highest-numbered enabled field is
                    ' returned.
                    intFrom = SyneLinIndex.MaxIndex
                    intTo = 0
                    intStep = -1
            End Select

            ' The Integer bounds convert to the enum loop variable because Option Strict is Off.
            ' Example: in a forward scan with 0 to 4 disabled and 5 enabled, the result is
            ' Txt_Day01 (5).
            For i As SyneLinIndex = intFrom To intTo Step intStep
                If Ctrl_Txt(i).Enabled Then
                    intRet = i
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try
        ' intRet is set only just before Exit For, so a caught exception always leaves it at 0.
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
