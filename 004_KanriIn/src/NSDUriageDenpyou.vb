' Supports the sales slip by building print text and lookup settings from the company and system
' tables. Company name print entries are joined into one multi-line string, with blank entries
' kept as line breaks only where text follows them. The highest visible detail row index is capped
' by both the print layout and the number of detail rows. The list of tables to read during a data
' search is built from the slip types switched on in the company settings. Each method catches its
' own exceptions and returns a default instead of throwing.
Imports SyneLin
Imports SyneLin.SyneLinModule
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSDPrinter
Imports SyneLin.NSDLineMem
Imports NSDDenpyou


'売上伝票

Partial Public Class NSDUriageDenpyou : Implements System.ICloneable
    '自社名の印字情報を改行で連結した文字列を返す
    '戻り値：連結した文字列．設定がなければ，またはエラー発生時はNothing
    Public Function GetTokuisaki(ByVal ClsVal_MyName As NSDSystemTable.NSDMyCompany_Info.NSDMyInfo_MyName) As String
        ' The result stays Nothing when an exception occurs or when every print entry is empty.
        GetTokuisaki = Nothing
        Try
            Dim HaveData As Boolean = False

            'データは常に後ろから連結する
            Dim ret As String = Nothing
            ' Walking from the last entry to the first drops trailing blank entries but keeps
            ' blanks between text as empty lines. For example, entries "A", "", "B", "" give "A" &
            ' vbCrLf & vbCrLf & "B": index 3 adds nothing, index 2 gives "B", index 1 prepends a
            ' break, and index 0 prepends "A" and a separator.
            For i As Integer = ClsVal_MyName.Cls_PrintInfo.Length - 1 To 0 Step -1
                If String.IsNullOrEmpty(ClsVal_MyName.Cls_PrintInfo(i).Str_Value) = False Then
                    Dim AddStr As String = Nothing
                    ' A separator is added only when text already follows, so a single entry gets
                    ' no line break.
                    If String.IsNullOrEmpty(ret) = False Then AddStr = vbCrLf
                    ret = ClsVal_MyName.Cls_PrintInfo(i).Str_Value & AddStr & ret
                    HaveData = True
                Else
                    '現在のデータが空白
                    If String.IsNullOrEmpty(ret) = False Then
                        '後続にデータがある場合は前方に改行を置く
                        '(後続にデータがない場合は空白を前方に置かない)
                        ret = vbCrLf & ret
                    End If
                End If

            Next

            ' When no entry held text, Nothing is returned rather than a string made only of line
            ' breaks.
            If HaveData = True Then
                GetTokuisaki = ret
            End If

        Catch ex As Exception

        End Try
    End Function

    '明細行の画面表示行の最大インデックスを取得する
    '戻り値：最大インデックス
    Public Function GetMeisaiGyouMaxIndex(ByVal ObjVal_Meisai() As Object, ByVal ClsVal_PrintInfo As NSDOneItemPrintInfo) As Integer
        GetMeisaiGyouMaxIndex = 0
        Try
            ' The print rows minus one are capped by the detail array length minus one. For
            ' example, 10 print rows and 6 details give 5, and an empty detail array gives -1.
            GetMeisaiGyouMaxIndex = ClsVal_PrintInfo.StrCls_Data.Length - 1
            If GetMeisaiGyouMaxIndex > ObjVal_Meisai.Length - 1 Then GetMeisaiGyouMaxIndex = ObjVal_Meisai.Length - 1

        Catch ex As Exception

        End Try
    End Function

    'データ検索時の読込テーブル情報を取得
    '戻り値：なし
    Private Sub Init_DataReadInfo(ByRef IntRef_TableNoList() As NSDSystemTable.TableNo, ByRef IntRef_TableFileNoList() As NSDDataFile.NSD_FILE_NO, ByRef IntRef_LinkDataIDInfo() As Integer)
        ' Builds three parallel arrays in which the same index describes one table: its table
        ' number, its file number and its link ID.
        Try
            '検索テーブル情報
            Dim InTableNoList() As NSDSystemTable.TableNo = Nothing
            Dim InTableFileNoList() As NSDDataFile.NSD_FILE_NO = Nothing
            Dim InLinkDataIDInfo() As Integer = Nothing
            Dim InTblIdx As Integer = 0  '検索テーブルindex
            ' The two-slot buffers hold the most tables that any one slip type adds, which is two
            ' for case 1.
            Dim LinkInfo(1) As NSD_CustomerCommonInfo_LinkDataID '最大2つ
            Dim TableInfo(1) As NSDSystemTable.TableNo           '最大2つ

            '----------------------------------------------
            '必ず読み込むデータ
            '----------------------------------------------
            '帳票件名
            ReDim Preserve InTableNoList(InTblIdx)
            ReDim Preserve InTableFileNoList(InTblIdx)
            ReDim Preserve InLinkDataIDInfo(InTblIdx)
            ' The common customer table is always placed first and gets link ID -1, so later
            ' tables start at index 1.
            InTableNoList(InTblIdx) = TableNo.Tbl_CustomerCommonInfo
            InTableFileNoList(InTblIdx) = ClsPub_DataFile.GetFileInfo(InTableNoList(InTblIdx)).FileNo
            InLinkDataIDInfo(InTblIdx) = -1
            InTblIdx += 1


            '----------------------------------------------
            '帳票固有のテーブル(コース・種別ごと)
            '----------------------------------------------
            Dim ClsVal_MyCompany As NSDMyCompany_Info = ClsPub_Table.MyCompanyInfo

            ' The position in LargeDenpyouUsed selects the slip type, and types that are switched
            ' off add no tables.
            For i As Integer = 0 To ClsVal_MyCompany.LargeDenpyouUsed.Length - 1
                If ClsVal_MyCompany.LargeDenpyouUsed(i) = False Then
                    '使用しない
                    Continue For
                End If

                'コース・種別ごとのテーブル
                For k As Integer = 0 To TableInfo.Length - 1
                    ' Both slots are reset on each pass so that tables from the previous type are
                    ' not added again.
                    TableInfo(k) = NSDSystemTable.TableNo.Tbl_Unknown
                    LinkInfo(k) = NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN
                Next
                Select Case i
                    Case 1  '百貨店
                        TableInfo(0) = TableNo.Tbl_CustomerHyakaten1Info : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten1Info
                        TableInfo(1) = TableNo.Tbl_CustomerHyakaten02Info : LinkInfo(1) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten02Info
                    Case 2  '家具
                        TableInfo(0) = TableNo.Tbl_CustomerKaguInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKaguInfo
                    Case 3  'かし本
                        TableInfo(0) = TableNo.Tbl_CustomerKashiInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKashiInfo
                    Case 4  '業務用
                        TableInfo(0) = TableNo.Tbl_CustomerGyousaiInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerGyousaiInfo
                    Case 5  '種別C
                        TableInfo(0) = TableNo.Tbl_CustomerTypeCInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeCInfo
                    Case 6  '種別E
                        TableInfo(0) = TableNo.Tbl_CustomerTypeEInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeEInfo
                    Case 7  'スポーツ
                        TableInfo(0) = TableNo.Tbl_CustomerSportsInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerSportsInfo
                    Case 8  'ターンアラウンド
                        TableInfo(0) = TableNo.Tbl_CustomerTurnaroundInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTurnaroundInfo
                    ' Cases 9 through 13 and Case Else assign no tables, so an enabled flag at
                    ' those positions adds nothing.
                    Case 9  '大型拡張１
                    Case 10  '大型拡張２
                    Case 11  '大型拡張３
                    Case 12  '大型拡張４
                    Case 13  '大型拡張５
                    Case 14  'おとどけ明細
                        TableInfo(0) = TableNo.Tbl_CustomerOtodokeListInfo : LinkInfo(0) = NSD_CustomerCommonInfo_LinkDataID.ID_CustomerOtodokeListInfo
                    Case Else

                End Select

                '登録
                For k As Integer = 0 To TableInfo.Length - 1
                    ' Only filled slots are appended, and all three arrays grow together. For
                    ' example, with only flags 1 and 3 on, the result is the common table, the two
                    ' department store tables and the Kashi table.
                    If TableInfo(k) <> NSDSystemTable.TableNo.Tbl_Unknown Then
                        ReDim Preserve InTableNoList(InTblIdx)
                        ReDim Preserve InTableFileNoList(InTblIdx)
                        ReDim Preserve InLinkDataIDInfo(InTblIdx)
                        InTableNoList(InTblIdx) = TableInfo(k)
                        InTableFileNoList(InTblIdx) = ClsPub_DataFile.GetFileInfo(InTableNoList(InTblIdx)).FileNo
                        InLinkDataIDInfo(InTblIdx) = LinkInfo(k)
                        InTblIdx += 1
                    End If
                Next
            Next i

            ' The output arrays are assigned only after the lists are complete, so an exception
            ' earlier leaves the caller's arrays unchanged.
            IntRef_TableNoList = CType(InTableNoList.Clone, TableNo())
            IntRef_TableFileNoList = CType(InTableFileNoList.Clone, NSDDataFile.NSD_FILE_NO())
            IntRef_LinkDataIDInfo = CType(InLinkDataIDInfo.Clone, Integer())

        Catch ex As Exception

        End Try
    End Sub

End Class
