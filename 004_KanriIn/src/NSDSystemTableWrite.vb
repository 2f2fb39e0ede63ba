' Holds the data this partial class works with: table write input, indexed by table and style, and
' document move information, held per style and as lists per large document kind and style. It
' also exposes that data through indexed properties that check bounds and return Nothing rather
' than failing. Every getter returns Nothing while its backing array is still Nothing. Dispose
' takes the nested structures apart from the innermost elements outward.
Imports SyneLin.NSDConstValue
Imports SyneLin.NSD_ErrorCode
Imports SyneLin.NSD_ErrorKind
Imports SyneLin.NSD_ErrorShori

Partial Public Class NSDSystemTableWrite
    Implements IDisposable
#Region "CONST"
    Public Const StrCstPub_LinkFieldNo_CrLf As String = "[CrLf]"
    Public Const StrCstPub_LinkFieldNo_CrLf_NoNothing As String = "[NoNothing CrLf]"
#End Region

#Region "定数宣言"

#End Region

#Region "メンバー変数"
    '-----------------
    '書込入力情報
    '-----------------
    Private Cls_TableInputInfo() As NSDTableItemListInputInfoList = Nothing

    '伝票の移動表管理
    '----------------------
    Private Cls_DenpyouMoveInfo() As NSDControlMove.NSD_CM_MoveInfo_List = Nothing

    '売上伝票の明細で、リストによる移動対応
    '----------------------
    Private Cls_DenpyouMeisaiMoveInfoList(,) As ArrayList = Nothing

    '現在使需用しているヘッダー数
    Private IntCls_UsedHeaderCount As Integer = 0

    '現在リスト使用している伝票ヘッダーの種類
    Private IntCls_OneHeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = _
        NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

