Option Strict Off
Option Explicit On

Imports System.IO

' 複数クライアント確認(データフォルダを使うクライアントの数の確認)。
' IsSetOkMainDataFolder (Mdl_SystemMain) と KanriIn の起動処理が使うものだけ。
Partial Public Class NSDPGName

    ''' <summary>
    ''' データフォルダのクライアント確認ファイル(Kanri_C.NSD)に、このデータフォルダを使う
    ''' クライアント(コンピュータ名)を一行に一つ記録し、ライセンスのクライアント数までしか
    ''' 使えないようにする。
    ''' </summary>
    Public Class NSD_ANY_CLIENT
        Implements IDisposable

        ''' <summary>クライアント確認の結果</summary>
        Public Enum NSD_OK_CLIENT_STYLE As Integer
            STYLE_NoCheck = 0           '未確認
            STYLE_NotUseClient = 1      'クライアント数を超えているので使えない
            STYLE_OkClient = 2          '使えるクライアント
        End Enum

        ''' <summary>クライアント確認ファイル名(フルパス)</summary>
        Public ClientFile As String = Nothing

        ''' <summary>使えるクライアントの数(ライセンスの優先順位２)</summary>
        Public UsedClientCount As Integer = 1

        ''' <summary>このクライアントの名前</summary>
        Private ReadOnly Property ClientName() As String
            Get
                ' The name is compared with the recorded lines by exact, case-sensitive match, so
                ' the same computer recorded in a different letter case counts as a new client.
                Return Environment.MachineName
            End Get
        End Property

        ''' <summary>
        ''' クライアント確認ファイルに記録されているクライアント名の一覧
        ''' (ファイルが無い時は空の一覧)
        ''' </summary>
        Private Function GetClientList() As List(Of String)
            Dim ClsLoc_List As New List(Of String)
            ' ReadAllLines reads the whole file before the loop, so a read error is caught with
            ' nothing added and the list comes back empty.
            Try
                If (String.IsNullOrEmpty(ClientFile) = False) AndAlso File.Exists(ClientFile) Then
                    For Each StrLoc_Line As String In File.ReadAllLines(ClientFile, System.Text.Encoding.UTF8)
                        StrLoc_Line = StrLoc_Line.Trim()
                        ' Lines are trimmed, and blank or repeated lines are skipped, so "PC1", "
                        ' PC1 " and an empty line together count as one client.
                        If (StrLoc_Line.Length > 0) AndAlso (ClsLoc_List.Contains(StrLoc_Line) = False) Then
                            ClsLoc_List.Add(StrLoc_Line)
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            Return ClsLoc_List
        End Function

        ''' <summary>
        ''' このクライアントが使えるかを確認する。
        ''' 記録済みのクライアントなら使える。未記録で記録数がクライアント数に満たなければ
        ''' 記録して使える。クライアント数に達していれば使えない(False)。
        ''' </summary>
        Public Function IsOkClient() As Boolean
            ' False stays the result when there is no file name, when the list is full, and on any
            ' exception, including a failed write.
            IsOkClient = False
            Try
                If String.IsNullOrEmpty(ClientFile) Then
                    Exit Function
                End If

                Dim ClsLoc_List As List(Of String) = GetClientList()
                ' A client that is already recorded is accepted without rewriting the file.
                If ClsLoc_List.Contains(ClientName) Then
                    IsOkClient = True
                    Exit Function
                End If

                ' For example, with UsedClientCount = 2 and A and B recorded, client C is refused;
                ' with only A recorded, C is added. A count of zero or less refuses every
                ' unrecorded client.
                If (ClsLoc_List.Count >= UsedClientCount) Then
                    Exit Function
                End If

                ClsLoc_List.Add(ClientName)
                ' The file is rewritten from the cleaned list, so blank and duplicate lines
                ' disappear from it.
                File.WriteAllLines(ClientFile, ClsLoc_List.ToArray(), System.Text.Encoding.UTF8)
                IsOkClient = True
            Catch ex As Exception
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' After this, IsOkClient returns False at once, because the file name is empty.
            ClientFile = Nothing
        End Sub

    End Class

End Class
