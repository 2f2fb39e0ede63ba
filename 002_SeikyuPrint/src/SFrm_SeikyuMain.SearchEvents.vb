' Builds search arguments for a data-file search, answers the callbacks raised while that search
' runs, loads slip data for each page being printed, and handles the menu commands.
' SetSearchArgumentInfo fills a caller-supplied info object with a start key and an optional end
' key, prefixed by a use-kind code. During a search, the callback handlers read and clear the
' shared flags BlnCls_SearchStop and BlnCls_SearchStopCheck to offer the user a confirmed stop.
' The customer callback also filters customers by close day, billing kind and group.
' Event_PrintReadData maps each print page to a header record number in the printer's KeysList and
' overwrites the matching ClsPub_UriageDenpyou_* header and detail fields with the slip read for
' that page.
Imports System.Reflection
Imports SeikyuPrint.Mdl_Common
Imports SeikyuPrint.Mdl_LowLevelFunction
Imports SeikyuPrint.Mdl_Msg

Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

    ''' <summary>ラジオボタン</summary>
    Private Cls_RadioButton() As NSDRadioButton

    ''' <summary>
    ''' 検索情報を設定
    ''' </summary>
    ''' <param name="ClsRef_AInfo"></param>
    ''' <param name="BlnVal_SetEnd"></param>
    Private Sub SetSearchArgumentInfo(ByRef ClsRef_AInfo As CYRIBEX_PG_SetSearchArgumentInfo, Optional ByVal BlnVal_SetEnd As Boolean = True)

        ' Every exception is swallowed with no result flag, so after a failure ClsRef_AInfo can be
        ' left partly filled, for example with Cls_FSearchInfo set but an old or empty
        ' Cls_SearchArgumentInfo.
        Try

            ' L_IntVal_Max is the upper bound of the key arrays below: 1 gives two entries (start
            ' key and end key) and 0 gives a start key only. Because VB array bounds are
            ' inclusive, Dim a(1) holds two elements.
            Dim L_IntVal_Max As Integer = 1
            If BlnVal_SetEnd = False Then
                L_IntVal_Max = 0
            End If

            With ClsRef_AInfo

                Dim I_Int_Num As Integer = -1
                Dim I_Int_SNum As Integer
                Dim I_Int_FNum As Integer

                ' I_Int_SNum is the number of key fields in the selected search definition. Every
                ' per-field array below is sized from it, and StrCls_StartData and StrCls_EndData
                ' are indexed by the same field positions, so they must have at least this many
                ' entries.
                I_Int_SNum = .Cls_FileInfo.SearchInfo(.IntCls_SearchInfoNo).FieldNames.Length

                .Cls_FSearchInfo = .Cls_FileInfo.SearchInfo(.IntCls_SearchInfoNo)

                ReDim .IntCls_GetStyle(I_Int_SNum - 1)

                ' Each key field is given the greater-or-equal get style, so the search starts at
                ' the first record at or after the start key.
                For I_Int_Num = 0 To .IntCls_GetStyle.Length - 1
                    .IntCls_GetStyle(I_Int_Num) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                Next

                ' The use kind stays USE_OK when no FileClass is set. Otherwise reflection decides
                ' it: USE_OK if the record class has the field named by StrPub_Field_Name_UseKind,
                ' and USE_UNKNOWN if it does not.
                Dim L_Int_UseKind As NSDDataFile.NSD_DATA_USE_KIND = NSDDataFile.NSD_DATA_USE_KIND.USE_OK

                If .Cls_FileInfo.FileClass IsNot Nothing Then

                    Dim CLS_FInfo As FieldInfo = Nothing

                    ' FileClass may hold a single record instance or an array of them. For an
                    ' array, only the type of element 0 is inspected.
                    If (IsArray(.Cls_FileInfo.FileClass)) Then
                        CLS_FInfo = .Cls_FileInfo.FileClass(0).GetType.GetField(StrPub_Field_Name_UseKind)
                    Else
                        CLS_FInfo = .Cls_FileInfo.FileClass.GetType.GetField(StrPub_Field_Name_UseKind)
                    End If

                    If CLS_FInfo IsNot Nothing Then
                        L_Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                    Else
                        L_Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN
                    End If

                End If

                ' L_StrArry holds the key prefixes. Element 0 is the use kind as text, left-padded
                ' with zeros to two characters. The last element is the kind plus one, padded the
                ' same way. If the kind converts as 1, the prefixes are "01" and "02".
                Dim L_StrArry(L_IntVal_Max) As String

                L_StrArry(0) = Convert.ToString(L_Int_UseKind).PadLeft(2, "0")

                ' The end prefix is built only when an end key is wanted. With L_IntVal_Max at 0,
                ' element 0 would otherwise be overwritten.
                If BlnVal_SetEnd = True Then
                    L_StrArry(L_IntVal_Max) = Convert.ToString(L_Int_UseKind + 1).PadLeft(2, "0")
                End If

                ' One NSD_SEARCH_KEY_FIELDS_INFO is built per bound: index 0 for the start key and
                ' index L_IntVal_Max for the end key. Each one has an entry for every key field of
                ' the search definition.
                Dim CLS_SearchKeyFieldsInfo(L_IntVal_Max) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                For I_Int_Num = 0 To CLS_SearchKeyFieldsInfo.Length - 1
                    CLS_SearchKeyFieldsInfo(I_Int_Num) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                    ReDim CLS_SearchKeyFieldsInfo(I_Int_Num).Item(I_Int_SNum - 1)

                    For I_Int_FNum = 0 To I_Int_SNum - 1

                        CLS_SearchKeyFieldsInfo(I_Int_Num).Item(I_Int_FNum) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO

                        With CLS_SearchKeyFieldsInfo(I_Int_Num).Item(I_Int_FNum)

                            ' The field name is taken from the selected search definition, so the
                            ' key entries line up position by position with its FieldNames.
                            .FieldName = CType(ClsRef_AInfo.Cls_FSearchInfo.FieldNames(I_Int_FNum).Clone, String)
                            ReDim .SearchData(0)

                            ' Case 0 is tested first. When no end key is requested, L_IntVal_Max
                            ' is also 0, so only the start branch runs and the end branch is never
                            ' reached.
                            Select Case I_Int_Num

                                Case 0
                                    .SearchData(0) = L_StrArry(I_Int_Num)
                                    ' The start value is the use-kind prefix followed by the
                                    ' caller's start data for this field, for example "01" plus
                                    ' "ABC" gives "01ABC".
                                    .SearchData(0) &= CloneStringValue(ClsRef_AInfo.StrCls_StartData(I_Int_FNum))

                                Case L_IntVal_Max

                                    ' If StrCls_EndData is Nothing, SearchData(0) is left unset
                                    ' for every field of the end key.
                                    If ClsRef_AInfo.StrCls_EndData IsNot Nothing Then
                                        If Not String.IsNullOrEmpty(ClsRef_AInfo.StrCls_EndData(I_Int_FNum)) Then
                                            ' A non-empty end value uses the same kind prefix as
                                            ' the start key, so the range stays within one use
                                            ' kind, for example "01" plus "XYZ".
                                            .SearchData(0) = L_StrArry(0) + CloneStringValue(ClsRef_AInfo.StrCls_EndData(I_Int_FNum))
                                        Else
                                            ' An empty end value for a field leaves only the next
                                            ' kind's prefix, for example "02". That bound sits
                                            ' just past every value under "01", so this field is
                                            ' effectively open to the end of the kind.
                                            .SearchData(0) = L_StrArry(I_Int_Num)
                                        End If

                                    End If
                            End Select

                        End With

                    Next

                Next

                Dim LStrPub_SearchKeyData(L_IntVal_Max) As Object

                ' Each key-fields structure is turned into the data file's search-key object for
                ' this file before it is passed to GetArgumentInfo.
                LStrPub_SearchKeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(.Cls_FileInfo, CLS_SearchKeyFieldsInfo(0))

                If BlnVal_SetEnd = True Then
                    LStrPub_SearchKeyData(L_IntVal_Max) = ClsPub_DataFile.SetDataClassSearchKeyData(.Cls_FileInfo, CLS_SearchKeyFieldsInfo(L_IntVal_Max))
                End If

                ' This placeholder is replaced by the GetArgumentInfo result in both branches
                ' below.
                .Cls_SearchArgumentInfo = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO

                If BlnVal_SetEnd = True Then

                    ' The start and end key objects are passed together, so the search is bounded
                    ' on both sides.
                    .Cls_SearchArgumentInfo =
                        ClsPub_DataFile.GetArgumentInfo(.Cls_FileInfo,
                                                        .IntCls_SearchInfoNo,
                                                        0,
                                                        LStrPub_SearchKeyData(0),
                                                        .Cls_FSearchInfo,
                                                        LStrPub_SearchKeyData(L_IntVal_Max),
                                                        -1)
                Else

                    ' Nothing is passed as the end key, so the search runs from the start key with
                    ' no upper key.
                    .Cls_SearchArgumentInfo =
                        ClsPub_DataFile.GetArgumentInfo(.Cls_FileInfo,
                                                        .IntCls_SearchInfoNo,
                                                        0,
                                                        LStrPub_SearchKeyData(0),
                                                        .Cls_FSearchInfo,
                                                        Nothing,
                                                        -1)

                End If
            End With


        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' １データの検索処理中に発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="ObjRef_SearchOneDataCheckInfo"></param>
    Private Sub SearchOneDataCheckEventHandler(ByRef sender As Object, ByRef ObjRef_SearchOneDataCheckInfo As NSDDataFile.NSD_SEARCH_ONE_DATA_CHECK_INFO)

        ' Pending window messages are processed first, so input queued during the search is
        ' handled before the flags are read.
        Try
            Application.DoEvents()

            ' The confirmation is shown only while no stop has been confirmed and a stop check is
            ' pending.
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck = True Then

                ' The animation timer is paused while the modal dialog is open and restarted if
                ' the user declines.
                SetWaiteAnimeStop(False)

                If NSDMsgBox("検索を中止します。" & Chr(13) & Chr(10) & "よろしいですか？",
                    MessageBoxButtons.YesNo,
                    Nothing, MessageBoxIcon.Question,
                    MessageBoxDefaultButton.Button1,
                    Me) = Windows.Forms.DialogResult.Yes Then

                    ' Choosing Yes sets three stop flags: the data file's SearchStop, the form's
                    ' own flag, and Bln_Stop on the per-record check info passed by reference.
                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True
                    ObjRef_SearchOneDataCheckInfo.Bln_Stop = True
                Else
                    SetWaiteAnimeStop(True)
                    ' Clearing the check flag stops the dialog from reappearing on every later
                    ' record until the flag is set again.
                    BlnCls_SearchStopCheck = False

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 次のデータの検索処理中に発生するイベント(汎用)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="ObjRef_SearchKeyInfo"></param>
    Private Sub SearchGetOneDataEventHandler(ByRef sender As Object, ByRef ObjRef_SearchKeyInfo As NSDDataFile.NSD_DATA_SearchKeyInfo)

        Try

            ' Same confirmation as SearchOneDataCheckEventHandler, except that it neither pauses
            ' the animation nor sets a stop flag on the callback argument. Only the data file and
            ' the form flags are changed.
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck Then

                If NSDMsgBox("検索を中止します。" & Chr(13) & Chr(10) & "よろしいですか？",
                                MessageBoxButtons.YesNo,
                                Nothing, MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button1,
                                Me) = Windows.Forms.DialogResult.Yes Then

                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True

                Else

                    ' Declining clears the pending check, so the search continues without asking
                    ' again.
                    BlnCls_SearchStopCheck = False

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 次のデータの検索処理中に発生するイベント(顧客台帳用)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="ObjRef_SearchKeyInfo"></param>
    Private Sub SearchGetCustomerOneDataEventHandler(ByRef sender As Object, ByRef ObjRef_SearchKeyInfo As NSDDataFile.NSD_DATA_SearchKeyInfo)

        Try


            ' The stop confirmation works as in SearchGetOneDataEventHandler and runs before the
            ' per-customer filter below.
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck Then

                If NSDMsgBox("検索を中止します。" & Chr(13) & Chr(10) & "よろしいですか？",
                                MessageBoxButtons.YesNo,
                                Nothing, MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button1,
                                Me) = Windows.Forms.DialogResult.Yes Then

                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True

                Else
                    BlnCls_SearchStopCheck = False
                End If

            End If

            ' The customer filter runs only when no stop check is pending, that is, when none was
            ' requested or the user just declined. After a confirmed stop the flag stays True and
            ' the record is left untouched.
            If BlnCls_SearchStopCheck = False Then

                Dim L_Bln_Check As Boolean = False
                Dim L_Cls_Data As Object = Nothing
                Dim L_Int_GrNo As Integer = 0

                Dim L_Int_CNum As Integer = 0
                ' The record number in the search key identifies the customer record, which is
                ' read from the customer file to decide whether this key is shown.
                Dim L_Int64_RNo As Int64 = ObjRef_SearchKeyInfo.Int64_RecodeNo
                Dim L_StrPub_RData As String = Nothing

                If ClsPub_DataFile.Read_DataFile(L_Cls_Data, L_Int_CNum, Cls_CustomerFileInfo.FileNo, L_Int64_RNo, Nothing) = True Then

                    Dim L_CLS_Cus As NSDSystemTable.NSDTbl_CustomerCommonInfo = CType(L_Cls_Data, NSDSystemTable.NSDTbl_CustomerCommonInfo)

                    ' The display text is the customer number in parentheses followed by a space
                    ' and Str_RName, for example "(0012) " followed by the name.
                    L_StrPub_RData = "(" + L_CLS_Cus.Str_No _
                                        + ") " + L_CLS_Cus.Str_RName

                    L_Int_GrNo = L_CLS_Cus.Int_GroupNo

                    ' A close day of 0 turns this filter off. Otherwise the customer is kept only
                    ' if one of its three close days converts to the same number. For example, a
                    ' close day of 20 passes a customer whose Str_SimeDay2 is "20".
                    If IntCls_SeikyuSimeDay <> 0 Then

                        Select Case IntCls_SeikyuSimeDay
                            Case ConvertInt32(L_CLS_Cus.Str_SimeDay1),
                                ConvertInt32(L_CLS_Cus.Str_SimeDay2),
                                ConvertInt32(L_CLS_Cus.Str_SimeDay3)

                            Case Else
                                GoTo SearchGetCustomerOneDataEventHandler_Next
                        End Select

                    End If

                    ' Customers whose billing kind is SEIKYU_SETUBI or SEIKYU_BOTH are always
                    ' rejected here, whatever their group or close day.
                    Select Case L_CLS_Cus.Int_SeikyuKind
                        Case NSDSystemTableWrite.NSD_SEIKYUSYO_SEIKYU_KIND.SEIKYU_SETUBI,
                             NSDSystemTableWrite.NSD_SEIKYUSYO_SEIKYU_KIND.SEIKYU_BOTH

                            GoTo SearchGetCustomerOneDataEventHandler_Next
                    End Select

                    L_CLS_Cus = Nothing

                    ' A group number of 0 accepts every group. Any other value accepts only
                    ' customers in exactly that group.
                    If IntCls_GetGroupNo = 0 OrElse IntCls_GetGroupNo = L_Int_GrNo Then

                        L_Bln_Check = True

                    End If

                End If

