' Holds the reset, sample-data, input-detection and record-navigation logic of a Windows Forms
' form. The navigation buttons only move NUD_DispData's value. Its ValueChanged handler then
' passes the new position and the maximum to NUD_DispData_ValueChanged_Sub, and Disp_SearchData is
' called directly only when the value would not change and so raises no event. ClearData resets
' the screen: it either clears every bound control or, when the user chooses to copy the shown
' record, blanks only each table's number box. It depends on ClearReadID, which replaces the
' Int64Cls_ReadDataID and Int32Cls_ChangeCount arrays with zeroed ones. Is_WriteOkData walks the
' same Cls_MainCtrlInfo tables to decide whether anything has been entered, and the class-level
' flags BlnCls_CheckRun_ClearData and BlnCls_NUD_DispData_ValueChanged_Flag stop ClearData and the
' value-change handler from re-entering themselves.
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    '画面間連携用データ

    '20200811追加↓
    '20200811追加↑

#Region "DebugMode"

    ''' <summary>
    ''' Builds 1000 sample records one after another, deriving every field from the loop counter so
    ''' the values vary in a fixed pattern: prefecture by count Mod 48, phone format by Mod 3, URL
    ''' and memo by Mod 4, classification by Mod 10, and use kind by Mod 15, 25 and 17. Any
    ''' exception ends the run silently in the empty Catch.
    ''' </summary>
    Private Sub DebugSampleDataWrite()

        Try
            Dim BlnLp_WriteGo As Boolean

            Dim ClsLp_PbInfo As NSDSystemTable.NSDTbl_PBInfo
            Dim StrLp_PrefectureName As String
            Dim StrLp_PrefectureKanaName As String
            Dim StrLp_CityName As String
            Dim StrLp_CityKanaName As String
            Dim IntLp_MaxNo As Integer
            ' Holds the last four characters of the padded record number, shared by the zip code
            ' and the phone numbers of the same record.
            Dim StrLp_Base4Str As String

            Dim intLp_Count As Integer

            ' One instance serves every pass, so each pass overwrites the fields the previous pass
            ' set.
            ClsLp_PbInfo = New NSDSystemTable.NSDTbl_PBInfo()
            ' The four place-name strings start as Nothing but are set on every pass by the Select
            ' below, whose cases 0 to 47 cover every remainder of a Mod 48.
            StrLp_PrefectureName = Nothing : StrLp_PrefectureKanaName = Nothing : StrLp_CityName = Nothing : StrLp_CityKanaName = Nothing

            BlnLp_WriteGo = False
            If BlnLp_WriteGo = False Then

                ' Also sets the threshold for shared names further down: half of it, 500, is where
                ' names stop being unique.
                IntLp_MaxNo = 1000

                StrLp_Base4Str = Nothing
                For intLp_Count = 1 To IntLp_MaxNo
                    ' DoEvents lets the form repaint and handle input during the 1000 passes,
                    ' which also means other event handlers of this form can run in the middle of
                    ' the loop.
                    System.Windows.Forms.Application.DoEvents()

                    With ClsLp_PbInfo
                        ' The counter is zero-padded to eight digits, so 697 becomes "00000697",
                        ' and Substring(4, 4) takes characters 4 to 7, giving "0697".
                        .Str_No = intLp_Count.ToString.PadLeft(8, "0"c)
                        StrLp_Base4Str = .Str_No.Substring(4, 4)

                        ' Remainders 0 and 1 both map to the first prefecture, so the 47
                        ' prefectures repeat every 48 records; for example, 697 Mod 48 = 25
                        ' selects case 25.
                        Select Case (intLp_Count Mod 48)

                            Case 0, 1
                                StrLp_PrefectureName = "北海道"
                                StrLp_PrefectureKanaName = "ほっかいどう"
                                StrLp_CityName = "札幌"
                                StrLp_CityKanaName = "さっぽろ"
                            Case 2
                                StrLp_PrefectureName = "青森県"
                                StrLp_PrefectureKanaName = "あおもり"
                                StrLp_CityName = "青森"
                                StrLp_CityKanaName = "あおもり"
                            Case 3
                                StrLp_PrefectureName = "岩手県"
                                StrLp_PrefectureKanaName = "いわて"
                                StrLp_CityName = "盛岡"
                                StrLp_CityKanaName = "もりおか"
                            Case 4
                                StrLp_PrefectureName = "宮城県"
                                StrLp_PrefectureKanaName = "みやぎ"
                                StrLp_CityName = "仙台"
                                StrLp_CityKanaName = "せんだい"
                            Case 5
                                StrLp_PrefectureName = "秋田県"
                                StrLp_PrefectureKanaName = "あきた"
                                StrLp_CityName = "秋田"
                                StrLp_CityKanaName = "あきた"
                            Case 6
                                StrLp_PrefectureName = "山形県"
                                StrLp_PrefectureKanaName = "やまがた"
                                StrLp_CityName = "山形"
                                StrLp_CityKanaName = "やまがた"
                            Case 7
                                StrLp_PrefectureName = "福島県"
                                StrLp_PrefectureKanaName = "ふくしま"
                                StrLp_CityName = "福島"
                                StrLp_CityKanaName = "ふくしま"
                            Case 8
                                StrLp_PrefectureName = "茨城県"
                                StrLp_PrefectureKanaName = "いばらき"
                                StrLp_CityName = "水戸"
                                StrLp_CityKanaName = "みと"
                            Case 9
                                StrLp_PrefectureName = "栃木県"
                                StrLp_PrefectureKanaName = "とちぎ"
                                StrLp_CityName = "宇都宮"
                                StrLp_CityKanaName = "うつのみや"
                            Case 10
                                StrLp_PrefectureName = "群馬県"
                                StrLp_PrefectureKanaName = "ぐんま"
                                StrLp_CityName = "前橋"
                                StrLp_CityKanaName = "まえばし"
                            Case 11
                                StrLp_PrefectureName = "埼玉県"
                                StrLp_PrefectureKanaName = "さいたま"
                                StrLp_CityName = "さいたま"
                                StrLp_CityKanaName = "さいたま"
                            Case 12
                                StrLp_PrefectureName = "千葉県"
                                StrLp_PrefectureKanaName = "ちば"
                                StrLp_CityName = "千葉"
                                StrLp_CityKanaName = "ちば"
                            Case 13
                                StrLp_PrefectureName = "東京都"
                                StrLp_PrefectureKanaName = "とうきょう"
                                StrLp_CityName = "東京"
                                StrLp_CityKanaName = "とうきょう"
                            Case 14
                                StrLp_PrefectureName = "神奈川県"
                                StrLp_PrefectureKanaName = "かながわ"
                                StrLp_CityName = "横浜"
                                StrLp_CityKanaName = "よこはま"
                            Case 15
                                StrLp_PrefectureName = "新潟県"
                                StrLp_PrefectureKanaName = "にいがた"
                                StrLp_CityName = "新潟"
                                StrLp_CityKanaName = "にいがた"
                            Case 16
                                StrLp_PrefectureName = "富山県"
                                StrLp_PrefectureKanaName = "とやま"
                                StrLp_CityName = "富山"
                                StrLp_CityKanaName = "とやま"
                            Case 17
                                StrLp_PrefectureName = "石川県"
                                StrLp_PrefectureKanaName = "いしかわ"
                                StrLp_CityName = "金沢"
                                StrLp_CityKanaName = "かなざわ"
                            Case 18
                                StrLp_PrefectureName = "福井県"
                                StrLp_PrefectureKanaName = "ふくい"
                                StrLp_CityName = "福井"
                                StrLp_CityKanaName = "ふくい"
                            Case 19
                                StrLp_PrefectureName = "山梨県"
                                StrLp_PrefectureKanaName = "やまなし"
                                StrLp_CityName = "甲府"
                                StrLp_CityKanaName = "こうふ"
                            Case 20
                                StrLp_PrefectureName = "長野県"
                                StrLp_PrefectureKanaName = "ながの"
                                StrLp_CityName = "長野"
                                StrLp_CityKanaName = "ながの"
                            Case 21
                                StrLp_PrefectureName = "岐阜県"
                                StrLp_PrefectureKanaName = "ぎふ"
                                StrLp_CityName = "岐阜"
                                StrLp_CityKanaName = "ぎふ"
                            Case 22
                                StrLp_PrefectureName = "静岡県"
                                StrLp_PrefectureKanaName = "しずおか"
                                StrLp_CityName = "静岡"
                                StrLp_CityKanaName = "しずおか"
                            Case 23
                                StrLp_PrefectureName = "愛知県"
                                StrLp_PrefectureKanaName = "あいち"
                                StrLp_CityName = "名古屋"
                                StrLp_CityKanaName = "なごや"
                            Case 24
                                StrLp_PrefectureName = "三重県"
                                StrLp_PrefectureKanaName = "みえ"
                                StrLp_CityName = "津"
                                StrLp_CityKanaName = "つ"
                            Case 25
                                StrLp_PrefectureName = "滋賀県"
                                StrLp_PrefectureKanaName = "しが"
                                StrLp_CityName = "大津"
                                StrLp_CityKanaName = "おおつ"
                            Case 26
                                StrLp_PrefectureName = "京都府"
                                StrLp_PrefectureKanaName = "きょうと"
                                StrLp_CityName = "京都"
                                StrLp_CityKanaName = "きょうと"
                            Case 27
                                StrLp_PrefectureName = "大阪府"
                                StrLp_PrefectureKanaName = "おおさか"
                                StrLp_CityName = "大阪"
                                StrLp_CityKanaName = "おおさか"
                            Case 28
                                StrLp_PrefectureName = "兵庫県"
                                StrLp_PrefectureKanaName = "ひょうご"
                                StrLp_CityName = "神戸"
                                StrLp_CityKanaName = "こうべ"
                            Case 29
                                StrLp_PrefectureName = "奈良県"
                                StrLp_PrefectureKanaName = "なら"
                                StrLp_CityName = "奈良"
                                StrLp_CityKanaName = "なら"
                            Case 30
                                StrLp_PrefectureName = "和歌山県"
                                StrLp_PrefectureKanaName = "わかやま"
                                StrLp_CityName = "和歌山"
                                StrLp_CityKanaName = "わかやま"
                            Case 31
                                StrLp_PrefectureName = "鳥取県"
                                StrLp_PrefectureKanaName = "とっとり"
                                StrLp_CityName = "鳥取"
                                StrLp_CityKanaName = "とっとり"
                            Case 32
                                StrLp_PrefectureName = "島根県"
                                StrLp_PrefectureKanaName = "しまね"
                                StrLp_CityName = "松江"
                                StrLp_CityKanaName = "まつえ"
                            Case 33
                                StrLp_PrefectureName = "岡山県"
                                StrLp_PrefectureKanaName = "おかやま"
                                StrLp_CityName = "岡山"
                                StrLp_CityKanaName = "おかやま"
                            Case 34
                                StrLp_PrefectureName = "広島県"
                                StrLp_PrefectureKanaName = "ひろしま"
                                StrLp_CityName = "広島"
                                StrLp_CityKanaName = "ひろしま"
                            Case 35
                                StrLp_PrefectureName = "山口県"
                                StrLp_PrefectureKanaName = "やまぐち"
                                StrLp_CityName = "山口"
                                StrLp_CityKanaName = "やまぐち"
                            Case 36
                                StrLp_PrefectureName = "徳島県"
                                StrLp_PrefectureKanaName = "とくしま"
                                StrLp_CityName = "徳島"
                                StrLp_CityKanaName = "とくしま"
                            Case 37
                                StrLp_PrefectureName = "香川県"
                                StrLp_PrefectureKanaName = "かがわ"
                                StrLp_CityName = "高松"
                                StrLp_CityKanaName = "たかまつ"
                            Case 38
                                StrLp_PrefectureName = "愛媛県"
                                StrLp_PrefectureKanaName = "えひめ"
                                StrLp_CityName = "松山"
                                StrLp_CityKanaName = "まつやま"
                            Case 39
                                StrLp_PrefectureName = "高知県"
                                StrLp_PrefectureKanaName = "こうち"
                                StrLp_CityName = "高知"
                                StrLp_CityKanaName = "こうち"
                            Case 40
                                StrLp_PrefectureName = "福岡県"
                                StrLp_PrefectureKanaName = "ふくおか"
                                StrLp_CityName = "福岡"
                                StrLp_CityKanaName = "ふくおか"
                            Case 41
                                StrLp_PrefectureName = "佐賀県"
                                StrLp_PrefectureKanaName = "さが"
                                StrLp_CityName = "佐賀"
                                StrLp_CityKanaName = "さが"
                            Case 42
                                StrLp_PrefectureName = "長崎県"
                                StrLp_PrefectureKanaName = "ながさき"
                                StrLp_CityName = "長崎"
                                StrLp_CityKanaName = "ながさき"
                            Case 43
                                StrLp_PrefectureName = "熊本県"
                                StrLp_PrefectureKanaName = "くまもと"
                                StrLp_CityName = "熊本"
                                StrLp_CityKanaName = "くまもと"
                            Case 44
                                StrLp_PrefectureName = "大分県"
                                StrLp_PrefectureKanaName = "おおいた"
                                StrLp_CityName = "大分"
                                StrLp_CityKanaName = "おおいた"
                            Case 45
                                StrLp_PrefectureName = "宮崎県"
                                StrLp_PrefectureKanaName = "みやざき"
                                StrLp_CityName = "宮崎"
                                StrLp_CityKanaName = "みやざき"
                            Case 46
                                StrLp_PrefectureName = "鹿児島県"
                                StrLp_PrefectureKanaName = "かごしま"
                                StrLp_CityName = "鹿児島"
                                StrLp_CityKanaName = "かごしま"
                            Case 47
                                StrLp_PrefectureName = "沖縄県"
                                StrLp_PrefectureKanaName = "おきなわ"
                                StrLp_CityName = "那覇"
                                StrLp_CityKanaName = "なは"
                        End Select

                        ' The name is the prefecture followed by the padded number, so it stays
                        ' distinct for every count from 1 to 1000.
                        .Str_Name = StrLp_PrefectureName & .Str_No

                        ' IntLp_MaxNo / 2 is a floating-point division giving 500.0, so counts 500
                        ' to 1000 take the bare city name: count 499 (Mod 48 = 19) gets the
                        ' case-19 city plus "00000499", while count 500 (Mod 48 = 20) gets only
                        ' the case-20 city.
                        If intLp_Count >= (IntLp_MaxNo / 2) Then
                            '半分以降は同じ地名(検索テスト用に)
                            .Str_PersonalName = StrLp_CityName
                        Else
                            .Str_PersonalName = StrLp_CityName & .Str_No
                        End If

                        ' Uses the same 500 threshold as the personal name, so from count 500
                        ' onward the kana names repeat with the 48-record prefecture cycle.
                        If intLp_Count >= (IntLp_MaxNo / 2) Then
                            '半分以降は同じ地名(検索テスト用に)
                            .Str_KanaName = StrLp_PrefectureKanaName
                        Else
                            .Str_KanaName = StrLp_PrefectureKanaName & .Str_No
                        End If

                        ' For count 697 this gives "761-0697". Because the suffix is the last four
                        ' digits of the padded number, counts 1 to 1000 give the distinct suffixes
                        ' 0001 to 1000.
                        .Str_ZipCode = "761-" & StrLp_Base4Str
                        .Str_Address_1 = StrLp_PrefectureName & StrLp_CityName & "市" & .Str_No
                        .Str_Address_2 = "住所2-" & .Str_No
                        ' The phone format rotates by Mod 3 between hyphens, ASCII parentheses and
                        ' full-width parentheses; for example, 697 Mod 3 = 1 gives "012(345)0697".
                        Select Case (intLp_Count Mod 3)
                            Case 0
                                .Str_Tel_1 = "012-345-" & "" & StrLp_Base4Str
                            Case 1
                                .Str_Tel_1 = "012(345)" & StrLp_Base4Str
                            Case 2
                                .Str_Tel_1 = "012（345）" & StrLp_Base4Str
                            Case Else
                                .Str_Tel_1 = "012-345-" & "" & StrLp_Base4Str
                        End Select
                        ' The second phone number always uses the hyphen format, with the same
                        ' suffix as the zip code.
                        .Str_Tel_2 = "012-001-" & "" & StrLp_Base4Str
                        .Str_Tel_3 = ""
                        ' The classification cycles through the single digits "0" to "9"; count
                        ' 697 gets "7".
                        .Str_Bunrui1 = (intLp_Count Mod 10).ToString()
                        ' The URL rotates among four sample addresses by count Mod 4; count 697
                        ' (remainder 1) gets the second one.
                        Select Case (intLp_Count Mod 4)
                            Case 0
                                .Str_URL = "http://www.sample-shop.example/"
                            Case 1
                                .Str_URL = "http://www.sample-shop.example/info/"
                            Case 2
                                .Str_URL = "http://www.sample-db.example/caminfo/"
                            Case 3
                                .Str_URL = "http://www.sample-db.example/birdinfo/"
                            Case Else
                                .Str_URL = "http://www.sample-shop.example/"
                        End Select
                        ' Every record shares the same e-mail address.
                        .Str_EMail = "info@sample-shop.example"

                        ' The memo grows with count Mod 4: one line for remainder 0, two for 1,
                        ' four for 2 and five for 3, so memos of different lengths appear in a
                        ' fixed pattern.
                        Select Case (intLp_Count Mod 4)
                            Case 0
                                .Str_Memo = "あいうえお"
                            Case 1
                                .Str_Memo = "あいうえお" & vbNewLine & "かきくけこ"
                            Case 2
                                .Str_Memo = "あいうえお" & vbNewLine & "かきくけこ" & vbNewLine & "さしすせそ" & vbNewLine & "たちつてと"
                            Case 3
                                .Str_Memo = "あいうえお" & vbNewLine & "かきくけこ" & vbNewLine & "さしすせそ" & vbNewLine & "たちつてと" & vbNewLine & "なにぬねの"
                        End Select
                        ' The order of the tests matters. Multiples of 15 or 25 get 30 first,
                        ' multiples of 17 get 90 only if neither of those holds, and the rest get
                        ' 10. Count 255 (15 × 17) therefore gets 30, while count 697 (17 × 41)
                        ' gets 90.
                        If ((intLp_Count Mod 15) = 0) OrElse ((intLp_Count Mod 25) = 0) Then
                            .Int_UseKind = 30

                        ElseIf (intLp_Count Mod 17) = 0 Then
                            .Int_UseKind = 90
                        Else
                            .Int_UseKind = 10
                        End If
                    End With

                    ' Only pass 697 turns BlnPub_DebugOn on, and every later pass turns it off
                    ' again, so it is False once the loop ends. BlnPub_DebugOn2 is set only on
                    ' that pass, and only to False.
                    If intLp_Count = 697 Then
                        '運用中の変更用のデータ
                        BlnPub_DebugOn = True
                        BlnPub_DebugOn2 = False

                    Else
                        BlnPub_DebugOn = False
                    End If


                    ' Runs on every pass, so each sample record starts with freshly zeroed read-ID
                    ' and change-count arrays.
                    ClearReadID()

                Next


            Else
                'presidentレコード

                IntLp_MaxNo = 1001
                ' Builds a single record numbered 1001, padded to five digits as "01001"; that
                ' whole string is also the suffix of the zip code and the phone numbers.
                With ClsLp_PbInfo
                    .Str_No = IntLp_MaxNo.ToString.PadLeft(5, "0"c)
                    StrLp_PrefectureName = "兵庫県"
                    StrLp_PrefectureKanaName = "ひょうご"
                    StrLp_CityName = "神戸"
                    StrLp_CityKanaName = "こうべ"

                    .Str_Name = "兵庫県" & .Str_No

                    .Str_PersonalName = "神戸" & .Str_No
                    .Str_KanaName = "ひょうご" & .Str_No

                    .Str_ZipCode = "761-" & .Str_No

                    .Str_Address_1 = "兵庫県" & "神戸市" & .Str_No
                    .Str_Address_2 = "住所2-" & .Str_No

                    .Str_Tel_1 = "012-345-" & "" & .Str_No
                    .Str_Tel_2 = "012-001-" & "" & .Str_No
                    .Str_Tel_3 = ""
                    .Str_Bunrui1 = ""
                End With
                ClearReadID()

            End If

            ' Reached only when nothing above threw, because the empty Catch comes after this
            ' call.
            NSDMsgBox("登録しました。", System.Windows.Forms.MessageBoxButtons.OK, Nothing, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1, Me)

        Catch ex As System.Exception

        End Try

    End Sub


