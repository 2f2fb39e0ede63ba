' Holds three helpers for printing a sales slip. GetTokuisaki builds a multi-line customer text
' block from print-info values. GetMeisaiGyouMaxIndex gives the last detail row index that can be
' printed. Init_DataReadInfo builds three parallel lists of tables to preload: customer common
' info, then extra tables for each slip type selected in ClsPub_Table.MyCompanyInfo. Each routine
' swallows exceptions, so on failure callers get Nothing, the value reached so far, or ByRef
' arguments left as they were.
Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    ''' <summary>
    ''' 得意先情報を取得します
    ''' </summary>
    ''' <param name="ClsVal_MyName">出力方法情報</param>
    ''' <returns>出力情報 得意先で登録している情報全てを返却します</returns>
    ''' <remarks>
    ''' 出力可能な情報がないときは処理を中断
    ''' </remarks>
    Public Function GetTokuisaki(ByVal ClsVal_MyName As CYRIBEXSystemTable.NSDMyCompany_Info.CYRIBEXMyInfo_MyName) As String

        ' Stays Nothing when every entry is empty or when Cls_PrintInfo cannot be read.
        GetTokuisaki = Nothing

        Try
            'ﾒﾝﾊﾞｰ変数初期化
            Dim Bln_ResLT As Boolean = False    '結果 TRUE:1件 FALSE:1件も出力せず
            Dim Str_Tokuisaki As String = Nothing   '得意先住所

            ' Walks backwards and prepends each value, so the result keeps the array's order.
            ' Empty entries after the last value are dropped, while empty entries between values
            ' become blank lines. Example: values A, empty, B, empty give A, a blank line, then B.
            For i As Integer = ClsVal_MyName.Cls_PrintInfo.Length - 1 To 0 Step -1
                If String.IsNullOrEmpty(ClsVal_MyName.Cls_PrintInfo(i).Str_Value) = False Then

                    'まえにセット文字列があるなら結合
                    Dim Str_TmpJion As String = Nothing
                    ' A separator is added only when text has already been collected, so no break
                    ' is left hanging after the final value.
                    If String.IsNullOrEmpty(Str_Tokuisaki) = False Then
                        Str_TmpJion = vbNewLine
                    End If
                    'データ作成
                    Str_Tokuisaki = ClsVal_MyName.Cls_PrintInfo(i).Str_Value & Str_TmpJion & Str_Tokuisaki

                    Bln_ResLT = True        '結果TRUE:1件

                Else
                    If String.IsNullOrEmpty(Str_Tokuisaki) = False Then
                        ' Keeps the empty slot as a blank line. This also makes Str_Tokuisaki
                        ' non-empty, so the next value prepended still gets its own separator.
                        Str_Tokuisaki = vbNewLine & Str_Tokuisaki
                    Else
                        'まえにセット文字列がないときは読み飛ばし
                    End If
                End If
            Next

            ' The flag is set only when a real value was found, which guards against returning
            ' text made only of line breaks.
            If Bln_ResLT = True Then
                Return Str_Tokuisaki
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' 1明細当たり複数行項目 項目IDの"要素の数-1"（定義された行数）と明細配列の数を比較し配列の数を優先
    ''' </summary>
    ''' <returns>明細のシリアル総数</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function GetMeisaiGyouMaxIndex(ByVal ObjVal_Meisai() As Object, ByVal ClsVal_PrintInfo As NSDOneItemPrintInfo) As Integer

        ' Returned if ClsVal_PrintInfo or its data cannot be read.
        GetMeisaiGyouMaxIndex = 0

        'データ数
        Try
            'まず、1明細当たり複数行の項目ID（行数）を優先
            '※"要素の数-1"（定義された行数）
            GetMeisaiGyouMaxIndex = ClsVal_PrintInfo.StrCls_Data.Length - 1

            '比較して、明細配列の方が小さい場合は明細配列の数を優先
            If Not GetMeisaiGyouMaxIndex <= ObjVal_Meisai.Length - 1 Then
                ' The result is the smaller of the two last indexes. Example: 5 defined rows give
                ' 4, and 3 details give 2, so 2 is returned. An empty detail array yields -1. If
                ' ObjVal_Meisai is Nothing, the comparison throws and the defined-rows value is
                ' returned unchanged.
                GetMeisaiGyouMaxIndex = ObjVal_Meisai.Length - 1
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Fills three arrays that share one index: table number, file number and link data ID. They
    ''' are only assigned once the whole list is built.
    ''' </summary>
    Private Sub Init_DataReadInfo(ByRef IntRef_TableNoList() As CYRIBEXSystemTable.TableNo, _
                                 ByRef IntRef_TableFileNoList() As CYRIBEXDataFile.NSD_FILE_NO, _
                                 ByRef IntRef_LinkDataIDInfo() As Integer)

        Try
            Dim TableNoList() As CYRIBEXSystemTable.TableNo = Nothing
            Dim TableFileNoList() As CYRIBEXDataFile.NSD_FILE_NO = Nothing
            Dim LinkDataIDInfo() As Integer = Nothing
            ' 事前読込項目数
            Dim PreLoadItemCount As Integer = 0

            ' 定数設定
            Const ITEM_COUNTS As Integer = 2

            ' 連結データID情報初期化
            Dim LinkDataID_Info(ITEM_COUNTS - 1) As CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID
            ' Two slots are enough because no slip type below maps to more than two extra tables.
            Dim TableNo_Info(ITEM_COUNTS - 1) As CYRIBEXSystemTable.TableNo

            '項目追加
            ReDim Preserve TableNoList(PreLoadItemCount)
            ReDim Preserve TableFileNoList(PreLoadItemCount)
            ReDim Preserve LinkDataIDInfo(PreLoadItemCount)
            ' 得意先共通情報
            TableNoList(PreLoadItemCount) = CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
            TableFileNoList(PreLoadItemCount) = ClsPub_DataFile.GetFileInfo(TableNoList(PreLoadItemCount)).FileNo
            ' The common-info entry gets -1 instead of a link data ID. Later entries store their
            ' enum value as Integer.
            LinkDataIDInfo(PreLoadItemCount) = -1
            PreLoadItemCount += 1

            '選択されている伝票情報分で作成
            With ClsPub_Table.MyCompanyInfo

                'ﾃﾞｰﾀが存在する 伝票分回る
                For i As Integer = 0 To .LargeDenpyouUsed.Length - 1

                    '選択されている伝票のときの処理
                    If .LargeDenpyouUsed(i) = True Then

                        '連結データID変換情報を初期化
                        For ii As Integer = 0 To TableNo_Info.Length - 1

                            ' 連結データID情報に対応するテーブルNo情報をセット
                            TableNo_Info(ii) = CYRIBEXSystemTable.TableNo.Tbl_Unknown
                            ' Both slots are cleared for every selected slip. Otherwise a table
                            ' left from an earlier slip, such as Hyakaten02 from index 1, would be
                            ' appended again.
                            LinkDataID_Info(ii) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN

                        Next

                        ' 連結データID情報に対応するテーブルNo情報を変換設定
                        'ここの部分で変換することで あとで連結情報が変えられてもいいようにしている
                        Select Case i
                            ' Cases are indexes into LargeDenpyouUsed. Only index 1 adds two
                            ' tables. Indexes not listed, such as 0 or 9 to 13, add nothing.
                            ' Example: with indexes 1 and 3 selected, the lists become common
                            ' info, Hyakaten1, Hyakaten02, Kashi.
                            Case 1
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten1Info
                                TableNo_Info(1) = CYRIBEXSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                                LinkDataID_Info(1) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten02Info

                            Case 2
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerKaguInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKaguInfo
                            Case 3
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerKashiInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKashiInfo

                            Case 4
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerGyousaiInfo
                            Case 5
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerTypeCInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeCInfo

                            Case 6
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerTypeEInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeEInfo
                            Case 7
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerSportsInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerSportsInfo

                            Case 8
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTurnaroundInfo

                            Case 14
                                TableNo_Info(0) = CYRIBEXSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                                LinkDataID_Info(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerOtodokeListInfo
                        End Select

                        '追加取得データあればデータ追加
                        For ii As Integer = 0 To TableNo_Info.Length - 1

                            ' テーブルNOが"Unknown"以外なら追加
                            If TableNo_Info(ii) <> CYRIBEXSystemTable.TableNo.Tbl_Unknown Then
                                '項目追加
                                ReDim Preserve TableNoList(PreLoadItemCount)
                                ' All three arrays grow together, so PreLoadItemCount points at
                                ' the same entry in each.
                                ReDim Preserve TableFileNoList(PreLoadItemCount)
                                ReDim Preserve LinkDataIDInfo(PreLoadItemCount)
                                TableNoList(PreLoadItemCount) = TableNo_Info(ii)
                                TableFileNoList(PreLoadItemCount) = ClsPub_DataFile.GetFileInfo(TableNoList(PreLoadItemCount)).FileNo
                                LinkDataIDInfo(PreLoadItemCount) = CInt(LinkDataID_Info(ii))

                                ' カウントアップ
                                PreLoadItemCount += 1
                            End If

                        Next

                    End If

                Next

            End With

            '戻り値生成
            IntRef_TableNoList = DirectCast(TableNoList.Clone, CYRIBEXSystemTable.TableNo())
            IntRef_TableFileNoList = DirectCast(TableFileNoList.Clone, CYRIBEXDataFile.NSD_FILE_NO())
            IntRef_LinkDataIDInfo = DirectCast(LinkDataIDInfo.Clone, Integer())

        Catch ex As Exception
            ' Leaving here skips the assignments above, so the caller's ByRef arrays keep whatever
            ' they held before the call.
            Return
        End Try

    End Sub

End Class
