' These are helpers for building printed sales-slip output. They classify and format numeric text,
' split slip numbers across two lines, and fill or clean the per-line print strings of a print
' item. They also look up customer and goods records by link ID through the shared ClsPub_DataFile
' and ClsPub_Table objects, and map a slip header kind plus kind to an exclusive slip style
' number. GetCalcInfo depends on ReadOneData to find the customer's group. Every function catches
' all exceptions internally and returns its default or partial result instead of throwing.
Imports System.Data.SqlClient
Imports SyneLin
Imports SyneLin.NSDSystemTable

Partial Public Class NSDUriageDenpyou
    Implements ICloneable


#Region "----- 仕入電票 出力ポイント -----"

#Region "----- 訂正数 出力スタイル判定 -----"

    ''' <summary>
    ''' 訂正数 出力スタイル判定
    ''' </summary>
    ''' <param name="StrVal_TeiseiSuu">お見積数</param>
    ''' <returns>訂正数 出力スタイルタイプ</returns>
    ''' <remarks>GetTeiseiStyle</remarks>
    Public Function GetTeiseiStyle(ByVal StrVal_TeiseiSuu As String) As NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle

        ' Style_Unknown is kept as the result when the text is not numeric or when an exception
        ' occurs.
        Dim TmpEnumResult As NSDUriageDenpyou.NSDUriage_TeiseiSuuStyle = NSDUriage_TeiseiSuuStyle.Style_Unknown

        Try

            ' The cases run in this order: null or empty gives Style_NoData, non-numeric text such
            ' as "abc" leaves Style_Unknown, a value that converts to 0 gives Style_Zero, and any
            ' other number gives Style_Number.
            If Not String.IsNullOrEmpty(StrVal_TeiseiSuu) Then
                If IsNumeric(StrVal_TeiseiSuu) = False Then
                    Exit Try
                End If
                If ConvertSing(StrVal_TeiseiSuu) = 0 Then
                    TmpEnumResult = NSDUriage_TeiseiSuuStyle.Style_Zero
                Else
                    TmpEnumResult = NSDUriage_TeiseiSuuStyle.Style_Number
                End If
            Else
                TmpEnumResult = NSDUriage_TeiseiSuuStyle.Style_NoData
            End If

        Catch ex As Exception

        End Try

        Return TmpEnumResult

    End Function
#End Region


#Region "----- 自社伝票№ 印字 -----"

    ''' <summary>
    ''' 自社伝票№ 印字
    ''' </summary>
    ''' <param name="StrVal_SourceDenpyouNo">伝票№</param>
    ''' <returns>自社伝票№（改行を入れた）</returns>
    ''' <remarks>GetJisyaDenpyouNo</remarks>
    Public Function GetJisyaDenpyouNo(ByVal StrVal_SourceDenpyouNo As String) As String

        ' A null or empty slip number returns Nothing, not an empty string.
        Dim TmpStrResult As String = Nothing

        Try
            If Not String.IsNullOrEmpty(StrVal_SourceDenpyouNo) Then
                ' The split position is 4 for every length except 10, which uses 5. The 8 and 9
                ' case only restates that default.
                Dim TmpIntWork1 As Integer = 4
                Select Case StrVal_SourceDenpyouNo.Length
                    Case 8, 9

                    Case 10
                        TmpIntWork1 = 5
                End Select

                TmpStrResult = NSDSubstring(StrVal_SourceDenpyouNo, 0, TmpIntWork1)
                ' The first part and the part starting at the split position are joined with
                ' vbCrLf, so the number prints on two lines. For example, a 10-character number
                ' breaks after its fifth character.
                TmpStrResult = TmpStrResult & vbCrLf & NSDSubstring(StrVal_SourceDenpyouNo, TmpIntWork1, 0)
            End If
        Catch ex As Exception

        End Try

        Return TmpStrResult

    End Function

#End Region


