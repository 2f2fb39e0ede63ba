'*****************************************************************
'* NSDDenpyouPrint の入れ子の型
'*   請求書項目スタイル、打消線スタイル、売上・入金伝票の印字情報、
'*   印刷データ読込イベント(Event_PrintReadData)とその引数
'*****************************************************************
Partial Public Class NSDDenpyouPrint

    ''' <summary>請求書の印字項目スタイル（NSD_Seikyu_LayoutInfo の項目配列の種類）</summary>
    Public Enum NSD_Seikyu_PrintItem_Style As Integer
        Style_MyCompany = 0         '自社情報
        Style_Customer = 1          '得意先情報
        Style_SeikyuMoney = 2       '請求金額
        Style_Meisai = 3            '明細
        Style_PageTotal = 4         'ページ計
        Style_Meisai_1 = 5          '明細(サンプル印字の最終)
    End Enum

    ''' <summary>打消の直線スタイル（NSDPrinterPrintInfo の打消スタイルと同じ値）</summary>
    Public Enum NSD_Strikethrough_LineStyle As Integer
        Style_OneLine = 0           '単線
        Style_TwoLine = 1           '2重線
        Style_EqualString = 2       '等号線
        Style_AstaString = 3        'アスタリスク
        ''' <summary>
        ''' Style_Nothing sits outside the 0 to 3 range of the drawn styles, and the sample text and
        ''' grid-label calls to PrintData pass it so no strike line is drawn.
        ''' </summary>
        Style_Nothing = 99          'なし
    End Enum

    ''' <summary>請求書に印字する売上伝票1行の情報</summary>
    Public Class NSD_URIAGE_DENPYOU_INFO
        ''' <summary>
        ''' Each info class declares its own NSD_SettingStyle enum, so the two are distinct types
        ''' even though their values match.
        ''' </summary>
        Public Enum NSD_SettingStyle As Integer
            Style_Meisai = 0        '明細設定
            Style_Total = 1         '合計設定
        End Enum

        ''' <summary>
        ''' A new row defaults to a detail row at setting index 0.
        ''' </summary>
        Public Int_SetStyle As NSD_SettingStyle = NSD_SettingStyle.Style_Meisai    '設定スタイル
        Public Int_SettingIndex As Integer = 0                                      '明細の設定行
        ''' <summary>
        ''' Assigning Nothing to a Date gives the type's default value, not a null, so an unset day
        ''' is not caught by an Is Nothing check.
        ''' </summary>
        Public Date_Day As Date = Nothing                                           '日付
        Public Str_DenpyouNo As String = Nothing                                    '伝票№
    End Class

    ''' <summary>請求書に印字する入金伝票1行（または入金合計行）の情報</summary>
    Public Class NSD_NYUKIN_DENPYOU_INFO
        Public Enum NSD_SettingStyle As Integer
            Style_Meisai = 0        '明細設定
            Style_Total = 1         '合計設定
        End Enum

        Public Int_SetStyle As NSD_SettingStyle = NSD_SettingStyle.Style_Meisai    '設定スタイル
        Public Int_SettingIndex As Integer = 0                                      '明細の設定行
        Public Date_Day As Date = Nothing                                           '入金日
        Public Str_DenpyouNo As String = Nothing                                    '伝票№
        Public Str_KbnName As String = Nothing                                      '入金区分名
        ''' <summary>
        ''' The amounts are Int64, so a payment total is not limited to the Integer range.
        ''' </summary>
        Public Int_Money As Int64 = 0                                               '入金額
        Public Str_Bikou As String = Nothing                                        '備考
        Public Int_TotalMoney As Int64 = 0                                          '入金合計
    End Class

    ''' <summary>印刷データ読込イベントの引数（ハンドラが次頁・スキップ・停止を返す）</summary>
    Public Class NSDPrintEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' All three flags start False, and the E_PrintReadData delegate takes the args ByRef, so a
        ''' handler may set these flags or replace the whole object.
        ''' </summary>
        Public NextPrint As Boolean = False     '次のページを印刷する
        Public PrintSkip As Boolean = False     'このページを読まずに飛ばす
        Public PrintStop As Boolean = False     '印刷を停止する
    End Class

    ''' <summary>印刷データ読込イベント</summary>
    Public Delegate Sub E_PrintReadData(ByRef sender As Object, ByRef e As NSDPrintEventArgs)

End Class
