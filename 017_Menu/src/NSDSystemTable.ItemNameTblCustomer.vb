' Extends the partial NSDSystemTable with value-display descriptors for output item names, a
' write-side item-name record built from a loosely typed object row, and several XML-serializable
' customer record classes. GetItemNameValueInfo_UseInfo builds a fixed mapping from use-kind codes
' to display labels, and GetItemNameValueInfo_LinkData builds a single entry that points at a
' field of another table. The NSDWrite_ItemName constructor reads positions 0 to 6 of an object
' array and skips values it cannot use, so those fields keep their declared defaults. Each
' customer class maps its public fields to short element names in a fixed order, defaults its kind
' field to the number in its root name, and offers shallow copies through MemberwiseClone.
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports System.Xml.Serialization
Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDOut_ItemNameInfo

        ''' <summary>
        ''' Gives the descriptor a style that tells the consumer to turn stored inside numbers into
        ''' display text, and fills three entries that pair each use-kind value with its label. Any
        ''' exception is swallowed, so the caller still gets the object, possibly only partly
        ''' filled.
        ''' </summary>
        Public Function GetItemNameValueInfo_UseInfo() As NSDOut_ItemName_ValueInfo
            ' NewInfo is created before the Try, so the method never returns Nothing, even when
            ' filling it fails.
            Dim NewInfo As New NSDOut_ItemName_ValueInfo()
            Try
                With NewInfo
                    .ValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue
                    ' ValueCount is set before the ReDim because the array bound comes from it: a
                    ' count of 3 gives ReDim (2), which means indices 0 to 2. Any added entry
                    ' needs both the count and the explicit assignments changed.
                    .ValueCount = 3
                    ReDim .ValueEntry(.ValueCount - 1)
                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(NSDDataFile.NSD_DATA_USE_KIND.USE_OK, "使用中")
                    .ValueEntry(1) = New NSDOut_ItemName_ValueEntry(NSDDataFile.NSD_DATA_USE_KIND.USE_STOP, "停止中")
                    .ValueEntry(2) = New NSDOut_ItemName_ValueEntry(NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE, "削除")
                End With
            Catch ex As Exception

            End Try
            Return NewInfo
        End Function


        ''' <summary>
        ''' Builds a descriptor with the Value_GetLinkData style and exactly one entry that carries
        ''' the target table and field name. Neither argument is validated, so a Nothing field name
        ''' is stored as it is.
        ''' </summary>
        Public Function GetItemNameValueInfo_LinkData(IntVal_TableNo As TableNo, StrVal_FiledName As String) As NSDOut_ItemName_ValueInfo
            Dim NewInfo As New NSDOut_ItemName_ValueInfo()
            Try

                NewInfo.ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                NewInfo.ValueCount = 1
                ' The count must again be set before the ReDim, because the bound is count minus
                ' one: 1 gives a single slot at index 0.
                ReDim NewInfo.ValueEntry(NewInfo.ValueCount - 1)
                With NewInfo
                    ' Unlike the use-info entries, this entry comes from the parameterless
                    ' constructor, and only its link fields are filled afterwards.
                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry
                    .ValueEntry(0).LinkTableNo = IntVal_TableNo
                    .ValueEntry(0).LinkFieldName = StrVal_FiledName
                End With
            Catch ex As Exception

            End Try
            Return NewInfo
        End Function

    End Class


    ''' <summary>
    ''' Items starts as Nothing, not as an empty array, so callers must test it before reading
    ''' Length or looping.
    ''' </summary>
    Public Class NSDWrite_ItemNames

        Public Items() As NSDWrite_ItemName = Nothing
    End Class


    Public Class NSDWrite_ItemName
        ''' <summary>
        ''' IndexNo stays -1 whenever the source row passed to the array constructor has no numeric
        ''' value at position 1.
        ''' </summary>
        Public IndexNo As Integer = -1
        Public DataStyle As Integer = 0

        Public DispWidth As Integer = 0
        Public FieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
        Public OtherCellChangeStyle As NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
        Public ChangeOtherCellNotInputString As Boolean = False
        Public ChangeOtherCellNo() As Integer = Nothing
        Public SourceOtherCellNo() As Integer = Nothing
        ''' <summary>
        ''' Leaves every field at its declared default.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Reads the row by position: 0 is DispWidth, 1 is IndexNo, 2 is DataStyle, 3 is
        ''' OtherCellChangeStyle, 4 is the Boolean flag, and 5 and 6 are cell-number lists. A
        ''' shorter array leaves the later fields at their defaults, and positions after 6 are
        ''' ignored. A Nothing array throws on Length inside the Try, so every field keeps its
        ''' default. An exception partway through keeps the fields already assigned.
        ''' </summary>
        Public Sub New(ByVal Obj_Data() As Object)

            Try
                For Int_Index As Integer = 0 To Obj_Data.Length - 1
                    Select Case Int_Index
                        Case 0
                            ' A value that IsNumeric rejects, such as "abc", is skipped, so the
                            ' field keeps its default instead of raising an error.
                            If IsNumeric(Obj_Data(Int_Index)) = False Then
                                Continue For
                            End If
                            ' CInt rounds to the nearest even number, so "12.5" becomes 12 and
                            ' "13.5" becomes 14.
                            DispWidth = CInt(Obj_Data(Int_Index))
                        Case 1
                            If IsNumeric(Obj_Data(Int_Index)) = False Then
                                Continue For
                            End If
                            IndexNo = CInt(Obj_Data(Int_Index))
                        Case 2
                            If IsNumeric(Obj_Data(Int_Index)) = False Then
                                Continue For
                            End If
                            DataStyle = CInt(Obj_Data(Int_Index))
                        Case 3
                            If IsNumeric(Obj_Data(Int_Index)) = False Then
                                Continue For
                            End If
                            ' The integer is stored in the enum field without checking it against
                            ' the defined members, so a number such as 99 is kept as it is.
                            OtherCellChangeStyle = CInt(Obj_Data(Int_Index))
                        Case 4

                            ' Position 4 gets no IsNumeric check; the conversion is left to
                            ' Mdl_Common.IsBool, with False as its second argument.
                            ChangeOtherCellNotInputString = Mdl_Common.IsBool(Obj_Data(Int_Index), False)
                        Case 5, 6
                            ' Int_Array is declared inside the case, so it starts as Nothing for
                            ' each of positions 5 and 6, and the two lists never share values.
                            Dim Int_Array() As Integer = Nothing
                            If Obj_Data(Int_Index) Is Nothing = False Then
                                Dim StrList() As String = Nothing
                                ' A string is split on "+", so "3+5+-1+x" gives "3", "5", "-1" and
                                ' "x", and the loop below keeps only 3 and 5. Any other non-null
                                ' object becomes one element through ToString, so the integer 7
                                ' gives {7}.
                                If TypeOf Obj_Data(Int_Index) Is [String] Then
                                    StrList = Obj_Data(Int_Index).Split("+")
                                Else
                                    ReDim StrList(0)
                                    StrList(0) = Obj_Data(Int_Index).ToString
                                End If

                                For Int_IndexSub As Integer = 0 To StrList.Length - 1
                                    ' Empty items, non-numeric items and the exact text "-1" are
                                    ' skipped, so "-1" works as a placeholder that adds nothing to
                                    ' the list.
                                    If NSDIsNullOrEmpty(StrList(Int_IndexSub)) Then Continue For
                                    If IsNumeric(StrList(Int_IndexSub)) = False Then Continue For
                                    If StrList(Int_IndexSub) = "-1" Then Continue For
                                    ' The array grows by one slot for each accepted value: ReDim
                                    ' Preserve with the old Length as the new upper bound keeps
                                    ' the existing items and adds one slot, and the value is then
                                    ' written to that last index.
                                    If Int_Array Is Nothing Then
                                        ReDim Int_Array(0)
                                    Else
                                        ReDim Preserve Int_Array(Int_Array.Length)
                                    End If
                                    ' Convert.ToInt32 parses integer text only, so an item such as
                                    ' "2.5", which passes IsNumeric, throws here. The outer Catch
                                    ' then ends the constructor, and later positions are left at
                                    ' their defaults.
                                    Int_Array(Int_Array.Length - 1) = Convert.ToInt32(StrList(Int_IndexSub))
                                Next
                            End If
                            ' When no item was accepted, Int_Array is still Nothing, so the field
                            ' gets Nothing rather than an empty array.
                            Select Case Int_Index
                                Case 5
                                    ChangeOtherCellNo = Int_Array
                                Case 6
                                    SourceOtherCellNo = Int_Array
                            End Select
                    End Select
                Next
            Catch ex As Exception

            End Try
        End Sub

    End Class


    ''' <summary>
    ''' XmlSerializer writes the elements in order of their Order values, and every serialized field
    ''' here carries one, because the serializer requires all members to have Order once any member
    ''' does. The element names N001 to N037, N999, LID and INPUTDATE are the stored format, so
    ''' renaming one stops existing XML from filling that field.
    ''' </summary>
    <XmlRoot(ElementName:="CT001")> _
    Public Class NSDTbl_CustomerCommonInfo
        Implements ICloneable

        ''' <summary>
        ''' The default of 1 matches the number in the CT001 root name; the other customer classes
        ''' follow the same pattern with 2, 2, 3 and 10.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", order:=0)> _
        Public Int_CustomerKind As Integer = 1

        <XmlElement(ElementName:="N001", order:=1)> _
        Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", order:=2)> _
        Public Str_RName As String = Nothing

        <XmlElement(ElementName:="N003", order:=3)> _
        Public Str_Furigana As String = Nothing

        <XmlElement(ElementName:="N004", order:=4)> _
        Public Str_ZipCode As String = Nothing

        <XmlElement(ElementName:="N005", order:=5)> _
        Public Str_Address As String = Nothing

        <XmlElement(ElementName:="N006", order:=6)> _
        Public Str_Tel_1 As String = Nothing

        <XmlElement(ElementName:="N007", order:=7)> _
        Public Str_Tel_2 As String = Nothing

        <XmlElement(ElementName:="N008", order:=8)> _
        Public Str_Tel_3 As String = Nothing

        <XmlElement(ElementName:="N009", order:=9)> _
        Public Str_Okurijyou_Name As String = Nothing

        <XmlElement(ElementName:="N010", order:=10)> _
        Public Bln_Okurijyou_Otodokesaki As Boolean = False

        <XmlElement(ElementName:="N011", order:=11)> _
        Public Bln_Okurijyou_Irainushi As Boolean = False

        <XmlElement(ElementName:="N012", order:=12)> _
        Public Bln_Okurijyou_Triatukai As Boolean = False

        <XmlElement(ElementName:="N013", order:=13)> _
        Public Str_Name As String = Nothing

        <XmlElement(ElementName:="N014", order:=14)> _
        Public Str_SimeDay1 As String = Nothing

        <XmlElement(ElementName:="N015", order:=15)> _
        Public Str_SeikyuMonth1 As String = Nothing

        <XmlElement(ElementName:="N016", order:=16)> _
        Public Str_SeikyuDay1 As String = Nothing

        <XmlElement(ElementName:="N017", order:=17)> _
        Public Str_SimeDay2 As String = Nothing

        <XmlElement(ElementName:="N018", order:=18)> _
        Public Str_SeikyuMonth2 As String = Nothing
        <XmlElement(ElementName:="N019", order:=19)> _
        Public Str_SeikyuDay2 As String = Nothing

        <XmlElement(ElementName:="N020", order:=20)> _
        Public Str_SimeDay3 As String = Nothing

        <XmlElement(ElementName:="N021", order:=21)> _
        Public Str_SeikyuMonth3 As String = Nothing

        <XmlElement(ElementName:="N022", order:=22)> _
        Public Str_SeikyuDay3 As String = Nothing

        ''' <summary>
        ''' The field is typed Integer although its default comes from NSD_TAX_KBN, so it is
        ''' serialized as a number, not as an enum name.
        ''' </summary>
        <XmlElement(ElementName:="N023", order:=23)> _
        Public Int_TaxKbn As Integer = NSD_TAX_KBN.KBN_NOTAX

        <XmlElement(ElementName:="N024", order:=24)> _
        Public Sng_TaxRitu As Single = 0

        ''' <summary>
        ''' Unlike the Integer fields near it, this field has an enum type, so XmlSerializer writes
        ''' the member name, such as Style_Cut, instead of a number.
        ''' </summary>
        <XmlElement(ElementName:="N025", order:=25)> _
        Public Int_TaxHasuu As NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle = NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Cut


        <XmlElement(ElementName:="N026", order:=26)> _
        Public Int_SeikyuMoneyKbn As Integer = NSD_SEIKYUMONEY_KBN.KBN_GENKA

        <XmlElement(ElementName:="N027", order:=27)> _
        Public Int_SeikyuKind As Integer = NSD_SEIKYUKIND.KIND_StdSeikyuusyo

        <XmlElement(ElementName:="N028", order:=28)> _
        Public Int_SeikyuPrintHikae As Integer = NSD_SEIKYU_HIKAE.HIKAE_NOTHING


        <XmlElement(ElementName:="N029", order:=29)> _
        Public Int_GroupNo As Integer = 0

        <XmlElement(ElementName:="N030", order:=30)> _
        Public Str_DataTrikomiCode As String = Nothing


        <XmlElement(ElementName:="N031", order:=31)> _
        Public Int_PrintPatternNo As Integer = 0

        <XmlElement(ElementName:="N032", order:=32)> _
        Public Int_StdCustomerStyle As Integer = 0

        <XmlElement(ElementName:="N033", order:=33)> _
        Public Str_Bikou1 As String = Nothing

        <XmlElement(ElementName:="N034", order:=34)> _
        Public Str_Bikou2 As String = Nothing

        <XmlElement(ElementName:="N035", order:=35)> _
        Public Str_URL As String = Nothing

        <XmlElement(ElementName:="N036", order:=36)> _
        Public Str_EMail As String = Nothing

        <XmlElement(ElementName:="N037", order:=37)> _
        Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary>
        ''' Because XmlElement is placed on an array, each ID is written as its own LID element with
        ''' no wrapping element, and Nothing writes no LID elements at all.
        ''' </summary>
        <XmlElement(ElementName:="LID", order:=1000)> _
        Public Int64_LinkDataID() As Long = Nothing

        ''' <summary>
        ''' Assigning Nothing to a Date gives DateTime.MinValue, so an unset record serializes with
        ''' that minimum value.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", order:=1001)> _
        Public Date_DataInputLastDay As Date = Nothing


        ''' <summary>
        ''' These enums are nested in the class and supply the defaults of the Integer fields
        ''' declared above.
        ''' </summary>
        Public Enum NSD_SEIKYUKIND As Integer

            ''' <summary>
            ''' 標準請求書
            ''' </summary>
            KIND_StdSeikyuusyo = 0

            ''' <summary>
            ''' 標準請求書（切超以外）
            ''' </summary>
            KIND_StdSeikyuusyo_Kirikosi_Nothing = 1

            ''' <summary>
            ''' 合計請求書
            ''' </summary>
            KIND_GoukeiSeikyuusyo = 2

            ''' <summary>
            ''' 請求書出さない
            ''' </summary>
            KIND_NotSeikyuusyo = 3
        End Enum

        Public Enum NSD_SEIKYUMONEY_KBN As Integer
            KBN_GENKA = 0
            KBN_BAIKA = 1
        End Enum

        Public Enum NSD_SEIKYU_HIKAE As Integer
            HIKAE_NOTHING = 0
            HIKAE_PRINT = 1
        End Enum

        Public Enum NSD_TAX_KBN As Integer
            KBN_NOTAX = 0
            KBN_SEIKYU_TAX = 1
            KBN_DENPYOU_TAX = 2
        End Enum

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy: the Int64_LinkDataID array is shared, so changing
        ''' one of its elements in the clone also changes it in the original. Assigning a new string
        ''' or a new array to a field of one copy does not affect the other.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerCommonInfo
            Return Me.MemberwiseClone
        End Function

        ''' <summary>
        ''' The explicit ICloneable implementation just forwards to the typed Clone, so both paths
        ''' return the same kind of copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

    End Class
    ''' <summary>
    ''' The Order values skip N003, N007 and N008, which is allowed because they only need to
    ''' increase. Fields N018 to N020 are declared before N013, but the serializer writes by Order,
    ''' so N013 to N017 come out first.
    ''' </summary>
    <XmlRoot(ElementName:="CT002")> _
    Public Class NSDTbl_CustomerCommonOkurijyoAtenaInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", order:=0)> _
        Public Int_CustomerKind As Integer = 2

        <XmlElement(ElementName:="N001", order:=1)> _
        Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", order:=2)> _
        Public Str_Name As String = Nothing

        <XmlElement(ElementName:="N004", order:=4)> _
        Public Str_Furigana As String = Nothing

        <XmlElement(ElementName:="N005", order:=5)> _
        Public Str_ZipCode As String = Nothing


        <XmlElement(ElementName:="N006", order:=6)> _
        Public Str_Address1 As String = Nothing


        <XmlElement(ElementName:="N009", order:=9)> _
        Public Str_Tel_1 As String = Nothing

        <XmlElement(ElementName:="N010", order:=10)> _
        Public Str_Tel_2 As String = Nothing

        <XmlElement(ElementName:="N011", order:=11)> _
        Public Str_Tel_3 As String = Nothing

        <XmlElement(ElementName:="N012", order:=12)> _
        Public Str_Tax As String = Nothing

        <XmlElement(ElementName:="N018", order:=18)> _
        Public Str_Otodokesaki As String = Nothing

        <XmlElement(ElementName:="N019", order:=19)> _
        Public Str_Irainushi As String = Nothing

        <XmlElement(ElementName:="N020", order:=20)> _
        Public Str_Triatukai As String = Nothing


        <XmlElement(ElementName:="N013", order:=13)> _
        Public Str_Bikou1 As String = Nothing

        <XmlElement(ElementName:="N014", order:=14)> _
        Public Str_Bikou2 As String = Nothing


        <XmlElement(ElementName:="N015", order:=15)> _
        Public Str_URL As String = Nothing


        <XmlElement(ElementName:="N016", order:=16)> _
        Public Str_EMail As String = Nothing

        <XmlElement(ElementName:="N017", order:=17)> _
        Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", order:=999)> _
        Public Int_UseKind As Integer = 0

        <XmlElement(ElementName:="INPUTDATE", order:=1000)> _
        Public Date_DataInputLastDay As Date = Nothing


        Public Function Clone() As NSDTbl_CustomerCommonOkurijyoAtenaInfo
            Return Me.MemberwiseClone
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

    End Class
    ''' <summary>
    ''' This class uses the same CT002 root and the same kind value 2 as the class above, so the
    ''' root name alone does not tell the two apart; whoever deserializes must choose the type. Here
    ''' N002 and N003 hold two name parts, and N006 to N008 hold three address parts.
    ''' </summary>
    <XmlRoot(ElementName:="CT002")> _
    Public Class NSDTbl_CustomerCommonOkurijyoOtodokeInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", order:=0)> _
        Public Int_CustomerKind As Integer = 2

        <XmlElement(ElementName:="N001", order:=1)> _
        Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", order:=2)> _
        Public Str_Name1 As String = Nothing

        <XmlElement(ElementName:="N003", order:=3)> _
        Public Str_Name2 As String = Nothing


        <XmlElement(ElementName:="N004", order:=4)> _
        Public Str_Furigana As String = Nothing

        <XmlElement(ElementName:="N005", order:=5)> _
        Public Str_ZipCode As String = Nothing


        <XmlElement(ElementName:="N006", order:=6)> _
        Public Str_Address1 As String = Nothing


        <XmlElement(ElementName:="N007", order:=7)> _
        Public Str_Address2 As String = Nothing

        <XmlElement(ElementName:="N008", order:=8)> _
        Public Str_Address3 As String = Nothing

        <XmlElement(ElementName:="N009", order:=9)> _
        Public Str_Tel_1 As String = Nothing


        <XmlElement(ElementName:="N010", order:=10)> _
        Public Str_Tel_2 As String = Nothing


        <XmlElement(ElementName:="N011", order:=11)> _
        Public Str_Tel_3 As String = Nothing

        <XmlElement(ElementName:="N012", order:=12)> _
        Public Str_Tax As String = Nothing

        <XmlElement(ElementName:="N013", order:=13)> _
        Public Str_Bikou1 As String = Nothing

        <XmlElement(ElementName:="N014", order:=14)> _
        Public Str_Bikou2 As String = Nothing


        <XmlElement(ElementName:="N015", order:=15)> _
        Public Str_URL As String = Nothing


        <XmlElement(ElementName:="N016", order:=16)> _
        Public Str_EMail As String = Nothing

        <XmlElement(ElementName:="N017", order:=17)> _
        Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", order:=999)> _
        Public Int_UseKind As Integer = 0

        <XmlElement(ElementName:="INPUTDATE", order:=1000)> _
        Public Date_DataInputLastDay As Date = Nothing

        Public Function Clone() As NSDTbl_CustomerCommonOkurijyoOtodokeInfo
            Return Me.MemberwiseClone
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function


    End Class
    ''' <summary>
    ''' Element numbers mean different things from class to class: here N007 is Str_Address3 and
    ''' N008 is Str_Tel_1, while in the CT002 classes N008 is an address part (or absent) and N009
    ''' is Str_Tel_1.
    ''' </summary>
    <XmlRoot(ElementName:="CT003")> _
    Public Class NSDTbl_CustomerCommonOkurijyoIrainushiInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", order:=0)> _
        Public Int_CustomerKind As Integer = 3

        <XmlElement(ElementName:="N001", order:=1)> _
        Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", order:=2)> _
        Public Str_Name1 As String = Nothing

        <XmlElement(ElementName:="N003", order:=3)> _
        Public Str_Name2 As String = Nothing


        <XmlElement(ElementName:="N004", order:=4)> _
        Public Str_Furigana As String = Nothing

        <XmlElement(ElementName:="N005", order:=5)> _
        Public Str_ZipCode As String = Nothing


        <XmlElement(ElementName:="N006", order:=6)> _
        Public Str_Address1 As String = Nothing

        <XmlElement(ElementName:="N007", order:=7)> _
        Public Str_Address3 As String = Nothing

        <XmlElement(ElementName:="N008", order:=8)> _
        Public Str_Tel_1 As String = Nothing


        <XmlElement(ElementName:="N009", order:=9)> _
        Public Str_Tel_2 As String = Nothing


        <XmlElement(ElementName:="N010", order:=10)> _
        Public Str_Tel_3 As String = Nothing

        <XmlElement(ElementName:="N011", order:=11)> _
        Public Str_Bikou1 As String = Nothing

        <XmlElement(ElementName:="N012", order:=12)> _
        Public Str_Bikou2 As String = Nothing


        <XmlElement(ElementName:="N013", order:=13)> _
        Public Str_URL As String = Nothing


        <XmlElement(ElementName:="N014", order:=14)> _
        Public Str_EMail As String = Nothing

        <XmlElement(ElementName:="N015", order:=15)> _
        Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", order:=999)> _
        Public Int_UseKind As Integer = 0

        <XmlElement(ElementName:="INPUTDATE", order:=1000)> _
        Public Date_DataInputLastDay As Date = Nothing

        Public Function Clone() As NSDTbl_CustomerCommonOkurijyoIrainushiInfo
            Return Me.MemberwiseClone
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function


    End Class

    ''' <summary>
    ''' Unlike CT001, which stores a LID array, this record stores one parent ID under LPID, and it
    ''' keeps its Int_Denpyou_Style as a plain integer.
    ''' </summary>
    <XmlRoot(ElementName:="CT010")> _
    Public Class NSDTbl_CustomerHyakaten1Info
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", order:=0)> _
        Public Int_CustomerKind As Integer = 10

        <XmlElement(ElementName:="N001", order:=1)> _
        Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", order:=2)> _
        Public Str_Name As String = Nothing

        <XmlElement(ElementName:="N003", order:=3)> _
        Public Str_HCode As String = Nothing

        <XmlElement(ElementName:="N004", order:=4)> _
        Public Str_MiseBetu As String = Nothing


        <XmlElement(ElementName:="N005", order:=5)> _
        Public Str_HinbetuNo As String = Nothing


        <XmlElement(ElementName:="N006", order:=6)> _
        Public Str_TCode As String = Nothing


        <XmlElement(ElementName:="N007", order:=7)> _
        Public Str_TName As String = Nothing


        <XmlElement(ElementName:="N008", order:=8)> _
        Public Str_TaxKind As String = Nothing


        <XmlElement(ElementName:="N009", order:=9)> _
        Public Str_Syubetu1 As String = Nothing

        <XmlElement(ElementName:="N010", order:=10)> _
        Public Str_Syubetu2 As String = Nothing


        <XmlElement(ElementName:="N011", order:=11)> _
        Public Str_NouhinArea As String = Nothing

        <XmlElement(ElementName:="N012", order:=12)> _
        Public Str_MisedashiArea As String = Nothing


        <XmlElement(ElementName:="N013", order:=13)> _
        Public Str_UribaName As String = Nothing


        <XmlElement(ElementName:="N014", order:=14)> _
        Public Str_NaisenNo As String = Nothing

        <XmlElement(ElementName:="N015", order:=15)> _
        Public Str_Tantousya As String = Nothing

        <XmlElement(ElementName:="N016", order:=16)> _
        Public Str_ColumnB As String = Nothing

        <XmlElement(ElementName:="N017", order:=17)> _
        Public Str_ColumnC As String = Nothing

        <XmlElement(ElementName:="N018", order:=18)> _
        Public Str_ColumnD As String = Nothing

        <XmlElement(ElementName:="N019", order:=19)> _
        Public Str_MeisaiColumnA As String = Nothing


        <XmlElement(ElementName:="N020", order:=20)> _
        Public Int_Denpyou_Style As Integer = 0

        <XmlElement(ElementName:="N021", order:=21)> _
        Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", order:=999)> _
        Public Int_UseKind As Integer = 0


        ''' <summary>
        ''' A default of 0 is written when no parent ID has been assigned.
        ''' </summary>
        <XmlElement(ElementName:="LPID", order:=1000)> _
        Public Int64_LinkDataParentID As Int64 = 0


        <XmlElement(ElementName:="INPUTDATE", order:=1001)> _
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Every field here is a value type or a string, so the shallow copy shares no mutable
        ''' array with the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerHyakaten1Info
            Return Me.MemberwiseClone
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class

End Class
