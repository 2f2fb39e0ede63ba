Imports RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex
''' <summary>
''' Header panel for the first department-store slip layout. The order of SyneLinIndex is the
''' order in which fields are searched for the first or last usable one.
''' </summary>
Public Class NSDD_Head_Hyakaten01

#Region " Enum "

    'コントロール用インデックス(テキストボックス用　コンボボックス用)
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Values run from 0 in declaration order. The numbers in the trailing comments are labels,
        ''' not the enum values. Moving a member changes which field GetUsedTextIndex finds first or
        ''' last.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0         '1.自社伝票番号
        Txt_CustomerLinkNo             '2.得意先リンク
        Txt_CustomerName               '3.得意先名称
        Txt_DenpyouSubKind             '4.副種別
        Txt_AitesakiDenpyouNo          '5.相手先伝票番号
        Txt_Day01                      '6.日付
        Txt_Day02                      '13.相手先日付
        Txt_SeikyuDay                  '8.請求日付
        Txt_HyakatenCode               '7.百貨店コード
        Txt_MiseBetu                   '11.店別番号
        Txt_HyakatenName               '0.百貨店区分+ﾌﾟﾗｸﾞ
        Txt_HinbetuNo                  '20.品別番号
        Txt_TaxKind                    '9.税区分
        Txt_Syubetu1                   '17.種別１
        Txt_Syubetu2                   '18.種別２
        Txt_TorihikisakiCode           '12.取引先コード
        Txt_TorihikisakiName           '19.取引先名称
        Txt_NouhinArea                 '10.送荷先地区
        Txt_MisedasiArea               '15.店出荷先地区
        Txt_UribaArea                  '14.売場地区
        Txt_NaisenTEL                  '15.問い合わせ先内線＋ＴＥＬ
        Txt_Tantousya                  '12.担当者
        Txt_Meisai_Field_A             '23.フィールドＡ(百貨店明細)
        Txt_Field_B                    '24.フィールドＢ
        Txt_Field_C                    '25.フィールドＣ
        Txt_Tekiyo                     '16.摘要
        Txt_TotalSuu                   '17.数量　計
        Txt_TeiseiTotalSuu             '19.数量　再計算
        Txt_TotalGenka                 '18.原価　計
        Txt_TeiseiTotalGenka           '20.原価　再計算
        Txt_TotalBaika                 '19.売価　計
        Txt_TeiseiTotalBaika           '21.売価　再計算
        Txt_TaxGenkaKin1               '26.原価税額　消費税１
        Txt_TaxGenkaKin2               '27.原価税額　消費税２
        Txt_TaxGenkaKin3               '28.原価税額　消費税３
        Txt_TaxBaikaKin1               '29.売価税額　消費税１
        Txt_TaxBaikaKin2               '30.売価税額　消費税２
        Txt_TaxBaikaKin3               '31.売価税額　消費税３
        Txt_DenpyouPrint               '27.伝票印刷
        Txt_DenpyouWriteStyle          '28.伝票記載様式
        Txt_MeisaiID                   '29.明細区分
        Txt_DataInputLastDay           '30.データ入力締日
        ''' <summary>
        ''' MaxIndex must equal the value of the last field: 41, shared with Txt_DataInputLastDay.
        ''' The search runs inclusively from 0 to MaxIndex, so a field added after
        ''' Txt_DataInputLastDay is skipped unless MaxIndex is raised with it.
        ''' </summary>
        MaxIndex = 41                  '30.(MAX)
        ' フォームで使われる項目名
        Cmb_BaikaStandardKin = Txt_DenpyouSubKind
        Txt_DeliveryDate = Txt_NaisenTEL
        Txt_EndDate = Txt_Day02
        Txt_HeaderKindBi = Txt_TorihikisakiCode
        Txt_Hyakaten01_Kingaku = Txt_UribaArea
        Txt_KaisyaEndDate = Txt_HinbetuNo
        Txt_KaisyaStartDate = Txt_HyakatenName
        Txt_KeijyouBi = Txt_MiseBetu
        Txt_MidashiBi = Txt_TorihikisakiName
        Txt_MitumoriKingaku = Txt_NouhinArea
        Txt_NouhinNo = Txt_Tantousya
        Txt_PersonName = Txt_AitesakiDenpyouNo
        Txt_SeikyusyoHakoubi = Txt_TaxKind
        Txt_ShouhizeiKubunBi = Txt_Meisai_Field_A
        Txt_SotoZeiKubunBi = Txt_HyakatenCode
        Txt_StartDate = Txt_Day01
        Txt_Yobi1 = Txt_Syubetu1
        Txt_Yobi2 = Txt_Syubetu2
        Txt_Yobi3 = Txt_MisedasiArea
    End Enum

#End Region

#Region " ユーザコントロールプロパティ、メソッド設定 "

    'コントロール用インデックス(値を返す)
    Private IntCls_Btn_Click_Index As SyneLinIndex

    'イベント定義
    Public Event Control_Help_ButtonClick As EventHandler    'F1ヘルプコントロールクリック
    ''' <summary>
    ''' This is the only event Btn_Click raises, although its comment matches
    ''' Control_Help_ButtonClick.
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
        End Get
        Set(ByVal value As ComboBox)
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

    '名称  ：ClickButtonIndex()
    '機能  ：クリックコントロールインデックス取得
    '引数  ：なし
    '戻り値：なし
    '備考  ：なし
    Public ReadOnly Property ClickButtonIndex() As SyneLinIndex
        Get
            ' Until a value is assigned, this returns the enum default 0, which is
            ' Txt_JisyaDenpyouNo.
            Return IntCls_Btn_Click_Index
        End Get
    End Property

    '名称  ：GetUsedTextIndex(ｺﾝﾄﾛｰﾙ方向)
    '機能  ：使用できるテキストボックスの中で、一番最初／一番最後のインデックスを取得
    '引数  ：IntVal_Direction  - 取得する方向
    '戻り値：SyneLinIndex      - 該当インデックス
    '備考  ：なし
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex
        ' This is the result when no text box is enabled or when any lookup throws, because the
        ' Catch below swallows the exception.
        GetUsedTextIndex = Txt_JisyaDenpyouNo
        Try
            Dim intLoop As Integer
            Dim intStart As Integer
            Dim intEnd As Integer
            Dim intStep As Integer

            ' These are the forward defaults, so any direction other than Last_First searches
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
                    ' The backward search starts at MaxIndex, which has the same value as
                    ' Txt_DataInputLastDay, so the last field is checked too.
                    intStart = MaxIndex
                    intEnd = 0
                    intStep = -1
            End Select
            ' For example, forward visits 0, 1, … 41 and backward visits 41, 40, … 0. Both bounds
            ' are included, which covers 42 fields.
            For intLoop = intStart To intEnd Step intStep
                'Ctrl_Txtの使用可、不可の設定により使用可能テキストを取得する
                If Ctrl_Txt(intLoop).Enabled = True Then
                    ' The search stops at the first enabled box in the chosen direction, so later
                    ' enabled boxes are never compared.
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
            ' Every button wired to this handler raises the day-help event. Any exception thrown
            ' by a subscriber is swallowed here.
            RaiseEvent Control_DayHelp_ButtonClick(Me, e)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