#Region "----- 金額系 その他 印字 -----"


    ''' <summary>
    ''' 金額系 その他 印字
    ''' </summary>
    ''' <param name="StrVal_SourceData">元データ（そのままの数値）</param>
    ''' <param name="IntVal_DecimalCount">小数点 桁数</param>
    ''' <param name="IntVal_Style">小数点 ゼロの出力 スタイル</param>
    ''' <returns></returns>
    ''' <remarks>SetDecimal</remarks>
    Public Function SetDecimal(ByVal StrVal_SourceData As String, _
                               ByVal IntVal_DecimalCount As Integer, _
                               ByVal IntVal_Style As NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle) As String

        Dim TmpStrResult As String = Nothing

        Try

            ' The source text is returned unchanged when it is not numeric or when the requested
            ' decimal count is zero or negative.
            TmpStrResult = StrVal_SourceData


            If IsNumeric(StrVal_SourceData) = False OrElse IntVal_DecimalCount <= 0 Then
                Exit Try
            End If

            ' TmpIntWork1 counts the trailing spaces appended at L_SetDecimal_End1. Those spaces
            ' stand in for the decimal characters that were not printed, so the string keeps its
            ' width.
            Dim TmpIntWork1 As Integer
            ' IndexOf finds the first "."; -1 means the text has no decimal point.
            Dim TmpIntWork2 As Integer = StrVal_SourceData.IndexOf(".")
            TmpIntWork1 = 0

            '小数点があった場合
            If TmpIntWork2 <> -1 Then

                ' TmpStrWork1 is the integer part before the point and is reused by every style
                ' below.
                Dim TmpStrWork1 As String = NSDSubstring(StrVal_SourceData, 0, TmpIntWork2)

                '小数点以下の数字を取得
                Dim TmpIntWork3 As String = NSDSubstring(StrVal_SourceData, TmpIntWork2 + 1, 0)

                '指定された小数点以下の桁数と実際の文字数を比較
                '短い時は'0'で補正しておく、長い時は指定桁数分で切り取っておく

                TmpIntWork3 = NSDSubstring(TmpIntWork3 & New String("0", IntVal_DecimalCount), 0, IntVal_DecimalCount)

                '小数点がある時は小数点は入れておく
                Select Case IntVal_Style
                    ' Any style value not listed in this Select leaves TmpStrResult as the
                    ' unchanged source text.
                    Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                        '小数点ゼロスタイルが"印字しない"の時はゼロをもっと前から省くことが出来る

                        '小数点以下がすべて'0'なら後で一気に空白にする
                        If ConvertInt32(TmpIntWork3) = 0 Then
                            ' For an all-zero fraction, such as "12.00" with a count of 2, the
                            ' result is "12" padded with 2 spaces, so no point is printed.
                            TmpIntWork1 = TmpIntWork3.Length
                            TmpStrResult = TmpStrWork1
                            GoTo L_SetDecimal_End1
                        End If

                        '小数点以下を１文字ずつ後ろからサーチ
                        Dim TmpStrWork2 As String = Nothing
                        Dim TmpBlnWork1 As Boolean = False
                        ' The loop walks the fraction from the right and turns trailing zeros into
                        ' spaces until the first non-zero digit. After that, every digit,
                        ' including inner zeros, is kept. For example, "50" becomes "5 " and "05"
                        ' stays "05".
                        For TmpIntWork4 As Integer = TmpIntWork3.Length - 1 To 0 Step -1

                            '１文字取得
                            Dim TmpStrItem As String = TmpIntWork3.Substring(TmpIntWork4, 1)

                            '取得した１文字目が'0'かつまだ数値が入っていないなら空白扱い
                            '新しく保存用の文字に設定していく
                            If TmpStrItem = "0" AndAlso TmpBlnWork1 = False Then
                                TmpStrWork2 = TmpStrWork2 & " "

                            Else
                                TmpBlnWork1 = True
                                TmpStrWork2 = TmpStrItem & TmpStrWork2

                            End If
                        Next

                        ' With "12.5" and a count of 2 this gives "12.5 ", which has the same
                        ' width as "12.50".
                        TmpStrResult = TmpStrWork1 & "." & TmpStrWork2

                    Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Print
                        ' All digits are printed, so "12.5" with a count of 2 gives "12.50".
                        TmpStrResult = TmpStrWork1 & "." & TmpIntWork3

                    Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Nothing
                        TmpStrResult = TmpStrWork1
                        ' The point and fraction are dropped, and their full length (count plus
                        ' one) is padded as spaces. "12.5" with a count of 2 gives "12" followed
                        ' by 3 spaces.
                        TmpIntWork1 = ("." & TmpIntWork3).Length

                End Select

                ' The jump skips the no-point handling below so that only the padding step runs.
                GoTo L_SetDecimal_End1

            End If


            ' This section handles input without a point. With "12" and a count of 2, Style_Print
            ' gives "12.00", while Style_NotPrint and Style_Nothing both give "12" followed by 2
            ' spaces.
            Select Case IntVal_Style
                Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                    TmpIntWork1 = IntVal_DecimalCount

                Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Print
                    TmpStrResult = TmpStrResult & "." & New String("0", IntVal_DecimalCount)

                Case NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_Nothing
                    TmpIntWork1 = IntVal_DecimalCount

            End Select

