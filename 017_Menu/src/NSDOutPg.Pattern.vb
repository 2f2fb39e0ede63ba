Option Strict Off
Option Explicit On

''' <summary>
''' 出力パターンによるデータ出力(009 単価登録の Dialog_PatternSelect が使う)
''' FileInfo と DataStyleNo の台帳について、パターンの項目を読み、１件ずつ貼り付け用の表に並べる。
''' </summary>
Partial Public Class NSDOutPg
    Implements IDisposable

    ''' <summary>
    ''' Set through FileInfo; GetOutPatternInfo returns False while this is Nothing and uses its
    ''' FileNo to find the pattern's item file.
    ''' </summary>
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    ''' <summary>
    ''' Together with the file number, decides which item file GetOutPatternInfo reads; stays 0
    ''' unless set through DataStyleNo.
    ''' </summary>
    Private IntCls_DataStyleNo As Integer = 0

    ''' <summary>出力する台帳のファイル情報</summary>
    Public Property FileInfo() As NSDDataFile.NSD_DataFileInfo
        Get
            Return Cls_FileInfo
        End Get
        Set(ByVal value As NSDDataFile.NSD_DataFileInfo)
            Cls_FileInfo = value
        End Set
    End Property

    ''' <summary>出力する台帳のデータスタイル№</summary>
    Public Property DataStyleNo() As Integer
        Get
            Return IntCls_DataStyleNo
        End Get
        Set(ByVal value As Integer)
            IntCls_DataStyleNo = value
        End Set
    End Property

    ''' <summary>
    ''' パターン一覧の１件から、そのパターンの出力項目を読み込む
    ''' </summary>
    ''' <param name="ClsVal_Pattern">パターン一覧の項目(PattenFileName が項目ファイル)</param>
    ''' <param name="ClsRef_Item">出力項目(出力する列の順)</param>
    Public Function GetOutPatternInfo(ByVal ClsVal_Pattern As NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem,
                                      ByRef ClsRef_Item As NSDSystemTable.NSDOut_ItemName()) As Boolean
        ' Returns False on a Nothing pattern or file info, a failed read, a Nothing result or any
        ' exception, which is swallowed; ClsRef_Item is then left unchanged.
        GetOutPatternInfo = False
        Try
            If ClsVal_Pattern Is Nothing OrElse Cls_FileInfo Is Nothing Then Exit Try
            ' Builds the item file path from the ledger's file number, the data style number and
            ' the pattern's own file name.
            Dim StrLoc_FileName As String = ClsPub_Table.GetPattenFileName(CInt(Cls_FileInfo.FileNo), IntCls_DataStyleNo, ClsVal_Pattern.PattenFileName, True)
            Dim ObjLoc_Info As Object = Nothing
            If ClsPub_Table.Read_OutInfo(StrLoc_FileName, ObjLoc_Info) = True AndAlso ObjLoc_Info IsNot Nothing Then
                ' Read_OutInfo hands back an Object, so this cast throws if the content is not an
                ' item array, and the Catch turns that into False.
                ClsRef_Item = CType(ObjLoc_Info, NSDSystemTable.NSDOut_ItemName())
                GetOutPatternInfo = True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' データ１件を、出力項目の列の順に貼り付け用の表の IntRef_OutIndex 行へ並べる
    ''' (固定項目 Run_Fix の列は呼び出し元が埋める)
    ''' </summary>
    ''' <param name="IntVal_OutStyle">出力先</param>
    ''' <param name="ObjVal_Data">台帳のデータ１件</param>
    ''' <param name="IntRef_OutRowCount">出力した行数(呼び出し元が数える)</param>
    ''' <param name="ClsVal_Item">出力項目</param>
    ''' <param name="IntRef_OutIndex">表の行</param>
    ''' <param name="ObjRef_PasteInfo">貼り付け用の表(行, 列)</param>
    Public Function SetOutOneData(ByVal IntVal_OutStyle As ClsSystemMain.NSD_PG_OutStyle,
                                  ByVal ObjVal_Data As Object,
                                  ByRef IntRef_OutRowCount As Integer,
                                  ByVal ClsVal_Item As NSDSystemTable.NSDOut_ItemName(),
                                  ByRef IntRef_OutIndex As Integer,
                                  ByRef ObjRef_PasteInfo As Object(,)) As Boolean
        ' ObjRef_PasteInfo needs at least IntRef_OutIndex+1 rows and ClsVal_Item.Length columns;
        ' an out-of-range index is caught and returns False, possibly after part of the row was
        ' written.
        SetOutOneData = False
        Try
            If ObjVal_Data Is Nothing OrElse ClsVal_Item Is Nothing Then Exit Try
            Dim TypLoc_Data As System.Type = ObjVal_Data.GetType
            For IntLoc_Col As Integer = 0 To ClsVal_Item.Length - 1
                With ClsVal_Item(IntLoc_Col)
                    ' Fixed columns are skipped before the clearing step, so values the caller
                    ' already placed there survive.
                    If .RunNo = NSDSystemTable.NSD_OutItemRunStyle.Run_Fix Then Continue For
                    ' Cleared first so a column with no inside name, no matching field or a
                    ' Nothing value ends up empty instead of keeping an older value.
                    ObjRef_PasteInfo(IntRef_OutIndex, IntLoc_Col) = Nothing
                    If String.IsNullOrEmpty(.InsideName) Then Continue For
                    ' GetField with no binding flags finds only public fields by exact name;
                    ' properties are not matched, so such columns stay empty.
                    Dim FldLoc_Field As System.Reflection.FieldInfo = TypLoc_Data.GetField(.InsideName)
                    If FldLoc_Field Is Nothing Then Continue For
                    Dim ObjLoc_Value As Object = FldLoc_Field.GetValue(ObjVal_Data)
                    If ObjLoc_Value Is Nothing Then Continue For
                    Dim StrLoc_Value As String = ObjLoc_Value.ToString
                    If .CutCrlf_ExcelDisp = True Then
                        ' CRLF is replaced before CR and LF so a Windows line break becomes one
                        ' space, not two; for example "A", CRLF, "B" gives "A B".
                        StrLoc_Value = StrLoc_Value.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                    End If
                    ObjRef_PasteInfo(IntRef_OutIndex, IntLoc_Col) = StrLoc_Value
                End With
            Next
            ' Neither IntRef_OutIndex nor IntRef_OutRowCount is changed here; the caller must
            ' advance them.
            SetOutOneData = True
        Catch ex As Exception
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only drops the file info reference; DataStyleNo keeps its value.
        Cls_FileInfo = Nothing
    End Sub

End Class
