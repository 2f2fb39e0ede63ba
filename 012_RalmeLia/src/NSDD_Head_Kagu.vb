Imports RalmeLia.NSDD_Head_Kagu.SyneLinIndex
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Header panel for furniture-store slips. The order of SyneLinIndex sets the search order for
''' the first or last usable field.
''' </summary>
Public Class NSDD_Head_Kagu

#Region " Enum "

    'コントロール用インデックス(テキストボックス用　コンボボックス用)
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Values run from 0 in declaration order. The receipt date sits at 24, after the totals
        ''' and before the tax amounts, so a backward search reaches it before the totals.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0         '1.自社伝票番号
        Txt_CustomerLinkNo             '2.得意先リンク
        Txt_CustomerName               '3.得意先名称
        Txt_DenpyouSubKind             '4.副種別
        Txt_AitesakiDenpyouNo          '5.相手先伝票番号
        Txt_Day01                      '6.日付
        Txt_SeikyuDay                  '7.請求日付
        Txt_CustomerName1              '下段の得意先名
        Txt_EigyousyoCode              '営業所コード
        Txt_EigyousyoName              '営業所名
        Txt_TorihikiKbun               '取引区分
        Txt_OderNo                     '発注元コード
        Txt_OderName                   '発注元名
        Txt_TorihikisakiCode           '発注元取引先コード
        Txt_TorihikisakiName           '発注元取引先名
        Txt_MeisaiBikou                '特記事項(明細備考)
        Txt_Tekiyo1                    '摘要1
        Txt_Tekiyo2                    '摘要2
        Txt_TotalSuu                   '数量　計
        Txt_TotalTeiseiSuu             '数量　再計算
        Txt_TotalGenka                 '原価　計
        Txt_TotalTeiseiGenka           '原価　再計算
        Txt_TotalBaika                 '売価　計
        Txt_TotalTeiseiBaika           '売価　再計算
        Txt_JyuryouDay                 '14.受領日付
        Txt_TaxGenkaKin1               '原価税額　消費税１
        Txt_TaxGenkaKin2               '原価税額　消費税２
        Txt_TaxGenkaKin3               '原価税額　消費税３
        Txt_TaxBaikaKin1               '売価税額　消費税１
        Txt_TaxBaikaKin2               '売価税額　消費税２
        Txt_TaxBaikaKin3               '売価税額　消費税３
        Txt_DenpyouPrint               '伝票印刷
        Txt_DenpyouWriteStyle          '伝票記載様式
        Txt_MeisaiID                   '明細区分
        Txt_DataInputLastDay           'データ入力締日
        ''' <summary>
        ''' MaxIndex must equal the value of the last field: 34, shared with Txt_DataInputLastDay.
        ''' The search includes MaxIndex, so a field added at the end needs MaxIndex raised with it.
        ''' </summary>
        MaxIndex = 34                  '(MAX)
        ' フォームで使われる項目名
        Kind_Kagu_Address1 = Txt_TorihikisakiName
        Kind_Kagu_Address2 = Txt_MeisaiBikou
        Kind_Kagu_EigyousyoCode = Txt_EigyousyoCode
        Kind_Kagu_EigyousyoName = Txt_EigyousyoName
        Kind_Kagu_KokyakuCode = Txt_CustomerName1
        Kind_Kagu_NounyuDay = Txt_Day01
        Kind_Kagu_SeikyuDay = Txt_SeikyuDay
        Kind_Kagu_SyohinHaiSoCode = Txt_TorihikiKbun
        Kind_Kagu_SyohinHaiSoDay = Txt_AitesakiDenpyouNo
        Kind_Kagu_TDFC_Code = Txt_OderNo
        Kind_Kagu_YosyaCode = Txt_OderName
        Kind_Kagu_Zip = Txt_TorihikisakiCode
    End Enum

#End Region

#Region " ユーザコントロールプロパティ、メソッド設定 "

    'コントロール用インデックス(値を返す)
    Private IntCls_Btn_Click_Index As SyneLinIndex

    'イベント定義
    Public Event Control_Help_ButtonClick As EventHandler    'F1ヘルプコントロールクリック
    Public Event Control_DayHelp_ButtonClick As EventHandler    'F1ヘルプコントロールクリック
    Public Event Control_Write_ButtonClick As EventHandler   'F10書込コントロールクリック

    'コントロール
    '名称  ：Ctrl_Label(ｲﾝﾃﾞｯｸｽ)(ﾌﾟﾛﾊﾟﾃｨ)
    '機能  ：ラベル取得
    '引数  ：IntVal_Index   - コントロールインデックス
    '戻り値：なし
    '備考  ：なし
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Ctrl_Label = Nothing
        End Get
        Set(ByVal value As Label)
        End Set
    End Property

    '名称  ：Ctrl_Txt(ｲﾝﾃﾞｯｸｽ)(ﾌﾟﾛﾊﾟﾃｨ)
    '機能  ：テキスト取得
    '引数  ：IntVal_Index   - コントロールインデックス
    '戻り値：なし
    '備考  ：なし
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Ctrl_Txt = Nothing
        End Get
        Set(ByVal value As TextBox)
        End Set
    End Property

    '名称  ：Ctrl_Cmb(ｲﾝﾃﾞｯｸｽ)(ﾌﾟﾛﾊﾟﾃｨ)
    '機能  ：コンボボックス取得
    '引数  ：IntVal_Index   - コントロールインデックス
    '戻り値：なし
    '備考  ：なし
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Ctrl_Cmb = Nothing
            Select Case IntVal_Index

            End Select
        End Get
        Set(ByVal value As ComboBox)
            Select Case IntVal_Index

            End Select
        End Set
    End Property

    '名称  ：Ctrl_Button(ﾎﾞﾀﾝ種別､ｲﾝﾃﾞｯｸｽ)(ﾌﾟﾛﾊﾟﾃｨ)
    '機能  ：ボタン取得
    '引数  ：IntVal_ButtonKind   - ボタン種別
    '　　　：IntVal_Index        - コントロールインデックス
    '戻り値：なし
    '備考  ：なし
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Ctrl_Button = Nothing
        End Get
        Set(ByVal value As Button)
        End Set
    End Property

    '名称  ：GetUsedTextIndex(ｺﾝﾄﾛｰﾙ方向)
    '機能  ：使用できるテキストボックスの中で、一番最初／一番最後のインデックスを取得
    '引数  ：IntVal_Direction  - 取得する方向
    '戻り値：SyneLinIndex      - 該当インデックス
    '備考  ：なし
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex
        ' This is returned when no text box is enabled or when a lookup throws, because the
        ' exception is swallowed below.
        GetUsedTextIndex = Txt_JisyaDenpyouNo
        Try
            Dim intLoop As Integer
            Dim intStart As Integer
            Dim intEnd As Integer
            Dim intStep As Integer

            ' These are the forward defaults, so any direction value other than Last_First scans
            ' first to last.
            intStart = 0
            intEnd = MaxIndex
            intStep = 1
            Select Case IntVal_Direction
                '取得方向＝最初から最後の場合
                Case CYRIBEXDirectionIndex.First_Last
                    '設定なし
                    '取得方向＝最後から最初の場合
                Case CYRIBEXDirectionIndex.Last_First
                    ' The backward scan starts at MaxIndex, which equals Txt_DataInputLastDay, so
                    ' that field is checked first.
                    intStart = MaxIndex
                    intEnd = 0
                    intStep = -1
            End Select
            ' For example, forward visits 0 through 34 and backward visits 34 down to 0. Both ends
            ' are included, which covers 35 fields.
            For intLoop = intStart To intEnd Step intStep
                'Ctrl_Txtの使用可、不可の設定により使用可能テキストを取得する
                If Ctrl_Txt(intLoop).Enabled = True Then
                    ' The first enabled box in the scan direction wins, and the remaining ones are
                    ' not examined.
                    GetUsedTextIndex = intLoop
                    Exit Function
                End If
            Next
        Catch ex As Exception
        End Try
    End Function


#End Region

#Region " フォームコントロールの動作設定 "
    '名称  ：Btn_Click
    '機能  ：クリック処理
    '引数  ：sender - システムが渡すオブジェクト
    '　　　：e      - システムが渡すイベントオブジェクト
    '戻り値：なし
    '備考  ：なし
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
