' Builds the CSV-export description for a slip and zero-pads auto-numbered values typed into a
' search textbox. Init_CSVInfo fills the slip name, creates CSV file info with a one-item-per-line
' layout and allocates the item list. It then hands the same object to Init_CSVInfo_Group, which
' maps the slip ID to a customer style and asks ClsPub_Table.MyCustomerGroupInfo to size and fill
' the strikethrough and amount-calculation settings. The two SetAutoNoCount overloads find the
' field named by CountSpecifyFieldName, then pad the textbox text using the slip-number style or
' the master-table length held in ClsPub_PgInfo.Cls_SystemInfo. The enums at the end define fixed
' index and setting values used elsewhere in the module.
Imports KanriIn.Mdl_Common
Imports KanriIn.Mdl_Common.ClsPub
Imports KanriIn.Mdl_Common.ClsPub_PgInfo
Imports KanriIn.Mdl_Common.ClsPub_Table
Imports KanriIn.Mdl_Common.ClsPub_TableWrite

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' CSVデータ情報の初期化
    ''' </summary>
    ''' <param name="ClsRef_DRDInfo">伝票データ（CSV書出し）情報クラス</param>
    ''' <param name="IntVal_DStyleNo">伝票ID</param>
    ''' <param name="IntVal_ItemMaxIndex">項目数（最大Index）</param>
    ''' <param name="StrVal_PaperName">伝票名</param>
    Private Sub Init_CSVInfo(ByRef ClsRef_DRDInfo As NSD_Denpyo_ReadData_Info, _
                             ByVal IntVal_DStyleNo As Integer, _
                             ByVal IntVal_ItemMaxIndex As Integer, _
                             Optional ByVal StrVal_PaperName As String = Nothing)

        ' Any exception ends initialisation quietly. Fields assigned before the failure keep their
        ' new values and later ones are not set, and as a Sub this gives the caller no signal.
        Try

            ' An explicit paper name takes priority. Otherwise the name comes from the run info
            ' registered for this slip ID, and if that run info is Nothing the existing
            ' StrCls_DenpyouName is left as it was.
            If String.IsNullOrEmpty(StrVal_PaperName) Then
                If ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo).Cls_RunInfo IsNot Nothing Then
                    ' Only element 0 of the run info array is read, so the array must hold at
                    ' least one entry when it is not Nothing.
                    ClsRef_DRDInfo.StrCls_DenpyouName = ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo).Cls_RunInfo(0).Str_DenpyouPaperName
                End If
            Else
                ' The supplied name goes through CloneStringValue before it is stored on the slip
                ' info.
                ClsRef_DRDInfo.StrCls_DenpyouName = CloneStringValue(StrVal_PaperName)
            End If

            'CSVファイル情報
            ClsRef_DRDInfo.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

            'CSV出力データは１項目１行固定
            ClsRef_DRDInfo.Cls_Csv_Info.Int_DataStructure = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_OneLineOneData


            'データ変換情報構造体
            ClsRef_DRDInfo.Cls_Csv_Info.Cls_DataChangeInfo = New NSD_DenpyoDataInfo.NSD_DDI_DataChangeInfo

            '項目リスト
            ClsRef_DRDInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item(IntVal_ItemMaxIndex) {}

            ' The item list created just above has IntVal_ItemMaxIndex + 1 slots, because a VB
            ' array declaration takes the upper bound; for example, 9 gives slots 0 to 9. Group
            ' setup runs last and works on the same ByRef object, so the CSV fields above are
            ' already in place when it runs.
            Init_CSVInfo_Group(ClsRef_DRDInfo, IntVal_DStyleNo)


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the group item settings for one slip ID. It chooses a customer style from IDs 1 to
    ''' 9 and gets two correction-row counts for that style. It sizes one Boolean array per count
    ''' and lets MyCustomerGroupInfo fill each array and the calculation print info. Being Public,
    ''' it can also be called alone to refresh only the group part of an existing slip info.
    ''' </summary>
    Public Sub Init_CSVInfo_Group(ByRef ClsRef_DRDInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DStyleNo As Integer)

        ' A failure in any MyCustomerGroupInfo call is swallowed, which leaves the group info
        ' partly initialised, for example arrays sized but not filled.
        Try
            ' A fresh object replaces any earlier group info on every call, so settings from a
            ' previous slip ID never carry over.
            ClsRef_DRDInfo.Cls_GroupItemInfo = New NSDSystemTable.NSDCustomerGroupItem_Info

            ' Both child objects are created before the style is chosen, so the later calls always
            ' receive non-Nothing targets.
            With ClsRef_DRDInfo.Cls_GroupItemInfo
                .Cls_PrintStrikethroughInfo = New NSDSystemTable.NSDPrintStrikethroughInfo
                .Cls_CalcPrintInfo = New NSDSystemTable.NSDCalcPrintInfo

                ' A slip ID outside 1 to 9 matches no case, so Int_CustomerStyle keeps whatever
                ' the new object starts with, and the count and fill calls below still run with
                ' that value.
                Select Case IntVal_DStyleNo
                    Case 1
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info
                    Case 2
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info
                    Case 3
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo
                    Case 4
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo
                    Case 5
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo
                    Case 6
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo
                    Case 7
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeEInfo
                    Case 8
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SportsInfo
                    Case 9
                        .Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo
                End Select

                ' Both counts start at 0, and the branches below treat 0 as "no correction rows"
                ' and set the matching array to Nothing.
                Dim IntRef_TeiseiStrikethroughMaxIndex As Integer = 0
                Dim IntRef_TeiseiStrikethroughZeroMaxIndex As Integer = 0
                ' The header array starts as Nothing and is passed to both fill calls. This method
                ' never reads it afterwards.
                Dim StrRef_TableHeader() As String = Nothing

                '訂正列のインデックスチェック
                ClsPub_Table.MyCustomerGroupInfo.GetTeiseiCount(.Int_CustomerStyle, IntRef_TeiseiStrikethroughMaxIndex, IntRef_TeiseiStrikethroughZeroMaxIndex)

                '訂正用取消線情報初期化

                '取消線あり
                If IntRef_TeiseiStrikethroughMaxIndex = 0 Then
                    '訂正行がない
                    .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                Else
                    '訂正行がある
                    ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0 To IntRef_TeiseiStrikethroughMaxIndex - 1)

                    ' The array was just sized to exactly the count, so the value is used as an
                    ' element count, not an upper bound; a count of 3 gives indices 0 to 2. The
                    ' fill call writes into that array for the current customer style.
                    ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiNotZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero, StrRef_TableHeader)
                End If

                '取消線なし
                If IntRef_TeiseiStrikethroughZeroMaxIndex = 0 Then
                    '訂正行がない
                    .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                Else
                    ' Same sizing rule as the struck-through array: a count of 2 gives indices 0
                    ' and 1. A count of 0 skips this branch and leaves Nothing.
                    ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0 To IntRef_TeiseiStrikethroughZeroMaxIndex - 1)

                    ' Fills the rows without strikethrough for the same style. The same header
                    ' variable is passed as in the earlier call.
                    ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero, StrRef_TableHeader)
                End If

                '金額計算情報
                ClsPub_Table.MyCustomerGroupInfo.SetInitCalcPrintInfo(.Int_CustomerStyle, .Cls_CalcPrintInfo)

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 自動付番の連番をセットテキストボックスから数える
    ''' </summary>
    ''' <returns>自動付番したか</returns>
    Public Function SetAutoNoCount(ByVal ClsVal_FileInfo As NSDDataFile.NSD_DataFileInfo _
            , ByVal IntVal_TableNo As NSDSystemTable.TableNo _
            , ByVal IntVal_SearchInfoNo As Integer _
            , ByVal ClsVal_DenpyouNoInfo As NSDSystemTable.NSDDenpyouNo_Info _
            , ByRef ClsRef_TextBox() As NSDTextBox _
                                       ) As Boolean
        ' The result stays False only when an exception escapes the body. Any normal run returns
        ' True, including runs where no textbox was changed, so callers cannot tell from the
        ' result whether padding happened.
        SetAutoNoCount = False
        Try
            Dim StrTmpVal_InputValue As String
            Dim IntTmpVal_MaxIndex As Integer
            Dim IntTmpVal_Index As Integer

            ' When the file info names no count field, nothing is checked and the method returns
            ' True.
            If Not String.IsNullOrEmpty(ClsVal_FileInfo.CountSpecifyFieldName) Then
                '操作対象が個別かどうか　複数ならとばす

                IntTmpVal_MaxIndex = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames.Length
                ' The textbox array is indexed in step with the selected search info's FieldNames,
                ' so ClsRef_TextBox(i) must belong to FieldNames(i) and hold at least as many
                ' entries.
                For IntTmpVal_Index = 0 To IntTmpVal_MaxIndex - 1
                    ' Only a field whose name equals CountSpecifyFieldName is handled. The loop
                    ' goes on after a match that writes nothing, so if several fields share that
                    ' name, each one is tried until one is padded.
                    If ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames(IntTmpVal_Index) = ClsVal_FileInfo.CountSpecifyFieldName Then
                        ' A hidden textbox is skipped, even when its field matches.
                        If ClsRef_TextBox(IntTmpVal_Index).SetTextBox.Visible Then
                            'チェック対象フィールドのテキストボックスが表示されている

                            StrTmpVal_InputValue = ClsRef_TextBox(IntTmpVal_Index).SetTextBox.Text
                            ' Empty input is left alone, because there is nothing to number.
                            If Not (String.IsNullOrEmpty(StrTmpVal_InputValue)) Then
                                ' Whitespace-only input is also left alone. The trimmed text below
                                ' is what all length checks use, so "  12 " counts as length 2.
                                If Not String.IsNullOrEmpty(StrTmpVal_InputValue.Trim) Then

                                    ' The trimmed value is the base for the padded result written
                                    ' back, so surrounding spaces are dropped from the textbox
                                    ' whenever padding happens.
                                    StrTmpVal_InputValue = StrTmpVal_InputValue.Trim

                                    ' The four slip tables follow the slip-number style stored in
                                    ' system settings. Every other table is padded to its
                                    ' configured master number length.
                                    Select Case IntVal_TableNo
                                        Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou _
                                        , NSDSystemTable.TableNo.Tbl_UriageDenpyou _
                                        , NSDSystemTable.TableNo.Tbl_SiireDenpyou _
                                        , NSDSystemTable.TableNo.Tbl_SiharaiDenpyou

                                            '付番方式が「数字９９９９」以外なら
                                            Dim TmpVar_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

                                            ' Maps the table to the style used to read its
                                            ' slip-number settings. All four tables reaching here
                                            ' are covered, so the initial STYLE_Uriage value is
                                            ' always overwritten.
                                            Select Case IntVal_TableNo
                                                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                                Case NSDSystemTable.TableNo.Tbl_SiireDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                                Case NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                            End Select

                                            '伝票No情報
                                            Dim ClsLoc_DenpyouNoInfo As NSDSystemTable.NSDDenpyouNo_Info = Nothing

                                            ' Without caller-supplied slip-number info, a new
                                            ' object is built for this style and filled by
                                            ' ReadDenpyouNoInfo each time a matching field gets
                                            ' here. Supplied info is used as it is, without
                                            ' reading again.
                                            If ClsVal_DenpyouNoInfo Is Nothing Then
                                                If ClsLoc_DenpyouNoInfo Is Nothing Then
                                                    ClsLoc_DenpyouNoInfo = New NSDSystemTable.NSDDenpyouNo_Info(TmpVar_SaikenStyle)
                                                End If

                                                'システムテーブル取得
                                                ReadDenpyouNoInfo(ClsLoc_DenpyouNoInfo, TmpVar_SaikenStyle)
                                            Else
                                                ' The caller's object is shared, not rebuilt, so its
                                                ' Int_DenpyoNoStyle decides the format.
                                                ClsLoc_DenpyouNoInfo = ClsVal_DenpyouNoInfo
                                            End If


                                            '長さ
                                            Dim IntTmpVal_Length As Integer = 0
                                            ' Masking with STYLE_MASK keeps only the
                                            ' numbering-style bits, so any other bits in
                                            ' Int_DenpyoNoStyle do not affect which format is
                                            ' chosen.
                                            Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO
                                                    ' Plain-number style: input shorter than 8
                                                    ' characters is left-padded with zeros, so "123"
                                                    ' becomes "00000123". Input of 8 or more characters
                                                    ' is left as typed and the loop continues.
                                                    IntTmpVal_Length = 8
                                                    If StrTmpVal_InputValue.Length < IntTmpVal_Length Then
                                                        'maxLenについてはユーザー指定では設定できないため、制約はかけない

                                                        '数字をセット
                                                        ClsRef_TextBox(IntTmpVal_Index).SetTextBox.Text = StrTmpVal_InputValue.PadLeft(IntTmpVal_Length, "0")
                                                        ' DoEvents lets the form process pending messages,
                                                        ' such as repainting the new text, before the method
                                                        ' returns.
                                                        Application.DoEvents()

                                                        ' Leaving the loop after a write means only the
                                                        ' first matching field is padded. The method then
                                                        ' returns True.
                                                        Exit For 'For IntTmpVal_Index

                                                    End If

                                                ' Every other style is read as an optional year
                                                ' part, a hyphen and a sequence part. The inner
                                                ' Select below decides which lengths apply.
                                                Case Else

                                                    '年
                                                    Dim StrTmpVal_Year As String = Nothing
                                                    '付番
                                                    Dim StrTmpVal_SFugou As String = Nothing
                                                    ' Always true here, because empty input was already
                                                    ' filtered out above.
                                                    If Not (String.IsNullOrEmpty(StrTmpVal_InputValue)) Then
                                                        ' With no hyphen, the whole input is the sequence
                                                        ' and the year part stays Nothing, so the current
                                                        ' year is filled in later.
                                                        If StrTmpVal_InputValue.IndexOf("-"c) <> -1 Then
                                                            '付番あり
                                                            Dim StrTmpVal_temp() As String = (StrTmpVal_InputValue & "--").Split(New Char() {"-"c}) '予備に"--"追加
                                                            ' The appended "--" makes the split produce extra
                                                            ' empty parts, and only parts 0 and 1 are used. For
                                                            ' example, "24-15" becomes {"24","15","",""}, "-15"
                                                            ' gives an empty year, "24-" gives an empty
                                                            ' sequence, and in "24-15-3" the "3" is ignored.
                                                            StrTmpVal_Year = StrTmpVal_temp(0)
                                                            ' An empty sequence part here is replaced by "1"
                                                            ' before padding.
                                                            StrTmpVal_SFugou = StrTmpVal_temp(1)
                                                        Else
                                                            '付番なし
                                                            StrTmpVal_SFugou = StrTmpVal_InputValue
                                                        End If
                                                    End If

                                                    ' The date helper is created inside the inner Try,
                                                    ' so any failure while building the text leaves the
                                                    ' textbox unchanged and the loop moves to the next
                                                    ' field.
                                                    Dim ClsLoc_Date As NSDDate = Nothing

                                                    ' Exceptions in the year formatting are caught here
                                                    ' and discarded, which stops them from reaching the
                                                    ' outer handler and turning the result into False.
                                                    Try

                                                        '現在の年(西暦２ケタ)
                                                        ClsLoc_Date = New NSDDate()

                                                        ' The same masked style is tested again.
                                                        ' Plain-number style cannot reach this point, and
                                                        ' styles other than Year4 to Year7 write nothing.
                                                        Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                            Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year4, NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year5
                                                                Dim IntLoc_FugouLength As Integer = 0

                                                                Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year4
                                                                        ' Year4: the input must be shorter than 8
                                                                        ' characters, and the sequence is padded to 4
                                                                        ' digits.
                                                                        IntTmpVal_Length = 8
                                                                        IntLoc_FugouLength = 4
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year5
                                                                        ' Year5: the limit is 9 characters and the sequence
                                                                        ' is padded to 5 digits.
                                                                        IntTmpVal_Length = 9
                                                                        IntLoc_FugouLength = 5
                                                                    Case Else

                                                                End Select

                                                                ' The limit is tested against the raw trimmed input,
                                                                ' hyphen included. For example, "24-15" has length 5
                                                                ' and is below 8, so it is rebuilt.
                                                                If StrTmpVal_InputValue.Length < IntTmpVal_Length Then
                                                                    'mastasLen制約はかけない（ユーザー指定では設定できないため）

                                                                    '年
                                                                    If String.IsNullOrEmpty(StrTmpVal_Year) Then
                                                                        ' With no year part, the text produced for pattern
                                                                        ' "yyyyMM" is taken from its third character on, so
                                                                        ' a six-character result gives four characters.
                                                                        StrTmpVal_Year = ClsLoc_Date.DateFormat(Now, "yyyyMM").Substring(2)
                                                                    Else
                                                                        'Year
                                                                        Select Case StrTmpVal_Year.Length
                                                                            ' A one- or two-character year part is padded to two
                                                                            ' digits and placed after characters 3 and 4 of the
                                                                            ' "yyyy" text, which gives four characters. For
                                                                            ' example, part "3" gives "YY03", where YY are those
                                                                            ' two characters.
                                                                            Case 1, 2
                                                                                StrTmpVal_Year = ClsLoc_Date.DateFormat(Now, "yyyy").Substring(2) & StrTmpVal_Year.PadLeft(2, "0")
                                                                            ' A three-character part is padded to four, so "123"
                                                                            ' becomes "0123". Four or more characters are kept
                                                                            ' as typed.
                                                                            Case 3
                                                                                'Year
                                                                                StrTmpVal_Year = StrTmpVal_Year.PadLeft(4, "0")
                                                                            Case Else
                                                                                'そのまま
                                                                        End Select
                                                                    End If

                                                                    ' A missing sequence defaults to "1", so input "3-"
                                                                    ' under Year4 ends as "YY03" followed by "0001".
                                                                    If String.IsNullOrEmpty(StrTmpVal_SFugou) Then
                                                                        StrTmpVal_SFugou = "1"
                                                                    End If
                                                                    ' PadLeft never shortens, so a sequence longer than
                                                                    ' the style's length is kept whole. Under Year4,
                                                                    ' "15" becomes "0015" and "3-15" becomes "YY030015".
                                                                    StrTmpVal_SFugou = StrTmpVal_SFugou.PadLeft(IntLoc_FugouLength, "0")

                                                                    'Input
                                                                    ClsRef_TextBox(IntTmpVal_Index).SetTextBox.Text = StrTmpVal_Year & StrTmpVal_SFugou
                                                                    ' As in the plain-number branch, pending UI messages
                                                                    ' are processed before the loop ends.
                                                                    Application.DoEvents()

                                                                    ' Leaves the field loop after the first write.
                                                                    Exit For
                                                                End If

                                                            ' Year6 and Year7 use a two-character year part with
                                                            ' no four-character prefix, giving totals of 8 and 9
                                                            ' characters.
                                                            Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6, NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                                Dim IntLoc_FugouLength As Integer = 0

                                                                Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6
                                                                        ' Year6: input must be shorter than 8 characters and
                                                                        ' the sequence is padded to 6, so "7" becomes
                                                                        ' "YY000007".
                                                                        IntTmpVal_Length = 8
                                                                        IntLoc_FugouLength = 6
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                                        ' Year7: input must be shorter than 9 characters and
                                                                        ' the sequence is padded to 7.
                                                                        IntTmpVal_Length = 9
                                                                        IntLoc_FugouLength = 7
                                                                End Select

                                                                ' As above, the raw input length, including any
                                                                ' hyphen, decides whether the value is rebuilt.
                                                                If StrTmpVal_InputValue.Length < IntTmpVal_Length Then
                                                                    'mastasLen制約はかけない（ユーザー指定では設定できないため）

                                                                    '年
                                                                    If String.IsNullOrEmpty(StrTmpVal_Year) Then
                                                                        ' With no year part, characters 3 and 4 of the
                                                                        ' "yyyy" text are used.
                                                                        StrTmpVal_Year = ClsLoc_Date.DateFormat(Now, "yyyy").Substring(2)
                                                                    Else
                                                                        'Year
                                                                        StrTmpVal_Year = StrTmpVal_Year.PadLeft(2, "0")
                                                                    End If

                                                                    ' An empty sequence defaults to "1" before padding.
                                                                    If String.IsNullOrEmpty(StrTmpVal_SFugou) Then
                                                                        StrTmpVal_SFugou = "1"
                                                                    End If
                                                                    ' Pads the sequence to 6 or 7 digits, with no
                                                                    ' truncation.
                                                                    StrTmpVal_SFugou = StrTmpVal_SFugou.PadLeft(IntLoc_FugouLength, "0")

                                                                    'Input
                                                                    ClsRef_TextBox(IntTmpVal_Index).SetTextBox.Text = StrTmpVal_Year & StrTmpVal_SFugou
                                                                    ' Lets the form catch up after the write.
                                                                    Application.DoEvents()

                                                                    ' Only the first matching field is rewritten.
                                                                    Exit For
                                                                End If

                                                            ' Any other masked style leaves the text unchanged
                                                            ' and the loop continues.
                                                            Case Else
                                                                'エラーしない
                                                        End Select
                                                    Catch ex As Exception

                                                    Finally
                                                        ' The helper reference is cleared whether the branch
                                                        ' succeeded or not.
                                                        ClsLoc_Date = Nothing
                                                    End Try

                                            End Select
                                        ' For non-slip tables, the pad length comes from
                                        ' Int_MasterTable_MasterCountNo for the table. With length
                                        ' 5, "42" becomes "00042", and input of 5 or more
                                        ' characters is untouched.
                                        Case Else
                                            '数字のみの場合


                                            If StrTmpVal_InputValue.Length < ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntVal_TableNo) Then
                                                'mastasLen制約はかけない（ユーザー指定では設定できないため）

                                                '数字をセット
                                                ClsRef_TextBox(IntTmpVal_Index).SetTextBox.Text = StrTmpVal_InputValue.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntVal_TableNo), "0")
                                                ' Processes pending UI messages after the padded
                                                ' value is written.
                                                Application.DoEvents()

                                                ' Ends the search after the first padded field.
                                                Exit For 'For IntTmpVal_Index

                                            End If

                                    End Select

                                End If

                            End If


                        End If
                    End If
                Next
            End If

            ' Reached after the loop whether or not any textbox changed.
            SetAutoNoCount = True

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Single-textbox variant. Before matching, it may redirect to the table named by the search
    ''' help list and use that table's first search info. It always reads and writes the one control
    ''' passed in, whichever field index matches.
    ''' </summary>
    Public Function SetAutoNoCount(ByVal ClsVal_FileInfo As NSDDataFile.NSD_DataFileInfo _
            , ByVal IntVal_TableNo As NSDSystemTable.TableNo _
            , ByVal IntVal_SearchInfoNo As Integer _
            , ByVal ClsVal_DenpyouNoInfo As NSDSystemTable.NSDDenpyouNo_Info _
            , ByRef ClsRef_TextBox As System.Windows.Forms.TextBox _
                                       ) As Boolean
        ' Same result rule as the array overload: True unless an exception escapes.
        SetAutoNoCount = False
        Try
            Dim StrTmpVal_InputValue As String
            Dim IntTmpVal_MaxIndex As Integer
            Dim IntTmpVal_Index As Integer

            ' Working copies of the inputs. The redirect below may replace all three, and every
            ' later step uses these copies.
            Dim tmpVar_FileInfo As NSDDataFile.NSD_DataFileInfo = ClsVal_FileInfo
            Dim tmpVar_TableNo As NSDSystemTable.TableNo = IntVal_TableNo
            Dim tmpVar_SearchInfoNo As Integer = IntVal_SearchInfoNo

            ' Only the first help-list entry is checked. The value 0 or -1 keeps the original
            ' table, file info and search info.
            Select Case tmpVar_FileInfo.SearchInfo(tmpVar_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)
                Case 0, -1
                Case Else
                    ' The help-list value is cast straight to a table number, so it must match a
                    ' TableNo member for GetFileInfo and the later table tests to work.
                    tmpVar_TableNo = CType(tmpVar_FileInfo.SearchInfo(tmpVar_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0), NSDSystemTable.TableNo)
                    tmpVar_FileInfo = Nothing
                    ' The replacement file info comes from ClsPub_DataFile, and its search info 0
                    ' supplies the field names and count field from now on.
                    tmpVar_FileInfo = ClsPub_DataFile.GetFileInfo(tmpVar_TableNo)
                    tmpVar_SearchInfoNo = 0
            End Select

            ' The count field name is taken from the file info that may have been redirected, not
            ' the one passed in.
            If Not String.IsNullOrEmpty(tmpVar_FileInfo.CountSpecifyFieldName) Then
                '操作対象が個別かどうか　複数ならとばす

                IntTmpVal_MaxIndex = tmpVar_FileInfo.SearchInfo(tmpVar_SearchInfoNo).FieldNames.Length
                ' The index serves only to read field names here. No textbox is looked up by it.
                For IntTmpVal_Index = 0 To IntTmpVal_MaxIndex - 1
                    ' On a match, the same single textbox is examined, so several matching names
                    ' would test that one control repeatedly until it is padded.
                    If tmpVar_FileInfo.SearchInfo(tmpVar_SearchInfoNo).FieldNames(IntTmpVal_Index) = tmpVar_FileInfo.CountSpecifyFieldName Then
                        ' A hidden control is never changed.
                        If ClsRef_TextBox.Visible Then
                            'チェック対象フィールドのテキストボックスが表示されている

                            StrTmpVal_InputValue = ClsRef_TextBox.Text
                            ' Empty text is left as it is.
                            If Not (String.IsNullOrEmpty(StrTmpVal_InputValue)) Then
                                ' Whitespace-only text is left as it is, and the trimmed text is
                                ' used for every length test below.
                                If Not String.IsNullOrEmpty(StrTmpVal_InputValue.Trim) Then

                                    StrTmpVal_InputValue = StrTmpVal_InputValue.Trim

                                    ' The table that may have been redirected decides between the
                                    ' slip-number path and the master-length path.
                                    Select Case tmpVar_TableNo
                                        Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou _
                                        , NSDSystemTable.TableNo.Tbl_UriageDenpyou _
                                        , NSDSystemTable.TableNo.Tbl_SiireDenpyou _
                                        , NSDSystemTable.TableNo.Tbl_SiharaiDenpyou

                                            '付番方式が「数字９９９９」以外なら
                                            Dim TmpVar_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

                                            ' Maps the four slip tables to their numbering style,
                                            ' as in the array overload.
                                            Select Case tmpVar_TableNo
                                                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                                Case NSDSystemTable.TableNo.Tbl_SiireDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                                Case NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                                                    TmpVar_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                            End Select

                                            '伝票No情報
                                            Dim ClsLoc_DenpyouNoInfo As NSDSystemTable.NSDDenpyouNo_Info = Nothing

                                            ' Caller-supplied slip-number info is used even after
                                            ' a redirect. Without it, settings for the redirected
                                            ' table's style are read.
                                            If ClsVal_DenpyouNoInfo Is Nothing Then
                                                If ClsLoc_DenpyouNoInfo Is Nothing Then
                                                    ClsLoc_DenpyouNoInfo = New NSDSystemTable.NSDDenpyouNo_Info(TmpVar_SaikenStyle)
                                                End If

                                                'システムテーブル取得
                                                ReadDenpyouNoInfo(ClsLoc_DenpyouNoInfo, TmpVar_SaikenStyle)
                                            Else
                                                ' Uses the caller's object directly.
                                                ClsLoc_DenpyouNoInfo = ClsVal_DenpyouNoInfo
                                            End If


                                            '長さ
                                            Dim IntTmpVal_Length As Integer = 0
                                            ' Masked style selects the format. The rules match the
                                            ' array overload.
                                            Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO
                                                    ' Plain-number style pads input shorter than 8
                                                    ' characters, so "123" becomes "00000123".
                                                    IntTmpVal_Length = 8
                                                    If StrTmpVal_InputValue.Length < IntTmpVal_Length Then
                                                        'maxLenについてはユーザー指定では設定できないため、制約はかけない

                                                        '数字をセット
                                                        ClsRef_TextBox.Text = StrTmpVal_InputValue.PadLeft(IntTmpVal_Length, "0")
                                                        Application.DoEvents()

                                                        ' Ends after the first write.
                                                        Exit For 'For IntTmpVal_Index

                                                    End If

                                                Case Else

                                                    '年
                                                    Dim StrTmpVal_Year As String = Nothing
                                                    '付番
                                                    Dim StrTmpVal_SFugou As String = Nothing
                                                    If Not (String.IsNullOrEmpty(StrTmpVal_InputValue)) Then
                                                        If StrTmpVal_InputValue.IndexOf("-"c) <> -1 Then
                                                            '付番あり
                                                            Dim StrTmpVal_temp() As String = (StrTmpVal_InputValue & "--").Split(New Char() {"-"c}) '予備に"--"追加
                                                            ' Same split as the array overload: "24-15" gives
                                                            ' year "24" and sequence "15", and parts after a
                                                            ' second hyphen are ignored.
                                                            StrTmpVal_Year = StrTmpVal_temp(0)
                                                            StrTmpVal_SFugou = StrTmpVal_temp(1)
                                                        Else
                                                            '付番なし
                                                            StrTmpVal_SFugou = StrTmpVal_InputValue
                                                        End If
                                                    End If

                                                    Dim ClsLoc_Date As NSDDate = Nothing

                                                    ' Formatting errors are discarded here and leave the
                                                    ' control's text unchanged.
                                                    Try

                                                        '現在の年(西暦２ケタ)
                                                        ClsLoc_Date = New NSDDate()

                                                        Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                            Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year4, NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year5
                                                                Dim IntLoc_FugouLength As Integer = 0

                                                                Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year4
                                                                        ' Year4 allows input under 8 characters and pads the
                                                                        ' sequence to 4 digits.
                                                                        IntTmpVal_Length = 8
                                                                        IntLoc_FugouLength = 4
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year5
                                                                        ' Year5 allows input under 9 characters and pads the
                                                                        ' sequence to 5 digits.
                                                                        IntTmpVal_Length = 9
                                                                        IntLoc_FugouLength = 5
                                                                    Case Else

                                                                End Select

                                                                If StrTmpVal_InputValue.Length < IntTmpVal_Length Then
                                                                    'mastasLen制約はかけない（ユーザー指定では設定できないため）

                                                                    '年
                                                                    If String.IsNullOrEmpty(StrTmpVal_Year) Then
                                                                        ' With no year part, the "yyyyMM" text is taken from
                                                                        ' its third character on.
                                                                        StrTmpVal_Year = ClsLoc_Date.DateFormat(Now, "yyyyMM").Substring(2)
                                                                    Else
                                                                        'Year
                                                                        Select Case StrTmpVal_Year.Length
                                                                            ' A short year part is padded to two digits after
                                                                            ' characters 3 and 4 of the "yyyy" text.
                                                                            Case 1, 2
                                                                                StrTmpVal_Year = ClsLoc_Date.DateFormat(Now, "yyyy").Substring(2) & StrTmpVal_Year.PadLeft(2, "0")
                                                                            ' A three-character year part is padded to four
                                                                            ' digits.
                                                                            Case 3
                                                                                'Year
                                                                                StrTmpVal_Year = StrTmpVal_Year.PadLeft(4, "0")
                                                                            Case Else
                                                                                'そのまま
                                                                        End Select
                                                                    End If

                                                                    ' A missing sequence becomes "1".
                                                                    If String.IsNullOrEmpty(StrTmpVal_SFugou) Then
                                                                        StrTmpVal_SFugou = "1"
                                                                    End If
                                                                    ' Pads the sequence to the style's length without
                                                                    ' truncating.
                                                                    StrTmpVal_SFugou = StrTmpVal_SFugou.PadLeft(IntLoc_FugouLength, "0")

                                                                    'Input
                                                                    ClsRef_TextBox.Text = StrTmpVal_Year & StrTmpVal_SFugou
                                                                    ' Lets the form process pending messages after the
                                                                    ' write.
                                                                    Application.DoEvents()

                                                                    Exit For
                                                                End If

                                                            Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6, NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                                Dim IntLoc_FugouLength As Integer = 0

                                                                Select Case (ClsLoc_DenpyouNoInfo.Int_DenpyoNoStyle And NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6
                                                                        ' Year6 allows input under 8 characters and uses a
                                                                        ' 6-digit sequence.
                                                                        IntTmpVal_Length = 8
                                                                        IntLoc_FugouLength = 6
                                                                    Case NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                                        ' Year7 allows input under 9 characters and uses a
                                                                        ' 7-digit sequence.
                                                                        IntTmpVal_Length = 9
                                                                        IntLoc_FugouLength = 7
                                                                End Select

                                                                If StrTmpVal_InputValue.Length < IntTmpVal_Length Then
                                                                    'mastasLen制約はかけない（ユーザー指定では設定できないため）

                                                                    '年
                                                                    If String.IsNullOrEmpty(StrTmpVal_Year) Then
                                                                        ' Takes characters 3 and 4 of the "yyyy" text as the
                                                                        ' year when none was typed.
                                                                        StrTmpVal_Year = ClsLoc_Date.DateFormat(Now, "yyyy").Substring(2)
                                                                    Else
                                                                        'Year
                                                                        StrTmpVal_Year = StrTmpVal_Year.PadLeft(2, "0")
                                                                    End If

                                                                    If String.IsNullOrEmpty(StrTmpVal_SFugou) Then
                                                                        StrTmpVal_SFugou = "1"
                                                                    End If
                                                                    ' Pads the sequence to 6 or 7 digits.
                                                                    StrTmpVal_SFugou = StrTmpVal_SFugou.PadLeft(IntLoc_FugouLength, "0")

                                                                    'Input
                                                                    ClsRef_TextBox.Text = StrTmpVal_Year & StrTmpVal_SFugou
                                                                    Application.DoEvents()

                                                                    Exit For
                                                                End If

                                                            ' Any other style writes nothing.
                                                            Case Else
                                                                'エラーしない
                                                        End Select
                                                    Catch ex As Exception

                                                    Finally
                                                        ' Clears the date helper after each attempt.
                                                        ClsLoc_Date = Nothing
                                                    End Try

                                            End Select
                                        ' Non-slip and redirected non-slip tables use the
                                        ' configured master length for the table.
                                        Case Else
                                            '数字のみの場合


                                            If StrTmpVal_InputValue.Length < ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(tmpVar_TableNo) Then
                                                'mastasLen制約はかけない（ユーザー指定では設定できないため）

                                                '数字をセット
                                                ClsRef_TextBox.Text = StrTmpVal_InputValue.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(tmpVar_TableNo), "0")
                                                ' Lets the form process pending messages after the
                                                ' write.
                                                Application.DoEvents()

                                                Exit For 'For IntTmpVal_Index

                                            End If

                                    End Select

                                End If

                            End If


                        End If
                    End If
                Next
            End If

            ' Reached whether or not the control changed.
            SetAutoNoCount = True

        Catch ex As Exception

        End Try
    End Function
