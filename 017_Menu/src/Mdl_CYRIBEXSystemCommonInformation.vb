' Holds process-wide settings as public module fields: system and program names, the message box
' title, the three version numbers, license file names and start-up flags. System_Initialize
' stores the caller's system name and then calls GetCYRIBEXSystemVersion. That method reads
' Version.xml from the folder returned by GetMyPath and overwrites each field only with a usable
' value from the file. SetStartResetFlag turns the Shift key state and a confirmation dialog into
' BlnPub_ResetStarting. Every method swallows its own exceptions, so a failure leaves fields as
' they were or only partly updated.
Option Explicit On
Imports SyneLin

Module Mdl_CYRIBEXSystemCommonInformation
    Public StrPub_SystemName As String = Nothing
    Public StrPub_PgName As String = Nothing
    Public StrPub_MsgAppTitleName As String = Nothing
    ''' <summary>
    ''' Holds the flag passed to the most recent GetCYRIBEXSystemVersion call, whether or not
    ''' Version.xml was read.
    ''' </summary>
    Public BlnPub_SystemVersion As Boolean

    ' ===========================================================================
    '   機能：システムバージョン(メジャー番号)
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Public IntPub_SystemVersion_MajorNo As Integer

    ' ===========================================================================
    '   機能：システムバージョン(マイナー番号)
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Public IntPub_SystemVersion_MinorNo As Integer

    ' ===========================================================================
    '   機能：システムバージョン(リビジョン番号)
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Public IntPub_SystemVersion_RevisionNo As Integer

    ''' <summary>データの拡張子 </summary>
    Public Const CstPubStr_DataFileExName As String = "CYRIBEX"
    ''' <summary>プリンタ設定の拡張子 </summary>
    Public Const CstPubStr_PrinterSettingFileExName As String = "PST"
    ''' <summary>レイアウト設定の拡張子 </summary>
    Public Const CstPubStr_LayOutSettingFileExName As String = "LST"

    ''' <summary>バーコード設定の拡張子 </summary>
    Public Const CstPubStr_BarcodeSettingFileExName As String = "BISF"
    ''' <summary>送り状用設定の拡張子 </summary>
    Public Const CstPubStr_SeikyuLayOutSettingFileExName As String = "SLST"

    ''' <summary>圧縮した場合の拡張子 </summary>
    Public Const CstPubStr_GZipFileExName As String = "gz"

    ''' <summary>
    ''' SetStartResetFlag looks at the Shift key only while this is True; otherwise it leaves
    ''' BlnPub_ResetStarting untouched.
    ''' </summary>
    Private BlnMdl_StartResetStarting As Boolean = False
    ''' <summary>
    ''' True only when Shift was held and the confirmation dialog did not return No.
    ''' </summary>
    Public BlnPub_ResetStarting As Boolean = False


    Public StrPub_CYRIBEX_WebAddress As String = "http://www.vendor.example/"

    ''' <summary>
    ''' Both license name fields are set together by SetSystemLProgramName, always to the same
    ''' value.
    ''' </summary>
    Public StrPub_LicenseFileName As String = Nothing
    Public StrPub_LicenseCheckFileName As String = Nothing


    Public BlnPub_Command_Run As Boolean = False
    Public IntPub_Command_Run_WindowState As FormWindowState = FormWindowState.Normal


    ' ===========================================================================
    '   機能：バージョン情報ファイルを取得する
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Public Sub GetCYRIBEXSystemVersion(BlnVal_SystemVersionOn As Boolean)
        ' An exception anywhere, including in the XML read, is discarded, and the 1.0.0 default
        ' below is then skipped as well.
        Try

            BlnPub_SystemVersion = BlnVal_SystemVersionOn

            ' Only a valid major number sets this, so a file with minor and revision but no major
            ' still counts as having no version.
            Dim BlnWk_VerSetting = False

            Using CYRIBEXWk_File As New CYRIBEXFile
                ' The file must sit beside the path from GetMyPath; when it is absent every field
                ' keeps its earlier value.
                Dim StrWk_FileName = CYRIBEXWk_File.GetMyPath & System.IO.Path.DirectorySeparatorChar & "Version.xml"
                If CYRIBEXWk_File.IsFile(StrWk_FileName) Then
                    Using CYRIBEXWk_XmlFile As New CYRIBEXFile.CYRIBEXXmlFile
                        Dim CYRIBEXWk_Table As CYRIBEXSystemCommon = Nothing
                        If CYRIBEXWk_XmlFile.ReadXmlFile(StrWk_FileName, GetType(CYRIBEXSystemCommon), CYRIBEXWk_Table) Then
                            ' Empty values are ignored, so the name stored by System_Initialize
                            ' survives a Version.xml without SystemName.
                            If Not String.IsNullOrEmpty(CYRIBEXWk_Table.SystemName) Then
                                StrPub_SystemName = CYRIBEXWk_Table.SystemName
                            End If
                            ' IsNumeric guards the implicit string-to-Integer conversion: "2"
                            ' stores 2, while "" or "abc" keeps the previous number.
                            If Not String.IsNullOrEmpty(CYRIBEXWk_Table.VersionMajorNo) AndAlso IsNumeric(CYRIBEXWk_Table.VersionMajorNo) Then
                                IntPub_SystemVersion_MajorNo = CYRIBEXWk_Table.VersionMajorNo
                                BlnWk_VerSetting = True
                            End If
                            If Not String.IsNullOrEmpty(CYRIBEXWk_Table.VersionMinorNo) AndAlso IsNumeric(CYRIBEXWk_Table.VersionMinorNo) Then
                                IntPub_SystemVersion_MinorNo = CYRIBEXWk_Table.VersionMinorNo
                            End If
                            If Not String.IsNullOrEmpty(CYRIBEXWk_Table.VersionRevisionNo) AndAlso IsNumeric(CYRIBEXWk_Table.VersionRevisionNo) Then
                                IntPub_SystemVersion_RevisionNo = CYRIBEXWk_Table.VersionRevisionNo
                            End If
                            If Not String.IsNullOrEmpty(CYRIBEXWk_Table.PGName) Then
                                StrPub_PgName = CYRIBEXWk_Table.PGName
                            End If

                        End If
                    End Using
                End If
            End Using

            ' With the flag True and no valid major number, all three parts become 1.0.0 and
            ' override any minor or revision that was read. With the flag False, the fields keep
            ' whatever was read, or their default of 0.
            If BlnVal_SystemVersionOn Then
                If BlnWk_VerSetting = False Then
                    IntPub_SystemVersion_MajorNo = 1
                    IntPub_SystemVersion_MinorNo = 0
                    IntPub_SystemVersion_RevisionNo = 0
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' [SHIFT]キーの状態により、初期状態で起動するかどうかを設定
    ''' </summary>
    Public Sub SetStartResetFlag()
        ' The Shift state is read when this is called, not remembered from an earlier moment.
        Try
            If BlnMdl_StartResetStarting Then
                '初期化起動ON
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then    'シフトキーが押されている場合
                    ' The flag is raised before the dialog and cleared only on an explicit No, so
                    ' any other result keeps a reset start. If CYRIBEXMsgBox fails it returns
                    ' DialogResult.None, which is not No.
                    BlnPub_ResetStarting = True
                    'データリセット起動確認
                    If CYRIBEXMsgBox("全ての設定を初期状態に戻して起動します。" & vbCrLf & "よろしいですか？",
                               MessageBoxButtons.YesNo,
                               Nothing,
                               MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) _
                       = System.Windows.Forms.DialogResult.No Then
                        '初期化起動「いいえ」が選択されれば、初期化起動OFF
                        BlnPub_ResetStarting = False
                    End If
                Else
                    ' Without Shift held, a True left by an earlier call is cleared.
                    BlnPub_ResetStarting = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' ===========================================================================
    '   機能：ライセンス認証上のプログラム名称
    '         (システムシリアルをライセンスキーに変換するためのプログラム名)
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Public Function SetSystemLProgramName(ByVal StrVal_SystemLProgramName As String) As Boolean
        ' Returns False only if an exception occurs; the same name goes into both license fields.
        SetSystemLProgramName = False
        Try
            StrPub_LicenseFileName = StrVal_SystemLProgramName
            StrPub_LicenseCheckFileName = StrVal_SystemLProgramName
            SetSystemLProgramName = True
        Catch ex As Exception
        End Try
    End Function

    ' ===========================================================================
    '   機能：メッセージボックスタイトル名称設定
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Public Function SetMsgAppTitleName(ByVal StrVal_ProgramName As String) As Boolean
        ' GetMyAppTitle prefers this value over the assembly title when IsNullOrEmpty_Trim does
        ' not reject it.
        SetMsgAppTitleName = False
        Try
            StrPub_MsgAppTitleName = StrVal_ProgramName
            SetMsgAppTitleName = True
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>システム名称の初期値</summary>
    Public Sub System_Initialize(StrPara_SystemName As String, BlnVal_SystemVersionIni As Boolean)
        ' Exceptions from either step are discarded, so the caller cannot tell whether the version
        ' read ran.
        Try
            ' Set first so that a SystemName in Version.xml can override it. The version read
            ' gets the caller's flag, so with True a file without a major number yields 1.0.0.
            StrPub_SystemName = StrPara_SystemName
            'バージョン取得
            GetCYRIBEXSystemVersion(BlnVal_SystemVersionIni)
        Catch ex As Exception
        End Try
    End Sub


End Module
