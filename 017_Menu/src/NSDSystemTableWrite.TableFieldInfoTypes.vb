' Holds part of NSDSystemTableWrite: a routine that writes a control-move list to an XML file, a
' field-settings class used at run time, XML-serializable classes for item settings, and enums
' that map screen positions to fields. An item-settings file nests as
' NSDTableItemListInputInfoList, then its List and CIndex arrays, then NSDTableItemInputInfo_Entry
' records stored under short element names N00 to N22. NSD_PG_TableFieldInfo mirrors those entry
' members and their defaults, and adds runtime-only members. Each index enum numbers its fields
' from zero and ends with marker members (MaxIndex, TextBoxCount, CheckBoxCount, StartIndex) that
' give the range and size of its control arrays.
Imports System.Xml

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "<<コントロール移動情報ファイル書込み>>"

    ''' <summary>
    ''' コントロール移動情報ファイル書込み
    ''' </summary>
    Public Sub Write_DenpyouMoveInfo(ByVal StrVal_InfoFileName As String, ByVal ClsVal_Info As CYRIBEXControlMove.NSD_CM_MoveInfo_List)
        ' Any exception raised while creating or writing the file is caught and dropped. The
        ' method therefore returns normally whether or not the file was written, and reports
        ' nothing to its caller.
        Try
            ' The Using block disposes the XML file helper when the write finishes, and also when
            ' it throws.
            Using File As New CYRIBEXFile.CYRIBEXXmlFile
                ' The type is passed explicitly so the serializer is built for
                ' NSD_CM_MoveInfo_List. The file name is handed on unchanged.
                Call File.WriteXmlFile(StrVal_InfoFileName, GetType(CYRIBEXControlMove.NSD_CM_MoveInfo_List), ClsVal_Info)
            End Using
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "<<項目設定用クラス>>"

    ''' <summary>
    ''' Settings for one input field on a table-entry screen. It holds the same data as
    ''' NSDTableItemInputInfo_Entry plus runtime-only members such as Int_SkipGroupNo,
    ''' Bln_Move, Bln_NothingMove and Int_MaxLineCount.
    ''' </summary>
    Public Class NSD_PG_TableFieldInfo
        Implements System.ICloneable
        ''' <summary>
        ''' Str_Name, Str_InsideName, the link strings, Str_Explanation, Str_ComboBoxContents and
        ''' Str_InitValue all start as Nothing. Code that reads them must allow for Nothing before
        ''' calling string methods.
        ''' </summary>
        Public Str_Name As String
        Public Str_InsideName As String
        Public Txt_IMEMode As System.Windows.Forms.ImeMode
        Public Txt_InputString As CYRIBEXTextBox.INPUT_STRING
        Public Txt_ReadOnly As Boolean
        Public Int_ControlKind As CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND
        Public Int_LinkTableNo As Integer
        Public Str_LinkFieldNo As String
        Public Str_LinkDispFieldNo As String
        Public Int_LinkSelectStyle As CYRIBEX_FIELDINFO_LINK_SELECT_STYLE
        Public Int_GroupNo As Integer
        ''' <summary>
        ''' Int_SkipGroupNo sits beside Int_GroupNo and starts at the same -1. Nothing in this class
        ''' ties the two values together.
        ''' </summary>
        Public Int_SkipGroupNo As Integer
        Public Int_MaxInputCount As Integer
        Public Int_InputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE
        Public Int_Specially_InputStyle As CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE
        Public Str_Explanation As String
        Public Str_ComboBoxContents As String
        Public Int_NecessaryInput As CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style
        Public Str_InitValue As String
        Public Bln_CtrlDataInput As Boolean
        Public Bln_InputPgVisible As Boolean
        Public Int_HeaderMeisaiStyle As CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE
        Public Int_FieldNo As Integer
        Public Bln_Move As Boolean
        Public Bln_NothingMove As Boolean
        ''' <summary>
        ''' Int_MaxLineCount is an Integer like Int_MaxInputCount, but it starts at 1 instead of 0.
        ''' </summary>
        Public Int_MaxLineCount As Integer

        ''' <summary>
        ''' Each default that has a matching member in NSDTableItemInputInfo_Entry uses the
        ''' same value there. Keep the two in step so a new object and an entry read from a file
        ''' without that element agree.
        ''' </summary>
        Public Sub New()
            Me.Str_Name = Nothing
            Me.Str_InsideName = Nothing
            Me.Txt_IMEMode = ImeMode.On
            Me.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
            Me.Txt_ReadOnly = False
            Me.Int_ControlKind = CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
            Me.Int_LinkTableNo = -1
            Me.Str_LinkFieldNo = Nothing
            Me.Str_LinkDispFieldNo = Nothing
            Me.Int_LinkSelectStyle = CYRIBEX_FIELDINFO_LINK_SELECT_STYLE.STYLE_CHANGE
            Me.Int_GroupNo = -1
            Me.Int_SkipGroupNo = -1
            Me.Int_MaxInputCount = 0
            Me.Int_InputStyle = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_NORMAL
            Me.Int_Specially_InputStyle = CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Nomal


            Me.Str_Explanation = Nothing
            Me.Str_ComboBoxContents = Nothing
            Me.Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_OFF
            Me.Str_InitValue = Nothing
            ' Bln_CtrlDataInput and Bln_InputPgVisible are the only Boolean members that start
            ' True. Txt_ReadOnly, Bln_Move and Bln_NothingMove start False.
            Me.Bln_CtrlDataInput = True
            Me.Bln_InputPgVisible = True
            Me.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown
            Me.Int_FieldNo = -1
            Me.Bln_Move = False
            Me.Bln_NothingMove = False
            ' A new instance therefore allows one line, not zero.
            Me.Int_MaxLineCount = 1

        End Sub

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        Public Function Clone() As NSD_PG_TableFieldInfo
            ' MemberwiseClone copies every field by value. Every member here is a string, enum,
            ' Integer or Boolean, so changing a field on the copy leaves the original unchanged. A
            ' mutable reference-type field added later would be shared by both objects.
            Return DirectCast(Me.MemberwiseClone(), NSD_PG_TableFieldInfo)
        End Function

        ''' <summary>
        ''' This is a private explicit implementation, so callers that see only ICloneable get the
        ''' same copy that the typed Clone returns.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Clone()
        End Function

    End Class