#End Region


#Region "入力チェック"



    ''' <summary>
    ''' 入力済項目が１つでもあるか？
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>入力から読込された後の全項目をチェックします。</remarks>
    Private Function Is_WriteOkData() As Boolean
        ' Returns True as soon as one checked text box in a used table is in an entered state.
        ' With no SetInputCheckObject, any non-empty text counts; otherwise, any text that differs
        ' from that object's string counts. The result is False when nothing qualifies or when an
        ' exception is swallowed by the empty Catch.
        Dim blnRetc_UsedCheck As Boolean

        blnRetc_UsedCheck = False

        Try
            '未登録即登録対応のときは、Ｉｆ１つでも入力があればＯｋを返します。通常のレコード入力はすべての項目が入っていないとＯｋでない。

            Dim IntLp_CtrlCount As Integer : Dim IntLp_CtrlCount2 As Integer
            ' Points at the current table's control info, so the inner loop reads its text boxes
            ' directly.
            Dim ClsLp_DenpyoCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim BlnLp_LinkOk As Boolean
            Dim intLp_Count As Integer


            With Cls_MainCtrlInfo
                ' Tables whose Bln_Used entry is False are skipped entirely. Bln_Used is indexed
                ' in step with Cls_OneTableInfo, so it needs at least as many entries.
                For IntLp_CtrlCount = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                    If Cls_MainCtrlInfo.Bln_Used(IntLp_CtrlCount) = True Then
                        ClsLp_DenpyoCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_CtrlCount)
                        With ClsLp_DenpyoCtrlInfo
                            For IntLp_CtrlCount2 = 0 To ClsLp_DenpyoCtrlInfo.Cls_TextBox.Length - 1
                                ' Each box starts as checkable and is excluded if its index
                                ' appears in this table's Cls_LinkItemTextIndexNo list. With a
                                ' list of {0, 2}, boxes 0 and 2 are never examined, and a Nothing
                                ' list excludes none.
                                BlnLp_LinkOk = True
                                If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(IntLp_CtrlCount) IsNot Nothing Then
                                    'リンク項目NULLなし
                                    For intLp_Count = 0 To Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(IntLp_CtrlCount).Count - 1
                                        ' The loop goes on after a match and only clears the flag,
                                        ' so duplicates in the list do no harm.
                                        If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(IntLp_CtrlCount)(intLp_Count) = IntLp_CtrlCount2 Then
                                            BlnLp_LinkOk = False
                                        End If
                                    Next
                                End If

                                If BlnLp_LinkOk = True Then
                                    With .Cls_TextBox(IntLp_CtrlCount2)
                                        ' A box with no check object counts as entered only when
                                        ' its Text is non-empty; Nothing and "" are both treated
                                        ' as blank.
                                        If .SetInputCheckObject Is Nothing Then
                                            If ClsLp_DenpyoCtrlInfo.Cls_TextBox(IntLp_CtrlCount2).SetTextBox.Text Is Nothing Then
                                            ElseIf String.IsNullOrEmpty(ClsLp_DenpyoCtrlInfo.Cls_TextBox(IntLp_CtrlCount2).SetTextBox.Text) = True Then
                                            Else
                                                blnRetc_UsedCheck = True
                                                ' Exit For leaves only the text-box loop; the test
                                                ' after it then leaves the table loop, so the scan
                                                ' stops at the first entered box.
                                                Exit For
                                            End If
                                        Else
                                            ' VB string comparison treats a Nothing Text as equal
                                            ' to "", so a check object whose string is empty
                                            ' matches an empty box and does not count.
                                            If .SetInputCheckObject.ToString <> ClsLp_DenpyoCtrlInfo.Cls_TextBox(IntLp_CtrlCount2).SetTextBox.Text Then
                                                blnRetc_UsedCheck = True
                                                Exit For
                                            End If
                                        End If
                                    End With
                                End If
                            Next
                        End With

                        If blnRetc_UsedCheck = True Then
                            Exit For
                        End If

                    Else

                    End If
                Next
            End With
        Catch ex As System.Exception

        End Try

        ' Also reached after a swallowed exception, which returns whatever had been found before
        ' the failure.
        Return blnRetc_UsedCheck
    End Function


