' Builds a pick-list table from sales slips and hands it to a viewer dialog or an Excel export,
' and drives the busy animation and stop prompt used while that runs. OutData_SearchData reads
' each slip named by the search keys, filters it, and gathers customer entries, goods entries and
' per-line quantity records in three lists. It then sorts and de-duplicates the customer and goods
' lists, lays them out as rows and columns in the chosen orientation, and sums every quantity into
' a string grid with row, column and grand totals. Stop requests flow through
' SearchOneDataCheckEventHandler, which sets BlnCls_SearchStop and ClsPub_DataFile.SearchStop
' after the user confirms; long loops poll IsStop and leave early.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports NSDDataFile
Imports NSDSystemTable

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

    '中止チェック

    Private Sub SearchGetLinkOneDataEventHandler(ByRef sender As Object, ByRef ObjRef_SearchKeyInfo As NSDDataFile.NSD_DATA_SearchKeyInfo)
        Try

        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Called back during a search; pumps pending window messages first so a click that sets
    ''' BlnCls_SearchStopCheck can be seen on this call.
    ''' </summary>
    Private Sub SearchOneDataCheckEventHandler(ByRef sender As Object, ByRef ObjRef_SearchOneDataCheckInfo As NSD_SEARCH_ONE_DATA_CHECK_INFO)
        Try
            Application.DoEvents()

            '中止利用可?_
            If BlnCls_SearchStop = False Then
                ' Asks only when a stop was requested and the search is not already stopped, so a
                ' confirmed stop is never asked about twice.
                If BlnCls_SearchStopCheck = True Then

                    'キャッシュ中止
                    SetWaiteAnimeStop(False)

                    '中止確認
                    Dim Result As System.Windows.Forms.DialogResult
                    ' The animation timer is paused before this modal prompt and restarted only if
                    ' the user answers No.
                    Result = Mdl_Msg.NSDMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me)
                    If Result = System.Windows.Forms.DialogResult.Yes Then
                        ' Yes sets the stop flag in three places: on the shared data-file object,
                        ' on this form, and on the ByRef info returned to the caller.
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                        ObjRef_SearchOneDataCheckInfo.Bln_Stop = True
                    Else
                        'キャッシュ中止
                        SetWaiteAnimeStop(True)
                        ' Clearing the request makes later callbacks go on silently until the user
                        ' asks to stop again.
                        BlnCls_SearchStopCheck = False
                    End If
                End If
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    '処理中 TRUE
    Private Sub SetWaiteAnime(ByVal BlnVal_OnOff As Boolean)
        ' Passing True shows and starts the busy animation; passing False hides and stops it.
        Try
            Me.WA_01.Enabled = BlnVal_OnOff
            Me.WA_01.TimerEnabled = BlnVal_OnOff
            Me.WA_01.Visible = BlnVal_OnOff
            Me.WA_01.PaintEllipseStyle = Me.WA_01.PaintEllipseStyle

            ' Refresh plus DoEvents repaints the form at once, so the change is visible before the
            ' next long step.
            Me.Refresh()
            Application.DoEvents()

        Catch ex As System.Exception

        End Try
    End Sub

    '中止時
    Private Sub SetWaiteAnimeStop(ByVal BlnVal_OnOff As Boolean)
        ' Unlike SetWaiteAnime, only the timer changes, so the animation stays on screen, frozen,
        ' while the stop prompt is open.
        Try

            ' False freezes the animation and True resumes it; exceptions are swallowed.
            Me.WA_01.TimerEnabled = BlnVal_OnOff

            'キャッシュ中止
        Catch ex As System.Exception


        End Try
    End Sub