#End Region

    ''' <summary>
    ''' The constructor sets no state, so each field keeps its declared default: the arrays start as
    ''' Nothing, the header count as 0 and the header kind as D_Unknown.
    ''' </summary>
    Sub New()
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Exceptions are caught and dropped, so Dispose never throws, but a failure partway through
    ''' stops the rest of the clearing without any notice.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Each level is checked for Nothing before its children are visited, so partly filled
            ' tables, lists or item arrays are cleared without an exception.
            If Cls_TableInputInfo IsNot Nothing Then
                For L_Table As Integer = 0 To Cls_TableInputInfo.Length - 1
                    If Cls_TableInputInfo(L_Table) IsNot Nothing Then
                        If Cls_TableInputInfo(L_Table).List IsNot Nothing Then
                            For L_Style As Integer = 0 To Cls_TableInputInfo(L_Table).List.Length - 1
                                If Cls_TableInputInfo(L_Table).List(L_Style).Items IsNot Nothing Then
                                    For L_Item As Integer = 0 To Cls_TableInputInfo(L_Table).List(L_Style).Items.Length - 1
                                        Cls_TableInputInfo(L_Table).List(L_Style).Items(L_Item) = Nothing
                                    Next
                                    Cls_TableInputInfo(L_Table).List(L_Style).Items = Nothing
                                End If
                                Cls_TableInputInfo(L_Table).List(L_Style) = Nothing
                            Next
                            Cls_TableInputInfo(L_Table).List = Nothing
                        End If
                        Cls_TableInputInfo(L_Table) = Nothing
                    End If
                Next
                Cls_TableInputInfo = Nothing
            End If

            ' Each per-style move entry has its List detached first, and then the slot itself is
            ' cleared.
            If Cls_DenpyouMoveInfo IsNot Nothing Then
                For L_Style As Integer = 0 To Cls_DenpyouMoveInfo.Length - 1
                    If Cls_DenpyouMoveInfo(L_Style) IsNot Nothing Then
                        Cls_DenpyouMoveInfo(L_Style).List = Nothing
                        Cls_DenpyouMoveInfo(L_Style) = Nothing
                    End If
                Next
                Cls_DenpyouMoveInfo = Nothing
            End If

            ' The detail move lists are walked over both dimensions of the 2D array; each
            ' ArrayList element is treated as a move list whose List entries are cleared one by
            ' one.
            If Cls_DenpyouMeisaiMoveInfoList IsNot Nothing Then
                For L_kindNo As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList.GetLength(0) - 1
                    For L_StyleNo As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList.GetLength(1) - 1
                        If Cls_DenpyouMeisaiMoveInfoList(L_kindNo, L_StyleNo) IsNot Nothing Then
                            Dim ctrl_Move As NSDControlMove.NSD_CM_MoveInfo_List
                            For L_Sort As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList(L_kindNo, L_StyleNo).Count - 1
                                ctrl_Move = Cls_DenpyouMeisaiMoveInfoList(L_kindNo, L_StyleNo).Item(L_Sort)
                                For L_Field As Integer = 0 To ctrl_Move.List.Length - 1
                                    ctrl_Move.List(L_Field) = Nothing
                                Next
                                ctrl_Move.List = Nothing
                                ctrl_Move = Nothing
                            Next

                        End If
                    Next
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "書込情報プロパティー"
    '****************************************************************
    '*　機能：書込入力情報のプロパティー
    '*　      テーブルNo指定
    '****************************************************************
    '<<IntVal_TableNo:参照するテーブル番号
    '<<IntVal_StyleNo:参照するスタイルNo
    Default Public Property TableInputInfo(
                ByVal IntVal_TableNo As Integer, _
                ByVal IntVal_StyleNo As Integer _
            ) As NSDTableItemInputInfo
        Get
            ' A table number past the end returns Nothing. For example, with 3 tables, table
            ' number 3 fails the check because 2 < 3, while table number 2 reaches the list
            ' lookup.
            If Cls_TableInputInfo Is Nothing OrElse _
                    Cls_TableInputInfo.Length - 1 < IntVal_TableNo Then

                Return Nothing

            Else

                ' -1 is taken as meaning no table and gives Nothing instead of an index error.
                If IntVal_TableNo = -1 Then
                    Return Nothing
                Else
                    Return Cls_TableInputInfo(IntVal_TableNo).List(IntVal_StyleNo)
                End If

            End If
        End Get
        Set(ByVal value As NSDTableItemInputInfo)
            ' The same bounds and -1 checks as the getter apply here, and a write that fails them
            ' is dropped silently.
            If Cls_TableInputInfo IsNot Nothing AndAlso _
                Cls_TableInputInfo.Length - 1 >= IntVal_TableNo AndAlso IntVal_TableNo <> -1 Then
                Cls_TableInputInfo(IntVal_TableNo).List(IntVal_StyleNo) = value
            End If
        End Set
    End Property

    Public Property TableCtrlIndex(ByVal IntVal_TableNo As Integer, _
                ByVal IntVal_StyleNo As Integer) As NSDTableItemIndexInfo

        Get
            ' This uses the same bounds rules as TableInputInfo, but reads the control index entry
            ' for the style rather than the input entry.
            If Cls_TableInputInfo Is Nothing OrElse _
                    Cls_TableInputInfo.Length - 1 < IntVal_TableNo Then

                Return Nothing

            Else

                If IntVal_TableNo = -1 Then
                    Return Nothing
                Else
                    Return Cls_TableInputInfo(IntVal_TableNo).CtrlIndexNo(IntVal_StyleNo)
                End If

            End If
        End Get
        Set(ByVal value As NSDTableItemIndexInfo)
            If Cls_TableInputInfo IsNot Nothing AndAlso _
                Cls_TableInputInfo.Length - 1 >= IntVal_TableNo AndAlso IntVal_TableNo <> -1 Then
                Cls_TableInputInfo(IntVal_TableNo).CtrlIndexNo(IntVal_StyleNo) = value
            End If
        End Set
    End Property
#End Region

#Region "伝票移動情報のプロパティー"
    Public Property DenpyouMoveInfo(ByVal IntVal_StyleNo As Integer) As NSDControlMove.NSD_CM_MoveInfo_List
        Get
            ' A style number at or past the array length gives Nothing. For example, with 4
            ' entries, style 4 gives Nothing and style 3 gives the last entry.
            If Cls_DenpyouMoveInfo Is Nothing OrElse _
                    Cls_DenpyouMoveInfo.Length - 1 < IntVal_StyleNo Then

                Return Nothing

            End If
            Return Cls_DenpyouMoveInfo(IntVal_StyleNo)
        End Get
        Set(ByVal value As NSDControlMove.NSD_CM_MoveInfo_List)
            ' An out-of-range style number leaves the array unchanged and gives no error.
            If Cls_DenpyouMoveInfo Is Nothing OrElse _
                    Cls_DenpyouMoveInfo.Length - 1 < IntVal_StyleNo Then

                Exit Property
            End If
            Cls_DenpyouMoveInfo(IntVal_StyleNo) = value

        End Set
    End Property

    Public Property DenpyouMeisaiMoveInfo(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, _
                                          ByVal IntVal_Style As NSD_DENPYOU_SAIKEN_STYLE, ByVal IntVal_StyleNo As Integer) As NSDControlMove.NSD_CM_MoveInfo_List
        Get
            Dim CtrlMove As NSDControlMove.NSD_CM_MoveInfo_List = Nothing

            ' The enum values for kind and style serve directly as the two array indexes.
            If Cls_DenpyouMeisaiMoveInfoList Is Nothing Then
                Return Nothing
            End If

            ' For example, when GetLength(0) is 2, kind value 2 meets 2 <= 2 and returns Nothing.
            If Cls_DenpyouMeisaiMoveInfoList.GetLength(0) <= IntVal_Kind OrElse _
                    Cls_DenpyouMeisaiMoveInfoList.GetLength(1) <= IntVal_Style Then

                Return Nothing

            End If

            ' The first two branches are left empty on purpose, so a missing list or a position
            ' past its end leaves CtrlMove as Nothing.
            If Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style) Is Nothing Then
            ElseIf Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style).Count - 1 < IntVal_StyleNo Then
            Else
                CtrlMove = Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style)(IntVal_StyleNo)
            End If

            Return CtrlMove

        End Get
        Set(ByVal value As NSDControlMove.NSD_CM_MoveInfo_List)
            ' No checks run here, so the array, the cell's ArrayList and an element at
            ' IntVal_StyleNo must all exist already; this replaces an existing element and does
            ' not add one.
            Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style).Item( _
                IntVal_StyleNo) = value
        End Set

    End Property

    ''' <summary>
    ''' This is a plain stored count with no range check; the class itself does not change it
    ''' outside this setter.
    ''' </summary>
    Public Property UsedHeaderCount() As Integer
        Get
            Return IntCls_UsedHeaderCount
        End Get
        Set(ByVal value As Integer)
            IntCls_UsedHeaderCount = value
        End Set
    End Property

    ''' <summary>
    ''' This stores the header kind currently in use, which defaults to D_Unknown until a caller
    ''' sets it.
    ''' </summary>
    Public Property OneHeaderKind() As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        Get
            Return IntCls_OneHeaderKind
        End Get
        Set(ByVal value As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)
            IntCls_OneHeaderKind = value
        End Set
    End Property
#End Region


End Class