#End Region

#Region "初期処理"

    '始めに一度だけ実施
    Private Sub ClearData(Optional ByVal BlnVal_MoveCtrl As Boolean = True)
        ' Resets the screen for a new entry; with BlnVal_MoveCtrl True (the default), focus ends
        ' on the first box of the first table. If the user chooses to copy, the shown values stay,
        ' only each table's number box is emptied and the write button is enabled. Otherwise every
        ' control is cleared through SetAnyCtrlToDataBuffer.
        Dim IntLp_CtrlCount As Integer
        Dim IntLp_DataCount As Integer
        Dim ClsLp_DataReadWrite As NSD_PG_DataReadWriteInfo

        Dim IntLp_TableCount As Integer
        Dim IntLp_TextBoxCount As Integer

        ' Guards against re-entry, for example when the message box or a focus change below raises
        ' an event that calls ClearData again.
        If BlnCls_CheckRun_ClearData = True Then
            Exit Sub
        End If

        Try
            BlnCls_CheckRun_ClearData = True
            Dim BlnLp_ClearOk As Boolean
            ' Stays True unless the user answers Yes to the copy prompt, and it selects between
            ' the full clear and the copy path later on.
            BlnLp_ClearOk = True
            '表示するデータをクリアします。
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData = True Then
                'なにか表示されている場合
                If Int64Cls_ReadDataID(0) <> 0 Then
                    ' This prompt can appear only because the read-ID test above runs before
                    ' ClearReadID further down, which zeroes element 0. Any answer other than Yes
                    ' leaves BlnLp_ClearOk True, and the full clear runs.
                    If NSDMsgBox("現在の内容をコピーして新しい商品を作成しますか？", System.Windows.Forms.MessageBoxButtons.YesNo, Nothing, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.Yes Then
                        '初期データのコピー元を用かし
                        '0番は除く
                        BlnLp_ClearOk = False
                        ' On Yes, each table has only its IntCls_TextIndex_NoInput box emptied,
                        ' with every level null-checked, so the copy loses its number while the
                        ' other fields keep their values.
                        For IntLp_CtrlCount = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                            If Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_CtrlCount) IsNot Nothing Then
                                If Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_CtrlCount).Cls_TextBox IsNot Nothing Then
                                    If Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_CtrlCount).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) IsNot Nothing Then
                                        If Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_CtrlCount).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox IsNot Nothing Then
                                            Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_CtrlCount).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = Nothing
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            ' Runs on both paths, so after this call the form no longer holds the IDs of the
            ' record that was displayed.
            ClearReadID()

            If BlnLp_ClearOk = True Then
                ClsLp_DataReadWrite = New NSD_PG_DataReadWriteInfo()
                Init_DataReadWriteInfo(ClsLp_DataReadWrite, Nothing)

                With ClsLp_DataReadWrite
                    ' After Init_DataReadWriteInfo, each Obj_ClsData entry is paired by index with
                    ' Int_CtrlTableInfoList and passed with the ClearCtrl style. A Nothing
                    ' Obj_ClsData skips the loop and leaves the controls as they are.
                    If .Obj_ClsData IsNot Nothing Then
                        For IntLp_DataCount = 0 To .Obj_ClsData.Length - 1
                            '初期表示データ
                            SetAnyCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.ClearCtrl, .Int_CtrlTableInfoList(IntLp_DataCount), Nothing, .Obj_ClsData(IntLp_DataCount))
                        Next
                    End If
                End With
            End If

            Cls_SearchKeyList = Nothing

            ' Setting 0 raises ValueChanged unless the value is already 0, so
            ' NUD_DispData_ValueChanged_Sub runs with 0. NumericUpDown throws if 0 is below
            ' Minimum, and the empty Catch would then skip every remaining reset step.
            With NUD_DispData
                .Value = 0
            End With

            '処理方式仮
            SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_OK))


            UsedChangeCtrl(False) 'データの参照の時だけ利用の時だ


            SetNewNoInputText()

            SetLbl_EditKind()


            ' Only the existence of the first table is checked before Cls_TextBox(0) is read, so
            ' that table needs at least one box entry.
            If BlnVal_MoveCtrl = True Then
                If Cls_MainCtrlInfo IsNot Nothing Then
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(0) IsNot Nothing Then
                        If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox IsNot Nothing Then
                            Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()

                        End If
                    End If
                End If
            End If
            ' The change-number menu item starts disabled after every clear, on both paths.
            TSMI_ChangeNo.Enabled = False

            '初期は何も変更されていない状態
            SetTextBoxChangeBeforeValue()


            If BlnLp_ClearOk = True Then
            Else

                ' On the copy path only, the first box in each table whose Text is not empty
                ' loses its check value. Is_WriteOkData then judges that box by non-empty text
                ' alone, so the copied record can count as entered.
                If Cls_MainCtrlInfo IsNot Nothing Then
                    For IntLp_TableCount = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                        If Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_TableCount) IsNot Nothing Then
                            If Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_TableCount).Cls_TextBox IsNot Nothing Then
                                For IntLp_TextBoxCount = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_TableCount).Cls_TextBox.Length - 1
                                    With Cls_MainCtrlInfo.Cls_OneTableInfo(IntLp_TableCount).Cls_TextBox(IntLp_TextBoxCount)
                                        If String.IsNullOrEmpty(.SetTextBox.Text) = False Then
                                            '文字が１つ以上あり、初期値以外だったら
                                            'クリア終わっていない。
                                            .SetInputCheckObject = Nothing
                                            Exit For
                                        End If

                                    End With
                                Next
                            End If
                        End If
                    Next
                End If

                ' Only the copy path touches the write button in this method; the full-clear path
                ' leaves it unchanged.
                SetEnabled_WriteButton(True)
            End If

        Catch ex As Exception

        Finally
            ' Resetting in Finally keeps a swallowed exception from leaving the guard set, which
            ' would make every later ClearData call return at once.
            BlnCls_CheckRun_ClearData = False
        End Try

        Try
            Exit Sub

        Catch ex As System.Exception

        End Try


    End Sub

    Private Sub ClearReadID()
        Try
            ' Replaces both arrays with zero-filled ones of Int32Cls_ReadDataID_MaxCount + 1
            ' elements, because a VB array declaration gives the upper bound; a maximum count of 5
            ' gives indexes 0 to 5. A zero in element 0 is what ClearData reads as nothing
            ' displayed.
            If Int64Cls_ReadDataID IsNot Nothing Then
                Int64Cls_ReadDataID = Nothing
            End If
            '件数確認用
            If Int32Cls_ChangeCount IsNot Nothing Then
                Int32Cls_ChangeCount = Nothing
            End If

            Int64Cls_ReadDataID = New Long(Int32Cls_ReadDataID_MaxCount) {}
            Int32Cls_ChangeCount = New Integer(Int32Cls_ReadDataID_MaxCount) {}

        Catch ex As System.Exception

        End Try

    End Sub


    ''' <summary>
    ''' ユーザーの権限以上のレベルのコントロールを使用不可にします。
    ''' </summary>
    ''' <param name="BlnVal_Used">[True/False]</param>
    ''' <remarks></remarks>
    Private Sub UsedChangeCtrl(ByVal BlnVal_Used As Boolean)
        Try
            Dim ClsLp_System As NSDSystemTable.NSDMyCompany_Info
            Dim EnuLp_DenpyouNo As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO

            ClsLp_System = ClsPub_Table.MyCompanyInfo

            EnuLp_DenpyouNo = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 画面を終了する場合
    ''' ＣＬＯＳＥメソッドを発行する代わりに必ず此処を通る。
    ''' </summary>
    ''' <remarks>[Form_Closineにて確認メッセージが表示され没になる場合も]</remarks>
    Private Sub PgEnd()

        Try
            ' Close raises the form's closing events, where a handler may cancel the close. Any
            ' exception from them is swallowed, so callers of PgEnd carry on.
            Close()
        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "グループボックスのデフォルトボタンの設定"