#Region "抽出→集計データ設定処理"

    ''' <summary>
    ''' ClsVal_KeysList holds arrays of search keys, and each key's record number names one slip.
    ''' The return value is False unless the Excel branch runs and reports success; a stop, an
    ''' exception or the viewer-dialog branch all leave False.
    ''' </summary>
    Private Function OutData_SearchData(ByVal ClsVal_KeysList As ArrayList, ByVal IntVal_MaxDataCount As Integer) As Boolean

        ' Default result, kept on every early Exit Function and whenever the outer Catch swallows
        ' an exception.
        OutData_SearchData = False

        Dim C_DenData As NSD_DenpyoDataInfo = Nothing
        ' Gets one customer entry per accepted slip, so duplicates are expected here until the
        ' sort and merge pass below.
        Dim C_ArrayList_Customer As ArrayList = Nothing  '得意先№リスト
        Dim C_ArrayList_Goods As ArrayList = Nothing  '商品№リスト
        ' One NSD_PG_DItemSuuInfo per accepted detail line, with no de-duplication; summing
        ' happens in the grid pass.
        Dim C_ArrayList_Data As ArrayList = Nothing  'RecordNo,Customerインデックス、Goodsインデックス、商品数量リスト 

        ' Sorts the customer list and then the goods list in place during the de-duplication pass.
        Dim C_ArrayListSort As NSDSort.NSDArrayListDataSort = Nothing

        ' The two search helpers are later pointed at whichever lists end up as rows and columns.
        Dim C_SearchCustomer As NSDSort.NSDArrayListDataSearch = Nothing
        Dim C_SearchGoods As NSDSort.NSDArrayListDataSearch = Nothing

        Dim N_Str_Title_Data() As String = Nothing
        Dim N_Str_OutData(,) As String = Nothing

        Try

            C_DenData = New NSD_DenpyoDataInfo

            C_ArrayList_Customer = New ArrayList
            C_ArrayList_Goods = New ArrayList
            C_ArrayList_Data = New ArrayList
            C_ArrayListSort = New NSDSort.NSDArrayListDataSort

            C_SearchCustomer = New NSDSort.NSDArrayListDataSearch
            C_SearchGoods = New NSDSort.NSDArrayListDataSearch

            Dim Style_WriteDataStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_Unknown
            ' Index 0 (and any unexpected index) means no filter on how a slip was written;
            ' indexes 1 and 2 keep only slips whose header write style matches.
            Select Case Cmb_DataKind.SelectedIndex
                Case 0
                    Style_WriteDataStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_Unknown
                Case 1
                    Style_WriteDataStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
                Case 2
                    Style_WriteDataStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_GET_DATA
                Case Else
                    Style_WriteDataStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_Unknown
            End Select

            'グループ№
            Dim Int_GroupNo As Integer = ConvertInt32(Me.Txt_CustomerGroup.Text)

            '集計単位(数)数量
            Dim Style_OutSuuStyle As NSD_PG_OutSuuStyle = NSD_PG_OutSuuStyle.Style_0
            With Me.Cmb_Suu
                ' With nothing selected in Cmb_Suu the quantity unit stays Style_0.
                If Not .SelectedItem Is Nothing Then
                    Style_OutSuuStyle = DirectCast(.SelectedItem, NSD_PG_SuuStyleInfo).Int_OutStyle
                End If
            End With

            Dim Int64_DenpyouRecordNo As Int64 = 0
            ' Every slip is read with the Uriage index style.
            Dim Style_SakuinSelectStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            SetStatusLabel("伝票データ読み込み中...")

            ' Outer loop over key arrays, inner loop over the keys in each array.
            For I_Num0 As Integer = 0 To ClsVal_KeysList.Count - 1

                For I_Step As Integer = 0 To DirectCast(ClsVal_KeysList.Item(I_Num0), NSDDataFile.NSD_DATA_SearchKeyInfo()).Length - 1
                    ' A stop leaves at once with the default False result; no output is produced.
                    If IsStop() Then Exit Function

                    ' Indexes the ArrayList item as an array through late binding, which Option
                    ' Strict Off allows.
                    Int64_DenpyouRecordNo = CType(ClsVal_KeysList(I_Num0)(I_Step).Int64_RecodeNo, Int64)

                    Dim ClsDenba As NSD_DENPYOU_DATA_STYLE_INFO = Nothing

                    ' A slip that cannot be read is skipped. The next slip in the current key
                    ' array is still read.
                    If C_DenData.ReadDenpyouData(Int64_DenpyouRecordNo, Style_SakuinSelectStyle, ClsDenba) = False Then Continue For


                    ' With STYLE_Unknown every slip passes this filter.
                    Select Case Style_WriteDataStyle
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_Unknown
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA, _
                             NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_GET_DATA
                            ' The write style is taken from the first header entry of the slip.
                            If ClsDenba.Cls_HeaerData(0).Int_DenpyouWriteStyle <> Style_WriteDataStyle Then
                                Continue For
                            End If
                    End Select

                    '得意先
                    Dim Customer_ID As Int64 = ConvertInt64(ClsDenba.Cls_HeaerData(0).Str_CustomerLinkNo)
                    ' A slip whose customer cannot be found is skipped entirely, detail lines
                    ' included.
                    Dim ClsCustomer As NSDTbl_CustomerCommonInfo = GetCustomerData(Customer_ID)
                    If ClsCustomer Is Nothing Then Continue For

                    ' A group number of 0 keeps every customer; any other value keeps only
                    ' customers in that group, so a non-numeric or empty group box passes
                    ' everything only if ConvertInt32 yields 0 for it.
                    If Int_GroupNo = 0 OrElse Int_GroupNo = ClsCustomer.Int_GroupNo Then

                        'ID
                        Dim C_CustomerID As New NSD_PG_IDInfo
                        ' A failure while filling the ID entry is ignored; the entry is still
                        ' added with whatever fields were set.
                        Try
                            With C_CustomerID
                                .Int_ID = Customer_ID
                                .Str_No = ClsCustomer.Str_No
                                .Str_Name = ClsCustomer.Str_RName
                            End With
                        Catch ex As System.Exception
                        End Try
                        'リストへ追加
                        C_ArrayList_Customer.Add(New NSDSort.Item_StringSort(C_CustomerID.Str_No, C_CustomerID))

                        ' The header kind, read once per slip, decides which detail type every
                        ' line of this slip is cast to.
                        Dim Style_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = ClsDenba.Cls_HeaerData(0).Int_DenpyouKind

                        '明細
                        For I_Meisai As Integer = 0 To ClsDenba.Cls_MeisaiData.Length - 1
                            ' Checked per detail line as well, so a stop takes effect within large
                            ' slips.
                            If IsStop() Then Exit Function

                            Dim Goods_ID As Int64 = 0  '商品
                            Dim Str_Suu As String = Nothing '商品数量

                            ' A header kind with no case here leaves Goods_ID at 0 and Str_Suu
                            ' empty; the line then goes on only if GetGoodsData(0) returns an
                            ' item.
                            Select Case Style_DenpyouKind
                                'ヘッダーＡ(百貨店)
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_Hyakaten01_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_Hyakaten01_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)

                                    ' Style_0 takes the ordered quantity; any other unit takes the
                                    ' corrected delivery quantity, or the delivery quantity when
                                    ' the correction is empty.
                                    Select Case Style_OutSuuStyle
                                        Case NSD_PG_OutSuuStyle.Style_0
                                            Str_Suu = MeisaiData.Str_OderSuu
                                        Case Else
                                            If String.IsNullOrEmpty(MeisaiData.Str_TeiseiNouhinSuu) Then
                                                Str_Suu = MeisaiData.Str_NouhinSuu
                                            Else
                                                Str_Suu = MeisaiData.Str_TeiseiNouhinSuu
                                            End If
                                    End Select

                                    'ヘッダーＢ(百貨店)
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_Hyakaten02_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_Hyakaten02_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)

                                    ' The unit setting is not used for this kind: a corrected
                                    ' quantity, when present, replaces the ordered quantity.
                                    If String.IsNullOrEmpty(MeisaiData.Str_TeiseiSuu) Then
                                        Str_Suu = MeisaiData.Str_OderSuu
                                    Else
                                        Str_Suu = MeisaiData.Str_TeiseiSuu
                                    End If

                                    '家具
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_Kagu_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_Kagu_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)

                                    ' Same rule as above, with the plain quantity as the fallback.
                                    If String.IsNullOrEmpty(MeisaiData.Str_TeiseiSuu) Then
                                        Str_Suu = MeisaiData.Str_Suu
                                    Else
                                        Str_Suu = MeisaiData.Str_TeiseiSuu
                                    End If

                                    '家具貸出
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_Kashi_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_Kashi_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)
                                    ' Style_0, 1 and 2 each pick one packing level. Any other unit
                                    ' takes the first non-empty of case, ball and loose counts, so
                                    ' case 0 and ball 4 gives case 0, because "0" is not empty.
                                    Select Case Style_OutSuuStyle
                                        Case NSD_PG_OutSuuStyle.Style_0
                                            Str_Suu = MeisaiData.Str_CaseSuu
                                        Case NSD_PG_OutSuuStyle.Style_1
                                            Str_Suu = MeisaiData.Str_BallSuu
                                        Case NSD_PG_OutSuuStyle.Style_2
                                            Str_Suu = MeisaiData.Str_BaraSuu
                                        Case Else
                                            If Not String.IsNullOrEmpty(MeisaiData.Str_CaseSuu) Then
                                                Str_Suu = MeisaiData.Str_CaseSuu
                                            ElseIf Not String.IsNullOrEmpty(MeisaiData.Str_BallSuu) Then
                                                Str_Suu = MeisaiData.Str_BallSuu
                                            Else
                                                Str_Suu = MeisaiData.Str_BaraSuu
                                            End If
                                    End Select
                                    '業務
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_Gyousai_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_Gyousai_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)
                                    ' Style_2 has no case of its own here and falls to the plain
                                    ' quantity, like any other unit not listed.
                                    Select Case Style_OutSuuStyle
                                        Case NSD_PG_OutSuuStyle.Style_0
                                            Str_Suu = MeisaiData.Str_IriSuu

                                        Case NSD_PG_OutSuuStyle.Style_1
                                            Str_Suu = MeisaiData.Str_CaseSuu
                                        Case NSD_PG_OutSuuStyle.Style_3
                                            Str_Suu = MeisaiData.Str_NouhinSuu
                                        Case Else
                                            Str_Suu = MeisaiData.Str_Suu
                                    End Select

                                    'タイプC
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_TypeC_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_TypeC_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)
                                    ' Quantity is fixed for this kind whatever unit was chosen.
                                    Str_Suu = MeisaiData.Str_Suu

                                    'タイプE
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_TypeE_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_TypeE_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)
                                    Str_Suu = MeisaiData.Str_Suu

                                    'スポーツ
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_Sports_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_Sports_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)
                                    ' The sub-kind comes from the first header, cast to the sports
                                    ' header type; 0 marks a single-spec slip, which offers only
                                    ' the first quantity or the total.
                                    Dim Int_DennpyouSubKind As Integer = ConvertInt32(CType(ClsDenba.Cls_HeaerData(0), NSDTbl_Uriage_Header_Sports_Info).Str_DenpyouSubKind)
                                    '単一規格
                                    If Int_DennpyouSubKind = 0 Then
                                        Select Case Style_OutSuuStyle
                                            Case NSD_PG_OutSuuStyle.Style_0
                                                Str_Suu = MeisaiData.Str_Suu1
                                            Case Else
                                                Str_Suu = MeisaiData.Str_TotalSuu
                                        End Select
                                        '複数規格
                                    Else
                                        ' Multi-spec slips map Style_0 to 3 onto the four quantity
                                        ' columns; any other unit takes the total.
                                        Select Case Style_OutSuuStyle
                                            Case NSD_PG_OutSuuStyle.Style_0
                                                Str_Suu = MeisaiData.Str_Suu1
                                            Case NSD_PG_OutSuuStyle.Style_1
                                                Str_Suu = MeisaiData.Str_Suu2
                                            Case NSD_PG_OutSuuStyle.Style_2
                                                Str_Suu = MeisaiData.Str_Suu3
                                            Case NSD_PG_OutSuuStyle.Style_3
                                                Str_Suu = MeisaiData.Str_Suu4
                                            Case Else
                                                Str_Suu = MeisaiData.Str_TotalSuu
                                        End Select
                                    End If

                                    'タイプターン
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                                    Dim MeisaiData As NSDTbl_Uriage_Meisai_Turnaround_Info = DirectCast(ClsDenba.Cls_MeisaiData(I_Meisai), NSDTbl_Uriage_Meisai_Turnaround_Info)
                                    If Not String.IsNullOrEmpty(MeisaiData.Str_Goods_LinkNo) Then Goods_ID = ConvertInt64(MeisaiData.Str_Goods_LinkNo)
                                    ' Style_0 takes the per-case count, Style_1 the case count,
                                    ' and anything else the plain quantity.
                                    Select Case Style_OutSuuStyle
                                        Case NSD_PG_OutSuuStyle.Style_0
                                            Str_Suu = MeisaiData.Str_IriSuu
                                        Case NSD_PG_OutSuuStyle.Style_1
                                            Str_Suu = MeisaiData.Str_CaseSuu
                                        Case Else
                                            Str_Suu = MeisaiData.Str_Suu
                                    End Select

                            End Select

                            '商品データの確認
                            Dim ClsGoods As NSDTbl_GoodsCommonInfo = GetGoodsData(Goods_ID)
                            If ClsGoods Is Nothing Then Continue For

                            'ID
                            Dim C_Goods As New NSD_PG_IDInfo
                            Try
                                With C_Goods
                                    .Int_ID = Goods_ID
                                    .Str_No = ClsGoods.Str_No
                                    .Str_Name = ClsGoods.Str_RName
                                End With
                            Catch ex As System.Exception
                            End Try
                            'リストへ追加
                            C_ArrayList_Goods.Add(New NSDSort.Item_StringSort(C_Goods.Str_No, C_Goods))

                            '商品数
                            Dim C_TotalSuu As New NSD_PG_DItemSuuInfo
                            ' Each quantity record carries both Nos; the grid pass locates its row
                            ' and column by these Nos.
                            Try
                                With C_TotalSuu
                                    .Int_CustomerID = C_CustomerID.Int_ID
                                    .Str_CustomerNo = C_CustomerID.Str_No
                                    .Int_GoodsID = C_Goods.Int_ID
                                    .Str_GoodsNo = C_Goods.Str_No
                                    ' The quantity text becomes a Single here; the grid pass sums
                                    ' these values.
                                    .Sng_Suu = ConvertSing(Str_Suu)
                                End With
                            Catch ex As System.Exception
                            End Try
                            'リストへ追加
                            C_ArrayList_Data.Add(C_TotalSuu)

                        Next
                    End If

                Next
            Next

            ' Pass 0 handles customers and pass 1 handles goods, each sorting by No and then
            ' collapsing runs of equal Nos.
            SetStatusLabel("取引先、商品の整理中...")

            '重複を無くす
            Dim Ary_WhRet As ArrayList = Nothing
            Dim Ary_RtnBalArrObj As ArrayList = Nothing
            Try
                ' Both passes share the sort object and the result list; the result list is
                ' rebuilt at the start of each pass because the previous pass cleared it and set
                ' it to Nothing.
                For I As Integer = 0 To 1

                    If IsStop() Then Exit Function

                    Ary_WhRet = Nothing
                    C_ArrayListSort.List = Nothing
                    If Ary_RtnBalArrObj Is Nothing Then
                        Ary_RtnBalArrObj = New ArrayList
                    End If

                    Select Case I
                        Case 0 : Ary_WhRet = C_ArrayList_Customer
                        Case 1 : Ary_WhRet = C_ArrayList_Goods
                    End Select

                    C_ArrayListSort.List = Ary_WhRet
                    ' Sorting puts equal Nos next to each other, which the merge loop below needs.
                    C_ArrayListSort.ShellSort_ItemStringSort()

                    If IsStop() Then Exit Function

                    ' Keeps the first entry of each run of equal Nos. Example: sorted Nos A, A, B:
                    ' A and A match; B differs, so the first A is added and B is held; after the
                    ' loop B is added, giving A, B.
                    Dim OldRecData As NSDSort.Item_StringSort = Ary_WhRet(0)
                    For I_Step As Integer = 1 To Ary_WhRet.Count - 1

                        If IsStop() Then Exit Function

                        Dim Data1 As NSDSort.Item_StringSort = Ary_WhRet(I_Step)
                        If OldRecData.No <> Data1.No Then
                            Ary_RtnBalArrObj.Add(OldRecData)
                            OldRecData = Nothing
                            OldRecData = Data1
                        End If
                    Next
                    ' Adds the last held entry, which the loop never adds because no later No
                    ' differs from it.
                    Ary_RtnBalArrObj.Add(OldRecData)

                    Select Case I
                        Case 0
                            C_ArrayList_Customer.Clear()
                            C_ArrayList_Customer = Nothing
                            ' A clone is stored because the result list is cleared just below;
                            ' storing it directly would leave the merged list empty.
                            C_ArrayList_Customer = DirectCast(Ary_RtnBalArrObj.Clone, ArrayList)
                        Case 1
                            C_ArrayList_Goods.Clear()
                            C_ArrayList_Goods = Nothing
                            C_ArrayList_Goods = DirectCast(Ary_RtnBalArrObj.Clone, ArrayList)
                    End Select

                    ' Clearing here only empties the shared result list; the clones stored above
                    ' keep their own items.
                    If Not Ary_RtnBalArrObj Is Nothing Then
                        Ary_RtnBalArrObj.Clear()
                        Ary_RtnBalArrObj = Nothing
                    End If
                Next

            Catch ex As System.Exception
            Finally
                ' Cleanup of the two pass-local lists; the merged customer and goods lists survive
                ' for the grid.
                If Not Ary_WhRet Is Nothing Then Ary_WhRet = Nothing
                If Not Ary_RtnBalArrObj Is Nothing Then
                    Ary_RtnBalArrObj.Clear()
                    Ary_RtnBalArrObj = Nothing
                End If
            End Try

            ' From here on, the de-duplicated lists give one grid row or column per distinct No,
            ' in sorted order.
            SetStatusLabel("データ集計中...")

            Dim Ary_LineList As ArrayList = Nothing
            Dim Ary_ColList As ArrayList = Nothing
            Dim C_ArrayListCLine As NSDSort.NSDArrayListDataSearch = Nothing
            Dim C_ArrayListCCol As NSDSort.NSDArrayListDataSearch = Nothing
            '縦横パターン
            Dim Style_Pattern As NSD_PG_OutPatternStyle = Cmb_Pattern.SelectedIndex

            Dim Col_No As String = Nothing, Col_Name As String = Nothing
            '商品縦　得意先横
            Select Case Style_Pattern
                Case NSD_PG_OutPatternStyle.Style_RowGoods_ColCustomer
                    Ary_LineList = C_ArrayList_Goods
                    Ary_ColList = C_ArrayList_Customer
                    ' Lookups below must use the helper that matches the list acting as rows, and
                    ' the one that matches the list acting as columns.
                    C_ArrayListCLine = C_SearchGoods
                    C_ArrayListCCol = C_SearchCustomer
                    Col_No = "商品№"
                    Col_Name = "商品名"
                    '得意先縦　商品横
                Case NSD_PG_OutPatternStyle.Style_RowCustomer_ColGoods
                    Ary_LineList = C_ArrayList_Customer
                    Ary_ColList = C_ArrayList_Goods
                    ReDim N_Str_Title_Data(C_ArrayList_Customer.Count)
                    C_ArrayListCLine = C_SearchCustomer
                    C_ArrayListCCol = C_SearchGoods
                    Col_No = "得意先№"
                    Col_Name = "得意先名"
            End Select

            'データカウント
            Dim IntCount As Integer = Ary_ColList.Count + 2
            Dim LineNum As Integer = Ary_LineList.Count

            '抽出データリストタイトル 
            ReDim N_Str_Title_Data(IntCount)
            For I_Step As Integer = 0 To Ary_ColList.Count - 1
                Dim C_Value As NSD_PG_IDInfo = CType(DirectCast(Ary_ColList(I_Step), NSDSort.Item_StringSort).Data, NSD_PG_IDInfo)
                N_Str_Title_Data(I_Step + 2) = CloneStringValue(C_Value.Str_Name)
            Next
            N_Str_Title_Data(0) = Col_No
            N_Str_Title_Data(1) = Col_Name
            N_Str_Title_Data(IntCount) = "合計"

            ' Rows 0 to LineNum-1 are the entries and row LineNum holds column totals; columns
            ' match the title layout, ending at the total column IntCount.
            ReDim N_Str_OutData(LineNum, (Ary_ColList.Count + 2))
            Dim C_IDData As NSD_PG_IDInfo = Nothing
            '行
            For I_Num0 As Integer = 0 To LineNum - 1

                C_IDData = CType(DirectCast(Ary_LineList(I_Num0), NSDSort.Item_StringSort).Data, NSD_PG_IDInfo)
                N_Str_OutData(I_Num0, 0) = CloneStringValue(C_IDData.Str_No)
                N_Str_OutData(I_Num0, 1) = CloneStringValue(C_IDData.Str_Name)

            Next

            ' The totals row has no No, only this label in the name column.
            N_Str_OutData(LineNum, 1) = "合計"

            '集計
            C_ArrayListCLine.List = Ary_LineList
            C_ArrayListCCol.List = Ary_ColList

            Dim VSuuInfo As NSD_PG_DItemSuuInfo = Nothing
            Dim Int_Search_Line As Integer = 0
            Dim Int_Search_Col As Integer = 0
            Dim Str_Line_No As String = Nothing, Str_Col_No As String = Nothing

            ' Each quantity record is summed into four cells: its own cell, its row total, its
            ' column total and the grand total.
            For I_Num0 As Integer = 0 To C_ArrayList_Data.Count - 1

                If IsStop() Then Exit Function

                VSuuInfo = CType(C_ArrayList_Data(I_Num0), NSD_PG_DItemSuuInfo)
                Int_Search_Line = 0
                Int_Search_Col = 0

                Str_Line_No = Nothing : Str_Col_No = Nothing

                '商品縦　得意先横
                Select Case Style_Pattern
                    Case NSD_PG_OutPatternStyle.Style_RowGoods_ColCustomer
                        Str_Line_No = CloneStringValue(VSuuInfo.Str_GoodsNo)
                        Str_Col_No = CloneStringValue(VSuuInfo.Str_CustomerNo)
                        '得意先縦　商品横
                    Case NSD_PG_OutPatternStyle.Style_RowCustomer_ColGoods
                        ' Orientation decides which No picks the row and which picks the column.
                        Str_Line_No = CloneStringValue(VSuuInfo.Str_CustomerNo)
                        Str_Col_No = CloneStringValue(VSuuInfo.Str_GoodsNo)
                End Select

                Int_Search_Line = C_ArrayListCLine.Search_ItemString(Str_Line_No)
                ' The +2 skips the No and name columns.
                Int_Search_Col = C_ArrayListCCol.Search_ItemString(Str_Col_No) + 2

                Dim SuU As Single
                ' Cells hold running totals as text; each addition parses the current text, adds
                ' the quantity and writes the sum back. Example: quantities 2 and 3 for the same
                ' pair leave "5" in that cell.
                SuU = ConvertSing(N_Str_OutData(Int_Search_Line, Int_Search_Col)) + VSuuInfo.Sng_Suu
                N_Str_OutData(Int_Search_Line, Int_Search_Col) = SuU.ToString
                SuU = ConvertSing(N_Str_OutData(Int_Search_Line, IntCount)) + VSuuInfo.Sng_Suu
                N_Str_OutData(Int_Search_Line, IntCount) = SuU.ToString

                ' Row LineNum gathers column totals, and its cell in the total column gathers the
                ' grand total.
                SuU = ConvertSing(N_Str_OutData(LineNum, Int_Search_Col)) + VSuuInfo.Sng_Suu
                N_Str_OutData(LineNum, Int_Search_Col) = SuU.ToString
                SuU = ConvertSing(N_Str_OutData(LineNum, IntCount)) + VSuuInfo.Sng_Suu
                N_Str_OutData(LineNum, IntCount) = SuU.ToString
            Next


            ' A stop during summing or just before output skips output and returns False.
            If IsStop() Then Exit Function
            'タイトルあり 
            Select Case Cmb_OutStyle.SelectedIndex
                Case 0
                    ' The busy animation is hidden before the modal viewer opens, so it does not
                    ' run behind the dialog.
                    SetWaiteAnime(False)

                    SetStatusLabel("出力中...")

                    'アプリケーションでの閲覧、印刷
                    Using ClsDialog_OutDataExcel As New Dialog_PickingOutData
                        With ClsDialog_OutDataExcel
                            '飾り指定
                            If Me.RB_Ornament01.Checked = True Then
                                .Ornament = ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Nothing
                            ElseIf Me.RB_Ornament02.Checked = True Then
                                .Ornament = ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Print
                            End If
                            .TitleData = N_Str_Title_Data
                            .OutData = N_Str_OutData
                            ' Modal; this branch does not change the result, so the function still
                            ' returns False after the viewer closes.
                            .ShowDialog()
                        End With
                    End Using
                    'Excel出力
                Case 1
                    ' Only this branch sets the result, taking it from the Excel export.
                    OutData_SearchData = OutSearchDataToExcel(N_Str_Title_Data, N_Str_OutData)

            End Select

        Catch ex As System.Exception

        Finally
            '終わったら
            If Not C_ArrayListSort Is Nothing Then
                ' Runs on every exit, including early stops and swallowed exceptions, so the sort
                ' and search helpers are always disposed.
                C_ArrayListSort.Dispose()
                C_ArrayListSort = Nothing
            End If
            '検索オブジェクトの解放
            If Not C_SearchCustomer Is Nothing Then
                C_SearchCustomer.Dispose()
                C_SearchCustomer = Nothing
            End If
            If Not C_SearchGoods Is Nothing Then
                C_SearchGoods.Dispose()
                C_SearchGoods = Nothing
            End If

            '伝票データクラス
            If Not C_DenData Is Nothing Then
                ' The slip reader is only dropped, not disposed.
                C_DenData = Nothing
            End If

            '得意先№リスト
            If Not C_ArrayList_Customer Is Nothing Then
                ' The row and column lists point to these same lists, so they are emptied too;
                ' output has already finished by this point.
                C_ArrayList_Customer.Clear()
                C_ArrayList_Customer = Nothing
            End If

            '商品№リスト
            If Not C_ArrayList_Goods Is Nothing Then
                C_ArrayList_Goods.Clear()
                C_ArrayList_Goods = Nothing
            End If

            'RecordNo,Customerインデックス、Goodsインデックス、商品数量リスト ()
            If Not C_ArrayList_Data Is Nothing Then
                C_ArrayList_Data.Clear()
                C_ArrayList_Data = Nothing
            End If
        End Try

    End Function


#End Region


End Class