L_SetDecimal_End1:

            If TmpIntWork1 <> 0 Then
                TmpStrResult = TmpStrResult & New String(" ", TmpIntWork1)
            End If


        Catch ex As Exception

        End Try

        ' If an exception occurs, the value built so far is returned.
        Return TmpStrResult

    End Function

#End Region

#End Region


#Region "----- 印字データ 作成 -----"

    ''' <summary>
    ''' 印字データ 作成
    ''' </summary>
    ''' <param name="ClsRef_EntryItem">印字項目登録情報クラス</param>
    ''' <param name="ClsVal_PrintInfo">数量・単位 印字データファイル 印字データ 情報クラス</param>
    ''' <param name="ClsVal_Item">売上伝票 明細情報クラス</param>
    ''' <returns>成功したか</returns>
    ''' <remarks>SetPrintData</remarks>
    Public Function SetPrintData(ByRef ClsRef_EntryItem As NSDPrinterPrintInfo.NSDPPI_ItemInfo, _
                                  ByVal ClsVal_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo, _
                                  ByVal ClsVal_Item As NSDUriageDenpyou.NSDUriageItemInfo) As Boolean

        ' The result becomes True only when every step below finishes without an exception.
        Dim TmpBlnResult As Boolean = False

        Try

#Region "----- 変数定義 -----"

            Dim TmpClsWork1 As NSDPrinterPrintInfo.NSDPPI_ItemInfo

