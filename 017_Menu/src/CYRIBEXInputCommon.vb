''' <summary>
''' Fills and clears groups of linked input text boxes from database records, and copies a few
''' shared field values from one record object to another. SearchLinkData is the entry point for an
''' auto-search text box. It normalises the typed code and looks it up through
''' Mdl_Common.ClsPub_DataFile. On a single hit it passes the record number to SetData_AnyCtrl or to
''' the data file's read-and-set routine; otherwise it may open the box's help dialog, and on empty
''' input it calls SetData_AnyCtrlClear. SetData_AnyCtrl and SetData_AnyCtrlClear find their target
''' text boxes through the SystemTableWrite layout and through OneCtrlInfo or OneDenpyouCtrlInfo,
''' chosen by CtrlTableStyle, so those properties, MainTableNo and StdIndex must be set first.
''' GetCommonDataValueInfo and SetCommonDataValueInfo work as a pair that stage two named fields in
''' an internal list, and these search, fill, clear and copy routines catch their own exceptions.
''' </summary>
Public Class CYRIBEXInputCommon
    Implements IDisposable

    '空文字の初期値　通常は(未選択)である
    Public Const StrPubCst_NothigString As String = "未選択"

    ''' <summary>
    ''' Control collection used when CtrlTableStyle is Style_Master; text boxes are taken from it at
    ''' the positions given by TableCtrlIndex, with no offset.
    ''' </summary>
    Private Cls_CtrlInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo = Nothing
    ''' <summary>
    ''' Control collection used when CtrlTableStyle is Style_Denpyou; the position from
    ''' TableCtrlIndex is shifted by IntCls_StdIndex before the text box is taken.
    ''' </summary>
    Private Cls_DenpyouKindInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
    ''' <summary>
    ''' SetData_AnyCtrl zeroes this counter before every record read and passes it to Read_DataFile,
    ''' so ChangeCount reflects only the most recent fill.
    ''' </summary>
    Private Int32Cls_ChangeCount As Integer = 0
    ''' <summary>
    ''' Layout source for both fill and clear: its default indexer (table, style) gives the per-item
    ''' input settings, and TableCtrlIndex maps each item position to a control position. If it is
    ''' Nothing, those routines fail inside their Try and change nothing.
    ''' </summary>
    Private Cls_SystemTableWrite As CYRIBEXSystemTableWrite = Nothing

    '単表の場合は、StdIndexの関数名義により定義後に　StdIndex=IntCls_StdIndex+SearchCtrlIndex
    'SerchCrtrlIndexは　IO情報側　0から
    Private IntCls_MainTableNo As CYRIBEXSystemTable.TableNo
    ''' <summary>
    ''' Decides which of the two control collections the fill and clear loops read text boxes from;
    ''' any value other than the two enum members leaves the text box unresolved.
    ''' </summary>
    Private IntCls_CtrlTableStyle As CYRIBEX_CtrlTableStyle = CYRIBEX_CtrlTableStyle.Style_Master
    ''' <summary>
    ''' Offset added to each control position only in Style_Denpyou, e.g. StdIndex 20 and control
    ''' position 3 give text box 23 of the slip-kind collection.
    ''' </summary>
    Private IntCls_StdIndex As Integer = 0

    '空文字初期値(Strings.vbから移動)
    Private Cls_CommonDataInfoList As ArrayList = Nothing

    ''' <summary>
    ''' Text written to every linked label when a group is cleared; it starts as the "未選択" constant.
    ''' </summary>
    Private StrCls_NothigString As Object = StrPubCst_NothigString
    '-------------------------------------------------------------------------------
    '	機能：DISPOSEメソッド
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Sub New()
        ' Nothing is initialised here; the layout, table numbers and control collections all
        ' arrive later through the properties.
        MyBase.New()

    End Sub
    ''' <summary>
    ''' Drops the references to the control info, slip-kind info and table writer without disposing
    ''' those objects; the common-data list is released separately by CommonDataList_Dispose.
    ''' </summary>
    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
        Try
            Cls_CtrlInfo = Nothing
            Cls_DenpyouKindInfo = Nothing
            Cls_SystemTableWrite = Nothing

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Disposes each staged common-data item, then empties and releases the list, so that the next
    ''' GetCommonDataValueInfo starts from a fresh list.
    ''' </summary>
    Private Sub CommonDataList_Dispose()
        Try
            If Cls_CommonDataInfoList IsNot Nothing Then
                For i As Integer = 0 To Cls_CommonDataInfoList.Count - 1
                    ' The ArrayList is untyped, so each element is cast back to the item class; a
                    ' Nothing slot is skipped rather than disposed.
                    Dim Cls_Temp As CYRIBEX_CommonDataItem = Cls_CommonDataInfoList(i)
                    If Cls_Temp IsNot Nothing Then
                        Cls_Temp.Dispose()
                        Cls_Temp = Nothing
                    End If
                Next
                Cls_CommonDataInfoList.Clear()
                Cls_CommonDataInfoList = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    '-------------------------------------------------------------------------------
    '	機能：プロパティ
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Property OneCtrlInfo() As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo
        Get
            Return Cls_CtrlInfo
        End Get
        Set(ByVal value As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo)
            Cls_CtrlInfo = value
        End Set
    End Property
    '---------------------------------------------------------------
    'NSD_DenpyouKindCtrlInfo
    '---------------------------------------------------------------
    Public Property OneDenpyouCtrlInfo() As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Get
            Return Cls_DenpyouKindInfo
        End Get
        Set(ByVal value As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
            Cls_DenpyouKindInfo = value
        End Set
    End Property
    '-------------------------------------------------------------------------------
    '	機能：プロパティ
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Property MainTableNo() As CYRIBEXSystemTable.TableNo
        Get
            Return IntCls_MainTableNo
        End Get
        Set(ByVal value As CYRIBEXSystemTable.TableNo)
            IntCls_MainTableNo = value
        End Set
    End Property
    '-------------------------------------------------------------------------------
    '	機能：プロパティ
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Property SystemTableWrite() As CYRIBEXSystemTableWrite
        Get
            Return Cls_SystemTableWrite
        End Get
        Set(ByVal value As CYRIBEXSystemTableWrite)
            Cls_SystemTableWrite = value
        End Set
    End Property
    '-------------------------------------------------------------------------------
    '	機能：プロパティ
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Property ChangeCount() As Integer
        Get
            ' After SetData_AnyCtrl this holds whatever the last Read_DataFile call left in the
            ' counter, which started from 0.
            Return Int32Cls_ChangeCount
        End Get
        Set(ByVal value As Integer)
            Int32Cls_ChangeCount = value
        End Set
    End Property
    '-------------------------------------------------------------------------------
    '	機能：プロパティ
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Property CtrlTableStyle() As CYRIBEX_CtrlTableStyle
        Get
            Return IntCls_CtrlTableStyle
        End Get
        Set(ByVal value As CYRIBEX_CtrlTableStyle)
            IntCls_CtrlTableStyle = value
        End Set
    End Property
    '-------------------------------------------------------------------------------
    '	機能：プロパティ
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Property StdIndex() As Integer
        Get
            ' Only takes effect in Style_Denpyou, where it is added to every control position in
            ' both fill and clear.
            Return IntCls_StdIndex
        End Get
        Set(ByVal value As Integer)
            IntCls_StdIndex = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '	機能:オートサーチフィールドのリンク情報を取得する
    '	引数:	自動サーチフィールド
    '　　　　	メインのテーブルNO
    '* 備考：
    '	戻り値：True:成功外:異常
    '*	履歴：
    '-------------------------------------------------------------------------------
    Public Function SearchLinkData(ByRef ClsRef_TextBox As CYRIBEXTextBox, Optional ByVal IntVal_MainTableNo As Integer = -1) As Boolean
        ' The result reports only whether an exception occurred. It stays True when nothing is
        ' found, when input is empty and when the lookup is skipped.
        Dim Ret As Boolean = False
        ' Set when the input is empty; at EndProc it makes the routine clear the whole linked
        ' group.
        Dim BlnLocal_NothingFlag As Boolean = False
        Try
            Ret = True
            ' A box with no link object, or with auto search switched off, is left untouched and
            ' the call still returns True.
            If ClsRef_TextBox.SetLinkInfoObject IsNot Nothing Then
                Dim LinkInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo = ClsRef_TextBox.SetLinkInfoObject
                If LinkInfo.BlnCls_AutoSearch Then
                    Dim StrInputData As String = ClsRef_TextBox.SetTextBox.Text

                    ' Apart from the NOTHING_CLEAR style, every style marks empty input for
                    ' clearing at once. NOTHING_CLEAR lets empty input continue into the zip-code
                    ' checks and clears it later at the step below.
                    Select Case LinkInfo.IntCls_SettingStyle
                        Case CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR
                        Case CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_SET_DATA_ANY_CTRL
                            If Mdl_Common.NSDIsNullOrEmpty(StrInputData) Then
                                BlnLocal_NothingFlag = True
                            End If
                        Case CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL
                            If Mdl_Common.NSDIsNullOrEmpty(StrInputData) Then
                                BlnLocal_NothingFlag = True
                            End If
                        Case Else
                            If Mdl_Common.NSDIsNullOrEmpty(StrInputData) Then
                                BlnLocal_NothingFlag = True
                            End If
                    End Select
                    If BlnLocal_NothingFlag Then
                        ' EndProc is inside the Try, so the clear it triggers is covered by the
                        ' same exception handling.
                        GoTo EndProc
                    End If

                    '
                    '郵便番号の場合の処理
                    '
                    If ClsRef_TextBox.InputString = CYRIBEXTextBox.INPUT_STRING.ZipCode Then
                        ' Hyphens are removed before any test, so "123-4567" is looked up as
                        ' "1234567". Input made only of hyphens becomes empty here and reaches the
                        ' empty-input clear further down.
                        StrInputData = StrInputData.Replace("-", "")
                        ' A zip-code box that neither changes other text nor has any other boxes
                        ' attached performs no lookup; the flag is still False, so nothing is
                        ' cleared either.
                        If Not ClsRef_TextBox.ChangeOtherTextString AndAlso ClsRef_TextBox.SetOtherTextBoxs Is Nothing Then
                            GoTo EndProc
                        End If
                        ' When this option is on, the lookup is skipped as soon as any attached
                        ' box already has text, so that text is not overwritten and no clear
                        ' happens.
                        If ClsRef_TextBox.ChangeOtherTextNotInputString Then
                            For i As Integer = 0 To ClsRef_TextBox.SetOtherTextBoxs.Length - 1
                                If Not Mdl_Common.NSDIsNullOrEmpty(ClsRef_TextBox.SetOtherTextBoxs(i).Text) Then
                                    GoTo EndProc
                                End If
                            Next
                        End If
                    End If

                    '
                    'はいの場合の処理
                    '
                    If LinkInfo.IntCls_SettingStyle = CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR Then
                        ' For NOTHING_CLEAR, an input that is empty at this point clears the group
                        ' directly and jumps past the lookup; the flag stays False, so EndProc
                        ' does not clear a second time.
                        If Mdl_Common.NSDIsNullOrEmpty(StrInputData) Then
                            SetData_AnyCtrlClear(ClsRef_TextBox.StyleNo, ClsRef_TextBox.IndexNo)
                            GoTo EndProc
                        End If
                    End If
                    '
                    If Mdl_Common.NSDIsNullOrEmpty(StrInputData) Then
                        ' Input that is still empty here falls through to EndProc with the flag
                        ' set, so the group is cleared for every other style as well.
                        BlnLocal_NothingFlag = True
                    Else
                        '
                        'オートサーチ補正処理
                        '
                        Dim IntLocal_CodeIDPlayNo As Integer = 0
                        ' IntLocal_CodeIDPlayNo stays 0 throughout, so only the first search
                        ' definition of the linked table is used.
                        StrInputData = StrInputData.Trim
                        'コード　ID　たて固定コード数
                        If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(LinkInfo.IntCls_LinkTableNo) Then
                            If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(LinkInfo.IntCls_LinkTableNo) > StrInputData.Length Then
                                StrInputData = StrInputData.PadLeft(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(LinkInfo.IntCls_LinkTableNo), "0")
                            End If
                        End If

                        ' Table metadata for the linked table, taken by number; its first search
                        ' definition supplies the key field names.
                        Dim FileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Mdl_Common.ClsPub_DataFile.GetFileInfo(LinkInfo.IntCls_LinkTableNo)

                        ' Each field name in the first search definition becomes one key field, so
                        ' KeyLen is also the length of the search-style and key arrays below.
                        Dim KeyLen As Integer = FileInfo.SearchInfo(IntLocal_CodeIDPlayNo).FieldNames.Length
                        Dim SearchStyleData() As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE = Nothing
                        ' Every key field is compared for equality in the automatic lookup; the
                        ' looser styles set later apply only to the help dialog entries.
                        ReDim SearchStyleData(KeyLen - 1)
                        For i As Integer = 0 To SearchStyleData.Length - 1
                            SearchStyleData(i) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                        Next

                        ' Always the two characters "10"; they are put in front of every search
                        ' value below, so a padded code "00012" is searched as "1000012".
                        Dim StrLocal_NoHead As String = Convert.ToString(10).PadLeft(2, "0")
                        Dim SearchKeyData As New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                        ' One key entry is sized per key field; each entry gets exactly one search
                        ' value in the loops that follow.
                        ReDim SearchKeyData.Item(KeyLen - 1)
                        Dim LocalCls_SearchInfo() As SFrm_HelpList.NSD_PG_HelpList_AutoSearchInfo = Nothing
                        If ClsRef_TextBox.SearchInfo IsNot Nothing Then
                            ' The box's own SearchInfo array is grown in place with ReDim
                            ' Preserve, so every index up to KeyLen-1 is valid. The added slots
                            ' are Nothing and take the typed-input path, and the growth persists
                            ' on the box.
                            If ClsRef_TextBox.SearchInfo.Length < KeyLen Then
                                ReDim Preserve ClsRef_TextBox.SearchInfo(KeyLen - 1)
                            End If
                            ' With per-field search info, the help dialog gets one entry per key
                            ' field, mirroring the key values.
                            ReDim LocalCls_SearchInfo(KeyLen - 1)
                            For i As Integer = 0 To KeyLen - 1
                                LocalCls_SearchInfo(i) = New SFrm_HelpList.NSD_PG_HelpList_AutoSearchInfo
                                SearchKeyData.Item(i) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
                                With SearchKeyData.Item(i)
                                    .FieldName = FileInfo.SearchInfo(IntLocal_CodeIDPlayNo).FieldNames(i).Clone
                                    ReDim .SearchData(0)
                                    ' An empty SearchInfo slot means the key field comes from the
                                    ' typed input.
                                    If ClsRef_TextBox.SearchInfo(i) Is Nothing Then
                                        .SearchData(0) = StrLocal_NoHead & StrInputData
                                        If StrInputData IsNot Nothing Then
                                            LocalCls_SearchInfo(i).Str_InputString = StrInputData.Clone
                                        End If
                                    Else
                                        ' TextBoxIndex and TextBoxValue take the key and Tag from
                                        ' another text box; if that box reference is Nothing, this
                                        ' key field gets no search value. The two SearchCtrl
                                        ' values use the typed input and this box's Tag. Any other
                                        ' value also leaves the search value unset.
                                        Select Case ClsRef_TextBox.SearchInfo(i).IntValueInfo
                                            Case CYRIBEXTextBox.CYRIBEXSearchInfo.CYRIBEXSearchTextValueInfo.TextBoxIndex, CYRIBEXTextBox.CYRIBEXSearchInfo.CYRIBEXSearchTextValueInfo.TextBoxValue
                                                If ClsRef_TextBox.SearchInfo(i).Cls_TextBox IsNot Nothing Then
                                                    .SearchData(0) = StrLocal_NoHead & ClsRef_TextBox.SearchInfo(i).Cls_TextBox.Text
                                                    LocalCls_SearchInfo(i).Str_InputString = ClsRef_TextBox.SearchInfo(i).Cls_TextBox.Text
                                                    LocalCls_SearchInfo(i).Obj_Tag = ClsRef_TextBox.SearchInfo(i).Cls_TextBox.Tag
                                                End If
                                            Case CYRIBEXTextBox.CYRIBEXSearchInfo.CYRIBEXSearchTextValueInfo.SearchCtrlIndex, CYRIBEXTextBox.CYRIBEXSearchInfo.CYRIBEXSearchTextValueInfo.SearchCtrlInputTextValue
                                                .SearchData(0) = StrLocal_NoHead & StrInputData
                                                If StrInputData IsNot Nothing Then
                                                    LocalCls_SearchInfo(i).Str_InputString = StrInputData.Clone
                                                End If
                                                LocalCls_SearchInfo(i).Obj_Tag = ClsRef_TextBox.SetTextBox.Tag
                                        End Select
                                    End If
                                End With
                            Next
                        Else
                            ' Without SearchInfo, the help dialog gets a single entry for the
                            ' typed input, and every key field is searched with the same prefixed
                            ' value.
                            ReDim LocalCls_SearchInfo(0)
                            LocalCls_SearchInfo(0) = New SFrm_HelpList.NSD_PG_HelpList_AutoSearchInfo
                            If StrInputData IsNot Nothing Then
                                LocalCls_SearchInfo(0).Str_InputString = StrInputData.Clone
                            End If
                            For i As Integer = 0 To KeyLen - 1
                                SearchKeyData.Item(i) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
                                With SearchKeyData.Item(i)
                                    .FieldName = FileInfo.SearchInfo(IntLocal_CodeIDPlayNo).FieldNames(i).Clone
                                    ReDim .SearchData(0)
                                    .SearchData(0) = StrLocal_NoHead & StrInputData
                                End With
                            Next
                        End If

                        Dim CurSearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO = FileInfo.SearchInfo(IntLocal_CodeIDPlayNo)
                        ' The key entries are converted into the data file's own key object, which
                        ' GetArgumentInfo then wraps with the first search definition to form the
                        ' lookup argument.
                        Dim SearchKey As Object = Mdl_Common.ClsPub_DataFile.SetDataClassSearchKeyData(FileInfo, SearchKeyData)
                        Dim SearchArgument As New CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
                        SearchArgument = Mdl_Common.ClsPub_DataFile.GetArgumentInfo(FileInfo, IntLocal_CodeIDPlayNo,
                                                                       0, SearchKey, CurSearchInfo,
                                                                       Nothing, -1)
                        '取得データ数
                        Const IntLocal_GetKeyNo As Integer = 2

                        ' Receives the matching record keys; only its length and first record
                        ' number are used.
                        Dim SearchKeyInfo() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing
                        Dim BlnLocal_AutoSearchResult As Boolean = False
                        ' At most IntLocal_GetKeyNo (2) keys are requested, which is enough to
                        ' tell a single match from several: one result means unique, two means
                        ' ambiguous.
                        If Mdl_Common.ClsPub_DataFile.GetInputSearchKeyData(SearchArgument, SearchStyleData, CurSearchInfo, IntLocal_CodeIDPlayNo, SearchKeyInfo, IntLocal_GetKeyNo, CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) Then
                            ' Exactly one key back is the only case that counts as found; it is
                            ' the only path that fills controls directly.
                            If SearchKeyInfo.Length = 1 Then
                                '
                                '1件で見つかった場合の処理
                                '
                                BlnLocal_AutoSearchResult = True
                            Else
                                ' A successful search with any count other than one makes every
                                ' help entry an equality search.
                                For i As Integer = 0 To LocalCls_SearchInfo.Length - 1
                                    LocalCls_SearchInfo(i).Int_SearchStyle = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                                Next
                            End If
                        Else
                            ' When the lookup reports failure, the help dialog is prepared for a
                            ' range search. With one entry it is LT_EQUAL; with several, only the
                            ' last entry is LT_EQUAL and the earlier ones are EQUAL, e.g. three
                            ' entries give EQUAL, EQUAL, LT_EQUAL.
                            If LocalCls_SearchInfo.Length - 1 = 0 Then
                                LocalCls_SearchInfo(0).Int_SearchStyle = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                            Else
                                For i As Integer = LocalCls_SearchInfo.Length - 1 To 0 Step -1
                                    If i = LocalCls_SearchInfo.Length - 1 Then
                                        LocalCls_SearchInfo(i).Int_SearchStyle = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                    Else
                                        LocalCls_SearchInfo(i).Int_SearchStyle = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                                    End If
                                Next
                            End If
                        End If

                        If BlnLocal_AutoSearchResult Then
                            ' On a unique hit, SET_DATA_ANY_CTRL and NOTHING_CLEAR fill the group
                            ' through SetData_AnyCtrl. READ_AND_SELECT_CTRL uses the link's own
                            ' setting object instead. Any other style ignores the hit.
                            Select Case LinkInfo.IntCls_SettingStyle
                                Case CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_SET_DATA_ANY_CTRL, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR
                                    ' The box's StyleNo and IndexNo identify the layout and group
                                    ' to fill; IntVal_MainTableNo is passed through unchanged.
                                    Call SetData_AnyCtrl(SearchKeyInfo(0).Int64_RecodeNo, LinkInfo.IntCls_LinkTableNo, ClsRef_TextBox.StyleNo, ClsRef_TextBox.IndexNo, IntVal_MainTableNo)
                                Case CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL
                                    ' The record number is stored on the link's setting object
                                    ' before the read. After the read, the record number held on
                                    ' that object is copied to the box's Tag.
                                    Dim LocalCls_SettingInfo As CYRIBEXDataFile.NSD_READ_AND_SETTING_CONTROL_INFO = LinkInfo.Cls_SettingObject
                                    LocalCls_SettingInfo.Int64_ReadRecodeNo = SearchKeyInfo(0).Int64_RecodeNo
                                    Mdl_Common.ClsPub_DataFile.Read_DataFileAndSetCtrl(LocalCls_SettingInfo)
                                    '最終取得　レコード番号の設定
                                    ClsRef_TextBox.SetTextBox.Tag = LocalCls_SettingInfo.Int64_ReadRecodeNo
                            End Select
                        Else
                            '
                            '複数のレコードをヒットした場合、ダイアログを開く
                            '
                            '
                            'オートサーチ処理時の設定
                            '
                            If Not ClsRef_TextBox.SetButton Is Nothing AndAlso Not ClsRef_TextBox.NotAutoButtonClick Then
                                ' The help dialog is only opened when a button is attached and no
                                ' automatic click is already in progress. The prepared search
                                ' entries go in HelpObject, and NotAutoButtonClick blocks a nested
                                ' automatic open.
                                ClsRef_TextBox.HelpObject = LocalCls_SearchInfo
                                ClsRef_TextBox.NotAutoButtonClick = True
                                ' The button Tag carries the "[Double Click]" marker only for the
                                ' length of this click and is reset to Nothing afterwards.
                                ClsRef_TextBox.SetButton.Tag = "[Double Click]"

                                ' Runs the attached button's click handling synchronously; the
                                ' three settings below are restored only after it returns.
                                ClsRef_TextBox.ConnectedButtonClick()

                                '処理後の設定
                                ClsRef_TextBox.SetButton.Tag = Nothing
                                ClsRef_TextBox.NotAutoButtonClick = False
                                ClsRef_TextBox.HelpObject = Nothing
                            End If
                        End If

                    End If
                End If
            End If
' Every early exit with GoTo lands here, as does the normal path; only the runs that set the
' empty-input flag clear the group.
EndProc:
            If BlnLocal_NothingFlag Then
                SetData_AnyCtrlClear(ClsRef_TextBox.StyleNo, ClsRef_TextBox.IndexNo)
            End If
        Catch ex As Exception
            ' Any exception, including one raised inside the clear at EndProc, is reported only as
            ' False.
            Ret = False
        End Try

        Return Ret
    End Function
    '----------------------------------------
    '機能:入っているデータを取得して設定を行う
    'IntVal_StyleNo = -1は、グループナンバー１
    '----------------------------------------
    Public Sub SetData_AnyCtrl(ByVal IntVal_Int64_DataRecodeNo As Long, ByVal IntVal_TableNo As Integer, ByVal IntVal_StyleNo As Integer, ByVal IntVal_IndexNo As Integer, Optional ByVal IntVal_MainTableNo As Integer = -1)
        ' Any failure here stops the fill silently, and text boxes already written in this call
        ' keep their new values.
        Try
            Dim Obj_ReadData As Object = Nothing
            ' The table number is turned into a table name and the metadata is fetched by that
            ' name, unlike SearchLinkData, which fetches it by number.
            Dim FileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Mdl_Common.ClsPub_DataFile.GetFileInfo(Mdl_Common.ClsPub_DataFile.UseTableName(IntVal_TableNo).Name)
            'リードを行う
            Int32Cls_ChangeCount = 0

            ' If the record cannot be read, no control is touched.
            If Mdl_Common.ClsPub_DataFile.Read_DataFile(Obj_ReadData, Int32Cls_ChangeCount, FileInfo.FileNo, IntVal_Int64_DataRecodeNo, Nothing) Then
                Dim CurStyleNo As Integer = IntVal_StyleNo
                ' Style -1 is treated the same as style 0.
                If CurStyleNo = -1 Then CurStyleNo = 0
                Dim BaseIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
                Dim CtrlIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
                '
                '今回現在、基本テーブルは単表とするが、間は後日対応
                '
                Dim CurTable As CYRIBEXSystemTable.TableNo = IntCls_MainTableNo
                ' A nonzero style with the default IntVal_MainTableNo of -1 is redirected to a
                ' connected table. Any other IntVal_MainTableNo keeps the main table with the
                ' given style, and the value itself is not otherwise used.
                If CurStyleNo <> 0 AndAlso IntVal_MainTableNo = -1 Then
                    Dim MainFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Mdl_Common.ClsPub_DataFile.GetFileInfo(CurTable)
                    Dim ConnectTable() As Integer = Mdl_Common.ClsPub_DataFile.GetConnectedTableList(MainFileInfo.FileNo)
                    Try
                        ' For example, style 2 selects ConnectTable(2) and then uses that table's
                        ' style 0. If the index is out of range, the exception is swallowed and
                        ' the main table keeps the original style number.
                        CurTable = ConnectTable(CurStyleNo)
                        CurStyleNo = 0
                    Catch ex As Exception

                    End Try
                End If

                ' The item settings and the control map are read with the same table and style, so
                ' item i and control position i refer to the same field.
                BaseIndexInfo = Cls_SystemTableWrite(CurTable, CurStyleNo)
                CtrlIndexInfo = Cls_SystemTableWrite.TableCtrlIndex(CurTable, CurStyleNo)

                'グレープ動作していない場合の処理
                If BaseIndexInfo.Items(IntVal_IndexNo).Int_GroupNo = -1 Then
                    ' An item with group -1 is not grouped, so nothing is filled for it.
                    Exit Sub
                End If
                'グレープ動作している場合の処理
                For i As Integer = 0 To BaseIndexInfo.Items.Length - 1
                    Dim ClsLocal_Text As CYRIBEXTextBox = Nothing
                    ' The text box for every item is resolved before the group test, so the
                    ' control map must cover all items, not only those in the group.
                    Select Case IntCls_CtrlTableStyle
                        Case CYRIBEX_CtrlTableStyle.Style_Master
                            ClsLocal_Text = Cls_CtrlInfo.Cls_TextBox(CtrlIndexInfo.Items(i))
                        Case CYRIBEX_CtrlTableStyle.Style_Denpyou
                            ' In Style_Denpyou, e.g. control position 4 with StdIndex 10 resolves
                            ' to text box 14.
                            ClsLocal_Text = Cls_DenpyouKindInfo.Cls_TextBox(CtrlIndexInfo.Items(i) + IntCls_StdIndex)
                    End Select
                    ' Only items in the same group as IndexNo that have a link field specification
                    ' are filled; the others keep their text.
                    If BaseIndexInfo.Items(IntVal_IndexNo).Int_GroupNo = BaseIndexInfo.Items(i).Int_GroupNo AndAlso Not Mdl_Common.NSDIsNullOrEmpty(BaseIndexInfo.Items(i).Str_LinkFieldNo) Then
                        ' The specification is a list of alternatives separated by "O", and each
                        ' alternative is a "+"-separated list of field numbers and line-break
                        ' markers.
                        Dim LinkAnyFieldData() As String = BaseIndexInfo.Items(i).Str_LinkFieldNo.Split("O")
                        Dim LinkAnyData As String = Nothing

                        For k As Integer = 0 To LinkAnyFieldData.Length - 1
                            ' For example, "3+[NoNothing CrLf]+4O5" first builds field 3, a line
                            ' break only if field 3 gave text, then field 4. If that result is
                            ' empty, it tries field 5 alone.
                            Dim LinkFieldData() As String = LinkAnyFieldData(k).Split("+")
                            For j As Integer = 0 To LinkFieldData.Length - 1
                                If Not Mdl_Common.NSDIsNullOrEmpty(LinkFieldData(j)) Then
                                    ' Non-numeric tokens other than the two markers are ignored.
                                    ' "[CrLf]" always adds a line break, while "[NoNothing CrLf]"
                                    ' adds one only after some text.
                                    If Not IsNumeric(LinkFieldData(j)) Then
                                        Select Case LinkFieldData(j)
                                            Case "[CrLf]"
                                                LinkAnyData = LinkAnyData & vbCrLf
                                            Case "[NoNothing CrLf]"
                                                If Not Mdl_Common.NSDIsNullOrEmpty(LinkAnyData) Then
                                                    LinkAnyData = LinkAnyData & vbCrLf
                                                End If
                                        End Select
                                    Else
                                        ' A numeric token is a field number of the item's link
                                        ' table; it is turned into a field name and read by
                                        ' reflection from the record object.
                                        Dim CurFieldName As String = Cls_SystemTableWrite.GetTableFieldName(CType(BaseIndexInfo.Items(i).Int_LinkTableNo, CYRIBEXSystemTable.TableNo), LinkFieldData(j), -1)
                                        LinkAnyData = LinkAnyData & Obj_ReadData.GetType().GetField(CurFieldName).GetValue(Obj_ReadData)
                                    End If
                                End If
                            Next
                            ' The first alternative that produces any text wins; the later
                            ' alternatives are never evaluated.
                            If Not Mdl_Common.NSDIsNullOrEmpty(LinkAnyData) Then Exit For
                        Next

                        Select Case BaseIndexInfo.Items(i).Int_LinkSelectStyle
                            ' STYLE_ADD_Unit keeps only the digits, ".", "," and "-" of the
                            ' current text and puts them in front of the linked value. For
                            ' example, current "1,200円" with linked "個" becomes "1,200個".
                            Case CYRIBEXSystemTableWrite.CYRIBEX_FIELDINFO_LINK_SELECT_STYLE.STYLE_ADD_Unit
                                Dim CurControlText As String = Nothing
                                CurControlText = ClsLocal_Text.SetTextBox.Text
                                If Not String.IsNullOrEmpty(CurControlText) Then
                                    Dim LinkControlSearchText As String = Nothing
                                    For j As Integer = 0 To CurControlText.Length - 1
                                        Dim BlnLocal_NumFlag As Boolean = False
                                        Dim StringData As String = CurControlText.Substring(j, 1)
                                        If IsNumeric(StringData) Then
                                            BlnLocal_NumFlag = True
                                        Else
                                            Select Case CurControlText.Substring(j, 1)
                                                Case ".", ",", "-"
                                                    BlnLocal_NumFlag = True
                                            End Select
                                        End If
                                        If BlnLocal_NumFlag Then
                                            LinkControlSearchText += StringData
                                        End If
                                    Next
                                    LinkAnyData = LinkControlSearchText + LinkAnyData
                                End If
                            Case CYRIBEXSystemTableWrite.CYRIBEX_FIELDINFO_LINK_SELECT_STYLE.STYLE_ADD_LAST
                                ' STYLE_ADD_LAST puts the whole current text in front of the
                                ' linked value, e.g. "A" and "B" give "AB". STYLE_CHANGE keeps the
                                ' linked value alone.
                                LinkAnyData = ClsLocal_Text.SetTextBox.Text + LinkAnyData
                            Case CYRIBEXSystemTableWrite.CYRIBEX_FIELDINFO_LINK_SELECT_STYLE.STYLE_CHANGE
                        End Select

                        '
                        'セット処理
                        '
                        Select Case ClsLocal_Text.InputStyle
                            ' Only zip-code boxes reformat the value; every other input style
                            ' receives the text exactly as built.
                            Case CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_ZIPCODE
                                'データがある場合のみ
                                If Not String.IsNullOrEmpty(LinkAnyData) Then
                                    Dim LocalPasteData As String = String.Empty
                                    Dim NumData As String = Nothing
                                    ' Everything except digits is dropped, then the result is
                                    ' right-padded with "0" to seven characters and split 3-4. For
                                    ' example, "1234" becomes "123-4000". Digits beyond the
                                    ' seventh are discarded.
                                    For j As Integer = 0 To LinkAnyData.Length - 1
                                        NumData = LinkAnyData.Substring(j, 1)
                                        If IsNumeric(NumData) Then
                                            LocalPasteData += NumData
                                        End If
                                    Next
                                    LocalPasteData = LocalPasteData.PadRight(7, "0")
                                    LinkAnyData = LocalPasteData.Substring(0, 3) & "-" & LocalPasteData.Substring(3, 4)
                                End If
                        End Select

                        ' The value is written even when it is empty or Nothing, so a field with
                        ' no data blanks the box.
                        ClsLocal_Text.SetTextBox.Text = LinkAnyData

                        If ClsLocal_Text.SetLinkInfoObject IsNot Nothing Then
                            If TypeOf (ClsLocal_Text.SetLinkInfoObject) Is CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo Then
                                Dim LinkInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo = ClsLocal_Text.SetLinkInfoObject
                                If LinkInfo.Cls_LinkLabelList IsNot Nothing Then
                                    For j As Integer = 0 To LinkInfo.Cls_LinkLabelList.Count - 1
                                        If LinkInfo.Cls_LinkLabelList(j) IsNot Nothing Then
                                            Dim Cls_LabelInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO = LinkInfo.Cls_LinkLabelList(j)
                                            ' Only labels tied to the table that was just read are
                                            ' updated; each takes its own field from the same
                                            ' record.
                                            If Cls_LabelInfo.LinkTableNo = IntVal_TableNo Then
                                                Try
                                                    ' If the label's field name is not on the record,
                                                    ' the error is swallowed and the label shows the
                                                    ' value that was just put in the text box.
                                                    LinkAnyData = Obj_ReadData.GetType().GetField(Cls_LabelInfo.LinkFieldName).GetValue(Obj_ReadData)
                                                Catch ex As Exception

                                                End Try
                                                Cls_LabelInfo.Label.Text = LinkAnyData
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If
                        ' For Style_SetIDValue items, the Tag keeps the record number, and
                        ' SetData_AnyCtrlClear resets that Tag.
                        If BaseIndexInfo.Items(i).Int_Specially_InputStyle = CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue Then
                            ClsLocal_Text.SetTextBox.Tag = IntVal_Int64_DataRecodeNo
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub
    '----------------------------------------
    '機能:値のクリアを行う
    'IntVal_StyleNo = -1は、グループナンバー1
    '----------------------------------------
    Public Sub SetData_AnyCtrlClear(ByVal IntVal_StyleNo As Integer, ByVal IntVal_IndexNo As Integer)
        'グレープ動作している場合の処理
        Try
            ' Style -1 maps to 0, as in SetData_AnyCtrl.
            Dim CurStyleNo As Integer = IntVal_StyleNo
            If CurStyleNo = -1 Then CurStyleNo = 0

            ' Always uses MainTableNo with the given style and never redirects to a connected
            ' table, so a nonzero style may address a different layout from the one
            ' SetData_AnyCtrl filled.
            Dim BaseIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo = Cls_SystemTableWrite(IntCls_MainTableNo, CurStyleNo)
            Dim CtrlIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo = Cls_SystemTableWrite.TableCtrlIndex(IntCls_MainTableNo, CurStyleNo)
            'グレープ動作していない場合の処理
            If BaseIndexInfo.Items(IntVal_IndexNo).Int_GroupNo = -1 Then
                ' An ungrouped item (group -1) clears nothing.
                Exit Sub
            End If

            For i As Integer = 0 To BaseIndexInfo.Items.Length - 1
                ' Group members are resolved to text boxes the same way as in SetData_AnyCtrl, so
                ' the same control collection and StdIndex must be in place.
                If BaseIndexInfo.Items(IntVal_IndexNo).Int_GroupNo = BaseIndexInfo.Items(i).Int_GroupNo Then
                    Dim ClsLocal_Text As CYRIBEXTextBox = Nothing
                    Select Case IntCls_CtrlTableStyle
                        Case CYRIBEX_CtrlTableStyle.Style_Master
                            ClsLocal_Text = Cls_CtrlInfo.Cls_TextBox(CtrlIndexInfo.Items(i))
                        Case CYRIBEX_CtrlTableStyle.Style_Denpyou
                            ClsLocal_Text = Cls_DenpyouKindInfo.Cls_TextBox(CtrlIndexInfo.Items(i) + IntCls_StdIndex)
                    End Select
                    ' Only members with a link field specification are cleared, matching the set
                    ' of boxes that SetData_AnyCtrl fills.
                    If Not Mdl_Common.NSDIsNullOrEmpty(BaseIndexInfo.Items(i).Str_LinkFieldNo) Then
                        ClsLocal_Text.SetTextBox.Text = Nothing
                        ' The record number kept in Tag is dropped only for Style_SetIDValue
                        ' items, as in the fill.
                        If BaseIndexInfo.Items(i).Int_Specially_InputStyle = CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue Then
                            ClsLocal_Text.SetTextBox.Tag = Nothing
                        End If
                        If ClsLocal_Text.SetLinkInfoObject IsNot Nothing Then
                            If TypeOf (ClsLocal_Text.SetLinkInfoObject) Is CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo Then
                                Dim LinkInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo = ClsLocal_Text.SetLinkInfoObject
                                If LinkInfo.Cls_LinkLabelList IsNot Nothing Then
                                    For j As Integer = 0 To LinkInfo.Cls_LinkLabelList.Count - 1
                                        If LinkInfo.Cls_LinkLabelList(j) IsNot Nothing Then
                                            ' Every linked label is reset to StrCls_NothigString,
                                            ' whatever table it is tied to; this differs from the
                                            ' fill, which only updates labels of the table that
                                            ' was read.
                                            CType(LinkInfo.Cls_LinkLabelList(j), CYRIBEX_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO).Label.Text = StrCls_NothigString
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    '----------------------------------------------------------------------
    '機能：共通か所の処理を移管する
    '引数：
    '戻値：True - 成功、False - 失敗    
    '備考：
    '----------------------------------------------------------------------
    Public Function GetCommonDataValueInfo(ByVal ObjVal_ClsData As Object) As Boolean
        ' False is returned only when an exception occurs; fields absent from the object do not
        ' make it fail.
        Dim Ret As Boolean = False
        Try
            Dim I As Integer = 0

            Dim StrLocal_FeildNo As String = Nothing
            '
            '共通項目からの移管
            '
            CommonDataList_Dispose()
            ' The list was just released, so a new list is always created and earlier staged
            ' values are discarded.
            If Cls_CommonDataInfoList Is Nothing Then Cls_CommonDataInfoList = New ArrayList()

            ' The loop runs for I = 0 and 1 and leaves at Case Else, so adding another shared
            ' field means adding another Case.
            Do While (1)
                Select Case I
                    Case 0
                        StrLocal_FeildNo = StrPub_Field_Name_No
                    Case 1
                        StrLocal_FeildNo = StrPub_Field_Name_UseKind
                    Case Else
                        Exit Do
                End Select

                Dim fi As System.Reflection.FieldInfo
                ' GetField by name finds only public fields, so a property or a non-public field
                ' of that name counts as absent.
                fi = ObjVal_ClsData.GetType().GetField(StrLocal_FeildNo)
                ' A missing field is skipped, so the list can hold zero, one or two entries.
                If fi IsNot Nothing Then
                    ' The value is captured as it is at this moment; for a reference type the same
                    ' object is shared with the source.
                    Dim Cls_CommonData As New CYRIBEX_CommonDataItem(StrLocal_FeildNo, fi.GetValue(ObjVal_ClsData))
                    Cls_CommonDataInfoList.Add(Cls_CommonData)
                End If

                I += 1
            Loop
            Ret = True
        Catch ex As Exception

        End Try

        Return Ret
    End Function
    '-----------------------------------------------------------
    '機能:共通データリストの取得をする
    '-----------------------------------------------------------
    Public Function SetCommonDataValueInfo(ByVal Obj_ClsData As Object) As Boolean
        Dim Ret As Boolean = False
        Try
            ' If nothing has been staged, this returns True without changing the target.
            If Cls_CommonDataInfoList IsNot Nothing Then
                For I As Integer = 0 To Cls_CommonDataInfoList.Count - 1
                    Dim Cls_CommonData As CYRIBEX_CommonDataItem = Cls_CommonDataInfoList(I)
                    If Cls_CommonData IsNot Nothing Then
                        ' Each staged field is written back by name. If the target lacks that
                        ' field, the resulting exception returns False: entries already written
                        ' stay, and later ones are skipped.
                        Obj_ClsData.GetType().GetField(Cls_CommonData.StrCls_FieldName).SetValue(Obj_ClsData, Cls_CommonData.ObjCls_Value)
                    End If
                Next
            End If
            Ret = True
        Catch ex As Exception
        End Try
        Return Ret
    End Function
    '-----------------------------------------------
    '機能:検索情報配列の削除を行う
    '-----------------------------------------------
    Public Function Dispose_HelpComboBoxList(ByRef ClsRef_HelpComboBoxList() As CYRIBEXSearchDataInfo.NSD_HelpSelsectDispInfo _
                            ) As Boolean

        ' The array is passed ByRef, so the caller's variable itself ends up Nothing. Nothing
        ' input still returns True.
        Dim Ret As Boolean = False

        Try
            If ClsRef_HelpComboBoxList IsNot Nothing Then
                For I As Integer = 0 To ClsRef_HelpComboBoxList.Length - 1
                    If ClsRef_HelpComboBoxList(I) IsNot Nothing Then
                        ' The search-name info is detached before the slot is cleared.
                        ClsRef_HelpComboBoxList(I).Cls_SearchDataNameInfo = Nothing
                        ClsRef_HelpComboBoxList(I) = Nothing
                    End If
                Next
                ClsRef_HelpComboBoxList = Nothing
            End If
            Ret = True
        Catch ex As Exception

        End Try

        Return Ret
    End Function
    '----------------------------------------------------------------------------
    '	機能:サーチキー用　　フィールド情報の廃棄
    '	引数:	クラス参照渡し SearchFieldInfo
    '	戻値:	True - 成功、False - 失敗
    '----------------------------------------------------------------------------
    Public Function Dispose_SearchFieldInfo(ByRef ClsRef_SearchFieldInfo() As CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO _
                                            ) As Boolean

        Dim Ret As Boolean = False

        Try
            If ClsRef_SearchFieldInfo IsNot Nothing Then
                For I As Integer = 0 To ClsRef_SearchFieldInfo.Length - 1
                    If ClsRef_SearchFieldInfo(I) IsNot Nothing Then
                        ' Each non-Nothing key-field entry is disposed before its slot is cleared,
                        ' and the array is then released through the ByRef argument.
                        ClsRef_SearchFieldInfo(I).Dispose()
                    End If
                    ClsRef_SearchFieldInfo(I) = Nothing
                Next
                ClsRef_SearchFieldInfo = Nothing
            End If
            Ret = True
        Catch ex As Exception

        End Try

        Return Ret
    End Function
    '-------------------------------------------------------------------------------
    '	機能：被共通データ移管まとめの破棄を行うメソッドを作った場合、時により廃棄
    '	引数：	なし
    '	戻値：	なし
    '-------------------------------------------------------------------------------
    Public Function Dispose_XXX() As Boolean

        Dim Ret As Boolean = False


        Return Ret

    End Function

    '-------------------------------------------------------------------------------
    '	名称：	CYRIBEX_CommonDataItemeクラス
    '				主にデータ移管中に使う共通データの移管情報クラス
    '-------------------------------------------------------------------------------
    Public Class CYRIBEX_CommonDataItem
        Implements IDisposable
        ''' <summary>
        ''' Name of the public field that the value came from and is written back to.
        ''' </summary>
        Public StrCls_FieldName As String = Nothing            'フィールド名称
        ''' <summary>
        ''' Value read by reflection from the source object.
        ''' </summary>
        Public ObjCls_Value As Object = Nothing            '値
        Public Sub New()
            MyBase.New()
        End Sub
        '--------------------------------------------------------------------
        '機能：コンストラクタ
        '引数：StrVal_FieldName	IN	フィールド名
        '　　：ObjVal_Value			IN	値
        '戻値：なし
        '備考：
        '--------------------------------------------------------------------
        Public Sub New(ByVal StrVal_FieldName As String, ByVal ObjVal_Value As Object)
            MyBase.New()
            Try
                ' The name and value are stored exactly as given, with no check that the field
                ' exists.
                StrCls_FieldName = StrVal_FieldName
                ObjCls_Value = ObjVal_Value

            Catch ex As Exception

            End Try
        End Sub
        '----------------------------------------------------------------------------
        '　機能：DISPOSEメソッド
        '　戻値：なし
        '　備考：
        '----------------------------------------------------------------------------
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                ' Only drops the references; a value that is itself disposable is not disposed.
                StrCls_FieldName = Nothing
                ObjCls_Value = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Chooses between the single-table control collection (OneCtrlInfo) and the slip collection
    ''' (OneDenpyouCtrlInfo), and whether StdIndex is added to control positions.
    ''' </summary>
    Public Enum CYRIBEX_CtrlTableStyle As Integer
        '
        '<summary>
        '単表の設定
        '</summary>
        '
        Style_Master = 0
        '
        '<summary>
        '伝票の設定
        '</summary>
        '
        Style_Denpyou = 1
    End Enum
End Class
