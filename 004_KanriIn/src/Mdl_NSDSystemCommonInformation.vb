' Holds program-wide settings in public fields and fills them at startup. System_Initialize stores
' the system names and then calls GetNSDSystemVersion. GetNSDSystemVersion reads Version.xml from
' the folder that NSDFile.GetMyPath returns, and it overwrites a field only when the file supplies
' a usable value. The remaining routines set the message-box title, the two license file names and
' the reset-start flag. Every routine swallows its own exceptions, so callers learn of failure
' only through the Boolean results of the two functions.
Option Explicit On
Option Infer Off

Imports System.Windows.Forms

Module Mdl_NSDSystemCommonInformation
    ''' <summary>
    ''' Copied from the argument of GetNSDSystemVersion; the same argument decides whether the 1.0.0
    ''' fallback is applied.
    ''' </summary>
    Public BlnPub_SystemVersion As Boolean
    Public IntPub_SystemVersion_MajorNo As Integer
    Public IntPub_SystemVersion_MinorNo As Integer
    Public IntPub_SystemVersion_RevisionNo As Integer

    ''' <summary>
    ''' Extension strings are kept without a leading dot.
    ''' </summary>
    Public Const CstPubStr_DataFileExName As String = "NSD"
    Public Const CstPubStr_PrinterSettingFileExName As String = "PST"
    Public Const CstPubStr_LayOutSettingFileExName As String = "LST"
    Public Const CstPubStr_BarcodeSettingFileExName As String = "BISF"
    Public Const CstPubStr_SeikyuLayOutSettingFileExName As String = "SLST"
    '2014add start
    Public Const CstPubStr_GZipFileExName As String = "gz"
    '2014add end

    'システム全体で使用するシステム名称 .
    Public StrPub_SystemName As String = vbNullString
    'システム全体で使用するシステム旧名称 .
    Public StrPub_SystemOldName As String = vbNullString

    ''' <summary>
    ''' Set only from a non-empty PGName in Version.xml; otherwise it keeps its previous value.
    ''' </summary>
    Public StrPub_PgName As String = vbNullString

    Public StrPub_MsgAppTitleName As String = vbNullString 'メッセージボックスのタイトル

    'リセット起動中か
    Private BlnMdl_StartResetStarting As Boolean = False
    'リセット起動フラグ .
    Public BlnPub_ResetStarting As Boolean = False

    'NSDのホームページURL .
    Public StrPub_NSD_WebAddress As String = "http://www.vendor.example/product/"

    '2017/01/25 V1.0.0.7 System-L追加
    'SYSTEM-L社プログラム名
    Public StrPub_LicenseFileName As String = vbNullString
    'SYSTEM-L社プログラム名(ライセンスファイル確認用)
    Public StrPub_LicenseCheckFileName As String = vbNullString

    'メニュー上からの起動か .
    Public BlnPub_Command_Run As Boolean = False
    Public IntPub_Command_Run_WindowState As System.Windows.Forms.FormWindowState = FormWindowState.Normal

    ''' <summary>
    '''NSDシステムの共通バージョンを取得するサブルーチン .
    ''' </summary>
    ''' <param name="BlnVal_SystemVersionOn">
    '''システムのバージョン情報を必要とするか
    ''' </param>
    ''' <remarks></remarks>
    Public Sub GetNSDSystemVersion(ByVal BlnVal_SystemVersionOn As Boolean)

        ' An exception here is ignored, so fields already assigned stay assigned and the rest keep
        ' their old values.
        Try

            'シスデンオプションのバージョン情報を必要とするか
            BlnPub_SystemVersion = BlnVal_SystemVersionOn

            ' Becomes True only when a numeric major version is read; minor and revision numbers
            ' alone do not count. For example, a file with VersionMinorNo "3" and no major leaves
            ' this False, so a version request then resets minor to 0.
            Dim BlnLc_ReadResultOK As Boolean = False

            '共通データから取得 .
            Using NSDFileClass As New NSDFile

                '操作アシスタントのシステムバージョン情報ファイルをセット .
                Dim StrLp_TestFileName As String = _
                NSDFileClass.GetMyPath & System.IO.Path.DirectorySeparatorChar & "Version.xml"

                '操作アシスタントのシステムバージョン情報ファイルが存在するか .
                If NSDFileClass.IsFile(StrLp_TestFileName) Then

                    Using NSDXmlFileClass As New NSDFile.NSDXmlFile

                        Dim StrLp_NSDSystemCommonWork As NSDSystemCommon = Nothing
                        ' ReadXmlFile fills the object through its last argument; when it returns
                        ' False no field is touched.
                        If NSDXmlFileClass.ReadXmlFile(StrLp_TestFileName, GetType(NSDSystemCommon), StrLp_NSDSystemCommonWork) Then

                            With StrLp_NSDSystemCommonWork
                                '旧ファイルとの互換性を確保するためにクリアできなくしている設定を行う .
                                If Not String.IsNullOrEmpty(.SystemName) Then
                                    'システム名称 .
                                    StrPub_SystemName = .SystemName
                                End If

                                ' IsNumeric also accepts decimals, which CInt rounds to even, so
                                ' "2.5" becomes 2.
                                If Not String.IsNullOrEmpty(.VersionMajorNo) AndAlso IsNumeric(.VersionMajorNo) Then
                                    'メジャーバージョン .
                                    IntPub_SystemVersion_MajorNo = CInt(.VersionMajorNo)
                                    '読み込みが完了 .
                                    BlnLc_ReadResultOK = True
                                End If

                                If Not String.IsNullOrEmpty(.VersionMinorNo) AndAlso IsNumeric(.VersionMinorNo) Then
                                    'マイナーバージョン .
                                    IntPub_SystemVersion_MinorNo = CInt(.VersionMinorNo)
                                End If

                                If Not String.IsNullOrEmpty(.VersionRevisionNo) AndAlso IsNumeric(.VersionRevisionNo) Then
                                    'リビジョン番号 .
                                    IntPub_SystemVersion_RevisionNo = CInt(.VersionRevisionNo)
                                End If

                                If Not String.IsNullOrEmpty(.PGName) Then
                                    StrPub_PgName = .PGName
                                End If

                            End With

                        End If

                    End Using

                End If

            End Using

            ' The 1.0.0 fallback applies only when version information was requested; otherwise
            ' the fields keep their earlier values, which are 0 on the first call.
            If BlnVal_SystemVersionOn Then
                If Not BlnLc_ReadResultOK Then
                    '読み込みに失敗の場合の規定バージョン .
                    IntPub_SystemVersion_MajorNo = 1               'ﾒｼﾞｬｰﾊﾞｰｼﾞｮﾝ
                    IntPub_SystemVersion_MinorNo = 0               'ﾏｲﾅｰﾊﾞｰｼﾞｮﾝ
                    IntPub_SystemVersion_RevisionNo = 0            'ﾘﾋﾞｼﾞｮﾝ番号
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Sub SetStartResetFlag()

        Try

            ' While the private flag is False this routine changes nothing, and
            ' BlnPub_ResetStarting keeps its current value.
            If BlnMdl_StartResetStarting Then

                ' The Shift key must be held at the moment this runs to request a reset, and the
                ' user must then confirm it; answering No clears the flag again.
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then

                    BlnPub_ResetStarting = True

                    Dim IntLc_MsgReturn As System.Windows.Forms.DialogResult = NSDMsgBox("全ての設定を初期状態に戻して起動します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing)
                    If IntLc_MsgReturn = System.Windows.Forms.DialogResult.No Then
                        BlnPub_ResetStarting = False
                    End If

                Else

                    ' Without Shift held, any earlier reset request is cancelled.
                    BlnPub_ResetStarting = False

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Function SetSystemLProgramName(ByVal StrVal_SystemLProgramName As String) As Boolean
        ' The function returns True once both license names are assigned, and False only if an
        ' exception interrupts it.
        SetSystemLProgramName = False

        Try


            '2017/01/25 V1.0.0.7 System-L追加 Start
            'SYSTEM-L社プログラム名
            StrPub_LicenseFileName = StrVal_SystemLProgramName
            'SYSTEM-L社プログラム名(ライセンスファイル確認用)
            StrPub_LicenseCheckFileName = StrVal_SystemLProgramName
            '2017/01/25 V1.0.0.7 System-L追加 End

            SetSystemLProgramName = True

        Catch ex As Exception

        End Try
    End Function

    Public Function SetMsgAppTitleName(ByVal StrVal_ProgramName As String) As Boolean
        ' Returns False only when the assignment throws; the title name itself is stored without
        ' any checks.
        SetMsgAppTitleName = False

        Try

            StrPub_MsgAppTitleName = StrVal_ProgramName

            SetMsgAppTitleName = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The names are stored before Version.xml is read, so a non-empty SystemName in that file
    ''' replaces StrPara_SystemName, while an empty or missing one keeps it.
    ''' </summary>
    Public Sub System_Initialize(ByVal StrPara_SystemName As String, ByVal StrPara_SystemOldName As String, ByVal BlnVal_SystemVersionIni As Boolean)

        Try


            'システム名称を設定 .
            StrPub_SystemName = StrPara_SystemName

            'システム旧名称を設定 .
            StrPub_SystemOldName = StrPara_SystemOldName

            '2017/11/17 Add Start
            GetNSDSystemVersion(BlnVal_SystemVersionIni)

        Catch ex As Exception

        End Try

    End Sub
End Module
