Option Explicit On

Imports Microsoft.VisualBasic.FileIO

'------------------------------------------------------------------------------
'   区切り文字形式(CSV 等)のファイルを１行ずつ読む
'   (ダブルクォートで囲んだ項目は区切り文字・改行を含められる)
'------------------------------------------------------------------------------
Public Class NSDCsv
    Implements IDisposable

    ''' <summary>
    ''' Holds the open file from DataRead_Init until DataRead_Close or Dispose; Nothing means no
    ''' file is open, and DataRead_OnwLine then returns False.
    ''' </summary>
    Private Cls_Parser As TextFieldParser = Nothing

    ''' <summary>ファイルの文字コード(未設定は Shift_JIS)</summary>
    Public Encode As System.Text.Encoding = Nothing

    ''' <summary>読込の開始</summary>
    ''' <param name="StrVal_FileName">ファイル名</param>
    ''' <param name="StrVal_Delimiters">区切り文字</param>
    ''' <returns>開けた場合 True</returns>
    Public Function DataRead_Init(ByVal StrVal_FileName As String, ByVal StrVal_Delimiters As String) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            ' Closes any file left open by an earlier call, so calling DataRead_Init again moves
            ' on to the new file.
            DataRead_Close()
            Dim ClsLocal_Encode As System.Text.Encoding = Encode
            ' Encode is read only when a file is opened, so it must be set before DataRead_Init to
            ' take effect.
            If ClsLocal_Encode Is Nothing Then ClsLocal_Encode = System.Text.Encoding.GetEncoding("Shift_JIS")
            Cls_Parser = New TextFieldParser(StrVal_FileName, ClsLocal_Encode)
            Cls_Parser.TextFieldType = FieldType.Delimited
            ' The whole string is passed as one delimiter, so ",;" splits only where both
            ' characters appear together.
            If String.IsNullOrEmpty(StrVal_Delimiters) Then StrVal_Delimiters = ","
            Cls_Parser.SetDelimiters(StrVal_Delimiters)
            Cls_Parser.HasFieldsEnclosedInQuotes = True
            ' Spaces around field values are kept exactly as they are in the file.
            Cls_Parser.TrimWhiteSpace = False
            BlnRtn = True
        Catch ex As Exception
            ' After a failed open, Cls_Parser is Nothing, so reads return False.
            DataRead_Close()
        End Try
        Return BlnRtn
    End Function

    ''' <summary>１行読む</summary>
    ''' <param name="StrRef_Data">行の項目(読めない場合は Nothing)</param>
    ''' <returns>読めた場合 True、ファイルの終わり・読込エラーは False</returns>
    Public Function DataRead_OnwLine(ByRef StrRef_Data() As String) As Boolean
        StrRef_Data = Nothing
        Try
            If Cls_Parser Is Nothing OrElse Cls_Parser.EndOfData Then Return False
            ' A line whose quoting cannot be parsed throws here and ends up as False with Nothing,
            ' the same result as the end of the file.
            StrRef_Data = Cls_Parser.ReadFields()
            Return StrRef_Data IsNot Nothing
        Catch ex As Exception
            StrRef_Data = Nothing
        End Try
        Return False
    End Function

    Private Sub DataRead_Close()
        If Cls_Parser IsNot Nothing Then
            Cls_Parser.Close()
            Cls_Parser = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Calling Dispose more than once is harmless, because DataRead_Close does nothing once
    ''' Cls_Parser is Nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DataRead_Close()
    End Sub

End Class
