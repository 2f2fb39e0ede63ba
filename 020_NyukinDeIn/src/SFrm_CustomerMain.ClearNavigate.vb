' This partial form class clears and navigates customer records: it resets the entry screen,
' detects unsaved input, resets the read-record bookkeeping and drives the record navigation
' buttons, plus a coding-time routine that loops over generated sample customers. ClearData is the
' central path. It optionally keeps the current contents as a copy, clears each table's controls,
' calls ClearReadID, and records baselines through SetTextBoxChangeBeforeValue, which
' Is_WriteOkData later compares against. Navigation moves NUD_DispData and calls Disp_SearchData
' directly only when the target value equals the current one. The state shared across methods
' includes Int64Cls_ReadDataID, Int32Cls_ChangeCount, Cls_MainCtrlInfo and the
' BlnCls_CheckRun_ClearData guard.
Imports SyneLin
Imports VelveNex
Imports GalvoDex

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

    '+++++++++++++++++++++++++++++++++++++++++++++++
    'コーディング中専用
    Private Sub DebugSampleDataWrite()
        ' The whole routine sits inside one Try with an empty Catch, so any exception ends it at
        ' once and the completion message at the end is not shown.
        Try

            ' One DataClass instance is reused for every generated record; each pass overwrites
            ' its fields in place, so after the loop it holds only the values of the last pass.
            Dim DataClass As New CYRIBEXSystemTable.NSDTbl_PBInfo
            Dim StrTempPrefecture As String = Nothing
            Dim StrTempKanaPrefecture As String = Nothing
            Dim StrTempCityName As String = Nothing
            Dim StrTempCityKanaName As String = Nothing
            Dim IntTest As Int32
            Dim BlnTest As Boolean
            Dim I As Integer
            Dim StrWk As String = Nothing

            ' BlnTest is set to False right before the test, which selects the 1000-record loop
            ' rather than the single-record block in the Else branch.
            BlnTest = False
            If BlnTest = False Then
                IntTest = 1000

                StrWk = Nothing
                For I = 1 To IntTest
                    ' DoEvents lets the form process pending window messages on each pass, so the
                    ' UI keeps repainting during the 1000 iterations.
                    Application.DoEvents()
                    With DataClass
                        .Str_No = I.ToString().PadLeft(8, "0"c)
                        ' StrWk takes the last four digits of the padded number ("00000037" gives
                        ' "0037") and is reused in the zip code and phone numbers.
                        StrWk = .Str_No.Substring(4, 4)
                        ' I Mod 48 cycles through the region table, so records 48 apart share a
                        ' region; for example I = 49 gives 1 and I = 96 gives 0.
                        Select Case (I Mod 48)
                            ' Remainders 0 and 1 both map to the first entry, and remainders 2 to
                            ' 47 each have their own entry, so every remainder sets all four
                            ' region strings before they are used below.
                            Case 0, 1
                                StrTempPrefecture = "北海道"
                                StrTempKanaPrefecture = "ほっかいどう"
                                StrTempCityName = "札幌"
                                StrTempCityKanaName = "さっぽろ"
                            Case 2
                                StrTempPrefecture = "青森県"
                                StrTempKanaPrefecture = "あおもり"
                                StrTempCityName = "青森"
                                StrTempCityKanaName = "あおもり"
                            Case 3
                                StrTempPrefecture = "岩手県"
                                StrTempKanaPrefecture = "いわて"
                                StrTempCityName = "盛岡"
                                StrTempCityKanaName = "もりおか"
                            Case 4
                                StrTempPrefecture = "宮城県"
                                StrTempKanaPrefecture = "みやぎ"
                                StrTempCityName = "仙台"
                                StrTempCityKanaName = "せんだい"
                            Case 5
                                StrTempPrefecture = "秋田県"
                                StrTempKanaPrefecture = "あきた"
                                StrTempCityName = "秋田"
                                StrTempCityKanaName = "あきた"
                            Case 6
                                StrTempPrefecture = "山形県"
                                StrTempKanaPrefecture = "やまがた"
                                StrTempCityName = "山形"
                                StrTempCityKanaName = "やまがた"
                            Case 7
                                StrTempPrefecture = "福島県"
                                StrTempKanaPrefecture = "ふくしま"
                                StrTempCityName = "福島"
                                StrTempCityKanaName = "ふくしま"
                            Case 8
                                StrTempPrefecture = "茨城県"
                                StrTempKanaPrefecture = "いばらき"
                                StrTempCityName = "水戸"
                                StrTempCityKanaName = "みと"
                            Case 9
                                StrTempPrefecture = "栃木県"
                                StrTempKanaPrefecture = "とちぎ"
                                StrTempCityName = "宇都宮"
                                StrTempCityKanaName = "うつのみや"
                            Case 10
                                StrTempPrefecture = "群馬県"
                                StrTempKanaPrefecture = "ぐんま"
                                StrTempCityName = "前橋"
                                StrTempCityKanaName = "まえばし"
                            Case 11
                                StrTempPrefecture = "埼玉県"
                                StrTempKanaPrefecture = "さいたま"
                                StrTempCityName = "さいたま"
                                StrTempCityKanaName = "さいたま"
                            Case 12
                                StrTempPrefecture = "千葉県"
                                StrTempKanaPrefecture = "ちば"
                                StrTempCityName = "千葉"
                                StrTempCityKanaName = "ちば"
                            Case 13
                                StrTempPrefecture = "東京都"
                                StrTempKanaPrefecture = "とうきょう"
                                StrTempCityName = "東京"
                                StrTempCityKanaName = "とうきょう"
                            Case 14
                                StrTempPrefecture = "神奈川県"
                                StrTempKanaPrefecture = "かながわ"
                                StrTempCityName = "横浜"
                                StrTempCityKanaName = "よこはま"
                            Case 15
                                StrTempPrefecture = "新潟県"
                                StrTempKanaPrefecture = "にいがた"
                                StrTempCityName = "新潟"
                                StrTempCityKanaName = "にいがた"
                            Case 16
                                StrTempPrefecture = "富山県"
                                StrTempKanaPrefecture = "とやま"
                                StrTempCityName = "富山"
                                StrTempCityKanaName = "とやま"
                            Case 17
                                StrTempPrefecture = "石川県"
                                StrTempKanaPrefecture = "いしかわ"
                                StrTempCityName = "金沢"
                                StrTempCityKanaName = "かなざわ"
                            Case 18
                                StrTempPrefecture = "福井県"
                                StrTempKanaPrefecture = "ふくい"
                                StrTempCityName = "福井"
                                StrTempCityKanaName = "ふくい"
                            Case 19
                                StrTempPrefecture = "山梨県"
                                StrTempKanaPrefecture = "やまなし"
                                StrTempCityName = "甲府"
                                StrTempCityKanaName = "こうふ"
                            Case 20
                                StrTempPrefecture = "長野県"
                                StrTempKanaPrefecture = "ながの"
                                StrTempCityName = "長野"
                                StrTempCityKanaName = "ながの"
                            Case 21
                                StrTempPrefecture = "岐阜県"
                                StrTempKanaPrefecture = "ぎふ"
                                StrTempCityName = "岐阜"
                                StrTempCityKanaName = "ぎふ"
                            Case 22
                                StrTempPrefecture = "静岡県"
                                StrTempKanaPrefecture = "しずおか"
                                StrTempCityName = "静岡"
                                StrTempCityKanaName = "しずおか"
                            Case 23
                                StrTempPrefecture = "愛知県"
                                StrTempKanaPrefecture = "あいち"
                                StrTempCityName = "名古屋"
                                StrTempCityKanaName = "なごや"
                            Case 24
                                StrTempPrefecture = "三重県"
                                StrTempKanaPrefecture = "みえ"
                                StrTempCityName = "津"
                                StrTempCityKanaName = "つ"
                            Case 25
                                StrTempPrefecture = "滋賀県"
                                StrTempKanaPrefecture = "しが"
                                StrTempCityName = "大津"
                                StrTempCityKanaName = "おおつ"
                            Case 26
                                StrTempPrefecture = "京都府"
                                StrTempKanaPrefecture = "きょうと"
                                StrTempCityName = "京都"
                                StrTempCityKanaName = "きょうと"
                            Case 27
                                StrTempPrefecture = "大阪府"
                                StrTempKanaPrefecture = "おおさか"
                                StrTempCityName = "大阪"
                                StrTempCityKanaName = "おおさか"
                            Case 28
                                StrTempPrefecture = "兵庫県"
                                StrTempKanaPrefecture = "ひょうご"
                                StrTempCityName = "神戸"
                                StrTempCityKanaName = "こうべ"
                            Case 29
                                StrTempPrefecture = "奈良県"
                                StrTempKanaPrefecture = "なら"
                                StrTempCityName = "奈良"
                                StrTempCityKanaName = "なら"
                            Case 30
                                StrTempPrefecture = "和歌山県"
                                StrTempKanaPrefecture = "わかやま"
                                StrTempCityName = "和歌山"
                                StrTempCityKanaName = "わかやま"
                            Case 31
                                StrTempPrefecture = "鳥取県"
                                StrTempKanaPrefecture = "とっとり"
                                StrTempCityName = "鳥取"
                                StrTempCityKanaName = "とっとり"
                            Case 32
                                StrTempPrefecture = "島根県"
                                StrTempKanaPrefecture = "しまね"
                                StrTempCityName = "松江"
                                StrTempCityKanaName = "まつえ"
                            Case 33
                                StrTempPrefecture = "岡山県"
                                StrTempKanaPrefecture = "おかやま"
                                StrTempCityName = "岡山"
                                StrTempCityKanaName = "おかやま"
                            Case 34
                                StrTempPrefecture = "広島県"
                                StrTempKanaPrefecture = "ひろしま"
                                StrTempCityName = "広島"
                                StrTempCityKanaName = "ひろしま"
                            Case 35
                                StrTempPrefecture = "山口県"
                                StrTempKanaPrefecture = "やまぐち"
                                StrTempCityName = "山口"
                                StrTempCityKanaName = "やまぐち"
                            Case 36
                                StrTempPrefecture = "徳島県"
                                StrTempKanaPrefecture = "とくしま"
                                StrTempCityName = "徳島"
                                StrTempCityKanaName = "とくしま"
                            Case 37
                                StrTempPrefecture = "香川県"
                                StrTempKanaPrefecture = "かがわ"
                                StrTempCityName = "高松"
                                StrTempCityKanaName = "たかまつ"
                            Case 38
                                StrTempPrefecture = "愛媛県"
                                StrTempKanaPrefecture = "えひめ"
                                StrTempCityName = "松山"
                                StrTempCityKanaName = "まつやま"
                            Case 39
                                StrTempPrefecture = "高知県"
                                StrTempKanaPrefecture = "こうち"
                                StrTempCityName = "高知"
                                StrTempCityKanaName = "こうち"
                            Case 40
                                StrTempPrefecture = "福岡県"
                                StrTempKanaPrefecture = "ふくおか"
                                StrTempCityName = "福岡"
                                StrTempCityKanaName = "ふくおか"
                            Case 41
                                StrTempPrefecture = "佐賀県"
                                StrTempKanaPrefecture = "さが"
                                StrTempCityName = "佐賀"
                                StrTempCityKanaName = "さが"
                            Case 42
                                StrTempPrefecture = "長崎県"
                                StrTempKanaPrefecture = "ながさき"
                                StrTempCityName = "長崎"
                                StrTempCityKanaName = "ながさき"
                            Case 43
                                StrTempPrefecture = "熊本県"
                                StrTempKanaPrefecture = "くまもと"
                                StrTempCityName = "熊本"
                                StrTempCityKanaName = "くまもと"
                            Case 44
                                StrTempPrefecture = "大分県"
                                StrTempKanaPrefecture = "おおいた"
                                StrTempCityName = "大分"
                                StrTempCityKanaName = "おおいた"
                            Case 45
                                StrTempPrefecture = "宮崎県"
                                StrTempKanaPrefecture = "みやざき"
                                StrTempCityName = "宮崎"
                                StrTempCityKanaName = "みやざき"
                            Case 46
                                StrTempPrefecture = "鹿児島県"
                                StrTempKanaPrefecture = "かごしま"
                                StrTempCityName = "鹿児島"
                                StrTempCityKanaName = "かごしま"
                            Case 47
                                StrTempPrefecture = "沖縄県"
                                StrTempKanaPrefecture = "おきなわ"
                                StrTempCityName = "那覇"
                                StrTempCityKanaName = "なは"
                        End Select

                        ' The company name joins the prefecture and the record number, so names
                        ' stay unique across the whole run.
                        .Str_Name = StrTempPrefecture & .Str_No

                        ' IntTest / 2 is a floating-point division giving 500, so records 500 to
                        ' 1000 get names without the number suffix, and their personal and kana
                        ' names repeat every 48 records.
                        If I >= (IntTest / 2) Then
                            .Str_PersonalName = StrTempCityName
                        Else
                            .Str_PersonalName = StrTempCityName & .Str_No
                        End If
                        If I >= (IntTest / 2) Then
                            .Str_KanaName = StrTempKanaPrefecture
                        Else
                            .Str_KanaName = StrTempKanaPrefecture & .Str_No
                        End If
                        ' The zip code suffix is StrWk, for example "0037" for I = 37.
                        .Str_ZipCode = "761-" & StrWk
                        .Str_Address_1 = StrTempPrefecture & StrTempCityName & "市" & .Str_No
                        .Str_Address_2 = "住所2-" & .Str_No
                        ' The phone format rotates with I Mod 3. For example, I = 37 gives
                        ' remainder 1 and "012(345)0037" with half-width parentheses, while
                        ' remainder 2 uses full-width parentheses and remainder 0 uses hyphens.
                        Select Case I Mod 3
                            Case 0
                                .Str_Tel_1 = String.Format("012-345-{0}", StrWk)
                            Case 1
                                .Str_Tel_1 = String.Format("012({0}){1}", "345", StrWk)
                            Case 2
                                .Str_Tel_1 = String.Format("012（{0}）{1}", "345", StrWk)
                            Case Else
                                .Str_Tel_1 = String.Format("012-345-{0}", StrWk)
                        End Select

                        .Str_Tel_2 = String.Format("012-001-{0}", StrWk)
                        .Str_Tel_3 = ""
                        ' Bunrui1 is the last decimal digit of I, so the ten classification values
                        ' "0" to "9" recur every ten records.
                        .Str_Bunrui1 = (I Mod 10).ToString()

                        ' The URL rotates with I Mod 4 across four sample addresses, independent
                        ' of the region cycle.
                        Select Case I Mod 4
                            Case 0
                                .Str_URL = "http://www.sample-corp.example/"
                            Case 1
                                .Str_URL = "http://www.sample-corp.example/products/"
                            Case 2
                                .Str_URL = "http://www.sample-db.example/caminfo/"
                            Case 3
                                .Str_URL = "http://www.sample-db.example/birdinfo/"
                            Case Else
                                .Str_URL = "http://www.sample-corp.example/"
                        End Select
                        .Str_EMail = "info@sample-corp.example"
                        ' The memo also rotates with I Mod 4, giving one, two, four or five lines
                        ' joined by vbNewLine, which varies multi-line memo content.
                        Select Case I Mod 4
                            Case 0
                                .Str_Memo = "あいうえお"
                            Case 1
                                .Str_Memo = "あいうえお" & vbNewLine & "かきくけこ"
                            Case 2
                                .Str_Memo = "あいうえお" & vbNewLine & "かきくけこ" & vbNewLine & "さしすせそ" & vbNewLine & "たちつてと"
                            Case 3
                                .Str_Memo = "あいうえお" & vbNewLine & "かきくけこ" & vbNewLine & "さしすせそ" & vbNewLine & "たちつてと" & vbNewLine & "なにぬねの"
                        End Select
                        ' The mod-15 or mod-25 test is checked before the mod-17 test, so it wins
                        ' on overlap. For example, I = 255 is a multiple of both 15 and 17 and
                        ' becomes K_TeisiNew, while I = 34 becomes K_Monthly and I = 37 becomes
                        ' K_Usual.
                        If I Mod 15 = 0 OrElse I Mod 25 = 0 Then
                            .Int_UseKind = CYRIBEXSystemTable.CYRIBEX_USE_KIND.K_TeisiNew

                        ElseIf (I Mod 17) = 0 Then
                            .Int_UseKind = CYRIBEXSystemTable.CYRIBEX_USE_KIND.K_Monthly

                        Else
                            .Int_UseKind = CYRIBEXSystemTable.CYRIBEX_USE_KIND.K_Usual

                        End If

                    End With
                    ' Only pass 697 turns BlnPub_DebugOn on and BlnPub_DebugOn2 off; every other
                    ' pass turns BlnPub_DebugOn off, so it is False again when the loop ends.
                    If I = 697 Then

                        BlnPub_DebugOn = True
                        BlnPub_DebugOn2 = False
                    Else

                        BlnPub_DebugOn = False
                    End If
                    ' ClearReadID reallocates the read-ID and change-count arrays on every pass,
                    ' so each generated record starts with all-zero IDs.
                    ClearReadID()

                Next

            Else


                I = 1001
                With DataClass
                    .Str_No = I.ToString().PadLeft(5, "0"c)
                    StrTempPrefecture = "兵庫県"
                    StrTempKanaPrefecture = "ひょうご"
                    StrTempCityName = "神戸"
                    StrTempCityKanaName = "こうべ"

                    .Str_Name = StrTempPrefecture & .Str_No
                    .Str_PersonalName = StrTempCityName & .Str_No
                    .Str_KanaName = StrTempKanaPrefecture & .Str_No
                    .Str_ZipCode = "761-" & .Str_No
                    .Str_Address_1 = StrTempPrefecture & StrTempCityName & "市" & .Str_No
                    .Str_Address_2 = "住所2-" & .Str_No
                    .Str_Tel_1 = "012-345-" & .Str_No
                    .Str_Tel_2 = "012-001-" & .Str_No
                    .Str_Tel_3 = ""
                    .Str_Bunrui1 = ""

                End With
                ClearReadID()
            End If

            ' The completion message is shown only when the chosen branch finishes without an
            ' exception.
            CYRIBEXMsgBox("登録しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

        Catch ex As Exception
        End Try
    End Sub

    '違反があればTrue,なければFalse
    Private Function Is_WriteOkData() As Boolean

        ' The result starts False and is set only to True, so it stays False when no used table
        ' shows any entered or changed value; an exception returns whatever was found before it.
        Dim BlnResult As Boolean = False

        Try

            ' Each slot of Cls_OneTableInfo is checked, but only slots whose Bln_Used flag is set
            ' are inspected further.
            For I As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                If Cls_MainCtrlInfo.Bln_Used(I) Then
                    Dim TableInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(I)
                    ' The delivery-destination list table is judged by its list view instead of
                    ' text boxes: a non-Nothing Tag on the Teisi list view counts as a change, and
                    ' a Nothing Tag skips the table.
                    If Cls_MainCtrlInfo.Int_TableNo(I) = CYRIBEXSystemTable.TableNo.Tbl_CustomerOtodokeListInfo Then
                        If NsdC_Otodoke1.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.P_ListView__Teisi).Tag Is Nothing Then
                            Continue For
                        End If
                        BlnResult = True
                    Else

                        With TableInfo
                            ' Each text box of the table is compared against its baseline; the
                            ' first one that differs sets the result and stops the scan of that
                            ' table only.
                            For J As Integer = 0 To .Cls_TextBox.Length - 1
                                Dim BlnCheckEnabled As Boolean = True
                                ' Text boxes whose index appears in Cls_LinkItemTextIndexNo(I) are
                                ' excluded. For example, a list of {2, 5} skips boxes 2 and 5 of
                                ' that table.
                                If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(I) IsNot Nothing Then
                                    For K As Integer = 0 To Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(I).Count - 1
                                        If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(I)(K) = J Then
                                            BlnCheckEnabled = False
                                        End If
                                    Next
                                End If
                                If BlnCheckEnabled Then

                                    With .Cls_TextBox(J)
                                        ' When no baseline object is stored, any non-empty text
                                        ' counts as a change, and empty or Nothing text counts as
                                        ' unchanged.
                                        If .SetInputCheckObject Is Nothing Then
                                            If TableInfo.Cls_TextBox(J).SetTextBox.Text Is Nothing OrElse String.IsNullOrEmpty(TableInfo.Cls_TextBox(J).SetTextBox.Text) Then
                                            Else
                                                BlnResult = True
                                                ' Exit For leaves only the inner text-box loop, so
                                                ' the outer loop goes on to the remaining tables
                                                ' even though the result is already True.
                                                Exit For
                                            End If
                                        Else
                                            ' With a baseline, the comparison is on its ToString()
                                            ' text. For example, a baseline of 0 matches the text
                                            ' "0", but "00" or an empty box counts as a change.
                                            If Not .SetInputCheckObject.ToString() = TableInfo.Cls_TextBox(J).SetTextBox.Text Then
                                                BlnResult = True
                                                Exit For
                                            End If
                                        End If
                                    End With

                                End If
                            Next
                        End With
                    End If
                End If
            Next

        Catch ex As Exception
        End Try

        Return BlnResult
    End Function

    '全コントロールクリア

    Private Sub ClearData(Optional ByVal BlnVal_MoveCtrl As Boolean = True)

        Try

            ' The guard flag makes a nested call that arrives while a clear is already running
            ' return at once, instead of clearing the screen twice.
            If BlnCls_CheckRun_ClearData Then
                Exit Sub
            End If
            Try
                BlnCls_CheckRun_ClearData = True

                Dim BlnEditDataCreate As Boolean '編集データを作成するかどうか
                ' Both furniture-related holders are created if missing, because the branches
                ' below assign into Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo without a further
                ' null check.
                If Cls_Now_ReadKaguTableInfo Is Nothing Then
                    Cls_Now_ReadKaguTableInfo = New Dialog_KaguEigyousyoList.NSD_Customer_Kagu_EigyousyoInfo()
                End If
                If Cls_Now_ReadKaguTableData Is Nothing Then
                    Cls_Now_ReadKaguTableData = New CYRIBEXSystemTable.NSDTbl_CustomerKaguInfo()
                End If
                BlnEditDataCreate = True
                ' The copy question is asked only when the system setting allows it and element 0
                ' of Int64Cls_ReadDataID is non-zero, which means a record is loaded. This test
                ' must run before ClearReadID, which zeroes that array.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData AndAlso Int64Cls_ReadDataID(0) <> 0 Then
                    If CYRIBEXMsgBox("現在の内容をコピーして新しい取引先を作成しますか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                        'YES'
                        BlnEditDataCreate = False
                        ' On Yes the screen values are kept and only the number-input text box of
                        ' each table is blanked, so that the copy is saved under a new number.
                        For I As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                            If Cls_MainCtrlInfo.Cls_OneTableInfo(I) IsNot Nothing AndAlso Cls_MainCtrlInfo.Cls_OneTableInfo(I).Cls_TextBox IsNot Nothing AndAlso Cls_MainCtrlInfo.Cls_OneTableInfo(I).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) IsNot Nothing AndAlso Cls_MainCtrlInfo.Cls_OneTableInfo(I).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox IsNot Nothing Then
                                Cls_MainCtrlInfo.Cls_OneTableInfo(I).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = Nothing
                            End If
                        Next
                        ' The copied furniture data is a Clone of the loaded info when one exists,
                        ' so later edits do not touch the loaded object; without loaded info it
                        ' becomes Nothing.
                        If Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo Is Nothing Then
                            Cls_Now_ReadKaguTableData = Nothing
                        Else
                            Cls_Now_ReadKaguTableData = Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Clone()
                        End If

                    Else
                        'NO
                        Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo = Nothing
                        ' On No, both the loaded furniture info and its working data are dropped,
                        ' the same as when no question is asked.
                        Cls_Now_ReadKaguTableData = Nothing

                    End If

                Else

                    Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo = Nothing
                    Cls_Now_ReadKaguTableData = Nothing
                End If

                ' The read IDs are reset on both paths, so after a copy the next write is treated
                ' as a new record rather than an update of the old one.
                ClearReadID()

                '使用される制御構造体生成
                If BlnEditDataCreate Then

                    ' A read/write descriptor is built with Nothing as the second argument; it
                    ' lists the tables in use in Int_CtrlTableInfoList, parallel to Obj_ClsData.
                    Dim DataInfo As New SFrm_CustomerMain.NSD_PG_DataReadWriteInfo
                    Init_DataReadWriteInfo(DataInfo, Nothing)

                    '使用されているテーブルのみ制御構造体生成した後値クリア
                    With DataInfo
                        If .Obj_ClsData IsNot Nothing Then
                            For I As Integer = 0 To .Obj_ClsData.Length - 1
                                ' The delivery-destination list table is cleared through its own
                                ' list routine with ClearBufferCtrl, and every other table goes
                                ' through SetAnyCtrlToDataBuffer with ClearCtrl, both at record
                                ' index 0.
                                Select Case .Int_CtrlTableInfoList(I)
                                    Case SFrm_CustomerMain.NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo
                                        SetOtodokeListCtrlToDataBuffer(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.ClearBufferCtrl, .Int_CtrlTableInfoList(I), 0, .Obj_ClsData(I))
                                    Case Else
                                        SetAnyCtrlToDataBuffer(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.ClearCtrl, .Int_CtrlTableInfoList(I), 0, .Obj_ClsData(I))
                                End Select
                            Next
                        End If
                    End With

                End If

                '検索中データクリア
                Cls_SearchKeyList = Nothing
                ' The record selector is set to 0 and the maximum-count label is refreshed from
                ' the count of USE_OK records in the data file.
                With NUD_DispData
                    .Value = 0
                    SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK))
                End With

                ' The sales-office list buttons are disabled until a record is loaded again.
                UsedChangeCtrl(False)

                SetNewNoInputText()

                SetLbl_EditKind()

                ' Focus moves to the first text box of the first table only when the caller asks
                ' for it, which is the default.
                If BlnVal_MoveCtrl AndAlso Cls_MainCtrlInfo IsNot Nothing AndAlso Cls_MainCtrlInfo.Cls_OneTableInfo(0) IsNot Nothing AndAlso Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox IsNot Nothing Then
                    Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
                End If

                ' The number-change menu item is disabled, because after a clear no loaded record
                ' exists whose number could be changed.
                TSMI_ChangeNo.Enabled = False

                'グループ名をクリア後のグループ№に合わせる(読込時と同じ)
                If Cls_CustomerGroupList IsNot Nothing AndAlso Cls_CustomerGroupList.GroupNoCodeTextBox IsNot Nothing Then
                    ' Setting GotLostTextChange and running the lost-focus routine by hand makes
                    ' the group name follow the cleared group number, the same way it does when a
                    ' record is read.
                    Cls_CustomerGroupList.GroupNoCodeTextBox.GotLostTextChange = True
                    Call TextBox_LostFocus_Sub(Cls_CustomerGroupList.GroupNoCodeTextBox)
                End If

                ' Baselines are recorded only after all clearing and defaulting, so Is_WriteOkData
                ' compares against the cleared screen and not against values set during the steps
                ' above.
                SetTextBoxChangeBeforeValue()

                ' On the copy path, the first text box in each table whose Text is not Nothing
                ' loses its baseline object. Is_WriteOkData then treats that box as changed
                ' whenever it holds any text.
                If Not BlnEditDataCreate Then
                    '伝票データもしくは取引先マスタ(BaseMainで使用する)
                    If Cls_MainCtrlInfo IsNot Nothing Then
                        For I As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                            If Cls_MainCtrlInfo.Cls_OneTableInfo(I) IsNot Nothing AndAlso Cls_MainCtrlInfo.Cls_OneTableInfo(I).Cls_TextBox IsNot Nothing Then
                                For J As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo(I).Cls_TextBox.Length - 1
                                    With Cls_MainCtrlInfo.Cls_OneTableInfo(I).Cls_TextBox(J)
                                        If .SetTextBox.Text IsNot Nothing Then
                                            .SetInputCheckObject = Nothing
                                            Exit For
                                        End If
                                    End With
                                Next
                            End If
                        Next
                    End If
                    ' The write button is enabled only on the copy path, so that the copied
                    ' contents can be saved at once.
                    SetEnabled_WriteButton(True)
                End If

            Catch ex As Exception
            Finally
                ' The guard is reset in Finally, so an exception during clearing does not leave
                ' later ClearData calls returning immediately.
                BlnCls_CheckRun_ClearData = False
            End Try
        Catch ex As Exception

        End Try

    End Sub

    '★★テーブル構造体(メイン)

    '検索キーワードのリスト

    'データ検索レコード総数

    '最後に読んだデータID(配列)

    '現在読んでいる活動車テーブルデータ(アクティブテーブル)
    '現在読んでいる活動車テーブル情報

    'レコード変更回数

    '特殊コントロール管理IDセット

    Private Sub ClearReadID()
        ' An empty Catch swallows any failure during reallocation, for example if the maximum
        ' count is negative.
        Try
            If Int64Cls_ReadDataID IsNot Nothing Then
                Int64Cls_ReadDataID = Nothing
            End If
            If Int32Cls_ChangeCount IsNot Nothing Then
                Int32Cls_ChangeCount = Nothing
            End If
            ' VB array bounds are upper bounds, so a maximum count of 3 gives four zeroed elements
            ' at indexes 0 to 3 in both arrays, which stay the same length.
            Int64Cls_ReadDataID = New Int64(Int32Cls_ReadDataID_MaxCount) {}
            Int32Cls_ChangeCount = New Int32(Int32Cls_ReadDataID_MaxCount) {}
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The enabled state of the sales-office list buttons is set from the argument, which is True
    ''' to enable and False to disable.
    ''' </summary>
    Private Sub UsedChangeCtrl(ByVal BlnVal_Used As Boolean)

        Try
            With ClsPub_Table.MyCompanyInfo
                ' Each button is touched only when the company uses that large slip kind, so an
                ' unused control is left as it is.
                If .LargeDenpyouUsed(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu) Then
                    NsdC_Kagu1.Ctrl_Button(VelveNex.NSDC_Kagu.CYRIBEXButtonKind.PB__EIGYOUSYOLIST, VelveNex.NSDC_Kagu.SyneLinIndex.PB__Size2).Enabled = BlnVal_Used
                End If
                If .LargeDenpyouUsed(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai) Then
                    NsdC_Gyousai1.Ctrl_Button(VelveNex.NSDC_Gyousai.CYRIBEXButtonKind.PB__EIGYOUSYOLIST, VelveNex.NSDC_Gyousai.SyneLinIndex.PB__Size2).Enabled = BlnVal_Used
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub



    Private Sub PgEnd()
        Try

            ' Closing the form goes through the normal WinForms close sequence, including any
            ' FormClosing handlers.
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all five search buttons, so the search group border is highlighted while
    ''' any of them has focus.
    ''' </summary>
    Private Sub Btn_SearchData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_FirstData.GotFocus, Btn_NextData.GotFocus, Btn_BeforeData.GotFocus, Btn_LastData.GotFocus, Btn_HelpList.GotFocus
        Try
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            ' Refresh repaints the group box at once, so the new border color shows without
            ' waiting for the next paint.
            GB_Search.Refresh()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Losing focus on any search button puts the border back to white; moving focus between two
    ''' buttons raises LostFocus and then GotFocus, so the highlight returns.
    ''' </summary>
    Private Sub Btn_SearchData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_FirstData.LostFocus, Btn_NextData.LostFocus, Btn_BeforeData.LostFocus, Btn_LastData.LostFocus, Btn_HelpList.LostFocus
        Try
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NUD_DispData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.GotFocus
        Try
            ' The record selector gets the input background color and a font size from
            ' GetTextFontSize, and it also highlights the search group border.
            DirectCast(sender, NumericUpDown).BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
            DirectCast(sender, NumericUpDown).Font = New Font(DirectCast(sender, NumericUpDown).Font.FontFamily, GetTextFontSize(CType(-1, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CType(-1, CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE)))
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub NUD_DispData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.LostFocus
        Try
            DirectCast(sender, NumericUpDown).BackColor = Color.White
            ' The size is tested as a Boolean, so the font is replaced only when GetTextFontSize
            ' returns a non-zero size; a zero size would make the Font constructor throw.
            If GetTextFontSize(CType(-1, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL) Then
                DirectCast(sender, NumericUpDown).Font = New Font(DirectCast(sender, NumericUpDown).Font.FontFamily, GetTextFontSize(CType(-1, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL))
            End If

            ' As with the buttons, leaving the selector restores the white border.
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each click handler delegates to a _Sub routine, so the same navigation can also be run from
    ''' code without event arguments.
    ''' </summary>
    Private Sub Btn_FirstData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FirstData.Click
        Try
            Btn_FirstData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_FirstData_Click_Sub()
        Try

            ' Assigning a different Value raises NumericUpDown.ValueChanged, and an equal Value
            ' raises nothing, so the first record is shown directly with index 0.
            If NUD_DispData.Value <> 1 Then
                NUD_DispData.Value = 1
            Else
                '同じ場合変更しても変わらないので直接呼び出し
                Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First, 0)

            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_BeforeData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BeforeData.Click
        Try
            Btn_BeforeData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_BeforeData_Click_Sub()
        Try
            With NUD_DispData
                ' Nothing happens when the selector is at 1; otherwise it decreases by one only
                ' while it is above Minimum, so 5 becomes 4.
                If .Value <> 1 Then
                    If .Value > .Minimum Then
                        .Value -= 1
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_NextData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NextData.Click
        Try
            Btn_NextData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_NextData_Click_Sub()
        Try
            With NUD_DispData
                ' The selector increases by one until it reaches Maximum, so Next at the last
                ' record does nothing.
                If .Value < .Maximum Then
                    .Value += 1
                End If
            End With
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_LastData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LastData.Click
        Try
            Btn_LastData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_LastData_Click_Sub()
        Try
            With NUD_DispData
                ' When already at Maximum, the last record is shown directly with the zero-based
                ' index Maximum - 1; for example, a Maximum of 250 gives index 249.
                If .Value <> .Maximum Then
                    .Value = .Maximum
                Else
                    '同じ場合変更しても変わらないので直接呼び出し
                    Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_Last, CInt(.Maximum) - 1)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
