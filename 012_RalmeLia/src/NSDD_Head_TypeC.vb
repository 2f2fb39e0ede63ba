''' <summary>
''' Header slip control whose text boxes are addressed by SyneLinIndex rather than by name, so
''' callers can walk the fields in index order.
''' </summary>
Public Class NSDD_Head_TypeC

#Region "Property Enum"

    ''' <summary>
    ''' Members take implicit values from 0 upward in declaration order, so the trailing numbers
    ''' must match their position. MaxIndex shares the value 24 with Txt_DataInputLastDay and serves
    ''' as the inclusive upper bound of scans.
    ''' </summary>
    Public Enum SyneLinIndex As Integer
        ' 伝票種類コードの設定
        ' 自社伝票種類
        Txt_JisyaDenpyouNo             '  0
        ' 顧客リンクナンバー
        Txt_CustomerLinkNo             '  1
        ' 得意先名
        Txt_CustomerName               '  2
        ' 伝票明細種類（補正，値引き）
        Txt_DenpyouSubKind             '  3
        ' 相手先伝票番号
        Txt_AitesakiDenpyouNo          '  4
        ' Day01
        Txt_Day01                      '  5
        ' 請求日付
        Txt_SeikyuDay                  '  6
        ' 得意先名
        Txt_TokuisakiName              '  7
        ' 取引先名
        Txt_TorihikisakiName           '  8
        ' 分類コードA
        Txt_BunruiCodeA                '  9
        ' 分類コードB
        Txt_BunruiCodeB                ' 10
        ' 摘要
        Txt_Tekiyo                     ' 11
        ' 総数量
        Txt_TotalSuu                   ' 12
        ' 総原価
        Txt_TotalGenka                 ' 13
        ' 総売価
        Txt_TotalBaika                 ' 14
        ' 原価消費税額（内消費税）
        Txt_TaxGenkaKin1               ' 15
        ' 原価消費税額（外消費税）
        Txt_TaxGenkaKin2               ' 16
        ' 原価消費税額（非課税）
        Txt_TaxGenkaKin3               ' 17
        ' 売価消費税額（内消費税）
        Txt_TaxBaikaKin1               ' 18
        ' 売価消費税額（外消費税）
        Txt_TaxBaikaKin2               ' 19
        ' 売価消費税額（非課税）
        Txt_TaxBaikaKin3               ' 20
        ' 伝票印刷
        Txt_DenpyouPrint               ' 21
        ' 伝票記入形態
        Txt_DenpyouWriteStyle          ' 22
        ' 伝票明細ＩＤ
        Txt_MeisaiID                   ' 23
        ' データ入力の最終日付
        Txt_DataInputLastDay           ' 24
        ' 最大数 24番目
        MaxIndex = 24                  ' 24

        ' フォームで使われる項目名
        HS_TxtJyuKouKbn = Txt_DenpyouSubKind
        ''' <summary>
        ''' Each HS_ name is an alias that takes the value of the Txt_ member it is assigned from,
        ''' so HS_TxtJyuKouKbn is 3 and HS_TxtJuchuuKubun is 4. Passing an alias to Ctrl_Txt or
        ''' Ctrl_Label returns the same control as its Txt_ member, because Select Case compares
        ''' only the integer. Retargeting an alias changes which box every caller using it reaches.
        ''' </summary>
        HS_TxtJuchuuKubun = Txt_AitesakiDenpyouNo
        HS_TxtJuchuuDay = Txt_Day01
        ''' <summary>
        ''' HS_TxtJuchuuSuu takes the value of Txt_TokuisakiName, so it is 7 and resolves to
        ''' Txt_TokuisakiName and Lbl_TokuisakiName, not to Txt_TotalSuu (12).
        ''' </summary>
        HS_TxtJuchuuSuu = Txt_TokuisakiName
        HS_TxtTensystu = Txt_TorihikisakiName
        HS_TxtTensyuName = Txt_BunruiCodeA
        HS_TxtJyutyuBik = Txt_BunruiCodeB
        ''' <summary>
        ''' Non is -1, which lies outside the 0 to MaxIndex range that GetUsedTextIndex walks, so
        ''' the scan never visits it. Passed to any indexed property here, it matches no case:
        ''' getters return Nothing and setters ignore the value.
        ''' </summary>
        Non = -1
    End Enum

#End Region

#Region "Property Statement"

    ' 印刷されているイベント
    Public Event Control_Help_ButtonClick As EventHandler
    ''' <summary>
    ''' The three events all use the plain EventHandler signature, so subscribers receive only the
    ''' sender and EventArgs and must work out which field was meant by some other means.
    ''' </summary>
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

    ' バインドされているボタンのインデックス
    Private IntCls_Btn_Click_Index As SyneLinIndex

#End Region

