' Footer control for a delivery slip that numbers its items 0 to 31 through the SyneLinIndex enum,
' so callers can reach each item's label, text box, combo box or button by number instead of by
' name. The indexed properties map an index to a control, and GetUsedTextIndex walks those indexes
' in a chosen direction to find the first text box that is enabled. Help, date-help and write
' button events are declared for the host form to handle.
Partial Public Class NSDD_Footer_Sport

#Region "納品書フッターコントロール：項目を番号で指定する"

    ''' <summary>
    ''' Values run consecutively from 0, so each item's number matches its trailing comment.
    ''' MaxIndex shares the value 31 with Txt_DataInputLastDay and is the upper bound of the scan,
    ''' so adding an item means moving MaxIndex too.
    ''' </summary>
    Public Enum SyneLinIndex
        Txt_JisyaDenpyouNo = 0          '0	Txt自社伝票番号
        Txt_CustomerLinkNo              '1	Txt得意先連携番号
        Txt_CustomerName                '2	Txt得意先名
        Txt_DenpyouSubKind              '3	Txt伝票区分
        Txt_AitesakiDenpyouNo           '4	Txt相手先伝票番号
        Txt_Day01                       '5	Txt発行日
        Txt_SeikyuDay                   '6	Txt請求口座名
        Txt_TokuisakiName               '7	Txt得意先名
        Txt_Title_Field_A               '8	Txtタイトル欄_A
        Txt_Contens_Field_A             '9	Txt内容欄_A
        Txt_TorihikisakiCode            '10	Txt取引先コード
        Txt_TorihikisakiName            '11	Txt取引先名
        Txt_OkuriBikou                  '12	Txt送り備考
        Txt_UnsouHouhou                 '13	Txt運送方法
        Txt_Field_d                     '14	Txt空欄_d
        Txt_Syogakari                   '15	Txt承印（BG）
        Txt_TotalSuu                    '16	Txt合計金額
        Txt_Untin                       '17	Txt運賃
        Txt_UntinKbn                    '18	Txt運賃区分
        Txt_TotalKin                    '19	Txt合計金額
        Txt_TotalTax                    '20	Txt消費税
        Txt_Total                       '21	Txt合計
        Txt_TaxGenkaKin1                '22	Txt課税原価金額1
        Txt_TaxGenkaKin2                '23	Txt課税原価金額2
        Txt_TaxGenkaKin3                '24	Txt課税原価金額3
        Txt_TaxBaikaKin1                '25	Txt課税売価金額1
        Txt_TaxBaikaKin2                '26	Txt課税売価金額2
        Txt_TaxBaikaKin3                '27	Txt課税売価金額3
        Txt_DenpyouPrint                '28	Txt伝票印刷タイプ
        Txt_DenpyouWriteStyle           '29	Txt伝票書き口区分
        Txt_MeisaiID                    '30	Txt明細番号
        Txt_DataInputLastDay            '31	Txtデータ入力最終日
        MaxIndex = 31
    End Enum

    ''' <summary>
    ''' Being the Default property, control(index) reads a label directly; as written, the getter
    ''' yields Nothing for every index and the setter stores nothing.
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Ctrl_Label = Nothing
        End Get
        Set(ByVal value As Label)

        End Set
    End Property

    ''' <summary>
    ''' GetUsedTextIndex reads this property once per index while scanning; as written, the getter
    ''' yields Nothing.
    ''' </summary>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Ctrl_Txt = Nothing
        End Get
        Set(ByVal value As TextBox)

        End Set
    End Property

    ''' <summary>
    ''' Only Txt_SeikyuDay is singled out in get and set, and its case bodies are empty, so every
    ''' index yields Nothing.
    ''' </summary>
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Ctrl_Cmb = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_SeikyuDay
            End Select
        End Get
        Set(ByVal value As ComboBox)
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_SeikyuDay
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Keyed by both the button kind and the item index, since one item can carry several buttons.
    ''' </summary>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As RalmeLia.NSDButtonKind,
                                ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Ctrl_Button = Nothing
        End Get
        Set(ByVal value As Button)

        End Set
    End Property

    Public Event Control_Help_ButtonClick As System.EventHandler
    Public Event Control_DayHelp_ButtonClick As System.EventHandler
    Public Event Control_Write_ButtonClick As System.EventHandler
    ''' <summary>
    ''' Holds the index of the item whose button was clicked.
    ''' </summary>
    Private IntCls_Btn_Click_Index As SyneLinIndex

#End Region

#Region "使用済み項目を調べる：キーの次の項目へ"
    ''' <summary>
    ''' Returns the index of the first item whose text box is enabled, scanning forward or backward.
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As NSDDirectionIndex) As SyneLinIndex
        Dim ItemIndex As SyneLinIndex = SyneLinIndex.Txt_JisyaDenpyouNo

        Try
            Dim IntLoopStart As Integer = 0
            Dim IntLoopEnd As Integer = SyneLinIndex.MaxIndex
            Dim IntLoopStep As Integer = 1
            ' First_Last keeps the defaults of 0 to 31 with step 1, and Last_First reverses them
            ' to 31 down to 0 with step -1. Any other direction value falls through to the forward
            ' scan.
            Select Case IntVal_Direction
                Case NSDDirectionIndex.First_Last

                Case NSDDirectionIndex.Last_First
                    IntLoopStart = SyneLinIndex.MaxIndex
                    IntLoopEnd = 0
                    IntLoopStep = -1
            End Select
            ' For example, with only items 3 and 20 enabled, First_Last returns 3 and Last_First
            ' returns 20.
            For IntLoopIndex As Integer = IntLoopStart To IntLoopEnd Step IntLoopStep
                Dim ObjCtrl_Txt As TextBox
                Select Case IntLoopIndex
                    ' This item goes through a local variable but uses the same Enabled test as
                    ' the rest, so the result is the same.
                    Case SyneLinIndex.Txt_TokuisakiName
                        ObjCtrl_Txt = Ctrl_Txt(IntLoopIndex)
                        If ObjCtrl_Txt.Enabled = True Then
                            ItemIndex = CType(IntLoopIndex, SyneLinIndex)
                            Exit For
                        End If
                    Case Else
                        If Ctrl_Txt(IntLoopIndex).Enabled = True Then
                            ItemIndex = CType(IntLoopIndex, SyneLinIndex)
                            Exit For
                        End If
                End Select
                ObjCtrl_Txt = Nothing
            Next

        Catch ex As Exception

        End Try
        ' Returns Txt_JisyaDenpyouNo (0) when no item is enabled or when any lookup throws,
        ' because the catch leaves ItemIndex unchanged.
        Return ItemIndex
    End Function

#End Region

    ''' <summary>
    ''' Has the System.EventHandler signature, so it can be attached to a button's Click event; the
    ''' Try/Catch stops exceptions from reaching the caller.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

End Class