#Region "自動計算"
    ''' <summary>
    ''' [自動計算設定情報]での設定状態を判定
    ''' </summary>
    Public Enum NSD_AutoCalc_SettingInfo
        ''' <summary>
        ''' Value 0 is the plain setting. Value 1 adds the follow-up automatic-calculation step
        ''' described beside it.
        ''' </summary>
        Set_CalcInfo_Setting = 0            '[自動計算設定情報]で設定
        Set_CalcInfo_CheckAndSetting = 1    ' 上記設定後にJanに自動計算セット
    End Enum

    ''' <summary>
    ''' 自動計算するかどうか判定
    ''' </summary>
    Public Enum NSD_AutoCalcValue
        ''' <summary>
        ''' Unknown is 0, so a variable of this type that was never assigned reads as unknown rather
        ''' than as either answer.
        ''' </summary>
        Value_Unknown = 0       '不明な場合０はあり得ない
        ''' <summary>
        ''' The member name is used exactly as declared, so references elsewhere must spell it the
        ''' same way.
        ''' </summary>
        Value_Flase = 1         '自動計算しない
        Value_True = 2          '自動計算する
    End Enum

#End Region

#Region "得意先グループ改行金額表示設定"
    ''' <summary>
    ''' Three consecutive indices, from 0 to 2.
    ''' </summary>
    Public Enum NSD_CGTanka_Setting_Info
        Info_ColumnsWidth_CustomerGroup = 0
        Info_ColumnsWidth_Customer = 1
        Info_ColumnsWidth_Goods = 2

        ''' <summary>
        ''' MaxIndex aliases the last member, with value 2. A loop from 0 to MaxIndex or an array
        ''' declared with MaxIndex covers all three, and a new member needs MaxIndex moved to it.
        ''' </summary>
        MaxIndex = Info_ColumnsWidth_Goods
    End Enum


#End Region

#Region "得意先グループ売上集計_設定情報"
    ''' <summary>
    ''' Four settings, each combining sort order with whether a total is shown.
    ''' </summary>
    Public Enum NSD_UriageSyuukei_Setting_Info
        Info_Group_SeikyuDay_Customer_NotTotal = 0  '請求日あり・得意先あり[合計なし]
        Info_Group_Customer_SeikyuDay_NotTotal = 1  '得意先あり・請求日あり[合計なし]

        ''' <summary>
        ''' Values 2 and 3 repeat the orders of 0 and 1 but with totals.
        ''' </summary>
        Info_Group_SeikyuDay_Customer_Total = 2     '請求日あり・得意先あり[合計あり]
        Info_Group_Customer_SeikyuDay_Total = 3     '得意先あり・請求日あり[合計あり]

        ''' <summary>
        ''' MaxIndex equals 3, the last member, and must follow any member added after it.
        ''' </summary>
        MaxIndex = Info_Group_Customer_SeikyuDay_Total
    End Enum