' Both rejection jumps arrive here with L_Bln_Check still False. A failed Read_DataFile arrives
' here the same way.
SearchGetCustomerOneDataEventHandler_Next:

                ' An accepted customer gets its display text set. Anything else is marked as not a
                ' valid search key, so it is dropped from the results, and pending messages are
                ' processed.
                If L_Bln_Check = True Then
                    ObjRef_SearchKeyInfo.Str_DispData = L_StrPub_RData
                Else
                    ObjRef_SearchKeyInfo.Bln_OkSearchKey = False
                    Application.DoEvents()
                End If


            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ウェイトアニメーションの描画開始処理
    ''' </summary>
    ''' <param name="BlnVal_OnOff"></param>
    Private Sub SetWaiteAnime(ByVal BlnVal_OnOff As Boolean)

        Try

            ' Enabled, the timer and visibility always switch together, so turning the animation
            ' off also hides the control.
            Me.WA_01.Enabled = BlnVal_OnOff
            Me.WA_01.TimerEnabled = BlnVal_OnOff
            Me.WA_01.Visible = BlnVal_OnOff

            Me.WA_01.PaintEllipseStyle = Me.WA_01.PaintEllipseStyle
            ' Refresh and DoEvents paint the change immediately instead of waiting for the message
            ' loop's next turn.
            Me.Refresh()

            Application.DoEvents()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ウェイトアニメーションの停止処理
    ''' </summary>
    ''' <param name="BlnVal_OnOff"></param>
    Private Sub SetWaiteAnimeStop(ByVal BlnVal_OnOff As Boolean)

        Try

            ' Only the timer is toggled. The control stays visible and enabled, so the animation
            ' freezes in place rather than disappearing.
            Me.WA_01.TimerEnabled = BlnVal_OnOff

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' 請求書の印刷(登録)の印刷処理中に発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Event_PrintReadData(ByRef sender As Object, ByRef e As NSDDenpyouPrint.NSDPrintEventArgs)

        Try

            Dim Cls_Sender As NSDDenpyouPrint =
                CType(sender, NSDDenpyouPrint)

            ' PrintPageNo is 1-based, while KeysList is indexed from 0, so the record index is the
            ' page number minus one. The end page is clamped to KeysList's last index. For
            ' example, with 3 keys and an end page of 10, the limit becomes 2.
            Dim L_Int_PageNo As Integer = Cls_Sender.PrintPageNo
            Dim L_Int_PageNo_E As Integer = Cls_Sender.PrintEndPageNo
            If L_Int_PageNo_E > Cls_Sender.KeysList.Count - 1 Then
                L_Int_PageNo_E = Cls_Sender.KeysList.Count - 1
            End If

            Dim L_Int_Num As Integer = L_Int_PageNo - 1

            ' When the fifth radio button in Cls_RadioButton is checked and BlnCls_PrintCheck is
            ' True, a page past the end reuses the last record instead of ending the print job.
            ' With 3 keys, page 5 maps to index 2.
            If Cls_RadioButton(4).SetRadioButton.Checked = True AndAlso
                BlnCls_PrintCheck = True Then

                If L_Int_Num > L_Int_PageNo_E Then
                    L_Int_Num = L_Int_PageNo_E
                End If

            Else

                ' In every other case, an index past the limit ends printing. With 3 keys, page 4
                ' gives index 3, which is greater than 2, so NextPrint is set to False and nothing
                ' is read.
                If L_Int_Num > L_Int_PageNo_E Then
                    e.NextPrint = False
                    GoTo Event_PrintReadData_Exit
                End If

            End If

            ' The page number is written back from the possibly clamped index, so after clamping
            ' the printer's page counter stays on the last valid page.
            Cls_Sender.PrintPageNo = L_Int_Num + 1
            ' A skipped page reads nothing and leaves ReadOk as it was.
            If e.PrintSkip = False Then

                ' ReadOk is set before reading and cleared below if the read fails or the header
                ' style is not recognised.
                Cls_Sender.ReadOk = True

                Dim L_Int_CNum As Integer = 0
                ' Each KeysList entry is the record number of a slip header.
                Dim L_Int64_HRNo As Int64 = CType(Cls_Sender.KeysList(L_Int_Num), Int64)

                Dim CLS_Read As New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO

                With CLS_Read
                    ReDim .Int_HeaderFileNo(0)
                    ReDim .Int_MeisaiFileNo(0)

                    ' Header and detail file numbers are chosen from the slip style. A style not
                    ' listed here leaves both at their default of 0.
                    Select Case IntCls_DenpyouSaikenStyle
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageDenpyou)
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageMeisai)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinDenpyou)
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinMeisai)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireDenpyou)
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireMeisai)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiDenpyou)
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiMeisai)
                    End Select

                    ReDim .Int64_HeaderRecodeNo(0)

                    .Int64_HeaderRecodeNo(0) = L_Int64_HRNo

                    ' Header and details are read together, and details are linked to their header
                    ' through the detail-ID field named by StrPub_Field_Name_DenpyouMeisaiID.
                    .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                    .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                    .Int_MeisaiHeaderID_SearchNo = 0
                    .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID

                End With

                If ClsPub_DataFile.Read_DenpyouFile(CLS_Read,
                                                    L_Int_CNum,
                                                    NSDDataFile.NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI) = True Then


                    ' The header's data style number decides which typed pair of module fields is
                    ' filled. Each case replaces the header with a cast of Cls_HeaerData(0) and
                    ' rebuilds the detail array to match Cls_MeisaiData's length. Fields for other
                    ' styles keep whatever an earlier page left in them.
                    Select Case CLS_Read.Int_DenpyouHeaderDataStyleNo(0)

                        Case 1
                            ClsPub_UriageDenpyou_Header_Hyakaten01_Data = Nothing
                            ClsPub_UriageDenpyou_Header_Hyakaten01_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info)

                            ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)
                            Next

                        Case 2
                            ClsPub_UriageDenpyou_Header_Hyakaten02_Data = Nothing
                            ClsPub_UriageDenpyou_Header_Hyakaten02_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info)

                            ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)
                            Next

                        Case 3
                            ClsPub_UriageDenpyou_Header_Kagu_Data = Nothing
                            ClsPub_UriageDenpyou_Header_Kagu_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info)

                            ClsPub_UriageDenpyou_Meisai_Kagu_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_Kagu_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_Kagu_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)
                            Next

                        Case 4
                            ClsPub_UriageDenpyou_Header_Kashi_Data = Nothing
                            ClsPub_UriageDenpyou_Header_Kashi_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info)

                            ClsPub_UriageDenpyou_Meisai_Kashi_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_Kashi_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_Kashi_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)
                            Next


                        Case 5
                            ClsPub_UriageDenpyou_Header_Gyousai_Data = Nothing
                            ClsPub_UriageDenpyou_Header_Gyousai_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info)

                            ClsPub_UriageDenpyou_Meisai_Gyousai_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_Gyousai_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_Gyousai_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)
                            Next

                        Case 6
                            ClsPub_UriageDenpyou_Header_TypeC_Data = Nothing
                            ClsPub_UriageDenpyou_Header_TypeC_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info)

                            ClsPub_UriageDenpyou_Meisai_TypeC_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_TypeC_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_TypeC_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)
                            Next

                        Case 7
                            ClsPub_UriageDenpyou_Header_TypeE_Data = Nothing
                            ClsPub_UriageDenpyou_Header_TypeE_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info)

                            ClsPub_UriageDenpyou_Meisai_TypeE_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_TypeE_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_TypeE_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)
                            Next

                        Case 8
                            ClsPub_UriageDenpyou_Header_Sports_Data = Nothing
                            ClsPub_UriageDenpyou_Header_Sports_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info)

                            ClsPub_UriageDenpyou_Meisai_Sports_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_Sports_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_Sports_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info)
                            Next

                        Case 9
                            ClsPub_UriageDenpyou_Header_Turnaround_Data = Nothing
                            ClsPub_UriageDenpyou_Header_Turnaround_Data =
                                CType(CLS_Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info)

                            ClsPub_UriageDenpyou_Meisai_Turnaround_Data = Nothing
                            ReDim ClsPub_UriageDenpyou_Meisai_Turnaround_Data(CLS_Read.Cls_MeisaiData.Length - 1)

                            For L_Int_Idx = 0 To CLS_Read.Cls_MeisaiData.Length - 1
                                ClsPub_UriageDenpyou_Meisai_Turnaround_Data(L_Int_Idx) =
                                    CType(CLS_Read.Cls_MeisaiData(L_Int_Idx), NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info)
                            Next

                        ' An unknown header style marks the read as failed, so the page data is
                        ' not treated as loaded.
                        Case Else
                            Cls_Sender.ReadOk = False

                    End Select

                Else
                    ' A failed slip read also clears ReadOk.
                    Cls_Sender.ReadOk = False
                End If

            End If

' The out-of-range path jumps here and skips the read entirely.
Event_PrintReadData_Exit:

            ' Only the local reference is dropped. The printer object itself is unaffected.
            Cls_Sender = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TSMI_Out_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_PrintOut.Click

        Try

            ' The menu command delegates to the same Btn_PrintOut_Click_Sub routine, so menu and
            ' button printing share one path. Errors are ignored.
            Btn_PrintOut_Click_Sub()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' プログラム終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TSMI_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_End.Click

        Try

            ' Closing goes through PgEnd, so every exit path uses one close routine.
            PgEnd()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' プログラム終了処理(共通)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PgEnd()

        Try
            ' Closing the form raises its normal closing events. Any exception they throw is
            ' swallowed here.
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' 項目情報表示ON/OFF切り替え処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TSMI_Visible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Visible.Click

        Try
            ' The toggling and check-state update are left entirely to
            ' SetChecked_TSMI_Visible_Info.
            SetChecked_TSMI_Visible_Info()
        Catch ex As Exception
        End Try

    End Sub

End Class
