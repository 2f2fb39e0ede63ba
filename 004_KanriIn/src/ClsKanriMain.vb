Option Explicit On

''' <summary>
''' 管理台帳登録の処理。データ用フォルダの初期データ(台帳のデータファイル)を作る。
''' 進み具合は呼び出し元が渡したプログレスバーとラベルに表示する。
''' </summary>
Public Class ClsKanriMain
    Implements IDisposable

    ''' <summary>進み具合のプログレスバー</summary>
    Public PBar As ProgressBar = Nothing
    ''' <summary>処理中の台帳名を表示するラベル</summary>
    Public TitleLabel As Label = Nothing
    ''' <summary>処理した台帳数を表示するラベル</summary>
    Public GetDataLable As Label = Nothing
    ''' <summary>進み具合(％)を表示するラベル</summary>
    Public ParsetLabel As Label = Nothing
    ''' <summary>台帳ごとの採番の開始番号(台帳番号→番号。無い台帳は１から)</summary>
    Public StartNo As New Dictionary(Of Integer, Long)

    ''' <summary>
    ''' 使用する台帳の一覧(ClsPub_DataFile に設定された台帳。管理ファイルは除く)
    ''' </summary>
    Public Shared Function GetUseTableList() As List(Of NSDDataFile.NSD_DataFileInfoName)
        ' The list starts empty and is returned as it is when the shared data file object or its
        ' table-name list is missing. If an exception stops the loop partway, the entries
        ' collected so far are still returned.
        Dim ClsList As New List(Of NSDDataFile.NSD_DataFileInfoName)
        Try
            If ClsPub_DataFile Is Nothing OrElse ClsPub_DataFile.UseTableName Is Nothing Then
                Return ClsList
            End If
            For Each Info As NSDDataFile.NSD_DataFileInfoName In ClsPub_DataFile.UseTableName
                Select Case Info.TableNo
                    ' Both management tables fall into this empty case and are dropped. Any other
                    ' table is kept only when GetFileInfo also finds file info for it, so each
                    ' returned entry can be looked up again by its TableNo.
                    Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri
                    Case Else
                        If ClsPub_DataFile.GetFileInfo(Info.TableNo) IsNot Nothing Then
                            ClsList.Add(Info)
                        End If
                End Select
            Next
        Catch ex As Exception

        End Try
        Return ClsList
    End Function

    ''' <summary>
    ''' 初期データを作る。データファイルがまだ無い台帳を、番号を１(StartNo にある台帳はその番号)から
    ''' 始める空の台帳として初期化する(既にデータがある台帳はそのまま)。
    ''' </summary>
    ''' <param name="IntVal_TableNo">作る台帳の台帳番号(Nothing は全ての台帳)</param>
    ''' <param name="StrVal_Title">タイトルに表示する文字(Nothing は「初期データを作成しています。」)</param>
    ''' <returns>全て作れたら True</returns>
    Public Function Create_InitData(ByVal IntVal_TableNo() As Integer, ByVal StrVal_Title As String) As Boolean
        ' The result starts as False, so an exception caught below leaves False even when some
        ' tables were already initialized.
        Create_InitData = False
        Try
            Dim ClsList As New List(Of NSDDataFile.NSD_DataFileInfoName)
            For Each Info As NSDDataFile.NSD_DataFileInfoName In GetUseTableList()
                ' A Nothing array selects every usable table. Otherwise membership is tested with
                ' Array.IndexOf, so numbers of tables that are not usable are ignored and
                ' duplicates change nothing. An empty array selects no table, the loop never runs,
                ' and the result is True.
                If IntVal_TableNo Is Nothing OrElse Array.IndexOf(IntVal_TableNo, Info.TableNo) >= 0 Then
                    ClsList.Add(Info)
                End If
            Next

            If TitleLabel IsNot Nothing Then
                If String.IsNullOrEmpty(StrVal_Title) Then
                    TitleLabel.Text = "初期データを作成しています。"
                Else
                    TitleLabel.Text = StrVal_Title
                End If
            End If
            If PBar IsNot Nothing Then
                PBar.Minimum = 0
                ' Math.Max keeps the maximum at least 1, so an empty selection still gives a valid
                ' range (Minimum 0, Maximum 1, Value 0).
                PBar.Maximum = Math.Max(ClsList.Count, 1)
                PBar.Value = 0
            End If

            Dim BlnAllOk As Boolean = True
            For I As Integer = 0 To ClsList.Count - 1
                Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(ClsList(I).TableNo)

                If GetDataLable IsNot Nothing Then
                    ' For the third of five tables, the label shows the table name followed by
                    ' "(3/5)".
                    GetDataLable.Text = ClsList(I).Name & " (" & (I + 1).ToString & "/" & ClsList.Count.ToString & ")"
                End If

                ' Only tables whose data file is not yet on disk are initialized, so running this
                ' again skips tables already created. A table with no file info is passed over
                ' without counting as a failure.
                If ClsFileInfo IsNot Nothing AndAlso System.IO.File.Exists(ClsFileInfo.FullPath) = False Then
                    ' The start number is the StartNo entry for this table number, or 1 if there
                    ' is none. For example, StartNo(5) = 1001 makes table 5 start at 1001. A
                    ' failure is recorded, but the loop goes on with the remaining tables.
                    If ClsPub_DataFile.DataFile_Initialization(ClsFileInfo.FileNo, True, If(StartNo.ContainsKey(ClsList(I).TableNo), StartNo(ClsList(I).TableNo), 1)) = False Then
                        BlnAllOk = False
                    End If
                End If

                If PBar IsNot Nothing Then
                    PBar.Value = I + 1
                End If
                If ParsetLabel IsNot Nothing Then
                    ' For example, after 1 of 3 tables this is 100/3 = 33.33, which CInt rounds to
                    ' 33. After 2 of 3 it is 66.67, which rounds to 67. Count cannot be zero here,
                    ' because the loop body runs only when Count is at least 1.
                    ParsetLabel.Text = CInt((I + 1) * 100 / ClsList.Count).ToString & "%"
                End If
                ' Pending window messages, including repaints of the labels and bar, are processed
                ' between tables.
                Application.DoEvents()
            Next

            Create_InitData = BlnAllOk
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 郵便番号データ(郵便番号の CSV: 全国地方公共団体コード,旧郵便番号,郵便番号,都道府県名カナ,
    ''' 市区町村名カナ,町域名カナ,都道府県名,市区町村名,町域名,...、Shift_JIS)を郵便番号の台帳に書き込む。
    ''' </summary>
    ''' <param name="StrVal_FileName">CSV ファイル</param>
    ''' <param name="IntRef_WriteCount">書き込んだ件数</param>
    ''' <returns>全ての行を書き込めたら True</returns>
    Public Function Write_ZipCodeCsv(ByVal StrVal_FileName As String, ByRef IntRef_WriteCount As Integer) As Boolean
        Write_ZipCodeCsv = False
        ' The count is reset before anything else, so an early exit leaves the caller with 0 and
        ' False.
        IntRef_WriteCount = 0
        Try
            Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_ZipCode)
            ' Without file info for the zip code table, no file is read and the result stays
            ' False.
            If ClsFileInfo Is Nothing Then Exit Function

            Dim BlnAllOk As Boolean = True
            Using Parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(StrVal_FileName, System.Text.Encoding.GetEncoding("shift_jis"))
                Parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                Parser.SetDelimiters(",")
                ' With quoted fields enabled, a comma inside double quotes stays part of the field
                ' and does not split it.
                Parser.HasFieldsEnclosedInQuotes = True
                Do While Parser.EndOfData = False
                    Dim StrField() As String = Parser.ReadFields()
                    ' Rows with fewer than 9 fields are skipped without being counted or marking a
                    ' failure. Field 1 and any fields after field 8 are never read.
                    If StrField Is Nothing OrElse StrField.Length < 9 Then Continue Do

                    Dim ObjData As Object = New NSDSystemTable.NSDTbl_ZipCode
                    With CType(ObjData, NSDSystemTable.NSDTbl_ZipCode)
                        .Str_KoukyouCode = StrField(0)
                        .Str_ZipCode = StrField(2)
                        .Str_K_Ken = StrField(3)
                        .Str_K_City = StrField(4)
                        .Str_K_Town = StrField(5)
                        .Str_Ken = StrField(6)
                        .Str_City = StrField(7)
                        .Str_Town = StrField(8)
                        ' Each record is stamped with the current time when its row is built, so
                        ' stamps can differ across a large file.
                        .Date_DataInputLastDay = Now
                    End With

                    Dim IntChangeCount As Integer = 0
                    Dim Int64WriteNo As Long = 0
                    ' Each row is written separately. A failed write clears BlnAllOk, but reading
                    ' continues, so IntRef_WriteCount counts only successful writes.
                    ' IntChangeCount and Int64WriteNo are fresh for each row and are not used
                    ' afterwards.
                    If ClsPub_DataFile.Write_DataFile(ObjData, IntChangeCount, ClsFileInfo.FileNo, Int64WriteNo) Then
                        IntRef_WriteCount += 1
                    Else
                        BlnAllOk = False
                    End If

                    ' The label refreshes when the success count is a multiple of 100, such as 100
                    ' or 200. Skipped or failed rows do not move the count, so while it sits on
                    ' such a value (including 0 at the start) every row refreshes the label.
                    If GetDataLable IsNot Nothing AndAlso (IntRef_WriteCount Mod 100) = 0 Then
                        GetDataLable.Text = IntRef_WriteCount.ToString & " 件"
                        Application.DoEvents()
                    End If
                Loop
            End Using
            ' The final total is shown here because the last partial hundred was never displayed.
            ' For example, a run of 1234 writes last showed 1200.
            If GetDataLable IsNot Nothing Then
                GetDataLable.Text = IntRef_WriteCount.ToString & " 件"
            End If

            Write_ZipCodeCsv = BlnAllOk
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Dispose only drops the references to the caller's controls and does not dispose them.
    ''' StartNo is left as it is.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        PBar = Nothing
        TitleLabel = Nothing
        GetDataLable = Nothing
        ParsetLabel = Nothing
    End Sub

End Class
