Option Explicit On

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' 情報ファイル(クラスを XML にしたファイル)を読む。SFrm_RegKeyInput が使うものだけ。
''' 暗号化されたファイル(Cryptography = True)の形式と、ライセンスファイルの変換表は
''' このソースには無いので、読めない(False / Nothing を返す)。
''' </summary>
Public Class CYRIBEXInfoFile
    Implements IDisposable

    ''' <summary>暗号化されたファイルか</summary>
    Private BlnCls_Cryptography As Boolean = False

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub

    ''' <summary>暗号化されたファイルとして読むか</summary>
    Public Property Cryptography() As Boolean
        Get
            Return BlnCls_Cryptography
        End Get
        Set(ByVal value As Boolean)
            BlnCls_Cryptography = value
        End Set
    End Property

    ''' <summary>
    ''' 情報ファイルを読む
    ''' </summary>
    ''' <param name="StrVal_FileName">ファイル名</param>
    ''' <param name="ObjRef_Info">読んだクラス</param>
    ''' <param name="TypVal_Type">クラスの型</param>
    ''' <param name="ObjVal_Option">未使用(呼び出し側は Nothing)</param>
    ''' <returns>True:読めた</returns>
    Public Function ReadInfoFile(ByVal StrVal_FileName As String, ByRef ObjRef_Info As Object,
                                 ByVal TypVal_Type As System.Type, ByVal ObjVal_Option As Object) As Boolean
        ' False stays the result on every early exit and on any exception swallowed below, so
        ' callers only ever see True or False.
        ReadInfoFile = False
        Try
            ' With Cryptography set, nothing is read and ObjRef_Info is left exactly as it was
            ' passed in.
            If BlnCls_Cryptography Then
                ' 暗号の形式がこのソースに無いので読まない
                Exit Try
            End If
            ' A missing file returns False without opening anything and without touching
            ' ObjRef_Info.
            If Not File.Exists(StrVal_FileName) Then
                Exit Try
            End If
            ' The serializer is built for the caller's type, so the file's root element must match
            ' that type's XML name or Deserialize throws.
            Dim Xml As New XmlSerializer(TypVal_Type)
            ' FileShare.ReadWrite lets the file open even while another process has it open for
            ' writing.
            Using fs As New FileStream(StrVal_FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                ' ObjRef_Info is assigned only after a complete deserialize, so a malformed file
                ' leaves the caller's object unchanged.
                ObjRef_Info = Xml.Deserialize(fs)
            End Using
            ReadInfoFile = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' ファイルのヘッダの数値を作る・読む
    ''' </summary>
    Public Class CDataHeaderMake
        ''' <summary>ビッグエンディアンの４バイトを UInt32 にする</summary>
        Public Sub SetBigEndianByteToUInt32DataBuff(ByVal BytVal_Buff() As Byte, ByRef UInt32Ref_Data As UInt32, ByVal IntVal_Offset As Integer)
            Try
                ' The first byte is the most significant, so bytes 12 34 56 78 at the offset give
                ' &H12345678. If offset+3 is past the buffer end, the exception is swallowed and
                ' UInt32Ref_Data keeps its old value.
                UInt32Ref_Data = (CUInt(BytVal_Buff(IntVal_Offset)) << 24) Or
                                 (CUInt(BytVal_Buff(IntVal_Offset + 1)) << 16) Or
                                 (CUInt(BytVal_Buff(IntVal_Offset + 2)) << 8) Or
                                 CUInt(BytVal_Buff(IntVal_Offset + 3))
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' ライセンスファイルの変換表
    ''' </summary>
    Public Class CYRIBEX_ChangeCodeTable
        ''' <summary>
        ''' コード番号の変換表(256バイト)を返す。表はこのソースに無いので Nothing。
        ''' </summary>
        Public Function GetCode(ByVal UInt32Val_CodeNo As UInt32) As Byte()
            ' Every code number gets Nothing, so callers must check for Nothing before using the
            ' table.
            GetCode = Nothing
        End Function
    End Class

End Class
