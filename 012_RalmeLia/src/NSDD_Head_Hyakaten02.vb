Imports RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Header panel for the second department-store slip layout. The order of SyneLinIndex sets
''' the search order for the first or last usable field.
''' </summary>
Public Class NSDD_Head_Hyakaten02

#Region " Enum "

    'コントロール用インデックス(テキストボックス用　コンボボックス用)
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Values run from 0 in declaration order. The numbers in the trailing comments are labels,
        ''' not the enum values, and several of them repeat. Reordering members changes which field
        ''' counts as first or last.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0         '1.自社伝票番号
        Txt_CustomerLinkNo             '2.得意先リンク
        Txt_CustomerName               '3.得意先名称
        Txt_DenpyouSubKind             '4.副種別
        Txt_AitesakiDenpyouNo          '5.相手先伝票番号
        Txt_Day01                      '6.日付
        Txt_Day02                      '13.相手先日付
        Txt_SeikyuDay                  '8.請求日付
        Txt_IDCode                     '10.ＩＤコード_形式
        Txt_HyakatenCode               '7.百貨店コード
        Txt_MiseCode                   '11.店コード
        Txt_HyakatenName               '0.百貨店区分+ﾌﾟﾗｸﾞ
        Txt_SiireKeitai                '20.仕入形態
        Txt_HinNo                      '20.品番
        Txt_Field_A                    '19.フィールドＡ(百貨店ヘッダー)
        Txt_Nefuda                     '20.値札０
        Txt_TaxKind                    '9.税区分
        Txt_NefudaHouhou               '17.値札方向
        Txt_TorihikisakiCode           '12.取引先コード
        Txt_BR                         '13.BR
        Txt_TorihikisakiName           '19.取引先名称
        Txt_NouhinArea                 '10.送荷先地区
        Txt_MisedashiArea              '10.店出荷先地区
        Txt_UribaArea                  '14.売場地区
        Txt_Tantousya                  '12.担当者
        Txt_NaisenTEL                  '15.問い合わせ先内線＋ＴＥＬ
        Txt_Field_B                    '21.フィールドＢ(百貨店明細)
        Txt_Field_C                    '22.フィールドＣ(百貨店明細)
        Txt_TotalOderSuu               '18.入力数　計
        Txt_TotalTeiseiSuu             '24.数量　再計算
        Txt_TotalGenka                 '17.原価　計
        Txt_TotalTax                   '31.消費税　計
        Txt_TotalTeiseiGenka           '19.原価　再計算
        Txt_TotalBaika                 '24.売価　計
        Txt_TotalNoTax                 '18.伝票金額　計
        Txt_TotalTeiseiBaika           '20.売価　再計算
        Txt_Field_D                    '25.フィールドＤ(百貨店合計)
        Txt_TaxGenkaKin1               '34.原価税額　消費税１
        Txt_TaxGenkaKin2               '35.原価税額　消費税２
        Txt_TaxGenkaKin3               '36.原価税額　消費税３
        Txt_TaxBaikaKin1               '37.売価税額　消費税１
        Txt_TaxBaikaKin2               '38.売価税額　消費税２
        Txt_TaxBaikaKin3               '39.売価税額　消費税３
        Txt_DenpyouPrint               '40.伝票印刷
        Txt_DenpyouWriteStyle          '41.伝票記載様式
        Txt_MeisaiID                   '32.明細区分
        Txt_DataInputLastDay           '46.データ入力締日
        ''' <summary>
        ''' MaxIndex must equal the value of the last field: 46, shared with Txt_DataInputLastDay.
        ''' The search includes MaxIndex, so a field added at the end needs MaxIndex raised with it.
        ''' </summary>
        MaxIndex = 46                  '46.(MAX)
        ' フォームで使われる項目名
        Index_Bikou1 = Txt_Field_A
        Index_Bikou2 = Txt_Nefuda
        Index_Bikou3 = Txt_TaxKind
        Index_BumonCode = Txt_MiseCode
        Index_BumonName = Txt_HyakatenName
        Index_ChekLAST1_1 = Txt_TorihikisakiCode
        Index_ChekLAST1_2 = Txt_NouhinArea
        Index_ChekLAST2_1 = Txt_UribaArea
        Index_CustomerCode = Txt_IDCode
        Index_CustomerName = Txt_CustomerName
        Index_Date = Txt_Day01
        Index_Date2 = Txt_Day02
        Index_DenpyouKbn = Txt_DenpyouSubKind
        Index_Footer1 = Txt_NaisenTEL
        Index_SeikyuNo = Txt_TorihikisakiName
        Index_Syouhizei = Txt_BR
        Index_Syouhizei1 = Txt_MisedashiArea
        Index_Syouhizei2 = Txt_Tantousya
        Index_TantousyaCode = Txt_SiireKeitai
        Index_TantousyaName = Txt_HinNo
        Index_Tantousyakakunin = Txt_NefudaHouhou
        Index_TorihikiKbn = Txt_AitesakiDenpyouNo
    End Enum

#End Region

#Region " ユーザコントロールプロパティ、メソッド設定 "

    'コントロール用インデックス(値を返す)
    Private IntCls_Btn_Click_Index As SyneLinIndex

    'イベント定義
    Public Event Control_Help_ButtonClick As EventHandler    'F1ヘルプコントロールクリック
    ''' <summary>
    ''' Btn_Click raises only this event, even though its comment matches Control_Help_ButtonClick.
    ''' </summary>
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
                    ' The backward scan starts at MaxIndex, which has the same value as
                    ' Txt_DataInputLastDay, so the last field is checked.
                    intStart = MaxIndex
                    intEnd = 0
                    intStep = -1
            End Select
            ' For example, forward visits 0 through 46 and backward visits 46 down to 0. Both ends
            ' are included, which covers 47 fields.
            For intLoop = intStart To intEnd Step intStep
                'Ctrl_Txtの使用可、不可の設定により使用可能テキストを取得する
                If Ctrl_Txt(intLoop).Enabled = True Then
                    ' The first enabled box found in the scan direction wins, and the rest are not
                    ' examined.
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
            ' Every button wired here raises the day-help event, and exceptions from its
            ' subscribers are swallowed.
            RaiseEvent Control_DayHelp_ButtonClick(Me, e)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