#End Region

            ' All changes are made through TmpClsWork1, which refers to the caller's item when
            ' NSDPPI_ItemInfo is a class.
            TmpClsWork1 = ClsRef_EntryItem


            ' Sample data is written only when BlnCls_SampleDataSet is set. Otherwise the existing
            ' StrCls_Data values go straight to the cleanup steps.
            If ClsVal_PrintInfo.BlnCls_SampleDataSet = True Then
                ' A single-line item gets the sample text in slot 0 only. A day-change item keeps
                ' its existing slot 0.
                If TmpClsWork1.Str_PrintData.Length = 1 Then
                    '日付変更印字だった時、サンプルデータは配列に入れない
                    If TmpClsWork1.Bln_DayChange = False Then
                        ClsVal_PrintInfo.StrCls_Data(0) = TmpClsWork1.Str_SampleData
                    End If

                Else
                    ' The loop runs over the item's Str_PrintData length, so StrCls_Data must have
                    ' at least that many slots.
                    For TmpIntWork2 As Integer = 0 To TmpClsWork1.Str_PrintData.Length - 1
                        '「毎回先頭から」（及び「連続モード」）の時

                        Select Case TmpClsWork1.Int_SampleDataStyle
                            ' Style values not listed here leave that slot unchanged.
                            Case NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                                If TmpClsWork1.Bln_DayChange Then
                                    Continue For
                                End If

                                ' Style_Normal skips day-change items line by line. The other
                                ' styles fill the slot even for day-change items.
                                ClsVal_PrintInfo.StrCls_Data(TmpIntWork2) = TmpClsWork1.Str_SampleData

                            Case NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Maisai_NotChange
                                ClsVal_PrintInfo.StrCls_Data(TmpIntWork2) = TmpClsWork1.Str_SampleData

                            Case NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Maisai_AddCount
                                ' The one-based line number is appended, so a sample "ABC" gives
                                ' "ABC1", "ABC2", and so on.
                                ClsVal_PrintInfo.StrCls_Data(TmpIntWork2) = TmpClsWork1.Str_SampleData & (TmpIntWork2 + 1).ToString()

                            Case NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Maisai_ChangeLastCount
                                '「毎回変更」の場合
                                Dim TmpStrNumericBefore As String = Nothing
                                Dim TmpStrNumericAfter As String = Nothing
                                ' The helper splits the sample around its last numeric part, and
                                ' the line number replaces that part. If the helper returns "LOT-"
                                ' and "", the third slot (index 2) becomes "LOT-3".
                                If ClsVal_Item.Cls_NSDString.GetLastNumericBeforeAndAfter(TmpClsWork1.Str_SampleData, _
                                                                             TmpStrNumericBefore, _
                                                                             TmpStrNumericAfter, _
                                                                             NSDClass.NSD_StringInfo.NSD_LastNumericBeforeAndAfterStyle.Style_CutNumeric) = True Then
                                    ClsVal_PrintInfo.StrCls_Data(TmpIntWork2) = TmpStrNumericBefore & (TmpIntWork2 + 1).ToString() & TmpStrNumericAfter
                                Else
                                    '数字を持っていないため、結果はサンプルデータそのままになる
                                    ClsVal_PrintInfo.StrCls_Data(TmpIntWork2) = TmpClsWork1.Str_SampleData
                                End If

                        End Select
                    Next

                End If

            End If


            '数量・単位カンマ抜き
            If ClsVal_PrintInfo.BlnCls_CutKanma Then
                ' Commas are removed first. Removing them does not change whether a point is
                ' present for the two steps that follow.
                For TmpIntWork0 As Integer = 0 To ClsVal_PrintInfo.StrCls_Data.Length - 1
                    If String.IsNullOrEmpty(ClsVal_PrintInfo.StrCls_Data(TmpIntWork0)) = False Then
                        ClsVal_PrintInfo.StrCls_Data(TmpIntWork0) = ClsVal_PrintInfo.StrCls_Data(TmpIntWork0).Replace(",", "")
                    End If
                Next
            End If

            '数量・単位小数点より下の数字消し
            If ClsVal_PrintInfo.BlnCls_CutDesimal Then
                ' Each string is cut at its first point, so "1234.50" becomes "1234". When this
                ' step runs, the point-removal step below has nothing left to remove.
                For TmpIntWork0 As Integer = 0 To ClsVal_PrintInfo.StrCls_Data.Length - 1
                    If String.IsNullOrEmpty(ClsVal_PrintInfo.StrCls_Data(TmpIntWork0)) = False Then
                        Dim TmpIntIndex As Integer = ClsVal_PrintInfo.StrCls_Data(TmpIntWork0).IndexOf(".")
                        If TmpIntIndex > -1 Then
                            ClsVal_PrintInfo.StrCls_Data(TmpIntWork0) = NSDSubstring(ClsVal_PrintInfo.StrCls_Data(TmpIntWork0), 0, TmpIntIndex)
                        End If
                    End If
                Next
            End If

            '数量・単位小数点消し
            If ClsVal_PrintInfo.BlnCls_CutDesimalMark Then
                ' Every point is removed without dropping digits, so "1.50" becomes "150" when
                ' only this option is set.
                For TmpIntWork0 As Integer = 0 To ClsVal_PrintInfo.StrCls_Data.Length - 1
                    If String.IsNullOrEmpty(ClsVal_PrintInfo.StrCls_Data(TmpIntWork0)) = False Then
                        ClsVal_PrintInfo.StrCls_Data(TmpIntWork0) = ClsVal_PrintInfo.StrCls_Data(TmpIntWork0).Replace(".", "")
                    End If
                Next
            End If

            '設定したデータを格納する
            TmpClsWork1.Str_PrintData = ClsVal_PrintInfo.StrCls_Data

            '取り消し線を引く時
            TmpClsWork1.Bln_StrikethroughLine = ClsVal_PrintInfo.BlnCls_StrikethroughLine

            ' The strikethrough flag and style are copied as given, whether the flag is on or off.
            TmpClsWork1.Int_StrikethroughLineStyle = ClsVal_PrintInfo.IntCls_StrikethroughLineStyle


            ' This clears only the local reference. The caller's ClsRef_EntryItem is not affected.
            TmpClsWork1 = Nothing

            TmpBlnResult = True

        Catch TmpEx As Exception

        End Try

        Return TmpBlnResult

    End Function

