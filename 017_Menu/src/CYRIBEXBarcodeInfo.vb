' Holds one barcode encoder object whose type is picked by a kind value. The kind is fixed in the
' constructor and then steers every Select Case, so creation, Dispose and the ClsBarcode getter
' and setter all reach the same one of eight typed slots. Callers read the encoder through
' ClsBarcode as an Object and cast it by BarcodeKind. The nested XML class follows the same
' pattern for per-kind print settings, and the enum gives each kind a numeric XML value. The
' expected order is to construct with a kind, read or replace the encoder through ClsBarcode, and
' then call Dispose.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Public Class CYRIBEXBarcodeInfo
    Implements IDisposable

#Region "内部変数"
    ''' <summary>
    ''' These are the eight typed slots, one per encoder kind. At most one is meant to be
    ''' non-Nothing, namely the one matching IntCls_BarcodeKind.
    ''' </summary>
    Private Cls_BarcodeNW7 As CYRIBEXCodabar
    Private Cls_Barcode39 As CYRIBEXCode39
    Private Cls_Barcode128 As CYRIBEXCode128
    Private Cls_BarcodeJAN As CYRIBEXCodeJAN
    Private Cls_BarcodeUPC As CYRIBEXCodeUPC
    Private Cls_BarcodeITF As CYRIBEXCodeITF
    Private Cls_Barcode25 As CYRIBEXCode25
    Private Cls_Barcode93 As CYRIBEXCode93

    ''' <summary>
    ''' This kind is set only in the constructor, so every later Select Case in this class lands on
    ''' the same slot.
    ''' </summary>
    Private IntCls_BarcodeKind As CYRIBEX_BARCODE_KIND
#End Region

#Region "コンストラクタ(初期処理)"
    Public Sub New(ByVal IntVal_KIND As CYRIBEX_BARCODE_KIND)
        ' Clearing every slot first means that any kind with no matching Case, such as
        ' CODE_UnKnown (-1), leaves all eight slots Nothing.
        Cls_BarcodeNW7 = Nothing
        Cls_Barcode39 = Nothing
        Cls_Barcode128 = Nothing
        Cls_BarcodeJAN = Nothing
        Cls_BarcodeUPC = Nothing
        Cls_BarcodeITF = Nothing
        Cls_Barcode25 = Nothing
        Cls_Barcode93 = Nothing

        ' An exception from an encoder constructor is swallowed after the kind is already stored.
        ' The instance then reports that kind while its slot stays Nothing, and ClsBarcode returns
        ' Nothing.
        Try
            '渡されたKindを内部に格納します。
            IntCls_BarcodeKind = IntVal_KIND

            '渡されたKindによってメンバクラスに取り込みます。
            Select Case IntCls_BarcodeKind
                ' MIN_COUNT shares the value 0 with CODE_NW7, so passing MIN_COUNT also creates a
                ' Codabar encoder. Likewise MAX_COUNT (7) lands on the CODE_CODE93 case.
                Case CYRIBEX_BARCODE_KIND.CODE_NW7
                    Cls_BarcodeNW7 = New CYRIBEXCodabar
                Case CYRIBEX_BARCODE_KIND.CODE_CODE39
                    Cls_Barcode39 = New CYRIBEXCode39
                Case CYRIBEX_BARCODE_KIND.CODE_CODE128
                    Cls_Barcode128 = New CYRIBEXCode128
                Case CYRIBEX_BARCODE_KIND.CODE_JAN
                    Cls_BarcodeJAN = New CYRIBEXCodeJAN
                Case CYRIBEX_BARCODE_KIND.CODE_UPC
                    Cls_BarcodeUPC = New CYRIBEXCodeUPC
                Case CYRIBEX_BARCODE_KIND.CODE_ITF
                    Cls_BarcodeITF = New CYRIBEXCodeITF
                Case CYRIBEX_BARCODE_KIND.CODE_CODE25
                    Cls_Barcode25 = New CYRIBEXCode25
                Case CYRIBEX_BARCODE_KIND.CODE_CODE93
                    Cls_Barcode93 = New CYRIBEXCode93
            End Select
        Catch ex As Exception
            '何もしない
        End Try
    End Sub
#End Region