#Region "検索項目グループ内"


    '********************************************************************************
    '*　機能：グループがフォーカスか？
    '********************************************************************************
    'フォーカス状態にする
    Private Sub Btn_SearchData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles Btn_FirstData.GotFocus, _
            Btn_BeforeData.GotFocus, _
            Btn_NextData.GotFocus, _
            Btn_LastData.GotFocus, _
            Btn_HelpList.GotFocus

        Try
            ' Any of the five navigation buttons gaining focus draws the search group's border in
            ' the title colour, and Refresh repaints it at once instead of waiting for the next
            ' paint.
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()

        Catch ex As System.Exception

        End Try

    End Sub

    'フォーカスが外れた状態にする
    Private Sub Btn_SearchData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles Btn_FirstData.LostFocus, _
            Btn_BeforeData.LostFocus, _
            Btn_NextData.LostFocus, _
            Btn_LastData.LostFocus, _
            Btn_HelpList.LostFocus
        Try

            ' Any of the five buttons losing focus resets the border to white, again repainted at
            ' once.
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()

        Catch ex As System.Exception

        End Try

    End Sub

#End Region

    '********************************************************************************
    '*　機能：指定のコントロールがフォーカスか？
    '********************************************************************************
    'フォーカス状態にする
    Private Sub NUD_DispData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.GotFocus
        ' The box gets the input background colour and a new Font in the same family, sized by
        ' GetTextFontSize for the -1 state and size values.
        Try
            '色
            CType(sender, System.Windows.Forms.NumericUpDown).BackColor = _
                   ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor

            'Font
            CType(sender, System.Windows.Forms.NumericUpDown).Font = _
                New System.Drawing.Font(CType(sender, System.Windows.Forms.NumericUpDown).Font.FontFamily _
                                        , GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))

            'グループボックスを変化させる
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()

        Catch ex As System.Exception

        End Try

    End Sub

    'フォーカスが外れた状態にする
    Private Sub NUD_DispData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.LostFocus
        ' The font is replaced only when GetTextFontSize reports a non-zero normal size, because
        ' System.Drawing.Font rejects a zero size; otherwise the focus font stays on the box.
        Try
            '色
            CType(sender, System.Windows.Forms.NumericUpDown).BackColor = System.Drawing.Color.White

            'Font
            If GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL) <> 0 Then
                CType(sender, System.Windows.Forms.NumericUpDown).Font = New System.Drawing.Font(CType(sender, System.Windows.Forms.NumericUpDown).Font.FontFamily, GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL))
            End If

            'グループボックス
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()

        Catch ex As System.Exception

        End Try

    End Sub