#End Region


#Region "----- コード№ の値を取得 -----"

    ''' <summary>
    ''' コード№ の値を取得
    ''' </summary>
    ''' <param name="StrVal_LinkID">Link_ID</param>
    ''' <param name="IntVal_TableNo">テーブルNo</param>
    ''' <returns>コード№</returns>
    ''' <remarks>GetCodeNo</remarks>
    Public Function GetCodeNo(ByVal StrVal_LinkID As String, _
                              ByVal IntVal_TableNo As TableNo) As String

        Dim TmpStrResult As String = Nothing

        Try

            ' A link ID that converts to 0 is treated as no record, and the function returns
            ' Nothing without reading.
            Dim TmpLngLinkID As Long = ConvertInt64(StrVal_LinkID)
            If TmpLngLinkID = 0 Then Exit Try

            Dim TmpObjData As Object = Nothing

            ' If the table read reports failure, the function returns Nothing.
            If ClsPub_DataFile.Read_TableDataFile(TmpObjData, IntVal_TableNo, TmpLngLinkID) = False Then Exit Try

            ' Only the customer and goods common-info tables yield a code. Any other table number
            ' returns Nothing. A record of an unexpected type makes DirectCast throw, which is
            ' caught and also gives Nothing.
            Select Case IntVal_TableNo
                Case TableNo.Tbl_CustomerCommonInfo
                    TmpStrResult = DirectCast(TmpObjData, NSDTbl_CustomerCommonInfo).Str_No
                Case TableNo.Tbl_GoodsCommonInfo
                    TmpStrResult = DirectCast(TmpObjData, NSDTbl_GoodsCommonInfo).Str_No
            End Select


        Catch ex As Exception

        End Try

        Return TmpStrResult

    End Function

#End Region


#Region "----- 改行消し -----"

    ''' <summary>
    ''' 改行消し
    ''' </summary>
    ''' <param name="StrVal_SourceData">元文字列</param>
    ''' <returns>改行を消した文字列</returns>
    ''' <remarks>CutCrLf</remarks>
    Public Function CutCrLf(ByVal StrVal_SourceData As String) As String

        Dim TmpStrResult As String = Nothing

        Try

            ' A null input is returned as Nothing, and an empty input is returned as is.
            TmpStrResult = StrVal_SourceData

            Dim TmpStrMark As String = Nothing
            ' Three passes remove CR+LF pairs, then lone CR, then lone LF. For example, "A" &
            ' vbCrLf & "B" & vbLf & "C" becomes "ABC".
            For TmpIntWork0 As Integer = 0 To 2
                ' The loop stops early once removals leave the string empty.
                If String.IsNullOrEmpty(TmpStrResult) Then Exit For

                TmpStrMark = Nothing
                Select Case TmpIntWork0
                    Case 0
                        TmpStrMark = vbCrLf
                    Case 1
                        TmpStrMark = vbCr
                    Case 2
                        TmpStrMark = vbLf
                End Select
                TmpStrResult = TmpStrResult.Replace(TmpStrMark, "")
            Next

        Catch ex As Exception

        End Try

        Return TmpStrResult

    End Function

#End Region


#Region "----- 単一データの値のみを取得する -----"

    ''' <summary>
    ''' 単一データの値を取得する
    ''' </summary>
    ''' <param name="StrVal_LinkID">Link_ID</param>
    ''' <param name="IntVal_TableNo">テーブルNo</param>
    ''' <returns>テーブルデータ（NSDTbl_...）</returns>
    ''' <remarks>ReadOneData</remarks>
    Public Function ReadOneData(ByVal StrVal_LinkID As String, _
                                ByVal IntVal_TableNo As TableNo) As Object

        Dim TmpObjResult As Object = Nothing

        Try

            ' A link ID of 0 returns Nothing without reading.
            Dim TmpLngLinkID As Long = ConvertInt64(StrVal_LinkID)
            If TmpLngLinkID = 0 Then Exit Try

            ' The Boolean result of the read is ignored, and whatever object the call leaves in
            ' TmpObjResult is returned.
            ClsPub_DataFile.Read_TableDataFile(TmpObjResult, IntVal_TableNo, TmpLngLinkID)


        Catch ex As Exception

        End Try

        Return TmpObjResult

    End Function