#Region "破棄処理"
    ''' <summary>
    ''' Only the slot for the stored kind is disposed. If that slot is Nothing, the call raises an
    ''' error, which the Catch absorbs, so a second Dispose or an unknown kind ends quietly.
    ''' </summary>
    Public Overridable Sub Dispose() _
    Implements System.IDisposable.Dispose
        Try

            Select Case IntCls_BarcodeKind
                Case CYRIBEX_BARCODE_KIND.CODE_NW7
                    Cls_BarcodeNW7.Dispose()
                    ' Clearing the slot after disposal makes ClsBarcode return Nothing from then
                    ' on.
                    Cls_BarcodeNW7 = Nothing
                Case CYRIBEX_BARCODE_KIND.CODE_CODE39
                    Cls_Barcode39.Dispose()
                    Cls_Barcode39 = Nothing
                Case CYRIBEX_BARCODE_KIND.CODE_CODE128
                    Cls_Barcode128.Dispose()
                    Cls_Barcode128 = Nothing
                Case CYRIBEX_BARCODE_KIND.CODE_JAN
                    Cls_BarcodeJAN.Dispose()
                    Cls_BarcodeJAN = Nothing
                Case CYRIBEX_BARCODE_KIND.CODE_UPC
                    Cls_BarcodeUPC.Dispose()
                    Cls_BarcodeUPC = Nothing
                Case CYRIBEX_BARCODE_KIND.CODE_ITF
                    Cls_BarcodeITF.Dispose()
                    Cls_BarcodeITF = Nothing
                Case CYRIBEX_BARCODE_KIND.CODE_CODE25
                    Cls_Barcode25.Dispose()
                    Cls_Barcode25 = Nothing
                Case CYRIBEX_BARCODE_KIND.CODE_CODE93
                    Cls_Barcode93.Dispose()
                    Cls_Barcode93 = Nothing
            End Select
        Catch ex As Exception
            '何もしない
        End Try
    End Sub
#End Region

#Region "プロパティ控え"
    ''' <summary>
    ''' The kind is read-only because the slot routing in every method depends on it staying
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property BarcodeKind() As CYRIBEX_BARCODE_KIND
        Get
            Return IntCls_BarcodeKind
        End Get
    End Property

    ''' <summary>
    ''' The value is returned as Object, so callers cast it by BarcodeKind. For example, kind
    ''' CODE_JAN (3) yields the CYRIBEXCodeJAN instance.
    ''' </summary>
    Public Property ClsBarcode() As Object
        Get
            ' This starts as Nothing so an unmatched kind, such as CODE_UnKnown, returns Nothing
            ' rather than a stale slot.
            Dim objRtn_Class As Object = Nothing
            Select Case IntCls_BarcodeKind
                Case CYRIBEX_BARCODE_KIND.CODE_NW7
                    objRtn_Class = Cls_BarcodeNW7
                Case CYRIBEX_BARCODE_KIND.CODE_CODE39
                    objRtn_Class = Cls_Barcode39
                Case CYRIBEX_BARCODE_KIND.CODE_CODE128
                    objRtn_Class = Cls_Barcode128
                Case CYRIBEX_BARCODE_KIND.CODE_JAN
                    objRtn_Class = Cls_BarcodeJAN
                Case CYRIBEX_BARCODE_KIND.CODE_UPC
                    objRtn_Class = Cls_BarcodeUPC
                Case CYRIBEX_BARCODE_KIND.CODE_ITF
                    objRtn_Class = Cls_BarcodeITF
                Case CYRIBEX_BARCODE_KIND.CODE_CODE25
                    objRtn_Class = Cls_Barcode25
                Case CYRIBEX_BARCODE_KIND.CODE_CODE93
                    objRtn_Class = Cls_Barcode93
            End Select
            Return objRtn_Class
        End Get
        Set(value As Object)
            ' With Option Strict On, CType throws an InvalidCastException when the value is not
            ' the type for the stored kind, and nothing here catches it. Dispose later acts on
            ' whichever object was stored last.
            Select Case IntCls_BarcodeKind
                Case CYRIBEX_BARCODE_KIND.CODE_NW7
                    Cls_BarcodeNW7 = CType(value, CYRIBEXCodabar)
                Case CYRIBEX_BARCODE_KIND.CODE_CODE39
                    Cls_Barcode39 = CType(value, CYRIBEXCode39)
                Case CYRIBEX_BARCODE_KIND.CODE_CODE128
                    Cls_Barcode128 = CType(value, CYRIBEXCode128)
                Case CYRIBEX_BARCODE_KIND.CODE_JAN
                    Cls_BarcodeJAN = CType(value, CYRIBEXCodeJAN)
                Case CYRIBEX_BARCODE_KIND.CODE_UPC
                    Cls_BarcodeUPC = CType(value, CYRIBEXCodeUPC)
                Case CYRIBEX_BARCODE_KIND.CODE_ITF
                    Cls_BarcodeITF = CType(value, CYRIBEXCodeITF)
                Case CYRIBEX_BARCODE_KIND.CODE_CODE25
                    Cls_Barcode25 = CType(value, CYRIBEXCode25)
                Case CYRIBEX_BARCODE_KIND.CODE_CODE93
                    Cls_Barcode93 = CType(value, CYRIBEXCode93)
            End Select
        End Set
    End Property