#End Region

#Region "<<項目変更設定>>"

    ''' <summary>
    ''' The short root name and the explicit Order values fix the XML layout. Renaming an element or
    ''' renumbering an Order makes existing files fail to load, or their values are silently left at
    ''' defaults.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("NSDTILII")> _
    Public Class NSDTableItemListInputInfoList
        ''' <summary>
        ''' XmlElement on an array writes each item as a repeated sibling element directly under the
        ''' root, with no wrapping element. So List and CIndex items appear as flat runs in that
        ''' order, and nothing here requires the two arrays to be the same length.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("List", Order:=0)> _
        Public List As CYRIBEXSystemTableWrite.NSDTableItemInputInfo()

        <System.Xml.Serialization.XmlElement("CIndex", Order:=1)> _
        Public CtrlIndexNo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo()
    End Class

    ''' <summary>
    ''' Items is written flat as repeated Items elements, one for each NSDTableItemInputInfo_Entry.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("NSDTIII")> _
    Public Class NSDTableItemInputInfo
        <System.Xml.Serialization.XmlElement("Items", Order:=0)> _
        Public Items As NSDTableItemInputInfo_Entry()

        ''' <summary>
        ''' XmlIgnore keeps FileName out of the file. After deserialization it stays Nothing until
        ''' code assigns it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public FileName As String = Nothing
    End Class

    <System.Xml.Serialization.XmlRoot("NSDTIII2")> _
    Public Class NSDTableItemIndexInfo
        ''' <summary>
        ''' Each Integer in the array becomes its own Items element. An array that is Nothing
        ''' produces no Items elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("Items", Order:=0)> _
        Public Items As Integer()
    End Class

    ''' <summary>
    ''' The serializer creates an entry with the parameterless constructor and then sets only the
    ''' elements it finds. Any element missing from a file keeps the initializer value shown here. A
    ''' string that is Nothing is left out when writing, so it reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("ENT")> _
    Public Class NSDTableItemInputInfo_Entry
        ''' <summary>
        ''' Element names N00 to N22 follow the Order numbers, not the order of the declarations.
        ''' Str_InsideName, for example, is N13 even though its counterpart appears second in
        ''' NSD_PG_TableFieldInfo.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N00", Order:=0)> _
        Public Str_Name As String = Nothing
        ''' <summary>
        ''' Enum members are written by member name. Renaming a member of ImeMode or of any project
        ''' enum used below makes older files that contain the old name unreadable.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N01", Order:=1)> _
        Public Txt_IMEMode As ImeMode = ImeMode.On
        <System.Xml.Serialization.XmlElement("N02", Order:=2)> _
        Public Txt_InputString As CYRIBEXTextBox.INPUT_STRING = CYRIBEXTextBox.INPUT_STRING.ALL
        <System.Xml.Serialization.XmlElement("N03", Order:=3)> _
        Public Txt_ReadOnly As Boolean = False
        <System.Xml.Serialization.XmlElement("N04", Order:=4)> _
        Public Int_ControlKind As CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND = CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
        <System.Xml.Serialization.XmlElement("N05", Order:=5)> _
        Public Int_LinkTableNo As Integer = -1
        <System.Xml.Serialization.XmlElement("N06", Order:=6)> _
        Public Str_LinkFieldNo As String = Nothing
        <System.Xml.Serialization.XmlElement("N07", Order:=7)> _
        Public Str_LinkDispFieldNo As String = Nothing
        <System.Xml.Serialization.XmlElement("N08", Order:=8)> _
        Public Int_LinkSelectStyle As CYRIBEX_FIELDINFO_LINK_SELECT_STYLE = CYRIBEX_FIELDINFO_LINK_SELECT_STYLE.STYLE_CHANGE
        <System.Xml.Serialization.XmlElement("N09", Order:=9)> _
        Public Int_GroupNo As Integer = -1
        <System.Xml.Serialization.XmlElement("N10", Order:=10)> _
        Public Int_MaxInputCount As Integer = 0
        <System.Xml.Serialization.XmlElement("N11", Order:=11)> _
        Public Int_InputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
        <System.Xml.Serialization.XmlElement("N12", Order:=12)> _
        Public Int_Specially_InputStyle As CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE = CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Nomal

        <System.Xml.Serialization.XmlElement("N13", Order:=13)> _
        Public Str_InsideName As String = Nothing
        <System.Xml.Serialization.XmlElement("N14", Order:=14)> _
        Public Str_Explanation As String = Nothing
        <System.Xml.Serialization.XmlElement("N15", Order:=15)> _
        Public Str_ComboBoxContents As String = Nothing
        <System.Xml.Serialization.XmlElement("N16", Order:=16)> _
        Public Int_NecessaryInput As CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_OFF
        <System.Xml.Serialization.XmlElement("N17", Order:=17)> _
        Public Str_InitValue As String = Nothing
        <System.Xml.Serialization.XmlElement("N18", Order:=18)> _
        Public Bln_CtrlDataInput As Boolean = True
        <System.Xml.Serialization.XmlElement("N19", Order:=19)> _
        Public Bln_InputPgVisible As Boolean = True
        <System.Xml.Serialization.XmlElement("N20", Order:=20)> _
        Public Int_HeaderMeisaiStyle As CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown
        ''' <summary>
        ''' Int_FieldNo defaults to -1 here and in NSD_PG_TableFieldInfo, so a missing N21 element
        ''' yields the same value as a new runtime object.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N21", Order:=21)> _
        Public Int_FieldNo As Integer = -1
        ''' <summary>
        ''' This member has no counterpart in NSD_PG_TableFieldInfo. It defaults to "MS UI
        ''' Gothic" when the element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N22", Order:=22)> _
        Public Str_FontName As String = "MS UI Gothic"

    End Class

#End Region

#Region "<<分類選択用定義>>"

    ''' <summary>
    ''' The fields take values 0 to 5, so MaxIndex is 5. StartIndex is declared later, but constant
    ''' evaluation resolves it to 0, which gives TextBoxCount = (5 - 0) + 1 = 6. The marker members
    ''' share values with field members (CheckBoxCount and StartIndex equal Txt_No), so ToString or
    ''' Enum.GetName on such a value can return either name.
    ''' </summary>
    Public Enum NSD_Bunrui_TextIndex As Integer
        Txt_No = 0
        Txt_Kbun
        Txt_Name
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' To add a field, insert it before MaxIndex and point MaxIndex at the new last field.
        ''' TextBoxCount then follows automatically.
        ''' </summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum
#End Region

#Region "<<内訳選択用定義>>"

    ''' <summary>
    ''' The fields run from 0 to 14, with ten content slots at 1 to 10, so MaxIndex is 14 and
    ''' TextBoxCount = (14 - 0) + 1 = 15. No check boxes are counted.
    ''' </summary>
    Public Enum NSD_Bikou_TextIndex As Integer
        Txt_No = 0
        Txt_Contents1
        Txt_Contents2
        Txt_Contents3
        Txt_Contents4
        Txt_Contents5
        Txt_Contents6
        Txt_Contents7
        Txt_Contents8
        Txt_Contents9
        Txt_Contents10
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

#End Region

#Region "<<処分方法選択用定義>>"

    ''' <summary>
    ''' The fields run from 0 to 6, so MaxIndex is 6 and TextBoxCount = (6 - 0) + 1 = 7.
    ''' </summary>
    Public Enum NSD_DisposalMethod_TextIndex As Integer
        Txt_No = 0
        Txt_Contents1
        Txt_Contents2
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum


#End Region

#Region "<<得意先内部細目定義>>"

    ''' <summary>
    ''' After the two negative values, members count up implicitly from 0: Hyakaten1 is 0,
    ''' Hyakaten02 1, Kagu 2, Kashi 3, Gyousai 4, TypeC 5, TypeE 6, Sports 7, Turnaround 8 and
    ''' OtodokeList 9. That gives ten non-negative IDs, the same figure as MaxLinkDataIDCount in the
    ''' CommonInfo enum below. Adding an ID changes that match.
    ''' </summary>
    Public Enum NSD_CustomerCommonInfo_LinkDataID As Integer
        ID_UNKNOWN = -2
        ID_CustomerCommonInfo = -1
        ID_CustomerHyakaten1Info = 0
        ID_CustomerHyakaten02Info
        ID_CustomerKaguInfo
        ID_CustomerKashiInfo
        ID_CustomerGyousaiInfo
        ID_CustomerTypeCInfo
        ID_CustomerTypeEInfo
        ID_CustomerSportsInfo
        ID_CustomerTurnaroundInfo
        ID_CustomerOtodokeListInfo
    End Enum

    ''' <summary>
    ''' The three Chk_ members take indices 9 to 11, between the text fields Txt_Okurijyou_Name (8)
    ''' and Txt_Name (12). So indices 0 to 39 mix both kinds of control, and every text field after
    ''' index 11 has an index three above its position among text fields alone.
    ''' </summary>
    Public Enum NSD_CustomerCommonInfo_TextIndex As Integer
        Txt_No = 0
        Txt_RName
        Txt_Furigana
        Txt_ZipCode
        Txt_Address
        Txt_Tel_1
        Txt_Tel_2
        Txt_Tel_3

        Txt_Okurijyou_Name
        Chk_Okurijyou_Otodokesaki
        Chk_Okurijyou_Irainushi
        Chk_Okurijyou_Triatukai

        Txt_Name
        Txt_SimeDay1
        Txt_SeikyuMonth1
        Txt_SeikyuDay1
        Txt_SimeDay2
        Txt_SeikyuMonth2
        Txt_SeikyuDay2
        Txt_SimeDay3
        Txt_SeikyuMonth3
        Txt_SeikyuDay3
        Txt_TaxKbn
        Txt_TaxRitu
        Txt_TaxHasuu
        Txt_SeikyuMoneyKbn
        Txt_SeikyuKind
        Txt_SeikyuPrintHikae
        Txt_GroupNo
        Txt_DataTrikomiCode
        Txt_StdCustomerStyle
        Txt_PrintPatternNo
        Txt_Bikou1
        Txt_Bikou2
        Txt_URL
        Txt_EMail
        Txt_Memo
        Txt_UseKind
        Txt_LinkDataID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' With MaxIndex 39, StartIndex 0 and CheckBoxCount 3, this gives (39 - 0) - 3 + 1 = 37
        ''' text boxes. Unlike the plain enums, the check boxes are subtracted here, so
        ''' CheckBoxCount must be kept equal to the number of Chk_ members.
        ''' </summary>
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 3
        ''' <summary>
        ''' MaxLinkDataIDCount is a plain constant, not an index. It equals the count of IDs 0 to 9
        ''' in NSD_CustomerCommonInfo_LinkDataID.
        ''' </summary>
        MaxLinkDataIDCount = 10

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 23, so the formula gives (23 - 0) - 0 + 1 = 24 text boxes. Later
    ''' sub-info enums follow the same pattern and end with Memo, UseKind, LinkDataParentID and
    ''' DataInputLastDay.
    ''' </summary>
    Public Enum CYRIBEX_CustomerHyakaten1Info_TextIndex As Integer
        Txt_No = 0
        Txt_Name

        Txt_HCode
        Txt_MiseBetu
        Txt_HinbetuNo
        Txt_TCode
        Txt_TName
        Txt_TaxKind

        Txt_Syubetu1
        Txt_Syubetu2
        Txt_NouhinArea
        Txt_MisedashiArea
        Txt_UribaName
        Txt_NaisenNo
        Txt_Tantousya
        Txt_ColumnB
        Txt_ColumnC
        Txt_ColumnD
        Txt_MeisaiColumnA
        Txt_Denpyou_Style
        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 27, giving 28 text boxes and no check boxes.
    ''' </summary>
    Public Enum NSD_CustomerHyakaten02Info_TextIndex As Integer
        Txt_No = 0
        Txt_Name

        Txt_IDCode
        Txt_HCode
        Txt_MiseCode
        Txt_SiireKeitai

        Txt_HinbetuNo
        Txt_A
        Txt_Nefuda

        Txt_TaxKind

        Txt_TCode
        Txt_BR
        Txt_TName
        Txt_NouhinArea
        Txt_MisedashiArea
        Txt_UribaName
        Txt_NaisenNo
        Txt_Tantousya
        Txt_NefudaHouHou

        Txt_ColumnB
        Txt_ColumnC
        Txt_ColumnD

        Txt_TaxCalc1
        Txt_TaxCalc2

        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 12, giving 13 text boxes.
    ''' </summary>
    Public Enum NSD_CustomerKaguInfo_TextIndex As Integer
        Txt_No = 0
        Txt_Name

        Txt_EigyousyoCode
        Txt_EigyousyoName

        Txt_TorihikiKbn
        Txt_OrderName
        Txt_TCode
        Txt_TName
        Txt_MeisaiBikou
        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 14, giving 15 text boxes.
    ''' </summary>
    Public Enum NSD_CustomerKashiInfo_TextIndex As Integer
        Txt_No = 0
        Txt_Name

        Txt_ECode
        Txt_1Code
        Txt_3Code
        Txt_OtodokeCode
        Txt_ChainCode

        Txt_TCode
        Txt_TName

        Txt_MakerCode
        Txt_CalcStyle

        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 14, giving 15 text boxes.
    ''' </summary>
    Public Enum NSD_CustomerGyousaiInfo_TextIndex As Integer
        Txt_No = 0
        Txt_Name

        Txt_OtodokeCode
        Txt_OtodokeName
        Txt_OtodokeAddress

        Txt_TName
        Txt_TKbn

        Txt_BunruiCode
        Txt_DenpyouKbn

        Txt_TCode
        Txt_MeisaiBikou

        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 14, giving 15 text boxes.
    ''' </summary>
    Public Enum NSD_CustomerTypeEInfo_TextIndex As Integer
        Txt_No = 0
        Txt_Name
        Txt_NouhinArea


        Txt_TCode
        Txt_TName

        Txt_Hatyuusya

        Txt_NouhinKbn

        Txt_HatyutenCode
        Txt_HatyutenName

        Txt_JyuryouCheckCode
        Txt_JyuryouCheckName

        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 5, giving ((5 - 0) - 0) + 1 = 6 text boxes.
    ''' </summary>
    Public Enum CYRIBEX_CustomerOtodokeListInfo_TextIndex As Integer
        Txt_No = 0
        Txt_OtodokeID
        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = ((MaxIndex - StartIndex) - CheckBoxCount) + 1
        CheckBoxCount = 0
        ''' <summary>
        ''' MaxOtodokeIDCount (1000) is a separate constant kept in the enum. It lies far above
        ''' MaxIndex, so loops from StartIndex to MaxIndex never reach it.
        ''' </summary>
        MaxOtodokeIDCount = 1000
        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 8, giving 9 text boxes.
    ''' </summary>
    Public Enum NSD_CustomerTypeCInfo_TextIndex As Integer
        Txt_No = 0
        Txt_Name
        Txt_TName


        Txt_BunruiCodeA
        Txt_BunruiCodeB

        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' The fields run from 0 to 12, giving 13 text boxes.
    ''' </summary>
    Public Enum NSD_CustomerSportInfo_TextIndex As Integer
        Txt_No = 0
        Txt_Name

        Txt_A_Title
        Txt_A_Content

        Txt_TCode
        Txt_TName

        Txt_UnsouHouhou
        Txt_UntinKbn

        Txt_Denpyou_Style
        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

    ''' <summary>
    ''' Txt_Field_A to Txt_Field_L take indices 8 to 19, and the fields end at 24, giving 25 text
    ''' boxes.
    ''' </summary>
    Public Enum NSD_CustomerTurnaroundInfo_TextIndex As Integer
        Txt_No = 0
        Txt_SyaName
        Txt_TenName
        Txt_MiseCode
        Txt_BunruiCode
        Txt_DKbn
        Txt_TCode
        Txt_Denpyou_Style
        Txt_Field_A
        Txt_Field_B
        Txt_Field_C
        Txt_Field_D
        Txt_Field_E
        Txt_Field_F
        Txt_Field_G
        Txt_Field_H
        Txt_Field_I
        Txt_Field_J
        Txt_Field_K
        Txt_Field_L
        Txt_TName
        Txt_Memo
        Txt_UseKind
        Txt_LinkDataParentID
        Txt_DataInputLastDay
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) - CheckBoxCount + 1
        CheckBoxCount = 0

        StartIndex = Txt_No
    End Enum

#End Region

#Region "<<産業廃棄物管理票定義>>"

    ''' <summary>
    ''' Check and text members are interleaved, and most _Syasen check boxes come just before the
    ''' text fields they sit with. Indices run from 0 (Txt_JisyaDenpyouNo) to 139
    ''' (Txt_CollationCheck_Day3), which is 140 controls in all.
    ''' </summary>
    Public Enum CYRIBEX_DManifest_IndustrialWaste_A_Nonstop_Info_TextIndex As Integer
        Txt_JisyaDenpyouNo = 0
        Txt_GrantDay
        Txt_GrantNo
        Txt_ReferenceNo
        Txt_GrantTantousya_LinkNo
        Txt_Tantousya_Name
        Txt_Entrepreneur_LinkNo
        Txt_Entrepreneur_Name
        Txt_Entrepreneur_ZipCode
        Txt_Entrepreneur_TelNo
        Txt_Entrepreneur_Address1
        Txt_Entrepreneur_Address2
        Txt_Office_LinkNo
        Txt_Office_Name
        Txt_Office_ZipCode
        Txt_Office_TelNo
        Txt_Office_Address1
        Txt_Office_Address2
        Chk_IndustrialWaste_Kind_ALL_1
        Chk_IndustrialWaste_Kind1_0100
        Chk_IndustrialWaste_Kind1_0200
        Chk_IndustrialWaste_Kind1_0300
        Chk_IndustrialWaste_Kind1_0400
        Chk_IndustrialWaste_Kind1_0500
        Chk_IndustrialWaste_Kind1_0600
        Chk_IndustrialWaste_Kind1_0700
        Chk_IndustrialWaste_Kind1_0800
        Chk_IndustrialWaste_Kind1_0900
        Chk_IndustrialWaste_Kind1_1000
        Chk_IndustrialWaste_Kind1_1100
        Chk_IndustrialWaste_Kind1_1200
        Chk_IndustrialWaste_Kind1_1300
        Chk_IndustrialWaste_Kind1_1400
        Chk_IndustrialWaste_Kind1_1500
        Chk_IndustrialWaste_Kind1_1600
        Chk_IndustrialWaste_Kind1_1700
        Chk_IndustrialWaste_Kind1_1800
        Chk_IndustrialWaste_Kind1_1900
        Chk_IndustrialWaste_Kind1_4000
        Chk_IndustrialWaste_Kind1_Space1
        Txt_IndustrialWaste_Kind1_Space1_Name
        Chk_IndustrialWaste_Kind1_Space2
        Txt_IndustrialWaste_Kind1_Space2_Name

        Chk_IndustrialWaste_Kind_ALL_2
        Chk_IndustrialWaste_Kind2_7000
        Chk_IndustrialWaste_Kind2_7010
        Chk_IndustrialWaste_Kind2_7100
        Chk_IndustrialWaste_Kind2_7110
        Chk_IndustrialWaste_Kind2_7200
        Chk_IndustrialWaste_Kind2_7210
        Chk_IndustrialWaste_Kind2_7300
        Chk_IndustrialWaste_Kind2_7410
        Chk_IndustrialWaste_Kind2_7421
        Chk_IndustrialWaste_Kind2_7422
        Chk_IndustrialWaste_Kind2_7423
        Chk_IndustrialWaste_Kind2_7424
        Chk_IndustrialWaste_Kind2_7425
        Chk_IndustrialWaste_Kind2_7426
        Chk_IndustrialWaste_Kind2_7427
        Chk_IndustrialWaste_Kind2_7428
        Chk_IndustrialWaste_Kind2_7429
        Chk_IndustrialWaste_Kind2_7430
        Chk_IndustrialWaste_Kind2_Space1
        Txt_IndustrialWaste_Kind2_Space1_Name
        Chk_IndustrialWaste_Kind2_Space2
        Txt_IndustrialWaste_Kind2_Space2_Name
        Chk_IndustrialWaste_Kind2_Space3
        Txt_IndustrialWaste_Kind2_Space3_Name
        Chk_IndustrialWaste_Kind2_Space4
        Txt_IndustrialWaste_Kind2_Space4_Name
        'テキストボックスは以下
        Txt_Kind_Suu1
        Txt_Kind_Suu2
        Txt_Kind_Nisugata1
        Txt_Kind_Nisugata2
        Txt_Kind_SangyouHaikibutu_Name
        Chk_Kind_YuugaiBussitu_Syasen
        Txt_Kind_YuugaiBussitu1
        Txt_Kind_YuugaiBussitu2
        Txt_Kind_SyobunHouhou1
        Txt_Kind_SyobunHouhou2
        Chk_Kind_Bikou_Syasen
        Txt_Kind_Bikou1
        Txt_Kind_Bikou2
        Txt_Kind_Bikou3
        'チェックは以下３つ
        Chk_IntermediateTreatmentIndustrialWaste_Check1
        Chk_IntermediateTreatmentIndustrialWaste_Check2
        Chk_IntermediateTreatmentIndustrialWaste_Syasen
        Txt_IntermediateTreatmentIndustrialWaste_Name1
        Txt_IntermediateTreatmentIndustrialWaste_Name2
        'チェックは以下２つ
        Chk_PlaceFinalDisposal_Check1
        Chk_PlaceFinalDisposal_Check2
        Txt_PlaceFinalDisposal_LinkNo
        Txt_PlaceFinalDisposal_Name
        Txt_PlaceFinalDisposal_Address
        Txt_PlaceFinalDisposal_Tel
        Chk_ConveyanceTrustee_Syasen
        Txt_ConveyanceTrustee_LinkNo
        Txt_ConveyanceTrustee_Name
        Txt_ConveyanceTrustee_ZipCode
        Txt_ConveyanceTrustee_Tel
        Txt_ConveyanceTrustee_Address1
        Txt_ConveyanceTrustee_Address2
        Chk_ConveyanceTrustee_Office_Syasen
        Txt_ConveyanceTrustee_Office_LinkNo
        Txt_ConveyanceTrustee_Office_Name
        Txt_ConveyanceTrustee_Office_ZipCode
        Txt_ConveyanceTrustee_Office_Tel
        Txt_ConveyanceTrustee_Office_Address1
        Txt_ConveyanceTrustee_Office_Address2
        Chk_DisposalTrustee_Syasen
        Txt_DisposalTrustee_LinkNo
        Txt_DisposalTrustee_Name
        Txt_DisposalTrustee_ZipCode
        Txt_DisposalTrustee_Tel
        Txt_DisposalTrustee_Address1
        Txt_DisposalTrustee_Address2
        Chk_DisposalTrustee_Transshipment_Syasen
        Txt_DisposalTrustee_Transshipment_LinkNo
        Txt_DisposalTrustee_Transshipment_Name
        Txt_DisposalTrustee_Transshipment_ZipCode
        Txt_DisposalTrustee_Transshipment_Tel
        Txt_DisposalTrustee_Transshipment_Address1
        Txt_DisposalTrustee_Transshipment_Address2
        Chk_TrustOfConveyance_Syasen
        Txt_TrustOfConveyance_Name1
        Txt_TrustOfConveyance_Name2
        Txt_TrustOfConveyance_Day
        Txt_TrustOfConveyance_Suu
        Chk_CommissionOfDisposal_Syasen
        Txt_CommissionOfDisposal_Name1
        Txt_CommissionOfDisposal_Name2
        Txt_CommissionOfDisposal_Day1
        Txt_CommissionOfDisposal_Day2
        Txt_PlaceWhichPerformedFinalDisposal_LinkNo
        Txt_PlaceWhichPerformedFinalDisposal_Name
        Txt_PlaceWhichPerformedFinalDisposal_Address
        Txt_PlaceWhichPerformedFinalDisposal_Tel
        Txt_CollationCheck_Day1
        Txt_CollationCheck_Day2
        Txt_CollationCheck_Day3

        'テキストの定義域
        '・テキスト全てとチェック全て

        MaxIndex = Txt_CollationCheck_Day3
        ''' <summary>
        ''' These counts are typed in by hand, not computed from MaxIndex. The 59 Chk_ members and
        ''' 81 Txt_ members add up to 140, which is MaxIndex + 1. Both numbers must be updated
        ''' whenever a member is added or removed.
        ''' </summary>
        TextBoxCount = 81
        CheckBoxCount = 59
        StartIndex = Txt_JisyaDenpyouNo
    End Enum

#End Region

#Region "<<伝票に入力遷移リスト項目>>"

    ''' <summary>
    ''' The values are 0, 1 and 2. STYLE_CHANGE (0) is the default in both NSD_PG_TableFieldInfo and
    ''' the N08 element of NSDTableItemInputInfo_Entry, where the member name is what gets written.
    ''' </summary>
    Public Enum CYRIBEX_FIELDINFO_LINK_SELECT_STYLE As Integer
        STYLE_CHANGE = 0
        STYLE_ADD_Unit '単位ごと追加
        STYLE_ADD_LAST
    End Enum

#End Region

#Region "<<伝票場再検索項目>>"

    ''' <summary>
    ''' STYLE_UNKNOWN is -1, and the four real styles take 0 to 3. MaxIndex equals STYLE_Siharai
    ''' (3), so a loop from 0 to MaxIndex covers exactly those four styles.
    ''' </summary>
    Public Enum NSD_DENPYOU_SAIKEN_STYLE As Integer
        STYLE_UNKNOWN = -1
        STYLE_Uriage '売上
        STYLE_Nyukin '入金
        STYLE_Siire '仕入
        STYLE_Siharai '支払
        MaxIndex = STYLE_Siharai
    End Enum

#End Region

End Class