#End Region

#Region "----- 得意先情報を取得 -----"

    ''' <summary>
    ''' 得意先情報を取得
    ''' </summary>
    ''' <param name="StrVal_LinkID">Link_ID</param>
    ''' <param name="IntVal_CustomerTableFileNoList">得意先情報ファイル（ページ分）取得リスト</param>
    ''' <param name="IntVal_CustomerLinkDataIDInfo">得意先情報ファイル（ページ分）取得リスト（詳細）</param>
    ''' <returns>得意先情報</returns>
    ''' <remarks>ReadCustomerData</remarks>
    Public Function ReadCustomerData(ByVal StrVal_LinkID As String, _
                                     ByVal IntVal_CustomerTableFileNoList() As NSDDataFile.NSD_FILE_NO, _
                                     ByVal IntVal_CustomerLinkDataIDInfo() As Integer) As Object

        Dim TmpObjResult() As Object = Nothing

        Try

            ' A zero link ID, or an exception such as a Nothing file-number list, returns Nothing.
            Dim TmpLngLinkID As Long = ConvertInt64(StrVal_LinkID)
            Dim TmpIntWork1() As Integer
            If TmpLngLinkID = 0 Then Exit Try

            Dim TmpLngLinkDataIDList() As Long = Nothing
            Dim TmpLngSubLinkDataIDList() As Long = Nothing
            TmpIntWork1 = Nothing

            ' One result slot is allocated per requested file number before Read_DataFile fills
            ' them.
            TmpObjResult = New Object(IntVal_CustomerTableFileNoList.Length - 1) {}
            ' The ID lists and TmpIntWork1 start as Nothing, and whatever the call puts in them is
            ' discarded. Only the object array is kept.
            ClsPub_DataFile.Read_DataFile(TmpObjResult, TmpIntWork1, IntVal_CustomerTableFileNoList, TmpLngLinkID, TmpLngLinkDataIDList, TmpLngSubLinkDataIDList, IntVal_CustomerLinkDataIDInfo)


        Catch ex As Exception

        End Try

        ' The Object() array is returned typed as Object, so callers must cast it back to an
        ' array.
        Return TmpObjResult

    End Function

#End Region