#End Region

#Region "__検索項目判定処理"

    '検索データの最初のデータを読み込む
    Private Sub Btn_FirstData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_FirstData.Click
        Try

            ' Each navigation click handler delegates to its _Sub method and swallows any
            ' exception from it.
            Btn_FirstData_Click_Sub()

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub Btn_FirstData_Click_Sub()

        Try
            ' NUD_DispData holds a 1-based position, while Disp_SearchData takes a 0-based index.
            ' Moving to 1 leaves the display to the ValueChanged handler, but if the value is
            ' already 1 no event fires, so the first record is loaded directly with index 0.
            If NUD_DispData.Value <> 1 Then
                NUD_DispData.Value = 1


            Else
                Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
            End If

        Catch ex As System.Exception

        End Try

    End Sub

    '検索データの一つ前を読み込む
    Private Sub Btn_BeforeData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_BeforeData.Click
        Try

            Btn_BeforeData_Click_Sub()


        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub Btn_BeforeData_Click_Sub()

        Try
            With NUD_DispData
                ' Stops at 1 even when Minimum is lower. After ClearData sets the value to 0 with
                ' a Minimum of 0, the button does nothing. From 3, the value becomes 2 and
                ' ValueChanged shows that record.
                If .Value = 1 Then
                Else
                    If .Value <= .Minimum Then
                    Else
                        .Value -= 1
                    End If
                End If
            End With


        Catch ex As System.Exception

        End Try
    End Sub

    '検索データの一つ後ろを読み込む
    Private Sub Btn_NextData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_NextData.Click
        Try
            Btn_NextData_Click_Sub()

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub Btn_NextData_Click_Sub()


        Try
            With NUD_DispData

                ' At Maximum nothing happens and no event fires. Below it, the increment raises
                ' ValueChanged; for example, 4 of 10 becomes 5.
                If .Value >= .Maximum Then
                Else
                    .Value += 1
                End If
            End With

        Catch ex As System.Exception

        End Try

    End Sub

    '検索データの最後のデータを読み込む
    Private Sub Btn_LastData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_LastData.Click
        Try

            Btn_LastData_Click_Sub()

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub Btn_LastData_Click_Sub()

        Try
            With NUD_DispData
                ' At Maximum no ValueChanged would fire, so the last record is loaded directly
                ' with the 0-based index Maximum - 1, which is 9 when Maximum is 10.
                If .Value = .Maximum Then
                    Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_Last, .Maximum - 1)

                Else
                    ' Jumping to Maximum raises ValueChanged once, so intermediate positions are
                    ' never loaded.
                    .Value = .Maximum

                End If

            End With
        Catch ex As System.Exception
        End Try

    End Sub