#End Region

#Region "シリアライズ領域"
    ''' <summary>
    ''' This class carries per-kind print settings for XmlSerializer, using short element names
    ''' under the root N_Bar_DI. Its fields are public so the serializer can read and write them.
    ''' </summary>
    <XmlRoot("N_Bar_DI")> _
    Public Class CYRIBEX_BARCODE_DATAINFO
        Implements IDisposable
#Region "内部変数"
        ''' <summary>
        ''' The kind is written through the enum's XmlEnum names, so CODE_ITF appears as the text 5.
        ''' </summary>
        <XmlElement("BK")> _
        Public IntCls_BarcodeKind As CYRIBEX_BARCODE_KIND
        ''' <summary>
        ''' Only the element for the stored kind is filled by the kind constructor. XmlSerializer
        ''' leaves out the Nothing fields, so normally BK plus one settings element is written.
        ''' </summary>
        <XmlElement("B_NW7")> _
        Public Cls_PrintInfo_NW7 As CYRIBEXCodabar.NSD_CODARBAR_INFO
        <XmlElement("B_Code39")> _
        Public Cls_PrintInfo_Code39 As CYRIBEXCode39.CYRIBEX_CODE39_INFO
        <XmlElement("B_Code128")> _
        Public Cls_PrintInfo_Code128 As CYRIBEXCode128.NSD_CODE128_INFO
        <XmlElement("B_JAN")> _
        Public Cls_PrintInfo_JAN As CYRIBEXCodeJAN.CYRIBEX_CODE_JAN_INFO
        <XmlElement("B_UPC")> _
        Public Cls_PrintInfo_UPC As CYRIBEXCodeUPC.NSD_CODE_UPC_INFO
        <XmlElement("B_ITF")> _
        Public Cls_PrintInfo_ITF As CYRIBEXCodeITF.CYRIBEX_CODE_ITF_INFO
        <XmlElement("B_Code25")> _
        Public Cls_PrintInfo_Code25 As CYRIBEXCode25.CYRIBEX_CODE25_INFO
        <XmlElement("B_Code93")> _
        Public Cls_PrintInfo_Code93 As CYRIBEXCode93.CYRIBEX_CODE93_INFO
#End Region

#Region "コンストラクタ(初期処理)"
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor. It starts at CODE_UnKnown with no
        ''' settings, and deserialization then fills in the fields found in the XML.
        ''' </summary>
        Public Sub New()
            IntCls_BarcodeKind = CYRIBEX_BARCODE_KIND.CODE_UnKnown
            Cls_PrintInfo_NW7 = Nothing
            Cls_PrintInfo_Code39 = Nothing
            Cls_PrintInfo_Code128 = Nothing
            Cls_PrintInfo_JAN = Nothing
            Cls_PrintInfo_UPC = Nothing
            Cls_PrintInfo_ITF = Nothing
            Cls_PrintInfo_Code25 = Nothing
            Cls_PrintInfo_Code93 = Nothing
        End Sub

        ''' <summary>
        ''' This constructor first repeats the reset done by the parameterless constructor. It then
        ''' creates only the settings object that matches the given kind.
        ''' </summary>
        Public Sub New(ByVal IntVal_KIND As CYRIBEX_BARCODE_KIND)
            IntCls_BarcodeKind = CYRIBEX_BARCODE_KIND.CODE_UnKnown
            Cls_PrintInfo_NW7 = Nothing
            Cls_PrintInfo_Code39 = Nothing
            Cls_PrintInfo_Code128 = Nothing
            Cls_PrintInfo_JAN = Nothing
            Cls_PrintInfo_UPC = Nothing
            Cls_PrintInfo_ITF = Nothing
            Cls_PrintInfo_Code25 = Nothing
            Cls_PrintInfo_Code93 = Nothing

            ' As in the outer class, a failure while creating the settings object is swallowed,
            ' leaving the kind set and its settings field Nothing.
            Try
                '渡されたKindを内部に格納します。
                IntCls_BarcodeKind = IntVal_KIND

                '渡されたKindによってメンバクラスに取り込みます。
                Select Case IntCls_BarcodeKind
                    Case CYRIBEX_BARCODE_KIND.CODE_NW7
                        Cls_PrintInfo_NW7 = New CYRIBEXCodabar.NSD_CODARBAR_INFO
                    Case CYRIBEX_BARCODE_KIND.CODE_CODE39
                        Cls_PrintInfo_Code39 = New CYRIBEXCode39.CYRIBEX_CODE39_INFO
                    Case CYRIBEX_BARCODE_KIND.CODE_CODE128
                        Cls_PrintInfo_Code128 = New CYRIBEXCode128.NSD_CODE128_INFO
                    Case CYRIBEX_BARCODE_KIND.CODE_JAN
                        Cls_PrintInfo_JAN = New CYRIBEXCodeJAN.CYRIBEX_CODE_JAN_INFO
                    Case CYRIBEX_BARCODE_KIND.CODE_UPC
                        Cls_PrintInfo_UPC = New CYRIBEXCodeUPC.NSD_CODE_UPC_INFO
                    Case CYRIBEX_BARCODE_KIND.CODE_ITF
                        Cls_PrintInfo_ITF = New CYRIBEXCodeITF.CYRIBEX_CODE_ITF_INFO
                    Case CYRIBEX_BARCODE_KIND.CODE_CODE25
                        Cls_PrintInfo_Code25 = New CYRIBEXCode25.CYRIBEX_CODE25_INFO
                    Case CYRIBEX_BARCODE_KIND.CODE_CODE93
                        Cls_PrintInfo_Code93 = New CYRIBEXCode93.CYRIBEX_CODE93_INFO
                End Select
            Catch ex As Exception
                '何もしない
            End Try

        End Sub
#End Region

#Region "破棄処理"
        ''' <summary>
        ''' Dispose only drops the references to the settings objects. The kind field keeps its
        ''' value after this call.
        ''' </summary>
        Public Overridable Sub Dispose() _
        Implements System.IDisposable.Dispose
            Try
                Cls_PrintInfo_NW7 = Nothing
                Cls_PrintInfo_Code39 = Nothing
                Cls_PrintInfo_Code128 = Nothing
                Cls_PrintInfo_JAN = Nothing
                Cls_PrintInfo_UPC = Nothing
                Cls_PrintInfo_ITF = Nothing
                Cls_PrintInfo_Code25 = Nothing
                Cls_PrintInfo_Code93 = Nothing
            Catch ex As Exception
                '何もしない
            End Try
        End Sub
#End Region

    End Class
#End Region

#Region "Enum宣言"
    ''' <summary>
    '''バーコード定数上限/下限値
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("E_CYRIBEX_B_K")> _
    Public Enum CYRIBEX_BARCODE_KIND As Integer
        ''' <summary>
        ''' The XmlEnum names are numeric strings, so the XML text matches the integer value. For
        ''' example, CODE_CODE128 is written as 2.
        ''' </summary>
        <XmlEnum("-1")> CODE_UnKnown = -1
        <XmlEnum("0")> CODE_NW7 = 0
        <XmlEnum("1")> CODE_CODE39 = 1
        <XmlEnum("2")> CODE_CODE128 = 2
        <XmlEnum("3")> CODE_JAN = 3
        <XmlEnum("4")> CODE_UPC = 4
        <XmlEnum("5")> CODE_ITF = 5
        <XmlEnum("6")> CODE_CODE25 = 6
        <XmlEnum("7")> CODE_CODE93 = 7

        ''' <summary>
        ''' These two bounds mark the range of real kinds: MAX_COUNT - MIN_COUNT + 1 = 8, which
        ''' leaves out CODE_UnKnown. They are flagged with XmlIgnore so they are kept apart from the
        ''' serialized kinds.
        ''' </summary>
        <XmlIgnore()> MIN_COUNT = 0
        <XmlIgnore()> MAX_COUNT = 7
    End Enum
#End Region

End Class
