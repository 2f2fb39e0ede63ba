' Declares numbering enums for invoice settings, related-price column settings, auto-calculation,
' system-info folders and slip picture layouts, and provides SetAutoNoCount, which zero-pads what
' the user typed into a search TextBox when the field being searched is the table's count field.
' SetAutoNoCount first switches to the help-list table's file info if the search field has one. It
' then looks for the count field among the search field names and pads the trimmed text. Slip
' tables follow the slip-number style from the slip-number settings, while other tables pad to the
' table's configured master count width. After each rewrite it calls Application.DoEvents and
' stops scanning.
Option Strict On
Option Explicit On

Imports CYRIBEX.CommonWindowsClass.LanguageResources
Imports Menu.SyneLin.CustomControls
Imports CYRIBEX.CommonModule
Imports CYRIBEX.Controls.Forms.CustomControls
Imports CYRIBEX.Controls.Enums.String
Imports CYRIBEX.CommonApplication

Partial Module Mdl_SystemMain

#Region "enum定義"

    ''' <summary>各請求書の初期設定値番号定義</summary>
    Public Enum CYRIBEX_UriageSyuukei_Setting_Info
        ''' <summary>請求日付順 得意先毎</summary>
        Info_Group_SeikyuDay_Customer_NotTotal
        ''' <summary>得意先順 請求日付毎</summary>
        Info_Group_Customer_SeikyuDay_NotTotal
        ''' <summary>請求日付順 得意先毎 合計付</summary>
        Info_Group_SeikyuDay_Customer_Total
        ''' <summary>得意先順 請求日付毎 合計付</summary>
        Info_Group_Customer_SeikyuDay_Total
        ''' <summary>
        ''' MaxIndex shares the value 3 with the last member, so it can serve as the upper bound of
        ''' a 0-based loop over the settings.
        ''' </summary>
        MaxIndex = Info_Group_Customer_SeikyuDay_Total
    End Enum
    ''' <summary>各関係単価設定の番号定義</summary>
    Public Enum CYRIBEX_CGTanka_Setting_Info
        ''' <summary>関係単価 得意先グループ</summary>
        Info_ColumnsWidth_CustomerGroup
        ''' <summary>関係単価 得意先</summary>
        Info_ColumnsWidth_Customer
        ''' <summary>関係単価 商品</summary>
        Info_ColumnsWidth_Goods
        ''' <summary>
        ''' MaxIndex equals Info_ColumnsWidth_Goods, which is 2.
        ''' </summary>
        MaxIndex = Info_ColumnsWidth_Goods
    End Enum
    ''' <summary>自動計算設定</summary>
    Public Enum NSD_AutoCalc_SettingInfo
        ''' <summary>計算項目 設定</summary>
        Set_CalcInfo_Setting
        ''' <summary>計算項目 チェック+設定</summary>
        Set_CalcInfo_CheckAndSetting
    End Enum
    ''' <summary>自動計算項目判定</summary>
    Public Enum CYRIBEX_AutoCalcValue
        '未知
        Value_Unknown
        '無し
        Value_Flase
        '有り
        Value_True
    End Enum

#End Region

