Option Explicit On

Imports System.IO

''' <summary>
''' 登録(レジストリキー)のチェック。
''' 登録していなければ SFrm_RegKeyInput を出す。キャンセル(試用する)なら試用状態
''' (BlnPub_SampleProgram = False)のまま続け、各プログラムは試用の制限で動く。
''' キーの照合表はこのソースに無いので、どのキーも通らない(登録にはならない)。
''' </summary>
Module Mdl_ProgramRegKeyCheck

    ''' <summary>登録済みなら True(False なら試用状態)</summary>
    Public BlnPub_SampleProgram As Boolean = False

    ''' <summary>実行しているライセンスの情報</summary>
    Public ClsPub_PG_RUN_INFO As New NSDPGName.CYRIBEX_PG_INFO

    ''' <summary>登録チェック時に送る値</summary>
    Public IntPub_PgLoaderSetNoValue_01 As Integer = 0
    Public IntPub_PgLoaderSetNoValue_02 As Integer = 0
    Public IntPub_PgLoaderSetNoValue_03 As Integer = 0
    Public IntPub_PgLoaderSetNoValue_04 As Integer = 0
    ''' <summary>エラーを表す値</summary>
    Public IntPub_PgLoaderCheckValue_Minus1 As Integer = 0

    ''' <summary>コマンドライン(0番目は実行ファイル)</summary>
    Public StrPub_PgCommandLineValue() As String = Nothing
    ''' <summary>コマンドラインの数</summary>
    Public IntPub_PgCommandLineValueCount As Integer = 0

    ''' <summary>レジストリキーの再入力の最大回数(3～5)</summary>
    Public IntPub_RegKeyRetryMaxCount As Integer = 0
    ''' <summary>レジストリキーの再入力の回数</summary>
    Public IntPub_RegKeyRetryCount As Integer = 0

    ''' <summary>コンピュータ名</summary>
    Public StrPub_MyConputerName As String = Nothing

    ''' <summary>登録コード(画面に出す確認用の番号)の文字コード</summary>
    Public IntPub_RegKey() As Integer = Nothing
    ''' <summary>登録コードの文字数</summary>
    Public IntPub_RegKey2Len As Integer = 0

    ''' <summary>登録した日</summary>
    Public DatePub_OkProgramDate As Date = Nothing
    ''' <summary>レジストリキーを確認した日</summary>
    Public DatePub_RegkeyDate As Date = Nothing

    ''' <summary>
    ''' ライセンスファイルの組(データ .DAT と名前 .NAME)
    ''' </summary>
    Public Class CYRIBEX_R_LIST_INFO
        ''' <summary>
        ''' Fnc_RegInputShow fills both paths together: the .NAME file found in the folder, and the
        ''' .DAT path with the same base name.
        ''' </summary>
        Public StrCls_DAT_File As String = Nothing
        Public StrCls_NAME_File As String = Nothing
    End Class

    ''' <summary>
    ''' 登録をチェックし、登録していなければ登録画面を出す
    ''' </summary>
    ''' <param name="DatVal_Now">今の日時</param>
    ''' <param name="IntVal_SerialNo">プログラムのシリアル番号</param>
    ''' <param name="IntVal_SerialNoDummy">プログラムのシリアル番号(ダミー)</param>
    ''' <param name="BlnVal_AddLicense">True:アップグレード(ライセンス追加)の登録</param>
    ''' <param name="BlnVal_SelectLicense">True:実行フォルダのライセンスから選べるようにする(メニュー)</param>
    ''' <returns>True:登録済み　False:試用状態</returns>
    Public Function Fnc_RegInputShow(ByVal DatVal_Now As Date, ByVal IntVal_SerialNo As Integer, ByVal IntVal_SerialNoDummy As Integer,
                                     ByVal BlnVal_AddLicense As Boolean, ByVal BlnVal_SelectLicense As Boolean) As Boolean
        ' The result starts as False, so the swallowed exception at the end hands the caller the
        ' trial state.
        Fnc_RegInputShow = False
        Try
            StrPub_MyConputerName = System.Windows.Forms.SystemInformation.ComputerName

            ' 登録済みで、アップグレードでもなければ画面は出さない
            If BlnPub_SampleProgram = True AndAlso BlnVal_AddLicense = False Then
                ' When already registered and no upgrade is asked for, the result is True and no
                ' dialog is shown. Exit Try skips the final assignment from BlnPub_SampleProgram.
                Fnc_RegInputShow = True
                Exit Try
            End If

            ' 実行フォルダにあるライセンスファイルの組
            Dim ClsWk_RList As ArrayList = Nothing
            ' The list stays Nothing unless selection is asked for. With selection on but no
            ' complete pairs, the dialog gets an empty ArrayList instead.
            If BlnVal_SelectLicense Then
                ClsWk_RList = New ArrayList
                Using Cls_File As New CYRIBEXFile
                    Dim StrWk_Folder As String = Cls_File.GetMyPath()
                    If Cls_File.IsFolder(StrWk_Folder) Then
                        ' Pairs are found from the .NAME side. A .NAME without its .DAT partner is
                        ' skipped, and a lone .DAT is never seen. For example, A.NAME with A.DAT
                        ' gives one entry, and B.NAME alone gives none.
                        For Each StrWk_Name As String In Directory.GetFiles(StrWk_Folder, "*.NAME")
                            Dim StrWk_Dat As String = Path.ChangeExtension(StrWk_Name, ".DAT")
                            If Cls_File.IsFile(StrWk_Dat) Then
                                Dim ClsWk_Info As New CYRIBEX_R_LIST_INFO
                                ClsWk_Info.StrCls_DAT_File = StrWk_Dat
                                ClsWk_Info.StrCls_NAME_File = StrWk_Name
                                ClsWk_RList.Add(ClsWk_Info)
                            End If
                        Next
                    End If
                End Using
            End If

            ' The dialog is modal and its DialogResult is ignored. The return value is whatever
            ' BlnPub_SampleProgram holds after the dialog closes.
            Using Frm As New SFrm_RegKeyInput
                Frm.AddLicense = BlnVal_AddLicense
                Frm.RList = ClsWk_RList
                ' The title is set only when a system name exists. Otherwise the form keeps its
                ' own MyTitle.
                If Not String.IsNullOrEmpty(StrPub_SystemName) Then
                    Frm.MyTitle = StrPub_SystemName
                End If
                Frm.ShowDialog()
            End Using

            Fnc_RegInputShow = BlnPub_SampleProgram
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' 入力されたレジストリキーを照合する
    ''' </summary>
    ''' <returns>通れば DatVal_Now と同じ日時、通らなければ Date.MinValue</returns>
    Public Function Fnc_InputRegKeyCheck(ByVal IntVal_SerialNo As Integer, ByVal StrVal_RegKey1 As String,
                                         ByRef StrRef_RegKey2 As String, ByRef StrRef_Name As String,
                                         ByVal DatVal_Now As Date, ByVal BlnVal_Write As Boolean,
                                         ByVal ClsVal_RList As ArrayList) As Date
        ' Date.MinValue is the failure result, and it is what the caller gets on an early exit or
        ' an exception. The ByRef outputs are not written here.
        Fnc_InputRegKeyCheck = Date.MinValue
        Try
            If String.IsNullOrEmpty(StrVal_RegKey1) Then
                Exit Try
            End If
            ' キーの照合表がこのソースに無いので、どのキーも通さない
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>登録コードを出す画像を消す</summary>
    Public Sub Init(ByVal PicVal_Box As System.Windows.Forms.PictureBox)
        ' The image is disposed before the reference is cleared. This releases its resources, and
        ' clearing the reference stops the box from painting a disposed image. The code array and
        ' its length are reset together so they stay consistent.
        Try
            If PicVal_Box.Image IsNot Nothing Then
                PicVal_Box.Image.Dispose()
                PicVal_Box.Image = Nothing
            End If
            IntPub_RegKey = Nothing
            IntPub_RegKey2Len = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 登録コードを作って画像に出す。
    ''' キーが通らないとここには来ない。コードの作り方はこのソースに無いので作らない。
    ''' </summary>
    Public Sub Fnc_SetRegNo2(ByVal PicVal_Box As System.Windows.Forms.PictureBox)
        ' Only the stored code and its length are cleared. The picture box is not touched, so any
        ' earlier image stays until Init is called.
        Try
            IntPub_RegKey = Nothing
            IntPub_RegKey2Len = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' データ・INIを置くフォルダの名前(会社名・プログラム名)とライセンスファイル名を返す
    ''' </summary>
    Public Sub Fnc_GetAppAndProgramFloderName(ByRef StrRef_AppName As String, ByRef StrRef_ProgramName As String, ByRef StrRef_IniName As String)
        ' Each ByRef output is written only when its source exists. If the assembly has no company
        ' or product attribute, the caller's preset value survives. An exception leaves the
        ' remaining outputs as the caller passed them.
        Try
            ' GetExecutingAssembly returns the assembly that holds this module, so the folder
            ' names come from this program's own company and product attributes.
            Dim ClsWk_Asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            Dim ClsWk_Company As System.Reflection.AssemblyCompanyAttribute =
                CType(System.Attribute.GetCustomAttribute(ClsWk_Asm, GetType(System.Reflection.AssemblyCompanyAttribute)), System.Reflection.AssemblyCompanyAttribute)
            Dim ClsWk_Product As System.Reflection.AssemblyProductAttribute =
                CType(System.Attribute.GetCustomAttribute(ClsWk_Asm, GetType(System.Reflection.AssemblyProductAttribute)), System.Reflection.AssemblyProductAttribute)
            If ClsWk_Company IsNot Nothing Then
                StrRef_AppName = ClsWk_Company.Company
            End If
            If ClsWk_Product IsNot Nothing Then
                StrRef_ProgramName = ClsWk_Product.Product
            End If
            ' The license file name comes from StrPub_LicenseFileName rather than from the
            ' assembly.
            StrRef_IniName = StrPub_LicenseFileName
        Catch ex As Exception
        End Try
    End Sub

End Module
