Option Explicit On

''' <summary>
''' 台帳データの読み込みと単価データの検索(単価登録の画面・単価入力・出力パターンが使う)
''' </summary>
Public Class NSD_TableSearch
    Implements IDisposable

    ''' <summary>
    ''' 単価検索の取得方法
    ''' </summary>
    Public Enum CYRIBEX_SearchGetStyle
        Style_All = 0               '指定の取引先(グループ)または商品の単価すべて
        Style_EqualOneData = 1      '取引先(グループ)と商品の両方が一致する単価１件
    End Enum

    ''' <summary>
    ''' Holds the record numbers matched by the most recent SearchTanka call. It is cleared at the
    ''' start of every search and by Dispose, so it never mixes results from two searches.
    ''' </summary>
    Private Cls_SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing

    ''' <summary>
    ''' 最後の SearchTanka で見つかった単価データ(レコード番号)。見つからなければ Nothing
    ''' </summary>
    Public ReadOnly Property SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo()
        Get
            Return Cls_SearchKeyList
        End Get
    End Property

    ''' <summary>
    ''' 台帳データを１件読み込む
    ''' </summary>
    ''' <param name="ObjRef_Data">読み込んだデータ</param>
    ''' <param name="IntVal_TableNo">テーブル№</param>
    ''' <param name="Int64Val_RecodeNo">データID(レコード番号)</param>
    Public Function ReadOneData(ByRef ObjRef_Data As Object, ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal Int64Val_RecodeNo As Long) As Boolean
        ' The result stays False, and ObjRef_Data is left as it was, when the record number is
        ' zero or negative, when the read fails, when it yields Nothing, or when any exception is
        ' thrown. ObjRef_Data is assigned only when the read succeeds.
        ReadOneData = False
        Try
            If Int64Val_RecodeNo <= 0 Then Exit Try
            ' The table number selects the file info, and its FileNo with the record number
            ' locates the record. The change count that Read_DataFile fills is not passed back to
            ' the caller.
            Dim ClsLoc_FileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(CInt(IntVal_TableNo))
            Dim IntLoc_ChangeCount As Integer = 0
            Dim ObjLoc_Data As Object = Nothing
            If ClsPub_DataFile.Read_DataFile(ObjLoc_Data, IntLoc_ChangeCount, ClsLoc_FileInfo.FileNo, Int64Val_RecodeNo) = True AndAlso ObjLoc_Data IsNot Nothing Then
                ObjRef_Data = ObjLoc_Data
                ReadOneData = True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' 単価データを検索する(結果は SearchKeyList)
    ''' </summary>
    ''' <param name="IntVal_Style">取引先グループ / 取引先 / 商品</param>
    ''' <param name="Int64Val_CustomerID">取引先ID または 取引先グループ№</param>
    ''' <param name="Int64Val_GoodsID">商品ID</param>
    ''' <param name="IntVal_GetStyle">すべて / 両方が一致する１件</param>
    Public Function SearchTanka(ByVal IntVal_Style As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE,
                                ByVal Int64Val_CustomerID As Long,
                                ByVal Int64Val_GoodsID As Long,
                                ByVal IntVal_GetStyle As CYRIBEX_SearchGetStyle) As Boolean
        SearchTanka = False
        ' This is cleared before the Try, so a search that throws leaves SearchKeyList as Nothing
        ' rather than holding the previous search's hits.
        Cls_SearchKeyList = Nothing
        Try
            Dim ClsLoc_FileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_Tanka))
            '登録したデータの数(使用・停止・削除の合計と、有効データ数の多い方)まで、レコード番号順に読む
            Dim Int64Loc_MaxNo As Long = Math.Max(ClsPub_DataFile.GetDataCount(ClsLoc_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_ALL),
                                                  ClsPub_DataFile.GetDataCount(ClsLoc_FileInfo))
            Dim LstLoc_Found As New List(Of NSDDataFile.NSD_DATA_SearchKeyInfo)

            ' Record numbers start at 1 and every number up to the larger count is tried. For
            ' example, with counts of 10 and 7, numbers 1 to 10 are read. Numbers that cannot be
            ' read, or that do not hold a tanka record, are skipped.
            For Int64Loc_No As Long = 1 To Int64Loc_MaxNo
                Dim ObjLoc_Data As Object = Nothing
                If ReadOneData(ObjLoc_Data, NSDSystemTable.TableNo.Tbl_Tanka, Int64Loc_No) = False Then Continue For
                Dim ClsLoc_Tanka As NSDSystemTable.NSDTbl_Tanka = TryCast(ObjLoc_Data, NSDSystemTable.NSDTbl_Tanka)
                If ClsLoc_Tanka Is Nothing Then Continue For

                Dim BlnLoc_Hit As Boolean = False
                ' The stored kind, customer ID and goods ID are strings and are converted here
                ' before comparison. The kind is compared with the numeric value of IntVal_Style.
                Dim IntLoc_DataKbn As Integer = ConvertInt32(ClsLoc_Tanka.Str_DataKbn)
                Dim Int64Loc_CustomerID As Long = ConvertInt64(ClsLoc_Tanka.Str_CustomerID)
                Dim Int64Loc_GoodsID As Long = ConvertInt64(ClsLoc_Tanka.Str_GoodsID)

                ' In one-record mode, customer and customer-group styles also require the stored
                ' kind to match. For any other style only the two IDs are compared, whatever the
                ' stored kind.
                If IntVal_GetStyle = CYRIBEX_SearchGetStyle.Style_EqualOneData Then
                    '取引先(グループ)・商品の両方が一致
                    Select Case IntVal_Style
                        Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer, NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                            BlnLoc_Hit = (IntLoc_DataKbn = CInt(IntVal_Style) AndAlso Int64Loc_CustomerID = Int64Val_CustomerID AndAlso Int64Loc_GoodsID = Int64Val_GoodsID)
                        Case Else
                            BlnLoc_Hit = (Int64Loc_CustomerID = Int64Val_CustomerID AndAlso Int64Loc_GoodsID = Int64Val_GoodsID)
                    End Select
                Else
                    Select Case IntVal_Style
                        Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                            '商品の単価すべて(取引先・取引先グループの両方)
                            BlnLoc_Hit = (Int64Loc_GoodsID = Int64Val_GoodsID)
                        Case Else
                            '取引先(グループ)の単価すべて
                            BlnLoc_Hit = (IntLoc_DataKbn = CInt(IntVal_Style) AndAlso Int64Loc_CustomerID = Int64Val_CustomerID)
                    End Select
                End If

                If BlnLoc_Hit Then
                    Dim ClsLoc_Key As New NSDDataFile.NSD_DATA_SearchKeyInfo
                    ClsLoc_Key.Int64_RecodeNo = Int64Loc_No
                    LstLoc_Found.Add(ClsLoc_Key)
                    ' In one-record mode the loop stops at the first hit, so the result is the
                    ' lowest matching record number.
                    If IntVal_GetStyle = CYRIBEX_SearchGetStyle.Style_EqualOneData Then Exit For
                End If
            Next

            ' With no hits SearchKeyList stays Nothing while SearchTanka still returns True.
            ' Callers must check SearchKeyList to tell "nothing found" apart from a hit.
            If LstLoc_Found.Count > 0 Then
                Cls_SearchKeyList = LstLoc_Found.ToArray
            End If
            ' True only means the scan finished without an exception, not that anything was found.
            SearchTanka = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Disposing only drops the result array. The shared data file is not touched.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Cls_SearchKeyList = Nothing
    End Sub

End Class