#Region "定数"

    ''' <summary>フォルダー番号 システム情報</summary>
    Public Enum CYRIBEX_SystemInfoFolder_No
        ''' <summary>無し</summary>
        Info_Unknown = -1
        ''' <summary>[0]基本情報</summary>
        Info_InputInfo = 0
        ''' <summary>[1]得意先情報</summary>
        Info_Customer = 1
        ''' <summary>[2]商品情報</summary>
        Info_Goods = 2
        ''' <summary>[3]入金情報</summary>
        Info_Nyuukin = 3
        ''' <summary>[4]伝票</summary>
        Info_Denpyou = 4
        ''' <summary>[5]郵便番号(zip)設定</summary>
        Info_Zip = 5
        ''' <summary>[6]その他</summary>
        Info_Other = 6
    End Enum

    ''' <summary>
    ''' Each member has an explicit value, and together they run from 0 to 25 without gaps, so a new
    ''' layout would take 26 rather than fit between existing values.
    ''' </summary>
    Public Enum CYRIBEX_Denpyou_PicNo
        ''' <summary>百伝01 仮　買取用 5明細行</summary>
        PicNo_Hyakaten01_Kaitori_5Line = 0
        ''' <summary>百伝01 仮　委託用 1-3行目見本項目あり</summary>
        PicNo_Hyakaten01_Itaku_5Line = 1
        ''' <summary>百伝01 仮　委託用 6明細行</summary>
        PicNo_Hyakaten01_Itaku_6Line = 2

        ''' <summary>百伝01 見本名目なし 仮　買取用(1行目から)</summary>
        PicNo_Hyakaten01_Kaitori_5Line_GaiMoji_Nothing = 3
        ''' <summary>百伝01 見本名目なし 仮　委託用(1行目から)</summary>
        PicNo_Hyakaten01_Itaku_5Line_GaiMoji_Nothing = 4

        ''' <summary>百伝01 仮外字有　買取用 5明細行</summary>
        PicNo_Hyakaten01_Kaitori_5Line_GaiMoji = 5
        ''' <summary>百伝01 仮外字有　買取用 6明細行</summary>
        PicNo_Hyakaten01_Kaitori_6Line = 6
        ''' <summary>百伝01 仮外字有　フルー用 6明細行</summary>
        PicNo_Hyakaten01_6Line = 7

        ''' <summary>百伝01 手書き用 6明細行</summary>
        PicNo_Hyakaten01_Tegaki6Line = 8

        ''' <summary>百伝02 仮 type2用 1行目から</summary>
        PicNo_Hyakaten02_Type2 = 9

        ''' <summary>家具・財産用</summary>
        PicNo_Kagu = 10

        ''' <summary>貸し出しシステム 買取 各行4</summary>
        PicNo_Kashi = 11

        ''' <summary>グループ化と振り分け化システム</summary>
        PicNo_Gyousai = 12

        ''' <summary>何も無いフォーマット</summary>
        PicNo_Type_C = 13
        ''' <summary>何も無いフォーマット(固定値を置いている)</summary>
        PicNo_Type_E1 = 14
        ''' <summary>何も無いフォーマット(固定値を置いている)</summary>
        PicNo_Type_E2 = 15

        PicNo_Sports1 = 16
        PicNo_Sports2 = 17

        ''' <summary>ターンアラウンド用 タイプ１</summary>
        PicNo_Turnaround_1 = 18
        ''' <summary>ターンアラウンド用 タイプ２</summary>
        PicNo_Turnaround_2 = 19
        ''' <summary>ターンアラウンド用　タイプ１ 仮番号(H20.06.06/Mif_type_param != FX_Gint_Type の時使用するNo)</summary>
        PicNo_Turnaround_Type = 20
        ''' <summary>ターンアラウンド用　タイプ１と同じ、追加項目有(ヘッダー項目が変更)</summary>
        PicNo_Turnaround_Type_1 = 21
        ''' <summary>ターンアラウンド用　タイプ１ 仮番号、手書き用(H20.06.06/Mif_type_param != FX_Gint_Type の時使用するNo)</summary>
        PicNo_Turnaround_Tegaki = 22
        ''' <summary>ターンアラウンド用　タイプ１と同じ、追加項目有(ヘッダー項目が変更)手書き用</summary>
        PicNo_Turnaround_Tegaki_1 = 23
        ''' <summary>日付が自動 ターンアラウンド用 タイプ２(A4 縦型)</summary>
        PicNo_Turnaround_3 = 24
        ''' <summary>取引先種別、T計を除いた物(A4 縦型)</summary>
        PicNo_Turnaround_4 = 25

    End Enum

#End Region

#Region "Call"

    ''' <summary>検索フィールドの指定になっている項目がカウント項目となっていた場合、カウント桁数固定処理を行います.</summary>
    ''' <param name="ClsVal_FileInfo">ファイル情報</param>
    ''' <param name="IntVal_TableNo">元テーブル</param>
    ''' <param name="IntVal_SearchInfoNo">検索項目情報グループNo</param>
    ''' <param name="ClsVal_DenpyouNoInfo">伝票区分の場合, 伝票区分項目設定を必ず指定してください. Nothingや伝票区分でない場合, 関数内で取得します.</param>
    ''' <param name="ClsRef_TextBox">指定元テキスト</param>
    Public Function SetAutoNoCount(ByVal ClsVal_FileInfo As CYRIBEXDataFile.NSD_DataFileInfo, _
                                   ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo, _
                                   ByVal IntVal_SearchInfoNo As Integer, _
                                   ByVal ClsVal_DenpyouNoInfo As CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info, _
                                   ByRef ClsRef_TextBox As System.Windows.Forms.TextBox) As Boolean
        ' Returns True once the scan finishes, whether or not the text was changed; it returns
        ' False only when an exception is thrown inside the Try.
        Dim BlnRtn As Boolean = False
        Try
            Dim WntTable As CYRIBEXSystemTable.TableNo = IntVal_TableNo
            Dim CYRIBEX_DATA As CYRIBEXDataFile.NSD_DataFileInfo = ClsVal_FileInfo

            ' A first help-list table number of -1 or 0 means there is no help list, so the given
            ' file info and search group are kept.
            Select Case CYRIBEX_DATA.SearchInfo(IntVal_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)
                Case -1, 0
                    'このシステムではヘルプなし
                Case Else
                    'ヘルプあり
                    WntTable = CType(CYRIBEX_DATA.SearchInfo(IntVal_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0), CYRIBEXSystemTable.TableNo)
                    CYRIBEX_DATA = Nothing
                    ' Loads the file info of the help table and uses its search group 0, so the
                    ' count field is looked up in the help table rather than in IntVal_TableNo.
                    CYRIBEX_DATA = ClsPub_DataFile.GetFileInfo(CType(WntTable, Integer))
                    IntVal_SearchInfoNo = 0
            End Select

            'カウント項目 開始
            If String.IsNullOrEmpty(CYRIBEX_DATA.CountSpecifyFieldName) = False Then
                Dim Wnt_F As Integer = 0
                For Wnt_F = 0 To CYRIBEX_DATA.SearchInfo(IntVal_SearchInfoNo).FieldNames.Length - 1
                    If CYRIBEX_DATA.SearchInfo(IntVal_SearchInfoNo).FieldNames(Wnt_F) = CYRIBEX_DATA.CountSpecifyFieldName Then
                        'カウント項目検出
                        If ClsRef_TextBox.Visible = True Then
                            Dim StrText As String = ClsRef_TextBox.Text
                            ' Whitespace-only text is left unchanged. Otherwise the trimmed copy
                            ' is used, but it is written back only when padding occurs, so long
                            ' text keeps its surrounding spaces.
                            If String.IsNullOrEmpty(StrText) = False AndAlso String.IsNullOrEmpty(StrText.Trim) = False Then
                                StrText = StrText.Trim()
                                Select Case WntTable
                                    Case CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou, CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, _
                                        CYRIBEXSystemTable.TableNo.Tbl_SiireDenpyou, CYRIBEXSystemTable.TableNo.Tbl_SiharaiDenpyou
                                        '伝票
                                        Dim Int_SkStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE _
                                                = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                        ' Chooses which slip kind's numbering settings to read;
                                        ' the outer Case admits only the four slip tables.
                                        Select Case WntTable
                                            Case CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                                                Int_SkStyle = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                            Case CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou
                                                Int_SkStyle = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                            Case CYRIBEXSystemTable.TableNo.Tbl_SiireDenpyou
                                                Int_SkStyle = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                            Case CYRIBEXSystemTable.TableNo.Tbl_SiharaiDenpyou
                                                Int_SkStyle = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                            Case CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                                            Case CYRIBEXSystemTable.TableNo.Tbl_SiireMeisai
                                        End Select
                                        Dim DenpyouNo_Info As CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info = Nothing
                                        ' Caller-supplied settings are used as given; otherwise
                                        ' settings for the chosen slip kind are created and filled
                                        ' by ReadDenpyouNoInfo.
                                        If ClsVal_DenpyouNoInfo Is Nothing = True Then
                                            If DenpyouNo_Info Is Nothing = True Then
                                                DenpyouNo_Info = New CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info(Int_SkStyle)
                                            End If
                                            Call Mdl_SystemMain.ReadDenpyouNoInfo(DenpyouNo_Info, Int_SkStyle)
                                        Else
                                            DenpyouNo_Info = ClsVal_DenpyouNoInfo
                                        End If

                                        Dim Int_Count As Integer = 0
                                        'カウント文字修正(伝票番号)
                                        Select Case DenpyouNo_Info.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK

                                            Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO
                                                ' A plain 8-digit number: "123" becomes "00000123",
                                                ' and text of 8 or more characters is left alone.
                                                Int_Count = 8
                                                If StrText.Length < Int_Count Then
                                                    ClsRef_TextBox.Text = StrText.PadLeft(Int_Count, CChar("0"))
                                                    'デリゲート処理
                                                    Application.DoEvents()
                                                    ' Exit For ends the field scan after the first
                                                    ' rewrite.
                                                    Exit For
                                                End If
                                            Case Else

                                                Dim StrYMD As String = Nothing
                                                Dim StrCount As String = Nothing
                                                'まず、[-]の文字の位置で区切る
                                                If String.IsNullOrEmpty(StrText) = False Then
                                                    If (StrText.IndexOf(CChar("-"))) <> -1 Then
                                                        Dim StrArray() As String
                                                        ' Appending "--" makes sure Split returns at least
                                                        ' two parts: "2405-12" gives the prefix "2405" and
                                                        ' the count "12", and "2405-" gives an empty count.
                                                        ' Anything after a second hyphen is dropped.
                                                        StrArray = (StrText & "--").Split(CChar("-"))
                                                        StrYMD = StrArray(0)
                                                        StrCount = StrArray(1)
                                                    Else
                                                        ' Without a hyphen, the whole text is the count and
                                                        ' the prefix is built from the current date.
                                                        StrCount = StrText
                                                    End If
                                                End If

                                                Dim CYRIBEX_DATE As CYRIBEXDate = Nothing
                                                Try

                                                    CYRIBEX_DATE = New CYRIBEXDate
                                                    Select Case (DenpyouNo_Info.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                        Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM4, _
                                                            CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM5
                                                            Dim Int_DataCount As Integer = 0
                                                            Select Case DenpyouNo_Info.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK
                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM4
                                                                    Int_Count = 8
                                                                    Int_DataCount = 4
                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM5
                                                                    Int_Count = 9
                                                                    Int_DataCount = 5
                                                            End Select
                                                            ' The length test counts the whole text, hyphen
                                                            ' included: in YM4 style, "2405-12" has 7
                                                            ' characters, which is fewer than 8, so it becomes
                                                            ' "2405" & "0012".
                                                            If StrText.Length < Int_Count Then
                                                                If String.IsNullOrEmpty(StrYMD) = True Then
                                                                    ' Drops the first two characters of the yyyyMM text,
                                                                    ' leaving a two-digit year followed by the month.
                                                                    StrYMD = CYRIBEX_DATE.DateFormat(Now, "yyyyMM").Substring(2)
                                                                Else
                                                                    Select Case StrYMD.Length
                                                                        ' One or two characters are taken as the month and
                                                                        ' placed after the current two-digit year, so "5"
                                                                        ' becomes the year digits followed by "05". Three
                                                                        ' characters are padded to four, so "405" becomes
                                                                        ' "0405". Four or more characters are kept as typed.
                                                                        Case 1, 2
                                                                            StrYMD = CYRIBEX_DATE.DateFormat(Now, "yyyy").Substring(2) & StrYMD.PadLeft(2, CChar("0"))
                                                                        Case 3
                                                                            StrYMD = StrYMD.PadLeft(4, CChar("0"))
                                                                    End Select
                                                                End If
                                                                '後ろ　4
                                                                If String.IsNullOrEmpty(StrCount) Then StrCount = "1"
                                                                ' PadLeft never shortens the count, so a count
                                                                ' longer than Int_DataCount is kept whole.
                                                                StrCount = StrCount.PadLeft(Int_DataCount, CChar("0"))

                                                                ClsRef_TextBox.Text = StrYMD & StrCount
                                                                'デリゲート処理
                                                                Application.DoEvents()
                                                                Exit For
                                                            End If
                                                        ' A two-digit year followed by a 6- or 7-digit
                                                        ' count: in Year6 style, "24-7" becomes "24000007",
                                                        ' and "5" becomes the current two-digit year
                                                        ' followed by "000005".
                                                        Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6, _
                                                            CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                            Dim Int_DataCount As Integer = 0
                                                            Select Case DenpyouNo_Info.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK
                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6
                                                                    Int_Count = 8
                                                                    Int_DataCount = 6
                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                                    Int_Count = 9
                                                                    Int_DataCount = 7
                                                            End Select
                                                            If StrText.Length < Int_Count Then
                                                                If String.IsNullOrEmpty(StrYMD) = True Then
                                                                    StrYMD = CYRIBEX_DATE.DateFormat(Now, "yyyy").Substring(2)
                                                                Else
                                                                    ' A prefix longer than two characters is kept as
                                                                    ' typed.
                                                                    StrYMD = StrYMD.PadLeft(2, CChar("0"))
                                                                End If
                                                                If String.IsNullOrEmpty(StrCount) Then StrCount = "1"
                                                                StrCount = StrCount.PadLeft(Int_DataCount, CChar("0"))

                                                                ClsRef_TextBox.Text = StrYMD & StrCount
                                                                'デリゲート処理
                                                                Application.DoEvents()
                                                                Exit For
                                                            End If
                                                    End Select
                                                Catch ex As Exception

                                                Finally
                                                    CYRIBEX_DATE = Nothing
                                                End Try
                                        End Select
                                    ' Other tables pad to the master count width for that table
                                    ' number: with a width of 5, "42" becomes "00042". A width of
                                    ' 1 or less never triggers padding, because the trimmed text
                                    ' has at least one character.
                                    Case Else
                                        '伝票以外
                                        If StrText.Length < Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(CInt(WntTable)) Then
                                            ' DoEvents below processes pending window messages so
                                            ' the new text is shown before the caller continues.
                                            ClsRef_TextBox.Text = StrText.PadLeft(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(CInt(WntTable)), CChar("0"))
                                            'デリゲート処理
                                            Application.DoEvents()
                                            Exit For
                                        End If
                                End Select
                            End If
                        End If
                    End If
                Next
            End If

            BlnRtn = True
        Catch ex As Exception
            'Do nothing.
        End Try
        Return BlnRtn
    End Function

#End Region

End Module