#Region "Property Procedure"

    ''' <summary>
    ''' Default makes ctrl(index) shorthand for Ctrl_Label(index).
    ''' </summary>
    Default Public Shadows Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            ' Ctrls starts as Nothing, and only indexes 3, 4, 5, 7, 8, 9 and 10 have a label case.
            ' Any other index, such as Txt_JisyaDenpyouNo (0) or Txt_Tekiyo (11), returns Nothing,
            ' so callers must test the result before using it.
            Dim Ctrls As Label = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DenpyouSubKind
                    Ctrls = Lbl_DenpyouSubKind
                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Ctrls = Lbl_AitesakiDenpyouNo
                Case SyneLinIndex.Txt_Day01
                    Ctrls = Lbl_Day01
                Case SyneLinIndex.Txt_TokuisakiName
                    Ctrls = Lbl_TokuisakiName
                Case SyneLinIndex.Txt_TorihikisakiName
                    Ctrls = Lbl_TorihikisakiName
                Case SyneLinIndex.Txt_BunruiCodeA
                    Ctrls = Lbl_BunruiCodeA
                Case SyneLinIndex.Txt_BunruiCodeB
                    Ctrls = Lbl_BunruiCodeB
            End Select
            Return Ctrls
        End Get
        Set(ByVal value As Label)
            ' The setter assigns to the same seven fields the getter reads, so a label set through
            ' one index is returned by a later get with that index or its HS_ alias. Indexes
            ' without a case drop the value without raising an error.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DenpyouSubKind
                    Lbl_DenpyouSubKind = value
                Case SyneLinIndex.Txt_AitesakiDenpyouNo
                    Lbl_AitesakiDenpyouNo = value
                Case SyneLinIndex.Txt_Day01
                    Lbl_Day01 = value
                Case SyneLinIndex.Txt_TokuisakiName
                    Lbl_TokuisakiName = value
                Case SyneLinIndex.Txt_TorihikisakiName
                    Lbl_TorihikisakiName = value
                Case SyneLinIndex.Txt_BunruiCodeA
                    Lbl_BunruiCodeA = value
                Case SyneLinIndex.Txt_BunruiCodeB
                    Lbl_BunruiCodeB = value
            End Select
        End Set
    End Property

    Public Shadows Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            ' Each member from 0 through 24 has exactly one case below. Every index
            ' GetUsedTextIndex visits therefore maps to a text box. Nothing comes back only for
            ' values outside that range, such as Non, or for a member added to the enum without a
            ' matching case here.
            Dim Ctrls As TextBox = Nothing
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
        Set(ByVal value As TextBox)
            ' This setter mirrors the getter's 25 cases one for one, so a new field needs a case
            ' in both blocks. If only the getter is updated, assignments to the new index are
            ' dropped silently.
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
    ''' For every index, the getter returns Nothing and the setter discards the value. Code that
    ''' loops over indexes and calls Ctrl_Cmb must therefore accept Nothing for each one.
    ''' </summary>
    Public Shadows Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Return Nothing

        End Get
        Set(ByVal value As ComboBox)

        End Set
    End Property

    ''' <summary>
    ''' A button resolves only for the pair Button_DayHelp and Txt_Day01 (5). For example,
    ''' Button_DayHelp with Txt_SeikyuDay (6), or any other button kind with Txt_Day01, gets Nothing
    ''' back and has its assignment ignored.
    ''' </summary>
    Public Shadows Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Dim Ctrls As Button = Nothing
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Day01 : Ctrls = Btn_DayHelp_Day01
                    End Select
            End Select
            Return Ctrls
        End Get
        Set(ByVal value As Button)
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Day01 : Btn_DayHelp_Day01 = value
                    End Select
            End Select
        End Set
    End Property

#End Region

#Region "Control Statement"

#End Region

#Region "Control Procedure"

    ''' <summary>
    ''' Returns the index of the first enabled text box, scanning from index 0 upward or from
    ''' MaxIndex downward. If none is enabled, or a lookup throws, the result stays
    ''' Txt_JisyaDenpyouNo.
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex

        ' Assigning to the function name sets the return value before anything else runs. The
        ' function therefore returns 0 if the loop ends without a match, and it returns 0 if the
        ' Try block is left through an exception.
        GetUsedTextIndex = SyneLinIndex.Txt_JisyaDenpyouNo

        ' If Ctrl_Txt returns Nothing, reading .Enabled throws. The Catch then ends the whole scan
        ' instead of skipping that one index, so enabled boxes after the failing index are never
        ' checked.
        Try

            Dim IntLcl_Cnt As Integer
            Dim IntLcl_Start As Integer
            Dim IntLcl_End As Integer
            Dim IntLcl_Step As Integer

            IntLcl_Start = 0
            ' A member added before MaxIndex gets 25 while MaxIndex stays 24, so it is never
            ' scanned unless MaxIndex is raised too.
            IntLcl_End = SyneLinIndex.MaxIndex
            IntLcl_Step = 1

            ' Any direction other than Last_First keeps the ascending 0 to 24 scan.
            Select Case IntVal_Direction
                ' First_Last has an empty case on purpose, so it keeps the ascending defaults set
                ' above.
                Case CYRIBEXDirectionIndex.First_Last
                Case CYRIBEXDirectionIndex.Last_First
                    ' With these settings the loop runs from 24 down to 0. For example, if only
                    ' boxes 5 and 12 are enabled, Last_First returns 12, while the ascending scan
                    ' returns 5.
                    IntLcl_Start = SyneLinIndex.MaxIndex
                    IntLcl_End = 0
                    IntLcl_Step = -1
            End Select

            ' Both bounds are inclusive and are read once when the loop starts, so a full scan
            ' makes 25 passes. The loop stops at the first enabled box it finds.
            For IntLcl_Cnt = IntLcl_Start To IntLcl_End Step IntLcl_Step

                ' CType from Integer to the enum does no range check. That causes no problem here,
                ' because the loop stays within 0 to 24, and each of those values has a case in
                ' Ctrl_Txt.
                With Me.Ctrl_Txt(CType(IntLcl_Cnt, SyneLinIndex))
                    ' Only Enabled is tested, so a hidden but enabled box can still be returned.
                    If .Enabled = True Then
                        GetUsedTextIndex = CType(IntLcl_Cnt, SyneLinIndex)
                        Exit Function
                    End If
                End With

            Next

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region "Event Procedure"

    ''' <summary>
    ''' The signature matches EventHandler, so this method can be attached to any button's Click
    ''' event with AddHandler. It has no Handles clause, and its Try block holds no statements, so
    ''' as written it neither reads IntCls_Btn_Click_Index nor raises any of the declared events.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
