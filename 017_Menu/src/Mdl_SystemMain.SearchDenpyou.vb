Option Strict Off
Option Explicit On
Imports SyneLin

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' 検索キー情報代入処理
    ''' 検索用テキストボックスの入力から伝票を検索し、最初に見つかったレコード番号を返す(0:該当なし)。売上伝票・入金伝票の画面が呼ぶ
    ''' </summary>
    Public Function GetSearchDataList(ByVal Cls_FileInfo As NSDDataFile.NSD_DataFileInfo, ByVal IntCls_MainHeaderTableNo As NSDSystemTable.TableNo, _
                                      ByVal IntCls_SearchInfoNo As Integer, ByVal Cls_DenpyouNoInfo As NSDSystemTable.CYRIBEXDenpyouNo_Info, _
                                      ByVal Cls_SearchTextBox() As NSDTextBox, ByVal Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO, _
                                      ByRef Cls_SearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo, ByVal FrmVal_Owner As Form) As Long
        ' Stays 0 when nothing was entered, nothing matched or an exception occurred. Callers must
        ' treat 0 as no record.
        Dim Return_Int64_RecodeNo As Long = 0
        ' The outer Catch and Finally are empty, so an exception that escapes the inner block
        ' leaves the result at 0 and shows no message.
        Try

            Dim IntLoopCount As Integer

            Dim IntNowLoopCt As Integer
            Dim IntNowLoopCt2 As Integer
            ' Holds one style per search field, in field-name order. The styles are passed to
            ' GetInputSearchKeyData and also choose how each end-key field is built.
            Dim IntGetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE


            '現在の入力数取得
            IntLoopCount = 0
            ' Any exception from here on is swallowed by the inner Catch, so the caller gets 0 and
            ' no message box. This includes Cls_SearchTextBox having fewer entries than the search
            ' definition has fields.
            Try


                ' The field count comes from the selected search definition. Cls_SearchTextBox
                ' must have at least that many entries, because it is indexed by the same counter.
                IntLoopCount = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length

                ' A definition with three fields gives indexes 0 to 2. A definition with no fields
                ' gives ReDim(-1), which is an empty array, so the input check below finds
                ' nothing.
                ReDim IntGetStyle(IntLoopCount - 1)
                '初期値設定
                For IntNowLoopCt2 = 0 To IntGetStyle.Length - 1
                    IntGetStyle(IntNowLoopCt2) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                Next

                ' This runs before the input check, so the check and the key building both read
                ' the box text as SetAutoNoCount leaves it.
                SetAutoNoCount(Cls_FileInfo, IntCls_MainHeaderTableNo, IntCls_SearchInfoNo, Cls_DenpyouNoInfo, Cls_SearchTextBox)

                Dim BlnDataInputChkOK As Boolean = False

                ' The search runs only if at least one visible box holds non-blank text. A box
                ' containing only spaces counts as empty; if every box is empty, 0 is returned
                ' without a message.
                For IntNowLoopCt = 0 To IntLoopCount - 1 Step 1

                    With Cls_SearchTextBox(IntNowLoopCt)
                        '入力用テキストボックス項目の表示可否チェック
                        If .SetTextBox.Visible = True Then
                            '入力用テキストボックス項目の入力値チェック
                            Dim StrVal As String
                            StrVal = .SetTextBox.Text

                            If Not String.IsNullOrEmpty(StrVal) Then
                                ' This tests the trimmed text: "  " passes the first test but
                                ' fails this one, so it is not counted as input.
                                If Not String.IsNullOrEmpty(StrVal.Trim) Then
                                    BlnDataInputChkOK = True
                                    Exit For
                                End If
                            End If
                        End If
                    End With
                Next


                ' When no box has text, nothing below runs, so an empty form never shows the
                ' not-found message.
                If BlnDataInputChkOK = True Then

                    'それぞれのキーを設定
                    'データ状態　通常
                    Dim StrSearchStyle(1) As String
                    ' Two-digit state prefixes: index 0 goes on the start key and index 1 on the
                    ' end key. They are "00" and "01" when the file has no DataUseFieldName,
                    ' otherwise "10" and "11", as in Convert.ToString(1).PadLeft(2, "0"c) = "01".
                    If Cls_FileInfo.DataUseFieldName Is Nothing Then
                        StrSearchStyle(0) = Convert.ToString(0).PadLeft(2, "0"c)
                        StrSearchStyle(1) = Convert.ToString(1).PadLeft(2, "0"c)
                    Else
                        StrSearchStyle(0) = Convert.ToString(10).PadLeft(2, "0"c)
                        StrSearchStyle(1) = Convert.ToString(11).PadLeft(2, "0"c)
                    End If


                    ' Index 0 is the start key and index 1 the end key. Each gets one field entry
                    ' per search field.
                    Dim FildNameInfo(1) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                    For IntNowLoopCt = 0 To FildNameInfo.Length - 1 Step 1

                        FildNameInfo(IntNowLoopCt) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                        ReDim FildNameInfo(IntNowLoopCt).Item(IntLoopCount - 1)

                        For IntNowLoopCt2 = 0 To IntLoopCount - 1 Step 1

                            FildNameInfo(IntNowLoopCt).Item(IntNowLoopCt2) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO

                            With FildNameInfo(IntNowLoopCt).Item(IntNowLoopCt2)

                                ' Field names are copied in definition order, so text box n must
                                ' correspond to field n.
                                .FieldName = CStr(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(IntNowLoopCt2).Clone)

                                '検索キー項目値を取得
                                ReDim .SearchData(0)
                                ' Every field begins with its key's prefix. For example, when
                                ' DataUseFieldName is set, start-key fields begin "10" and end-key
                                ' fields begin "11".
                                .SearchData(0) = StrSearchStyle(IntNowLoopCt)

                                ' Start key: the prefix plus the box text, e.g. "10" & "123" gives
                                ' "10123". A hidden box contributes the prefix alone.
                                If IntNowLoopCt = 0 Then
                                    '検索データ
                                    If Cls_SearchTextBox(IntNowLoopCt2).SetTextBox.Visible = True Then
                                        ' For an ID-valued field, an entered № is turned into the
                                        ' linked record's number. Other fields come back
                                        ' unchanged.
                                        Dim StrIDValue As String = ChangeSearchIDValue(IntCls_MainHeaderTableNo, .FieldName, Cls_SearchTextBox(IntNowLoopCt2).SetTextBox.Text, True)
                                        ' 入力された№のリンク先が無い時(Nothing)は検索せず、見つからない扱いにする
                                        If StrIDValue Is Nothing Then BlnDataInputChkOK = False
                                        ' When StrIDValue is Nothing, & appends an empty string,
                                        ' so key building still completes. The cleared flag then
                                        ' stops the search further down.
                                        .SearchData(0) &= StrIDValue
                                    End If
                                Else
                                    ' Every style here is GET_GT_EQUAL, so each end-key field
                                    ' holds only its state prefix, with no entered text.
                                    Select Case IntGetStyle(IntNowLoopCt2)
                                        ' Only the Case Else branch changes anything: it resets
                                        ' the field to the start-key prefix. The listed styles
                                        ' leave the end-key prefix in place.
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                            '検索開始条件
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                                            '検索終了条件
                                        Case Else
                                            .SearchData(0) = StrSearchStyle(0)
                                    End Select
                                End If

                            End With
                        Next


                    Next

                    Dim NowData(1) As Object
                    ' SetDataClassSearchKeyData turns each field list into a key object for this
                    ' file. The two objects become the lower and upper bounds of the range.
                    NowData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, FildNameInfo(0))
                    NowData(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, FildNameInfo(1))

                    Dim NowArgInfo As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO

                    ' The two keys are passed as the start and end of a range over search
                    ' definition IntCls_SearchInfoNo.
                    NowArgInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntCls_SearchInfoNo, _
                                                                0, NowData(0), Cls_SearchInfo, NowData(1), -1)

                    '1ページの総データ数取得
                    Dim IntPerPageDataCount As Integer = 1
                    ' This stays Nothing unless GetInputSearchKeyData fills it. The Is Nothing
                    ' test below guards the (0) access.
                    Dim NowSearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing

                    '検索条件より、検索キーリストを取得
                    If BlnDataInputChkOK AndAlso ClsPub_DataFile.GetInputSearchKeyData(NowArgInfo, IntGetStyle, Cls_SearchInfo, IntCls_SearchInfoNo, _
                                                     NowSearchKeyList, IntPerPageDataCount, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True AndAlso _
                        Not NowSearchKeyList Is Nothing Then

                        '検索キー情報
                        Cls_SearchKey = Nothing
                        ' Only the first key found is used; its record number is returned and the
                        ' key is kept in Cls_SearchKey.
                        Cls_SearchKey = NowSearchKeyList(0)
                        Return_Int64_RecodeNo = Cls_SearchKey.Int64_RecodeNo

                    Else
                        ' This is shown both when nothing matched and when an entered № had no
                        ' linked record. BlnDataInputChkOK is tested first, so AndAlso skips the
                        ' search entirely in the second case.
                        Mdl_Msg.NSDMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, FrmVal_Owner)
                    End If

                End If


            Catch ex As Exception
            End Try
        Catch ex As Exception
        Finally

        End Try

        ' The only exit point: the result is 0 or the first match's record number.
        Return Return_Int64_RecodeNo
    End Function

    ''' <summary>
    ''' ID値の項目(入金先など、リンク先のレコード番号を持つ項目)の検索欄の値を変換する。
    ''' BlnVal_CodeToID=True:入力された№をリンク先のレコード番号に / False:レコード番号をリンク先の№に。
    ''' ID値の項目でない時は値をそのまま返す。入力された№のリンク先が見つからない時はNothingを返す
    ''' </summary>
    Public Function ChangeSearchIDValue(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal StrVal_FieldName As String, ByVal StrVal_Value As String, ByVal BlnVal_CodeToID As Boolean) As String
        ' The Catch is empty and falls through to the last line, so any exception returns the
        ' input unchanged rather than Nothing.
        Try
            ' Blank or space-only input is returned as is, so an empty box never triggers a
            ' lookup.
            If String.IsNullOrEmpty(StrVal_Value) OrElse String.IsNullOrEmpty(StrVal_Value.Trim) Then Return StrVal_Value
            Dim Info As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
            ' The bound includes GetTableFieldMaxCount's result. Each call fills Info, and Info is
            ' reset when the name differs, so after the loop it holds the matching field or
            ' Nothing.
            For IntField As Integer = 0 To ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo, 0)
                If ClsPub_SystemTableWrite.GetTableFieldName(IntVal_TableNo, IntField, Info, 0) = StrVal_FieldName Then Exit For
                Info = Nothing
            Next
            ' Only fields whose input style has the Style_SetIDValue bit continue. A field without
            ' that bit gives (style And flag) = 0 and its text is returned unchanged.
            If Info Is Nothing OrElse (Info.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) = 0 Then Return StrVal_Value
            ' The link table number is taken from the field's own definition.
            Dim LinkTable As NSDSystemTable.TableNo = CType(Info.Int_LinkTableNo, NSDSystemTable.TableNo)
            If Not BlnVal_CodeToID Then
                Dim ObjLink As Object = Nothing
                ' In the reverse direction, the value is used as a record number in the link
                ' table. CLng throws on non-numeric text, and the Catch turns that into returning
                ' the input.
                If ClsPub_DataFile.Read_TableDataFile(ObjLink, LinkTable, CLng(StrVal_Value)) Then
                    ' The link field's name is found through Str_LinkFieldNo. That name is then
                    ' used to read, by reflection, the matching public field of the loaded record,
                    ' which is returned as text.
                    Return CStr(ObjLink.GetType.GetField(ClsPub_SystemTableWrite.GetTableFieldName(LinkTable, CInt(Info.Str_LinkFieldNo), -1)).GetValue(ObjLink))
                End If
                ' When the link record cannot be read, the record number is returned as it was
                ' entered.
                Return StrVal_Value
            End If
            ' 入力された№は、伝票の入力欄と同じく桁数を補い、リンク先の検索キー0(№)で一致を探す
            Dim StrCode As String = StrVal_Value.Trim
            With ClsPub_PgInfo.Cls_SystemInfo
                ' Padding applies only to link tables flagged for fixed-width numbers. For
                ' example, "12" with width 5 becomes "00012"; otherwise the trimmed text is used.
                If .Bln_MasterTable_MasterCountNo(LinkTable) Then StrCode = StrCode.PadLeft(.Int_MasterTable_MasterCountNo(LinkTable), "0"c)
            End With
            Dim LinkFile As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(LinkTable)
            ' Search definition 0 of the link table is used here. Its field count sizes both the
            ' key list and the style array.
            Dim IntKeyCount As Integer = LinkFile.SearchInfo(0).FieldNames.Length
            Dim Keys As New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            Dim Styles(IntKeyCount - 1) As NSDDataFile.NSD_SEARCH_GET_STYLE
            ReDim Keys.Item(IntKeyCount - 1)
            For IntKey As Integer = 0 To IntKeyCount - 1
                Keys.Item(IntKey) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                Keys.Item(IntKey).FieldName = LinkFile.SearchInfo(0).FieldNames(IntKey)
                ' Every key field gets the same value: the USE_OK state number as text followed by
                ' the code. Only records in that state can match.
                Keys.Item(IntKey).SearchData = New Object() {Convert.ToString(CInt(NSDDataFile.NSD_DATA_USE_KIND.USE_OK)) & StrCode}
                ' Every field must match exactly, unlike the range search in GetSearchDataList.
                Styles(IntKey) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Next
            ' No end key is passed, so this is a lookup on the start key over definition 0.
            Dim Arg As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = ClsPub_DataFile.GetArgumentInfo(LinkFile, 0, 0, ClsPub_DataFile.SetDataClassSearchKeyData(LinkFile, Keys), LinkFile.SearchInfo(0), Nothing, -1)
            Dim Found() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
            ' One result per page is requested. The first hit's record number is returned as a
            ' string.
            If ClsPub_DataFile.GetInputSearchKeyData(Arg, Styles, LinkFile.SearchInfo(0), 0, Found, 1, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) AndAlso Found IsNot Nothing AndAlso Found.Length > 0 Then
                Return Found(0).Int64_RecodeNo.ToString
            End If
            ' With no match, Nothing tells GetSearchDataList to skip its search and report not
            ' found.
            Return Nothing
        Catch ex As Exception
        End Try
        ' This line is reached only through the Catch, so the caller receives its own input back.
        Return StrVal_Value
    End Function

End Module
