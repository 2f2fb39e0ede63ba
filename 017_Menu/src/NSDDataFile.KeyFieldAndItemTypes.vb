' Declares the nested helper types that NSDDataFile uses for search keys, sort comparison,
' unique-field lookups, read item lists and header/detail layout settings. The main logic is a
' late-bound IComparer that orders two records item by item and falls back to their ID when every
' item matches. Several holders keep a private array that grows by one slot per Add call through
' ReDim Preserve, and expose a count and an indexer over that array. Their Dispose methods only
' clear references and swallow any exception, so callers never see an error from them.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports SyneLin.NSDData
Imports SyneLin.NSDBase
Imports System
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class NSDDataFile
    Implements IDisposable
    Partial Public Class NSD_SEARCH_DATA_INFO
        Implements IComparer

        Public Enum NSD_SEARCH_SORT_TYPE As Integer
            ASC = 0
            DESC = 1
        End Enum

        ''' <summary>
        ''' Compare relies on late binding, so x and y must expose an Item array and an ID. The loop
        ''' length comes from x.Item, so y.Item must be at least as long. Objects of different
        ''' runtime types are reported equal (0). Positions are checked in order and the first
        ''' difference decides. The values returned for nulls and for greater or less come from
        ''' Int_X_Small, Int_Y_Small and the ID pair, so the direction at each position is set
        ''' there, not here.
        ''' </summary>
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            If x.GetType Is y.GetType Then
                For i As Integer = 0 To x.Item.length - 1
                    ' Two missing values at one position count as equal, and the next position is
                    ' checked. When only one side is Nothing, the Int_X_Small or Int_Y_Small value
                    ' for that position is returned, according to which side is Nothing.
                    If x.Item(i) Is Nothing AndAlso y.Item(i) Is Nothing Then
                        Continue For
                    End If

                    If x.Item(i) Is Nothing Then
                        Return Int_X_Small(i)
                    ElseIf y.Item(i) Is Nothing Then
                        Return Int_Y_Small(i)
                    End If

                    ' The branch is chosen by x's item alone. Strings are compared with
                    ' Int_ComparisonType while the thread culture is forced to invariant, so the
                    ' result does not depend on the user's locale. The original culture is
                    ' restored in Finally even if the compare throws, and a throw leaves result at
                    ' 0, so the next position is tried. Unlike the other branch, this one returns
                    ' the String.Compare value directly.
                    If TypeOf (x.Item(i)) Is String Then
                        Dim LocalCurrentCulture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
                        Dim result As Integer = 0
                        Try
                            System.Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
                            result = String.Compare(x.Item(i), y.Item(i), Int_ComparisonType)
                        Catch ex As Exception
                        Finally
                            System.Threading.Thread.CurrentThread.CurrentCulture = LocalCurrentCulture
                        End Try
                        If (result <> 0) Then
                            Return result
                        End If
                    Else
                        ' Non-string items use late-bound > and <, so numbers and dates compare by
                        ' value. For example, x 5 and y 3 returns Int_Y_Small(i). If neither side
                        ' is greater nor less, the loop moves on.
                        If x.Item(i) > y.Item(i) Then
                            Return Int_Y_Small(i)
                        ElseIf x.Item(i) < y.Item(i) Then
                            Return Int_X_Small(i)
                        End If
                    End If
                Next

                ' This runs only when every item matched. The ID then decides, and equal IDs fall
                ' through to 0.
                If x.ID > y.ID Then
                    Return Int_Y_ID_Small
                ElseIf x.ID < y.ID Then
                    Return Int_X_ID_Small
                End If
            End If

            ' XとYは等しい
            Return 0
        End Function

    End Class

    ''' <summary>
    ''' Holds the key fields of one search. Item starts as Nothing rather than as an empty array, so
    ''' callers must check for Nothing before reading Length.
    ''' </summary>
    Public Class NSD_SEARCH_KEY_FIELDS_INFO
        Implements IDisposable

        Public Item() As NSD_SEARCH_KEY_FIELD_INFO
        Public Sub New()
            MyBase.New()

            Me.Item = Nothing
        End Sub

        ''' <summary>
        ''' Disposes each non-Nothing entry and then drops the array. An exception is swallowed, so
        ''' if one entry's Dispose throws, the later entries are left as they were.
        ''' </summary>
        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            Try
                If (Me.Item Is Nothing) = False Then
                    For i As Integer = 0 To Me.Item.Length - 1
                        If (Me.Item(i) Is Nothing) = False Then
                            Me.Item(i).Dispose()
                            Me.Item(i) = Nothing
                        End If
                    Next
                    Me.Item = Nothing
                End If

            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' One key field: a field name plus the values to search for in it.
    ''' </summary>
    Public Class NSD_SEARCH_KEY_FIELD_INFO
        Implements IDisposable

        Public FieldName As String
        Public SearchData() As Object

        Public Sub New()
            MyBase.New()

            Me.FieldName = Nothing
            Me.SearchData = Nothing
        End Sub

        ''' <summary>
        ''' Clears each value slot before dropping the array. The values themselves are not
        ''' disposed.
        ''' </summary>
        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            Try
                Me.FieldName = Nothing
                If (Me.SearchData Is Nothing) = False Then
                    For i As Integer = 0 To Me.SearchData.Length - 1
                        Me.SearchData(i) = Nothing
                    Next
                    Me.SearchData = Nothing
                End If

            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Three start/end/value triples of Long plus a stop flag, all starting at 0 or False. The
    ''' class holds data only.
    ''' </summary>
    Public Class NSD_SEARCH_ONE_DATA_CHECK_INFO
        Public Int64_StartNo1 As Long = 0
        Public Int64_EndNo1 As Long = 0
        Public Int64_Value1 As Long = 0
        Public Int64_StartNo2 As Long = 0
        Public Int64_EndNo2 As Long = 0
        Public Int64_Value2 As Long = 0
        Public Int64_StartNo3 As Long = 0
        Public Int64_EndNo3 As Long = 0
        Public Int64_Value3 As Long = 0
        Public Bln_Stop As Boolean = False
    End Class

    ''' <summary>
    ''' LT, EQUAL and GT match the -1/0/1 sign of a comparison result. STYLE_EQ is an alias with the
    ''' same value 0. NEAR (2) and KEY (3) lie outside that range, so they cannot be mistaken for a
    ''' sign.
    ''' </summary>
    Public Enum NSD_COMPEA_RET_STYLE As Integer
        STYLE_EQUAL = 0
        STYLE_LT = -1
        STYLE_GT = 1
        STYLE_EQ = 0        '一致(STYLE_EQUAL と同じ)
        STYLE_NEAR = 2      '近い(前方一致)
        STYLE_KEY = 3       'キーデータ
    End Enum

    Public Enum NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE As Integer
        STYLE_AUTO
        STYLE_DATE
        STYLE_DATETIME
        STYLE_TIME
    End Enum

    ''' <summary>
    ''' Growable list of unique-field entries, each of which binds a field name to a search index.
    ''' </summary>
    Public Class NSD_UNIQUEDATA_FIELD_INFO
        Implements IDisposable

        Private ClsPrv_UniqueDataFieldInfo() As NSD_ONE_UNIQUEDATA_FIELD_INFO = Nothing

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            Try
                If ClsPrv_UniqueDataFieldInfo Is Nothing = False Then
                    With Me
                        For Intci_Count As Integer = 0 To ClsPrv_UniqueDataFieldInfo.Length - 1
                            ClsPrv_UniqueDataFieldInfo(Intci_Count) = Nothing
                        Next
                    End With
                    ClsPrv_UniqueDataFieldInfo = Nothing
                End If
            Catch ex As Exception
                '例外が発生した時の処理
            End Try
        End Sub

        ''' <summary>
        ''' Returns 0 before the first add instead of failing on the Nothing array.
        ''' </summary>
        Friend ReadOnly Property UniqueInfoCount() As Integer
            Get
                UniqueInfoCount = 0
                If ClsPrv_UniqueDataFieldInfo Is Nothing = False Then
                    UniqueInfoCount = ClsPrv_UniqueDataFieldInfo.Length
                End If
            End Get
        End Property

        ''' <summary>
        ''' There is no bounds or Nothing check. Indexing before the first AddUniqueInfo, or past
        ''' UniqueInfoCount - 1, throws.
        ''' </summary>
        Default Friend Property UniqueInfo(ByVal IntVal_Index As Integer) As NSD_ONE_UNIQUEDATA_FIELD_INFO
            Get
                UniqueInfo = ClsPrv_UniqueDataFieldInfo(IntVal_Index)
            End Get
            Set(ByVal value As NSD_ONE_UNIQUEDATA_FIELD_INFO)
                ClsPrv_UniqueDataFieldInfo(IntVal_Index) = value
            End Set
        End Property

        ''' <summary>
        ''' Appends one entry. With 2 entries, UniqueInfoC is 2, ReDim Preserve makes indexes 0..2,
        ''' and the new entry goes at index 2. Each call copies the whole array. The search name is
        ''' resolved to an index once, here, through GetSearchInfoIndex. Returns False if anything
        ''' throws. If the lookup is what throws, the grown slot stays in the array with its field
        ''' name set and SearchDataNameNo still -1.
        ''' </summary>
        Public Function AddUniqueInfo(ByVal ClsVal_DataFileInfo As NSD_DataFileInfo, ByVal StrVal_SearchName As String, ByVal StrVal_FieldName As String) As Boolean
            AddUniqueInfo = False
            Try
                Dim UniqueInfoC As Integer = 0
                If ClsPrv_UniqueDataFieldInfo Is Nothing = False Then
                    UniqueInfoC = ClsPrv_UniqueDataFieldInfo.Length
                End If
                ReDim Preserve ClsPrv_UniqueDataFieldInfo(UniqueInfoC)
                ClsPrv_UniqueDataFieldInfo(UniqueInfoC) = New NSD_ONE_UNIQUEDATA_FIELD_INFO
                With ClsPrv_UniqueDataFieldInfo(UniqueInfoC)
                    .FieldName = StrVal_FieldName
                    .SearchDataNameNo = ClsVal_DataFileInfo.GetSearchInfoIndex(StrVal_SearchName)
                End With
                AddUniqueInfo = True
            Catch ex As Exception
            End Try
        End Function
    End Class

    Public Class NSD_ONE_UNIQUEDATA_FIELD_INFO
        Public FieldName As String = Nothing
        ''' <summary>
        ''' Stays -1 until AddUniqueInfo assigns a search index.
        ''' </summary>
        Public SearchDataNameNo As Integer = -1
    End Class

    ''' <summary>
    ''' Values run 0 to 3 by implicit increment.
    ''' </summary>
    Friend Enum NSD_DATACLASS_STYLE
        Cls_UnKnown = 0
        Cls_ManagementInfo
        Cls_SearchManagementInfo
        Cls_SearchRecodeInfo
    End Enum

    ''' <summary>
    ''' Public counterpart that has only the first two values, with the same numbers.
    ''' </summary>
    Public Enum NSD_DATACLASS_STYLE_TYPE
        Cls_UnKnown = 0
        Cls_ManagementInfo
    End Enum

    Public Class NSD_READ_DATA_ITEM
        Public FieldName As String
        Public Multiline As Boolean
    End Class

    ''' <summary>
    ''' Growable list of read items that follows the same pattern as NSD_UNIQUEDATA_FIELD_INFO: the
    ''' count is 0 when empty, and the indexer has no checks.
    ''' </summary>
    Public Class NSD_READ_DATA_ITEM_INFO
        Implements IDisposable

        Private ClsPrv_Item() As NSD_READ_DATA_ITEM

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            Try
                If ClsPrv_Item Is Nothing = False Then
                    With Me
                        For Intci_Count As Integer = 0 To ClsPrv_Item.Length - 1
                            ClsPrv_Item(Intci_Count) = Nothing
                        Next
                    End With
                    ClsPrv_Item = Nothing
                End If
            Catch ex As Exception
                '例外が発生した時の処理
            End Try
        End Sub

        Friend ReadOnly Property ItemCount() As Integer
            Get
                ItemCount = 0
                If ClsPrv_Item Is Nothing = False Then
                    ItemCount = ClsPrv_Item.Length
                End If
            End Get
        End Property

        Default Friend Property ItemInfo(ByVal IntVal_Index As Integer) As NSD_READ_DATA_ITEM
            Get
                ItemInfo = ClsPrv_Item(IntVal_Index)
            End Get
            Set(ByVal value As NSD_READ_DATA_ITEM)
                ClsPrv_Item(IntVal_Index) = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the caller's object by reference, because the freshly created NSD_READ_DATA_ITEM
        ''' is replaced at once. Later changes to ClsVal_Item therefore show in the list. Passing
        ''' Nothing stores Nothing and still raises ItemCount by one.
        ''' </summary>
        Public Function AddItemInfo(ByVal ClsVal_Item As NSD_READ_DATA_ITEM) As Boolean
            AddItemInfo = False
            Try
                Dim Item_C As Integer = 0
                If ClsPrv_Item Is Nothing = False Then
                    Item_C = ClsPrv_Item.Length
                End If
                ReDim Preserve ClsPrv_Item(Item_C)
                ClsPrv_Item(Item_C) = New NSD_READ_DATA_ITEM
                ClsPrv_Item(Item_C) = ClsVal_Item
                AddItemInfo = True
            Catch ex As Exception
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Settings for header and detail data, holding values only. The defaults are STYLE_ONE_DATA,
    ''' link style STYLE_UNKNOWN and number style STYLE_NO. The NSD_FILE_NO arrays and the
    ''' change-count arrays have no initializer, so they start as Nothing.
    ''' </summary>
    Public Class NSD_DENPYOU_DATA_STYLE_INFO
        Public Cls_HeaerData() As Object = Nothing
        Public Cls_MeisaiData() As Object = Nothing
        Public Int64_HeaderRecodeNo() As Long = Nothing
        Public Int64_MeisaiRecodeNo() As Long = Nothing
        Public Int_HeaderFileNo() As NSD_FILE_NO
        Public Int_MeisaiFileNo() As NSD_FILE_NO
        Public Int_LinkFileNo() As NSD_FILE_NO

        '伝票ヘッダデータでのメイン明細データID項目のフィールド名と
        '伝票ヘッダ、伝票明細データ格納EXCL ファイル上での m_ManagementInfo.DataValueStyleInfo.DataStyle[] の並び順
        Public Str_HeaderMeisaiId_Field As String = Nothing
        Public Int_DenpyouHeaderDataStyleNo() As Integer = Nothing

        Public Int_DataStyle As NSD_DENPYOU_DATA_STYLE = NSD_DENPYOU_DATA_STYLE.STYLE_ONE_DATA
        Public Str_DenpyouNoField As String = Nothing

        '伝票明細データでのメイン明細データID項目へのリンクフィールド名
        Public Str_MeisaiLinkFields() As String = Nothing
        '伝票明細データ上でのヘッダーID項目のフィールド名
        Public Str_MeisaiHeaderId_Field As String = Nothing
        '伝票明細データ上でのヘッダーID項目 の SearchNo
        Public Int_MeisaiHeaderID_SearchNo As Integer = -1

        Public Int_HeaderMeisaiLinkStyle As NSD_DENPYOU_DATA_LINK_STYLE = NSD_DENPYOU_DATA_LINK_STYLE.STYLE_UNKNOWN

        Public Int_DenpyouNoStyle As NSD_DENPYOU_NO_STYLE = NSD_DENPYOU_NO_STYLE.STYLE_NO
        Public Str_DenpyouNoStyleYMField As String = Nothing

        Public Int32_HeaderChangeCount() As Integer
        Public Int32_MeisaiChangeCount() As Integer

        Public Str_Aitesaki_DenpyouNo_Field() As String = Nothing

        ''' <summary>
        ''' The Aitesaki auto-setting fields default to True, 8 and True.
        ''' </summary>
        Public Bln_Aitesaki_DenpyouNoAutoSetting As Boolean = True
        Public Int_Aitesaki_DenpyouNoAutoSettingKetaNo As Integer = 8
        Public Bln_Aitesaki_DenpyouNoAutoSettingZero As Boolean = True

    End Class

    ''' <summary>
    ''' Holds a record number and a table number alongside arrays of field names, controls and
    ''' format strings.
    ''' </summary>
    Public Class NSD_READ_AND_SETTING_CONTROL_INFO
        Implements IDisposable

        Public Int64_ReadRecodeNo As Long = 0
        Public Int_ReadTableNo As Integer = 0
        Public Str_FieldName() As String = Nothing
        Public Ctrl_DataSetCtrl() As Object = Nothing
        Public Str_SettingFormat() As String = Nothing

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Only drops the three array references. The controls held in Ctrl_DataSetCtrl are not
        ''' disposed, and the two numbers keep their values.
        ''' </summary>
        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            Try
                Me.Str_FieldName = Nothing
                Me.Ctrl_DataSetCtrl = Nothing
                Me.Str_SettingFormat = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Class