#End Region


    ''' <summary>
    ''' Numbered consecutively from 0 to 25, which gives 26 values grouped by the section comments.
    ''' Inserting a member in the middle would renumber every value after it.
    ''' </summary>
    Public Enum NSD_Denpyou_PicNo
        '■百貨店
        PicNo_Hyakaten01_Kaitori_5Line = 0
        ''' <summary>
        ''' The slip layouts are distinguished only by these numbers, so each must stay unique.
        ''' </summary>
        PicNo_Hyakaten01_Itaku_5Line = 1
        PicNo_Hyakaten01_Itaku_6Line = 2
        PicNo_Hyakaten01_Kaitori_5Line_GaiMoji_Nothing = 3  '外字なし
        PicNo_Hyakaten01_Itaku_5Line_GaiMoji_Nothing = 4    '外字なし
        PicNo_Hyakaten01_Kaitori_5Line_GaiMoji = 5          '外字あり
        PicNo_Hyakaten01_Kaitori_6Line = 6                  '外字なし・外字あり統合
        PicNo_Hyakaten01_6Line = 7
        PicNo_Hyakaten01_Tegaki6Line = 8
        PicNo_Hyakaten02_Type2 = 9
        '■家具
        PicNo_Kagu = 10
        '■貸家
        PicNo_Kashi = 11
        '■業務災害
        PicNo_Gyousai = 12
        '■Type-C
        PicNo_Type_C = 13
        '■TypeE
        PicNo_Type_E1 = 14
        ''' <summary>
        ''' The two variants take consecutive values 14 and 15.
        ''' </summary>
        PicNo_Type_E2 = 15
        '■ｽﾎﾟｰﾂ
        PicNo_Sports1 = 16
        ''' <summary>
        ''' Values 16 and 17.
        ''' </summary>
        PicNo_Sports2 = 17
        '■返品(Type[手書き])
        PicNo_Turnaround_1 = 18
        ''' <summary>
        ''' This group runs from 18 to 23, and each entry marked with the red-slip comment follows
        ''' its unmarked partner.
        ''' </summary>
        PicNo_Turnaround_2 = 19
        PicNo_Turnaround_Type = 20
        PicNo_Turnaround_Type_1 = 21  '赤伝
        PicNo_Turnaround_Tegaki = 22
        PicNo_Turnaround_Tegaki_1 = 23  '赤伝

        '返品２
        PicNo_Turnaround_3 = 24
        ''' <summary>
        ''' Second group, values 24 and 25, after all earlier groups.
        ''' </summary>
        PicNo_Turnaround_4 = 25
    End Enum

    'システム情報の項目の数
    Public Enum NSD_SystemInfoFolder_No
        ''' <summary>
        ''' Unknown is -1, outside the 0 to 6 range of real entries, so it cannot be mistaken for a
        ''' valid index.
        ''' </summary>
        Info_Unknown = -1
        ''' <summary>
        ''' Real entries start at 0 and run without gaps to Info_Other at 6, which gives seven
        ''' values.
        ''' </summary>
        Info_InputInfo = 0
        Info_Customer = 1
        Info_Goods = 2
        Info_Nyuukin = 3
        Info_Denpyou = 4
        Info_Zip = 5
        Info_Other = 6
    End Enum


End Module
