''' <summary>
''' Indexes the 39 text fields of a slip footer (slip numbers, customer and supplier codes and
''' names, dates, totals, tax amounts, status and creation date). Indexed properties take a field
''' position, and for buttons also a RalmeLia.NSDButtonKind, and give a Label, TextBox, ComboBox or
''' Button. GetUsedTextIndex scans the positions in the direction given by
''' RalmeLia.CYRIBEXDirectionIndex and reads each TextBox through Ctrl_Txt. Btn_Click has the
''' EventHandler signature needed to be attached to button Click events.
''' </summary>
Public Class NSDD_Footer_Gyousai
    '無名化サンプル_行間付属テキストIndex
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Members have no explicit values, so each takes the previous value plus one, starting at
        ''' 0. Inserting a member shifts every later number, and MaxIndex must then be raised by
        ''' hand.
        ''' </summary>
        Txt_JisyaDenpyouNo          'Index| 0:自社伝票№
        Txt_CustomerLinkNo          '      1:得意先NSコード
        Txt_CustomerName            '      2:得意先名称
        Txt_DenpyouSubKind          '      3:伝票分類
        Txt_AitesakiDenpyouNo       '      4:相手先伝票№
        Txt_Day01                   '      5:日付_01
        Txt_Day02                   '      6:日付_02
        Txt_SeikyuDay               '      7:請求日
        Txt_TCode1                  '      8:取引先コード
        Txt_TokuisakiName           '      9:旧得意先名称
        Txt_TCode2                  '     10:着荷主コード
        Txt_TokuisakiName2          '     11:旧得意先名称2
        Txt_OtodokesakiCode         '     12:お届先コード
        Txt_OtodokesakiName         '     13:お届先名称
        Txt_OtodokesakiAddress      '     14:お届先住所
        Txt_TorihikisakiName        '     15:取引先名称
        Txt_DenpyouKindName         '     16:伝票種別名称
        Txt_TorihikisakiKbun        '     17:取引先区分
        Txt_OderNo                  '     18:オーダー番号
        Txt_BunruiCode              '     19:分類コード
        Txt_DenpyouKbn              '     20:伝票区分
        Txt_TorihikisakiCode        '     21:取引先コード
        Txt_JitunouhinDay           '     22:実納品日付
        Txt_MeisaiBikou             '     23:明細備考
        Txt_Tekiyo                  '     24:摘要
        Txt_TotalCaseSuu            '     25:総ｹｰｽ数
        Txt_TotalSuu                '     26:総数
        Txt_TotalNouhinSuu          '     27:総納品数
        Txt_TotalKin                '     28:総額
        Txt_TaxGenkaKin1            '     29:(予備項目450)[消費税原価金額]
        Txt_TaxGenkaKin2            '     30:(予備項目451)[消費税原価金額]
        Txt_TaxGenkaKin3            '     31:(予備項目452)[消費税原価金額]
        Txt_TaxBaikaKin1            '     32:(予備項目453)[消費税売価金額]
        Txt_TaxBaikaKin2            '     33:(予備項目454)[消費税売価金額]
        Txt_TaxBaikaKin3            '     34:(予備項目455)[消費税売価金額]
        Txt_DenpyouPrint            '     35:転送済
        Txt_DenpyouWriteStyle       '     36:伝票訂正区分
        Txt_MeisaiID                '     37:明細ID
        Txt_DataInputLastDay        '     38:作成日
        ''' <summary>
        ''' MaxIndex equals Txt_DataInputLastDay (38), so a loop from 0 to MaxIndex inclusive covers
        ''' 39 positions.
        ''' </summary>
        MaxIndex = 38               '   =38:インデックス用
    End Enum


    ''' <summary>
    ''' As the Default property, it lets an instance be indexed directly with a SyneLinIndex value
    ''' to reach a Label.
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Dim tmpParamValue As Label = Nothing
            tmpParamValue = Nothing

            Return tmpParamValue
        End Get
        Set(value As Label)
        End Set
    End Property

    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Dim tmpParamValue As TextBox = Nothing
            tmpParamValue = Nothing

            Return tmpParamValue
        End Get
        Set(value As TextBox)
        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim tmpParamValue As ComboBox = Nothing
            tmpParamValue = Nothing
            Select Case IntVal_Index
                Case Else
            End Select

            Return tmpParamValue
        End Get
        Set(value As ComboBox)
            Select Case IntVal_Index
                Case Else
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The button kind comes from the shared RalmeLia.NSDButtonKind, which includes
    ''' Button_DayHelp. NSDD_Address uses its own enum instead.
    ''' </summary>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As RalmeLia.NSDButtonKind, ByVal IntVal_Index As NSDD_Footer_Gyousai.SyneLinIndex) As Button
        Get
            Dim tmpParamValue As Button = Nothing
            tmpParamValue = Nothing

            Return tmpParamValue
        End Get
        Set(value As Button)
        End Set
    End Property

    ''' <summary>
    ''' There is one event for each button kind other than Button_Unknown in
    ''' RalmeLia.NSDButtonKind.
    ''' </summary>
    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

    ''' <summary>
    ''' The direction type comes from RalmeLia rather than a local enum, so callers pass
    ''' RalmeLia.CYRIBEXDirectionIndex values. Only First_Last and Last_First are matched; any other
    ''' value keeps the forward defaults.
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As RalmeLia.CYRIBEXDirectionIndex) As NSDD_Footer_Gyousai.SyneLinIndex
        ' This is the result when no enabled box is found or an exception is caught, so it looks
        ' the same as an enabled first box.
        GetUsedTextIndex = NSDD_Footer_Gyousai.SyneLinIndex.Txt_JisyaDenpyouNo

        Try
            Dim I As Integer
            Dim intStart As Integer = NSDD_Footer_Gyousai.SyneLinIndex.Txt_JisyaDenpyouNo
            Dim intEnd As Integer = NSDD_Footer_Gyousai.SyneLinIndex.MaxIndex
            Dim intStep As Integer = 1

            Select Case IntVal_Direction
                Case RalmeLia.CYRIBEXDirectionIndex.First_Last
                    '  正方向（先頭から最後）
                Case RalmeLia.CYRIBEXDirectionIndex.Last_First
                    '  逆方向（最後から先頭）
                    intStart = NSDD_Footer_Gyousai.SyneLinIndex.MaxIndex
                    intEnd = NSDD_Footer_Gyousai.SyneLinIndex.Txt_JisyaDenpyouNo
                    intStep = -1
            End Select

            ' Bounds are inclusive, with step -1 in reverse. Example: First_Last with positions 0
            ' to 2 disabled and 3 enabled checks 0, 1, 2 and 3, then returns Txt_DenpyouSubKind;
            ' if none of the 39 is enabled, the default stays.
            For I = intStart To intEnd Step intStep
                With Ctrl_Txt(CType(I, SyneLinIndex))
                    If .Enabled = True Then
                        GetUsedTextIndex = CType(I, SyneLinIndex)
                        ' Exit For keeps the first match from the starting end rather than the
                        ' last.
                        Exit For
                    End If
                End With
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Defaults to 0, which is Txt_JisyaDenpyouNo, until assigned.
    ''' </summary>
    Private IntCls_Btn_Click_Index As NSDD_Footer_Gyousai.SyneLinIndex
    ''' <summary>
    ''' Its sender and EventArgs parameters match EventHandler, so it can be attached with
    ''' AddHandler to a button's Click event.
    ''' </summary>
    Private Sub Btn_Click(sender As Object, e As EventArgs)
        Try
        Catch ex As Exception
        End Try
    End Sub
End Class