#Region "NUD_DispData"

    Private Sub NUD_DispData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUD_DispData.KeyDown
        Try
            ' Enter in the position box moves focus to the first box of the first table, the same
            ' target ClearData uses; other keys are left alone.
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Enter
                    '■□■20200430追加↓
                    If Cls_MainCtrlInfo IsNot Nothing Then
                        If Cls_MainCtrlInfo.Cls_OneTableInfo(0) IsNot Nothing Then
                            If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox IsNot Nothing Then
                                Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()

                            End If
                        End If
                    End If
                    '■□■20200430追加↑
            End Select

        Catch ex As System.Exception

        End Try

    End Sub


    '検索件数を設定します。
    Private Sub NUD_DispData_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.ValueChanged
        Try

            ' Ignores the event while a previous call is still running, so changes to NUD_DispData
            ' made during NUD_DispData_ValueChanged_Sub do not recurse.
            If BlnCls_NUD_DispData_ValueChanged_Flag = True Then
                Exit Sub
            End If

            BlnCls_NUD_DispData_ValueChanged_Flag = True

            With CType(sender, System.Windows.Forms.NumericUpDown)
                ' Passes the position and the Maximum read from the sender itself, so the sub
                ' always sees the values current at the time the event fired.
                NUD_DispData_ValueChanged_Sub(.Value, .Maximum)

            End With


            BlnCls_NUD_DispData_ValueChanged_Flag = False

            Exit Sub


        Catch ex As System.Exception

        End Try
    End Sub

#End Region

#End Region

End Class
