''' <summary>
''' Numbers a fixed set of input fields as integer slots and finds the first or last enabled text
''' box among them. SyneLinIndex gives the slots 0 to 32 plus alias names that reuse existing slot
''' values, and every indexed control property takes one of these values. GetUsedTextIndex walks the
''' slots through Ctrl_Txt in the order its direction argument picks and stops at the first enabled
''' box.
''' </summary>
Public Class NSDD_Head_TypeE

#Region "Property Enum"

    ''' <summary>
    ''' Members without an explicit value count up from 0, so Txt_DataInputLastDay is 32 and
    ''' MaxIndex repeats 32; a member inserted before MaxIndex would push the last field to 33 while
    ''' MaxIndex stays 32, and scans to MaxIndex would then skip it.
    ''' </summary>
    Public Enum SyneLinIndex As Integer
        ' 自社伝票種類
        Txt_JisyaDenpyouNo            ' 0
        ' 顧客リンクナンバー
        Txt_CustomerLinkNo            ' 1
        ' 得意先名
        Txt_CustomerName              ' 2
        ' 伝票明細種類（補正，値引き）
        Txt_DenpyouSubKind            ' 3
        ' 相手先伝票番号
        Txt_AitesakiDenpyouNo         ' 4
        ' Day01
        Txt_Day01                     ' 5
        ' 請求日付
        Txt_SeikyuDay                 ' 6
        ' 得意先名
        Txt_TokuisakiName             ' 7
        ' 納品先エリア
        Txt_NouhinArea                ' 8
        ' 取引先コード
        Txt_TorihikisakiCode          ' 9
        ' 取引先名
        Txt_TorihikisakiName          ' 10
        ' 請求月
        Txt_SeikyuMonth               ' 11
        ' オーダー名
        Txt_OderName                  ' 12
        ' オーダーNo
        Txt_OderNo                    ' 13
        ' 納品区分
        Txt_NouhinKbn                 ' 14
        ' オーダー店コード
        Txt_OderShopCode              ' 15
        ' オーダー店名
        Txt_OderShopName              ' 16
        ' ＣＤ
        Txt_CD                        ' 17
        ' 摘要
        Txt_Tekiyo                    ' 18
        ' 総数量
        Txt_TotalSuu                  ' 19
        ' 総原価
        Txt_TotalKin                  ' 20
        ' 受領確認者コード
        Txt_JuryoukakuninCode         ' 21
        ' 受領確認者名
        Txt_JuryoukakuninName         ' 22
        ' 原価消費税額（内消費税）
        Txt_TaxGenkaKin1              ' 23
        ' 原価消費税額（外消費税）
        Txt_TaxGenkaKin2              ' 24
        ' 原価消費税額（非課税）
        Txt_TaxGenkaKin3              ' 25
        ' 売価消費税額（内消費税）
        Txt_TaxBaikaKin1              ' 26
        ' 売価消費税額（外消費税）
        Txt_TaxBaikaKin2              ' 27
        ' 売価消費税額（非課税）
        Txt_TaxBaikaKin3              ' 28
        ' 伝票印刷
        Txt_DenpyouPrint              ' 29
        ' 伝票記入形態
        Txt_DenpyouWriteStyle         ' 30
        ' 伝票明細ＩＤ
        Txt_MeisaiID                  ' 31
        ' データ入力の最終日付
        Txt_DataInputLastDay          ' 32
        ' 最大数 32番目
        MaxIndex = 32                 ' 32
        ' フォームで使われる項目名
        Kind_Cmb_SeikyuZan = Txt_Day01
        ''' <summary>
        ''' An alias takes the value of the member it names, here 4, so it selects the same slot and
        ''' adds none; Kind_Cmb_SeikyuZan is likewise 5 and Kind_Txt_UriDay is 3.
        ''' </summary>
        Kind_Cmb_YearKind = Txt_AitesakiDenpyouNo
        Kind_Txt_UriDay = Txt_DenpyouSubKind
    End Enum

#End Region

#Region "Property Statement"

    ' 印刷されているイベント
    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

    ' バインドされているボタンのインデックス
    Private IntCls_Btn_Click_Index As SyneLinIndex

#End Region

#Region "Property Procedure"

    ''' <summary>
    ''' Default makes this the class indexer, so an instance can be written as
    ''' obj(SyneLinIndex.Txt_CD).
    ''' </summary>
    Default Public Shadows Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Return Nothing
        End Get
        Set(ByVal value As Label)
        End Set
    End Property
    Public Shadows Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Return Nothing
        End Get
        Set(ByVal value As TextBox)
        End Set
    End Property

    Public Shadows Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Return Nothing

        End Get
        Set(ByVal value As ComboBox)

        End Set
    End Property

    Public Shadows Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Return Nothing
        End Get
        Set(ByVal value As Button)
        End Set
    End Property

#End Region

#Region "Control Statement"

#End Region

#Region "Control Procedure"

    ''' <summary>
    ''' If no box is enabled, or any exception arises during the scan, the result stays
    ''' Txt_JisyaDenpyouNo, which a caller cannot tell apart from slot 0 really being enabled.
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex

        GetUsedTextIndex = SyneLinIndex.Txt_JisyaDenpyouNo

        Try

            Dim IntLcl_Cnt As Integer
            Dim IntLcl_Start As Integer
            Dim IntLcl_End As Integer
            Dim IntLcl_Step As Integer

            IntLcl_Start = 0
            IntLcl_End = SyneLinIndex.MaxIndex
            IntLcl_Step = 1

            ' First_Last keeps the forward scan 0 to 32, Last_First runs 32 down to 0, and any
            ' other direction value falls through with the forward settings.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                Case CYRIBEXDirectionIndex.Last_First
                    IntLcl_Start = SyneLinIndex.MaxIndex
                    IntLcl_End = 0
                    IntLcl_Step = -1
            End Select

            ' For example, if only slots 20 and 31 are enabled, First_Last returns Txt_TotalKin
            ' (20) and Last_First returns Txt_MeisaiID (31); leaving at the first match means
            ' later slots are not checked.
            For IntLcl_Cnt = IntLcl_Start To IntLcl_End Step IntLcl_Step

                With Me.Ctrl_Txt(CType(IntLcl_Cnt, SyneLinIndex))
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
    ''' It has no Handles clause, so it runs only for a button attached to it with AddHandler.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