#Region "----- 計算・金額 情報取得 -----"

    ''' <summary>
    ''' 計算・金額 情報取得
    ''' </summary>
    ''' <param name="StrVal_LinkID">Link_ID</param>
    ''' <param name="IntVal_Index">樣式インデックスNo0から</param>
    ''' <returns>計算・金額情報出力情報</returns>
    ''' <remarks>GetCalcInfo</remarks>
    Public Function GetCalcInfo(ByVal StrVal_LinkID As String, _
                                ByVal IntVal_Index As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND) As NSDSystemTable.NSDCalcPrintInfo

        Dim TmpObjResult As NSDSystemTable.NSDCalcPrintInfo = Nothing

        Try

            ' Group number 0 means the customer has no group. It is also the value used when the
            ' record cannot be read.
            Dim TmpIntWork1 As Integer = 0
            Dim TmpObjWork1 As NSDSystemTable.NSDTbl_CustomerCommonInfo

            ' The Object returned by ReadOneData is converted implicitly. A record of another type
            ' throws, which is caught, and Nothing is returned.
            TmpObjWork1 = ReadOneData(StrVal_LinkID, TableNo.Tbl_CustomerCommonInfo)
            If TmpObjWork1 IsNot Nothing Then
                TmpIntWork1 = TmpObjWork1.Int_GroupNo
            End If

            If TmpIntWork1 = 0 Then
                ' Ungrouped customers use the no-group entry chosen by IntVal_Index, which is the
                ' header kind. The object Clone returns is handed back rather than the shared
                ' ClsPub_Table entry.
                TmpObjResult = ClsPub_Table.MyCustomerGroupInfo.Cls_NoGroupItem(IntVal_Index).Cls_CalcPrintInfo.Clone
                Exit Try
            End If

            ' Grouped customers use their group's entry, and IntVal_Index is not used on this
            ' path.
            TmpObjResult = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(TmpIntWork1).Cls_CalcPrintInfo.Clone

        Catch ex As Exception

        End Try

        Return TmpObjResult

    End Function

#End Region

#Region "----- 専用伝票 の類別 を取得 -----"

    ''' <summary>
    ''' 専用伝票 の類別 を取得
    ''' </summary>
    ''' <param name="IntVal_HeaderKind">筆頭 伝票</param>
    ''' <param name="IntVal_Kind">種類</param>
    ''' <returns>取得したIndex番号</returns>
    ''' <remarks>GetExclusiveDenpyouStyleNo</remarks>
    Public Function GetExclusiveDenpyouStyleNo(ByVal IntVal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND, ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND) As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

        ' D_Unknown remains the result for unlisted header kinds, unlisted kinds within a header,
        ' and any exception.
        Dim TmpIntResult As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Unknown

        Try
            ' For headers with an inner Select, the style depends on IntVal_Kind. For the
            ' remaining listed headers, one style is fixed regardless of kind.
            Select Case IntVal_HeaderKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    '種類
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_6Line
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_6Line
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_6Line
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_6Line
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Tegaki6Line
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Tegaki6Line
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kashi
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Gyousai
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_C
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_E
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Galdenex
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_01
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_02
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_03
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_03
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Galdenex_04
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_04
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sagawa
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_01
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_01
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_02
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_03
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_03
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_04
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_04
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_05
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_05
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sagawa_06
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_06
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Seinou
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_01
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_01
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_02
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_02
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_03
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_03
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_04
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_04
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_05
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_05
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_06
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_06
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Seinou_07
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_07
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Yupack
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Yupack_01
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_01
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Yupack_02
                            TmpIntResult = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_02
                    End Select
                ' D_NyuukinDenpyou leaves early with D_Unknown, which is the same result as an
                ' unlisted header kind.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_NyuukinDenpyou
                    Exit Try
            End Select
        Catch ex As Exception

        Finally

        End Try

        Return TmpIntResult

    End Function


#End Region


End Class
