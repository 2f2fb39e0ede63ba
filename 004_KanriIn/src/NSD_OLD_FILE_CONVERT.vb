' Reads a binary data layout file into a byte buffer and exposes that buffer through the
' DataLayout property. The constructor creates the file helper that Read_DataLayoutFile uses to
' check the path and size, and Dispose releases both helpers and drops the buffer. Callers are
' expected to call Read_DataLayoutFile and check its result before reading DataLayout. A failed
' read still leaves DataLayout pointing at the last buffer allocated during the attempt, so its
' contents must not be used after a False result.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable
    '---------------------------------------------------------------------------
    '   定数定義
    '---------------------------------------------------------------------------
    Const Cst_Prn_D_Hyakaten_Kaitori_5Line As Integer = 0       '百貨店買受5行(外字有り)
    Const Cst_Prn_D_Hyakaten_Itaku_5Line As Integer = 1         '百貨店委託5行(外字有り)
    Const Cst_Prn_D_Hyakaten_Itaku_6Line As Integer = 2         '百貨店委託6行(外字有り)
    Const Cst_Prn_D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing As Integer = 3 '百貨店買受5行(外字無し)
    Const Cst_Prn_D_Hyakaten_Itaku_5Line_GaiMoji_Nothing As Integer = 4 '百貨店委託5行(外字無し)
    Const Cst_Prn_D_Hyakaten_Kaitori_5Line_GaiMoji As Integer = 5 '百貨店買受5行(外字有り)
    Const Cst_Prn_D_Hyakaten_Kaitori_6Line As Integer = 6       '百貨店買受6行(外字有り)
    Const Cst_Prn_D_Hyakaten_Type2 As Integer = 7               '百貨店はがき型２
    Const Cst_Prn_D_Kagu As Integer = 8                         '家具
    Const Cst_Prn_D_Kashi As Integer = 9                        '菓子
    'クラス定義
    Private Cls_File As NSDFile = Nothing
    Private Cls_String As NSDClass.NSD_StringInfo = Nothing
    'その他変数
    Private ByteCls_DataLayout() As Byte = Nothing              '2025.09.03

    ''' <summary>
    ''' 当クラスを初期化します()
    ''' </summary>
    Public Sub New()
        Try
            ' The fields start as Nothing, so both helpers are always created here. Any exception
            ' is swallowed, which would leave a helper Nothing and make later reads fail inside
            ' their own Try blocks.
            If Cls_File Is Nothing Then
                Cls_File = New NSDFile
            End If

            If Cls_String Is Nothing Then
                Cls_String = New NSDClass.NSD_StringInfo
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    '''  当クラスオブジェクトにより使用されているリソースを解放します()
    ''' </summary>
    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
        Try
            ' Each field is set to Nothing after disposal, so calling Dispose a second time skips
            ' the releases.
            If Cls_File IsNot Nothing Then
                Cls_File.Dispose()
                Cls_File = Nothing
            End If
            If Cls_String IsNot Nothing Then
                Cls_String.Dispose()
                Cls_String = Nothing
            End If
            ByteCls_DataLayout = Nothing       '2025.09.03
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' DataLayoutファイルのバイナリデータ（ReadOnlyですが書き込みは随時行われます）
    ''' </summary>
    Public Property DataLayout() As Byte()
        Get
            ' Returns the held array itself, so changes a caller makes to its bytes change the
            ' buffer this class keeps.
            Return ByteCls_DataLayout
        End Get
        Set(ByVal value() As Byte)
            ByteCls_DataLayout = value
        End Set
    End Property

    ''' <summary>
    ''' INT64型（long）のバイトサイズをセットするプロパティ (変更不要。固定の値！) 
    ''' </summary>
    Public ReadOnly Property Int64Size() As Integer
        Get
            Return 8
        End Get
    End Property

    ''' <summary>
    ''' INT32型（int)のバイトサイズをセットするプロパティ (変更不要。固定の値！) 
    ''' </summary>
    Public ReadOnly Property Int32Size() As Integer
        Get
            Return 4
        End Get
    End Property

    ''' <summary>
    ''' INT16型（short)のバイトサイズをセットするプロパティ (変更不要。固定の値！)
    ''' </summary>
    Public ReadOnly Property Int16Size() As Integer
        Get
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' このメソッドは、データレイアウトファイルを読み込み DataLayout プロパティに保持します。
    ''' </summary>
    Public Function Read_DataLayoutFile(ByVal StrVal_FilePath As String) As Boolean

        ' The function name acts as the return value, so every Exit Try below returns False until
        ' the final assignment succeeds.
        Read_DataLayoutFile = False

        Try
            '-------------------------------------------------------------------------------
            '   ファイルの存在チェック
            '-------------------------------------------------------------------------------
            If Cls_File.IsFile(StrVal_FilePath) = False Then
                Exit Try
            End If
            ' CInt throws an OverflowException for files above Integer.MaxValue bytes, and the
            ' outer Catch turns that into a False result.
            Dim FileSize As Integer = CInt(Cls_File.GetFileSize(StrVal_FilePath))

            '-------------------------------------------------------------------------------
            '   必要最低限のサイズは在るはずなのか？
            '-------------------------------------------------------------------------------
            If FileSize <= 255 Then
                ' A 255-byte file is rejected and a 256-byte file goes on to be read.
                Exit Try
            End If

            Dim blnRetryCheck As Boolean = False
            Dim blnFileReadReturn As Boolean = False
            Dim intRetryCount As Integer = 0

            '-------------------------------------------------------------------------------
            '   設定ファイルの読み込み
            '-------------------------------------------------------------------------------
            Do
                blnRetryCheck = False

                Try
                    ' The buffer is allocated again on every attempt, so a retry starts from the
                    ' size measured before the loop rather than from any enlarged size.
                    Me.ByteCls_DataLayout = New Byte(FileSize - 1) {}

                    ' FileShare.ReadWrite lets the open succeed while another process has the file
                    ' open for writing.
                    Using fs As IO.FileStream = New IO.FileStream(StrVal_FilePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite, 8, IO.FileOptions.RandomAccess)
                        ' If the file grew after its size was taken, the buffer is enlarged to
                        ' fs.Length before reading.
                        If fs.Length > Me.ByteCls_DataLayout.Length Then
                            Me.ByteCls_DataLayout = New Byte(CInt(fs.Length) - 1) {}
                        End If
                        ' If the file shrank after its size was taken, the read comes up short:
                        ' for example, a 300-byte buffer against a 290-byte stream returns 290,
                        ' which fails the check below.
                        Dim ReadSize As Integer = fs.Read(Me.ByteCls_DataLayout, 0, CInt(fs.Length))

                        If ReadSize = Me.ByteCls_DataLayout.Length Then
                            blnFileReadReturn = True
                        Else
                            Throw New IO.EndOfStreamException()
                        End If

                        fs.Close()
                    End Using

                Catch ex As Exception
                    intRetryCount = intRetryCount + 1
                    ' With a retry count of 3, attempts one and two fail and sleep, and the third
                    ' failure ends the loop. A short read is raised as an exception and is
                    ' retried the same way.
                    If intRetryCount < IntPub_FileReadWriteRetryCount Then
                        blnRetryCheck = True
                        System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                    End If
                End Try

            Loop While blnRetryCheck = True

            '-------------------------------------------------------------------------------
            '   正常に読み込まれなかった場合は、処理を終わる。
            '-------------------------------------------------------------------------------
            If blnFileReadReturn = False Then
                ' After the retries run out, blnFileReadReturn is still False, so the method
                ' returns False even though the loop ended without an exception.
                Exit Try
            End If


            ' Reached only when one attempt has filled the whole buffer.
            Read_DataLayoutFile = True

        Catch ex As Exception
            '   Nothing
        End Try

    End Function

End Class
