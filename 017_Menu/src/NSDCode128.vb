' Turns a string or byte array into a Code 128 bar pattern and draws it on a bitmap, picture box
' or print page through a shared NSDBarcode helper, with optional readable text above or below the
' bars. Each Print overload only stores its input in private fields and calls BPrint. BPrint runs
' ChangeSourceCode to split the bytes into code-set segments, sizes the bars, and draws the start,
' data, check and stop symbols with PrintBarCode. GetBarcodeRectF repeats the same conversion and
' size arithmetic without drawing. The lookup lists built by SetInfoCodeA and SetInfoCodeB map
' bytes to symbol values, for drawing and for the check sum alike.
Imports System.Drawing.Printing
Imports System.Xml.Serialization

''' <summary>
''' CODE128クラス
''' </summary>
''' <remarks></remarks>
Public Class NSDCode128
    Implements IDisposable
    ' 一般表示系
    Private Cls_BarCode As NSDBarcode = Nothing
    ' --------------------------------
    ' Public変数
    Private Cls_DATAINFO As New NSD_CODE128_INFO                                ' 基本情報
    ''' <summary>
    ''' Holds the byte values that stand for control symbols in the input data. SetInfoCodeA and
    ''' SetInfoCodeB copy these values into the lookup lists when they run. Changing a field of this
    ''' object in place therefore does not reach the lists; assigning a whole object through
    ''' SpecialCharacter rebuilds them.
    ''' </summary>
    Private Cls_SPECIAL_CHARACTER As New NSD_CODE128_SPECIAL_CHARACTER          ' 特殊文字定義クラス
    ''' <summary>
    ''' Unit in which the X and Y given to Print are read; BPrint passes it to ChangePixel to turn
    ''' the position into pixels. Bar widths and heights do not use it, because they come from the
    ''' millimetre settings in DATAINFO.
    ''' </summary>
    Private IntCls_Graphics_Unit As NSDBarcode.CYRIBEX_GRAPHICS_UNIT = NSDBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter ' 印字単位

    ' 変数
    Private StrCls_CODE128_BitCode() As String = Nothing
    ''' <summary>
    ''' Drawn last by BPrint, one module per character. Its 13 characters are the
    ''' "Int_MinmumLineWidth * 13" term in the width arithmetic of BPrint and GetBarcodeRectF, so
    ''' the pattern and that term must change together.
    ''' </summary>
    Private StrCls_CODE128_BitCode_STOP As String = "1100011101011"
    ''' <summary>
    ''' Segments built by ChangeSourceCode, in order. Each entry is an NSD_CODE128_DATA for one run
    ''' of a single code set. BPrint, GetBarcodeRectF, GetCheckDegit and the ALL_WIDTH branch of
    ''' GetMinLineWidth all read it, so a conversion has to run before any of them. Each successful
    ''' conversion clears and refills it.
    ''' </summary>
    Private Cls_SourceCode As ArrayList = Nothing
    ''' <summary>
    ''' Lookup list for code set A. The list index is the symbol value and the item is the Integer
    ''' byte value that symbol encodes, so IndexOf(byte) gives the symbol value, or -1 when set A
    ''' cannot hold the byte.
    ''' </summary>
    Private Cls_CODE_A As ArrayList = Nothing
    ''' <summary>
    ''' Lookup list for code set B, used the same way as Cls_CODE_A. It also carries the three start
    ''' bytes at indexes 103 to 105, so those bytes resolve only through this list.
    ''' </summary>
    Private Cls_CODE_B As ArrayList = Nothing
    ''' <summary>
    ''' Pending input for the next BPrint. The string overloads set this field and clear
    ''' ByteCls_SourceCode; the byte overloads do the opposite. BPrint converts the byte array
    ''' whenever it is not Nothing, so at most one of the two may be set.
    ''' </summary>
    Private StrCls_SourceCode As String = Nothing
    Private ByteCls_SourceCode() As Byte = Nothing
    ''' <summary>
    ''' Optional display lines. When set, they are printed instead of the source text, one line per
    ''' element, so the readable text may differ from the encoded data.
    ''' </summary>
    Private StrCls_MsgSourceCode() As String = Nothing

#Region "基本情報定義"
    ''' <summary>
    ''' 基本情報定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("CODE128_INFO")> _
    Public Class NSD_CODE128_INFO
        Implements ICloneable
#Region "プロパティー/変数"
        ''' <summary>バーコード出力タイプ（CODE128　or　GS1-128[UCC_EAN 128]）</summary>
        <XmlElement("IOS")> Public Int_OutStyle As NSD_CODE128_OUT_STYLE
        ''' <summary>バーコード高さ（mm単位）</summary>
        <XmlElement("SH")> Public Sng_Height As Single
        ''' <summary>高さの再計算フラグ</summary>
        <XmlElement("BHRC")> Public Bln_HeightReCalculation As Boolean
        ''' <summary>幕サイズ</summary>
        <XmlElement("ISW")> Public Int_Standard_Width As NSDBarcode.CYRIBEX_STANDARD_WIDTH
        ''' <summary>全幅（有効な幕数内から計算する為、実際に割り当てられる最大値の指定）</summary>
        <XmlElement("SAW")> Public Sng_AllWidth As Single
        ''' <summary>最小線幅（mm単位）</summary>
        <XmlElement("SMLW")> Public Sng_MinimumLineWidth As Single
        ''' <summary>キャラクタ間のお互いの間隔</summary>
        <XmlElement("IBCW")> Public Int_BetweenCharctersWidth As Integer
        ''' <summary>クワイトゾーンフラグ</summary>
        <XmlElement("BQZ")> Public Bln_QuietZone As Boolean
        ''' <summary>クワイトゾーンを未印字部分の表示フラグ</summary>
        <XmlElement("BQZP")> Public Bln_QuietZonePrint As Boolean
        ''' <summary>クワイトゾーンの色を指定します（Colorはシリアル化されません）</summary>
        <XmlIgnore()> Public QuiteZoneColor As System.Drawing.Color
        ''' <summary>クワイトゾーンの色を指定します</summary>
        <XmlElement("FCQZC")> Public FileColor_QuiteZoneColor As NSDBarcode.CYRIBEX_BarcodeFileColor
        ''' <summary>ソースコードフラグ</summary>
        <XmlElement("BSCP")> Public Bln_SourceCodePrint As Boolean
        ''' <summary>ソースコードを印字位置</summary>
        <XmlElement("IPNS")> Public Int_PrintNoStyle As NSD_CODE128_PRINT_SOURCECODE_STYLE
        ''' <summary>ソースコード表示のY軸補正（ピクセル単位）</summary>
        <XmlElement("ISCPHY")> Public Int_SourceCodePrint_HoseiY As Integer
        ''' <summary>バーコード値の印字に使用するフォント</summary>
        <XmlIgnore()> Public Cls_Font As System.Drawing.Font
        ''' <summary>バーコード値の印字に使用するフォント情報</summary>
        <XmlElement("CFF")> Public Cls_FFont As NSDBarcode.CYRIBEX_BCodeFontInfo
        ''' <summary>印字スタイル</summary>
        <XmlElement("ISCPWS")> Public Int_SourceCodePrint_WidthStyle As NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE
        ''' <summary>CODE128の印字コードセット</summary>
        <XmlElement("ISCT")> Public Int_SetCodeType As NSD_CODE128_CODE_TYPE
        ''' <summary>CODE128の自動時のコードセット優先者</summary>
        <XmlElement("ISCP")> Public Int_SetCode_Priority As NSD_CODE128_CODE_TYPE
        ''' <summary>テキストエンコード
        ''' Unicodeの場合は「System.Text.Encoding.Unicode」</summary>
        <XmlIgnore()> Public Cls_TextEncoding As System.Text.Encoding
        ''' <summary>テキストエンコードをSystem.Text.Encodingから取得したコードページを入れる</summary>
        <XmlElement("TextEncode")> Public Int_TextEncodePageNo As Integer
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 標準値を設定する。
            Me.Int_OutStyle = NSD_CODE128_OUT_STYLE.CODE128
            ' Bar height in millimetres. BPrint multiplies it by pixels per millimetre and rounds
            ' up by adding 0.9 before truncating: at 96 dpi, 5 × 3.78 + 0.9 = 19.8 gives 19
            ' pixels.
            Me.Sng_Height = 5.0F
            ' With this flag set, the bar height is raised to at least 15 percent of the bar
            ' width, quiet zones excluded.
            Me.Bln_HeightReCalculation = True
            ' NARROW_WIDTH makes GetMinLineWidth take the module width from Sng_MinimumLineWidth.
            ' ALL_WIDTH makes it fit the whole symbol, quiet zones included, into Sng_AllWidth
            ' instead.
            Me.Int_Standard_Width = NSDBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
            ' Read only when Int_Standard_Width is ALL_WIDTH. It is the total width in millimetres
            ' that the module width is fitted into.
            Me.Sng_AllWidth = 100.0F
            ' Narrowest bar in millimetres for NARROW_WIDTH. The pixel value is rounded up by
            ' adding 0.9 and truncating, so 0.1 mm is 1 pixel at 96 dpi (0.378 + 0.9) and 3 pixels
            ' at 600 dpi (2.36 + 0.9).
            Me.Sng_MinimumLineWidth = 0.1F
            ' Extra pixels added after the start symbol, each data symbol and the check symbol.
            ' The width arithmetic counts this gap once per counted symbol, and no gap follows the
            ' stop pattern.
            Me.Int_BetweenCharctersWidth = 0
            ' Turns on quiet zones of ten module widths on each side. They widen the result, and
            ' the bars start after the left quiet zone.
            Me.Bln_QuietZone = True
            ' When set, BPrint draws a one-pixel outline in QuiteZoneColor around the quiet zones
            ' and bars after everything else is drawn.
            Me.Bln_QuietZonePrint = False
            ' BPrint reads only this Color field when drawing the outline.
            ' FileColor_QuiteZoneColor is the form that goes into XML, and it is not read in this
            ' class.
            Me.QuiteZoneColor = Color.Blue
            ' When set, BPrint draws the readable text and GetBarcodeRectF adds its height to the
            ' result.
            Me.Bln_SourceCodePrint = True
            Me.Int_PrintNoStyle = NSD_CODE128_PRINT_SOURCECODE_STYLE.Barcode_Under
            ' Pixel gap added after each text line. With text under the bars, it is also the gap
            ' between the bar bottom and the first line.
            Me.Int_SourceCodePrint_HoseiY = 1
            ' Used as is for the Normal text style and cloned for BarcodeWidth.
            ' BarcodeWidth_FontSizeAuto takes only its name. It is excluded from XML; Cls_FFont is
            ' the serialized form and is not read here.
            Me.Cls_Font = New System.Drawing.Font(System.Drawing.SystemFonts.DefaultFont.Name, 8.25F)
            Me.Int_SourceCodePrint_WidthStyle = NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.Normal
            ' CODE_UNKNOWN shares value 0 with CODE_AUTO and lets ChangeSourceCode choose the code
            ' set byte by byte. CODE_A, CODE_B and CODE_C fix the set instead; a fixed CODE_C
            ' rejects input that is not digit pairs.
            Me.Int_SetCodeType = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
            ' Read only in automatic mode. CODE_C makes runs of digits go into set C and otherwise
            ' prefers set B; CODE_A or CODE_B makes GetCodeType try that set first.
            Me.Int_SetCode_Priority = NSD_CODE128_CODE_TYPE.CODE_C
            ' Turns string input into bytes and turns byte input back into display text. With
            ' ASCII, GetBytes replaces every non-ASCII character with '?', so string input never
            ' yields bytes of 128 or more. The FNC4 path therefore needs byte input or another
            ' encoding.
            Me.Cls_TextEncoding = System.Text.Encoding.ASCII
        End Sub
#End Region

#Region "交換ICloneable インター フェイス"
        ''' <summary>
        ''' 浅いコピーを行います
        ''' </summary>
        ''' <returns>新しいオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' MemberwiseClone copies field values. The clone and the original therefore share the
            ' same Font and Encoding objects, and disposing the Font through one also affects the
            ' other.
            Return Me.MemberwiseClone()
        End Function
#End Region

    End Class
#End Region

#Region "実装データ"
    ''' <summary>
    ''' 実装データ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_CODE128_DATA
        ''' <summary>
        ''' Byte values of one segment in drawing order. Besides the data, they include inserted
        ''' control bytes: code switches, SHIFT, FNC1 and FNC4. Each slot becomes exactly one
        ''' symbol.
        ''' </summary>
        Public Byte_Data() As Byte
        ''' <summary>
        ''' Parallel to Byte_Data and kept the same length by every ReDim in ChangeSourceCode. Only
        ''' set-C digit pairs put text here, such as "42", and the matching Byte_Data slot then
        ''' stays 0.
        ''' </summary>
        Public Str_Data() As String
        ''' <summary>
        ''' Code set used to look up this segment's bytes. The first segment's type also selects the
        ''' start symbol and the starting value of the check sum.
        ''' </summary>
        Public Int_CodeType As NSD_CODE128_CODE_TYPE

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.Byte_Data = Nothing
            Me.Str_Data = Nothing
            Me.Int_CodeType = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
        End Sub
    End Class
#End Region

#Region "特殊文字定義クラス"
    ''' <summary>
    ''' Default values are 128 to 138, which lie in the same byte range as extended characters. In
    ''' input data, such a byte is taken as a control symbol wherever list A or B contains it.
    ''' </summary>
    Public Class NSD_CODE128_SPECIAL_CHARACTER
        Public CODE_FNC1 As Byte = 128          'FNC1
        Public CODE_FNC2 As Byte = 129          'FNC2
        Public CODE_FNC3 As Byte = 130          'FNC3
        Public CODE_FNC4 As Byte = 131          'FNC4
        Public CODE_SHIFT As Byte = 132         'CODEA/B/Cのシフト
        Public CODE_CODE_A As Byte = 133        'CODE A へシフトアップ
        Public CODE_CODE_B As Byte = 134        'CODE B へシフトアップ
        Public CODE_CODE_C As Byte = 135        'CODE C へシフトアップ
        ''' <summary>
        ''' The start values appear only in list B, at indexes 103 to 105. BPrint draws the start
        ''' symbol straight from the bit table according to the first segment's type, not through
        ''' these bytes.
        ''' </summary>
        Public CODE_START_A As Byte = 136       'CODE A へスタート
        Public CODE_START_B As Byte = 137       'CODE B へスタート
        Public CODE_START_C As Byte = 138       'CODE C へスタート

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
    End Class
#End Region

#Region "定数"
    ' --------------------------------
    ' バーコード出力タイプ
    Public Enum NSD_CODE128_OUT_STYLE
        CODE128 = 0             '!< CODE128出力
        GS1_128 = 1             '!< GS1_128出力
        ''' <summary>
        ''' Shares value 1 with GS1_128, so the two names are interchangeable. ChangeSourceCode
        ''' tests GS1_128 and therefore adds the leading FNC1 for both.
        ''' </summary>
        UCC_EAN_128 = 1         '!< UCC_EAN_128出力
    End Enum

    ' --------------------------------
    ' ソースコードを印字する位置を設定
    Public Enum NSD_CODE128_PRINT_SOURCECODE_STYLE
        Barcode_Top = 0     '!< 上部
        ''' <summary>
        ''' Barcode_Top draws the text at the requested Y and moves the bars down below it.
        ''' Barcode_Under starts the text Int_SourceCodePrint_HoseiY pixels below the bars.
        ''' </summary>
        Barcode_Under = 1   '!< 下部
    End Enum

    ' --------------------------------
    ' バーコード印字サイズ該当のソースコードの印字サイズ
    Public Enum NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE
        Normal = 0                  '!< 通常
        BarcodeWidth = 1            '!< バーコード幕合わせ
        ''' <summary>
        ''' Normal draws each line as one string in Cls_Font. BarcodeWidth spreads the characters
        ''' over equal cells across the bar width. BarcodeWidth_FontSizeAuto does the same with a
        ''' font size derived from the cell width.
        ''' </summary>
        BarcodeWidth_FontSizeAuto = 2
    End Enum

    ' --------------------------------
    ' CODE128の印字コードセット
    Public Enum NSD_CODE128_CODE_TYPE
        CODE_UNKNOWN = 0            '!< 無し
        ''' <summary>
        ''' Shares value 0 with CODE_UNKNOWN. A Select Case on either name matches both, and the "=
        ''' 0" test in ChangeSourceCode means "no set chosen".
        ''' </summary>
        CODE_AUTO = 0               '!< 優先順位で選択
        CODE_A = 1                  '!< コードセットAから選択
        CODE_B = 2                  '!< コードセットBから選択
        CODE_C = 3                  '!< コードセットCから選択
    End Enum
#End Region

#Region "プロパティー"
    ''' <summary>バーコードの描画に使用するイメージ コントロール</summary>
    ''' <returns></returns>
    ''' <value>値を設定可能</value>
    ''' <remarks></remarks>
    Public Property PicBox() As PictureBox
        Get
            ' Reads straight through to the helper. It throws once Cls_BarCode is Nothing, which
            ' is the state after Dispose or after BarcodeStdInfo is set to Nothing.
            Return Me.Cls_BarCode.PicBox
        End Get
        Set(ByVal value As PictureBox)
            Me.Cls_BarCode.PicBox = value
        End Set
    End Property

    ''' <summary>基本情報定義 プロパティ</summary>
    ''' <remarks></remarks>
    Public Property DATAINFO() As NSD_CODE128_INFO
        Get
            Return Me.Cls_DATAINFO
        End Get
        Set(ByVal value As NSD_CODE128_INFO)
            ' The object is held by reference, so field changes made by the caller take effect at
            ' the next Print or GetBarcodeRectF. Setting Nothing makes later Print calls return
            ' False, because the resulting exceptions are caught.
            Me.Cls_DATAINFO = value
        End Set
    End Property

    ''' <summary>印字単位を指定します。 プロパティ</summary>
    ''' <remarks></remarks>
    Public Property GUnit() As NSDBarcode.CYRIBEX_GRAPHICS_UNIT
        Get
            Return Me.IntCls_Graphics_Unit
        End Get
        Set(ByVal value As NSDBarcode.CYRIBEX_GRAPHICS_UNIT)
            ' Only the position passed to Print is converted with this unit; the bar geometry
            ' ignores it.
            Me.IntCls_Graphics_Unit = value
        End Set
    End Property

    ''' <summary>Code128の特殊文字設定 プロパティ</summary>
    ''' <remarks></remarks>
    Public Property SpecialCharacter() As NSD_CODE128_SPECIAL_CHARACTER
        Get
            Return Me.Cls_SPECIAL_CHARACTER
        End Get
        Set(ByVal value As NSD_CODE128_SPECIAL_CHARACTER)
            Me.Cls_SPECIAL_CHARACTER = value
            ' 特殊文字が変わった可能性があるため再初期化する。
            SetInfoCodeA()
            SetInfoCodeB()
        End Set
    End Property

    ''' <summary>基本的なバーコードの情報を設定、取得します。</summary>
    ''' <returns></returns>
    ''' <value>値を設定可能</value>
    ''' <remarks></remarks>
    Public Property BarcodeStdInfo() As NSDBarcode
        Get
            Return Me.Cls_BarCode
        End Get
        Set(ByVal value As NSDBarcode)
            ' Replaces the drawing helper. BPrint and GetBarcodeRectF write UsedDPIx and UsedDPIy
            ' back into it, and Dispose disposes whatever object is held here, including one
            ' supplied through this setter.
            Me.Cls_BarCode = value
        End Set
    End Property
#End Region

#Region "コンストラクタ/デストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Exceptions here are swallowed, so a failure leaves the table, the lists or the helper
        ' partly set up without telling the caller.
        Try
            'バーコード情報
            ReDim Me.StrCls_CODE128_BitCode(105)
            ' -------------------
            ' 幅数値化
            Me.StrCls_CODE128_BitCode(0) = "11011001100"      ' 0(0)
            ' Indexes are symbol values 0 to 105. BPrint reads an entry by the value found in list
            ' A or B or taken from a set-C pair, and GetCheckDegit reads the entry at the sum
            ' modulo 103. Each character is one module: PrintBarCode fills a bar for "1" and
            ' leaves a gap for "0". Each entry has 11 characters, which is the factor 11 in the
            ' width arithmetic.
            Me.StrCls_CODE128_BitCode(1) = "11001101100"      ' 0(1)
            Me.StrCls_CODE128_BitCode(2) = "11001100110"      ' 0(2)
            Me.StrCls_CODE128_BitCode(3) = "10010011000"      ' 0(3)
            Me.StrCls_CODE128_BitCode(4) = "10010001100"      ' 0(4)
            Me.StrCls_CODE128_BitCode(5) = "10001001100"      ' 0(5)
            Me.StrCls_CODE128_BitCode(6) = "10011001000"      ' 0(6)
            Me.StrCls_CODE128_BitCode(7) = "10011000100"      ' 0(7)
            Me.StrCls_CODE128_BitCode(8) = "10001100100"      ' 0(8)
            Me.StrCls_CODE128_BitCode(9) = "11001001000"      ' 0(9)
            Me.StrCls_CODE128_BitCode(10) = "11001000100"     ' 0(10)
            Me.StrCls_CODE128_BitCode(11) = "11000100100"     ' 0(11)
            Me.StrCls_CODE128_BitCode(12) = "10110011100"     ' 0(12)
            Me.StrCls_CODE128_BitCode(13) = "10011011100"     ' 0(13)
            Me.StrCls_CODE128_BitCode(14) = "10011001110"     ' 0(14)
            Me.StrCls_CODE128_BitCode(15) = "10111001100"     ' 0(15)
            Me.StrCls_CODE128_BitCode(16) = "10011101100"     ' 0(16)
            Me.StrCls_CODE128_BitCode(17) = "10011100110"     ' 0(17)
            Me.StrCls_CODE128_BitCode(18) = "11001110010"     ' 0(18)
            Me.StrCls_CODE128_BitCode(19) = "11001011100"     ' 0(19)
            Me.StrCls_CODE128_BitCode(20) = "11001001110"     ' 0(20)
            Me.StrCls_CODE128_BitCode(21) = "11011100100"     ' 0(21)
            Me.StrCls_CODE128_BitCode(22) = "11001110100"     ' 0(22)
            Me.StrCls_CODE128_BitCode(23) = "11101101110"     ' 0(23)
            Me.StrCls_CODE128_BitCode(24) = "11101001100"     ' 0(24)
            Me.StrCls_CODE128_BitCode(25) = "11100101100"     ' 0(25)
            Me.StrCls_CODE128_BitCode(26) = "11100100110"     ' 0(26)
            Me.StrCls_CODE128_BitCode(27) = "11101100100"     ' 0(27)
            Me.StrCls_CODE128_BitCode(28) = "11100110100"     ' 0(28)
            Me.StrCls_CODE128_BitCode(29) = "11100110010"     ' 0(29)
            Me.StrCls_CODE128_BitCode(30) = "11011011000"     ' 0(30)
            Me.StrCls_CODE128_BitCode(31) = "11011000110"     ' 0(31)
            Me.StrCls_CODE128_BitCode(32) = "11000110110"     ' 0(32)
            Me.StrCls_CODE128_BitCode(33) = "10100011000"     ' 0(33)
            Me.StrCls_CODE128_BitCode(34) = "10001011000"     ' 0(34)
            Me.StrCls_CODE128_BitCode(35) = "10001000110"     ' 0(35)
            Me.StrCls_CODE128_BitCode(36) = "10110001000"     ' 0(36)
            Me.StrCls_CODE128_BitCode(37) = "10001101000"     ' 0(37)
            Me.StrCls_CODE128_BitCode(38) = "10001100010"     ' 0(38)
            Me.StrCls_CODE128_BitCode(39) = "11010001000"     ' 0(39)
            Me.StrCls_CODE128_BitCode(40) = "11000101000"     ' 0(40)
            Me.StrCls_CODE128_BitCode(41) = "11000100010"     ' 0(41)
            Me.StrCls_CODE128_BitCode(42) = "10110111000"     ' 0(42)
            Me.StrCls_CODE128_BitCode(43) = "10110001110"     ' 0(43)
            Me.StrCls_CODE128_BitCode(44) = "10001101110"     ' 0(44)
            Me.StrCls_CODE128_BitCode(45) = "10111011000"     ' 0(45)
            Me.StrCls_CODE128_BitCode(46) = "10111000110"     ' 0(46)
            Me.StrCls_CODE128_BitCode(47) = "10001110110"     ' 0(47)
            Me.StrCls_CODE128_BitCode(48) = "11101110110"     ' 0(48)
            Me.StrCls_CODE128_BitCode(49) = "11010001110"     ' 0(49)
            Me.StrCls_CODE128_BitCode(50) = "11000101110"     ' 0(50)
            Me.StrCls_CODE128_BitCode(51) = "11011101000"     ' 0(51)
            Me.StrCls_CODE128_BitCode(52) = "11011100010"     ' 0(52)
            Me.StrCls_CODE128_BitCode(53) = "11011101110"     ' 0(53)
            Me.StrCls_CODE128_BitCode(54) = "11101011000"     ' 0(54)
            Me.StrCls_CODE128_BitCode(55) = "11101000110"     ' 0(55)
            Me.StrCls_CODE128_BitCode(56) = "11100010110"     ' 0(56)
            Me.StrCls_CODE128_BitCode(57) = "11101101000"     ' 0(57)
            Me.StrCls_CODE128_BitCode(58) = "11101100010"     ' 0(58)
            Me.StrCls_CODE128_BitCode(59) = "11100011010"     ' 0(59)
            Me.StrCls_CODE128_BitCode(60) = "11101111010"     ' 0(60)
            Me.StrCls_CODE128_BitCode(61) = "11001000010"     ' 0(61)
            Me.StrCls_CODE128_BitCode(62) = "11110001010"     ' 0(62)
            Me.StrCls_CODE128_BitCode(63) = "10100110000"     ' 0(63)
            Me.StrCls_CODE128_BitCode(64) = "10100001100"     ' 0(64)
            Me.StrCls_CODE128_BitCode(65) = "10010110000"     ' 0(65)
            Me.StrCls_CODE128_BitCode(66) = "10010000110"     ' 0(66)
            Me.StrCls_CODE128_BitCode(67) = "10000101100"     ' 0(67)
            Me.StrCls_CODE128_BitCode(68) = "10000100110"     ' 0(68)
            Me.StrCls_CODE128_BitCode(69) = "10110010000"     ' 0(69)
            Me.StrCls_CODE128_BitCode(70) = "10110000100"     ' 0(70)
            Me.StrCls_CODE128_BitCode(71) = "10011010000"     ' 0(71)
            Me.StrCls_CODE128_BitCode(72) = "10011000010"     ' 0(72)
            Me.StrCls_CODE128_BitCode(73) = "10000110100"     ' 0(73)
            Me.StrCls_CODE128_BitCode(74) = "10000110010"     ' 0(74)
            Me.StrCls_CODE128_BitCode(75) = "11000010010"     ' 0(75)
            Me.StrCls_CODE128_BitCode(76) = "11001010000"     ' 0(76)
            Me.StrCls_CODE128_BitCode(77) = "11110111010"     ' 0(77)
            Me.StrCls_CODE128_BitCode(78) = "11000010100"     ' 0(78)
            Me.StrCls_CODE128_BitCode(79) = "10001111010"     ' 0(79)
            Me.StrCls_CODE128_BitCode(80) = "10100111100"     ' 0(80)
            Me.StrCls_CODE128_BitCode(81) = "10010111100"     ' 0(81)
            Me.StrCls_CODE128_BitCode(82) = "10010011110"     ' 0(82)
            Me.StrCls_CODE128_BitCode(83) = "10111100100"     ' 0(83)
            Me.StrCls_CODE128_BitCode(84) = "10011110100"     ' 0(84)
            Me.StrCls_CODE128_BitCode(85) = "10011110010"     ' 0(85)
            Me.StrCls_CODE128_BitCode(86) = "11110100100"     ' 0(86)
            Me.StrCls_CODE128_BitCode(87) = "11110010100"     ' 0(87)
            Me.StrCls_CODE128_BitCode(88) = "11110010010"     ' 0(88)
            Me.StrCls_CODE128_BitCode(89) = "11011011110"     ' 0(89)
            Me.StrCls_CODE128_BitCode(90) = "11011110110"     ' 0(90)
            Me.StrCls_CODE128_BitCode(91) = "11110110110"     ' 0(91)
            Me.StrCls_CODE128_BitCode(92) = "10101111000"     ' 0(92)
            Me.StrCls_CODE128_BitCode(93) = "10100011110"     ' 0(93)
            Me.StrCls_CODE128_BitCode(94) = "10001011110"     ' 0(94)
            Me.StrCls_CODE128_BitCode(95) = "10111101000"     ' 0(95)
            Me.StrCls_CODE128_BitCode(96) = "10111100010"     ' 0(96)
            Me.StrCls_CODE128_BitCode(97) = "11110101000"     ' 0(97)
            Me.StrCls_CODE128_BitCode(98) = "11110100010"     ' 0(98)
            Me.StrCls_CODE128_BitCode(99) = "10111011110"     ' 0(99)
            Me.StrCls_CODE128_BitCode(100) = "10111101110"    ' 0(100)
            Me.StrCls_CODE128_BitCode(101) = "11101011110"    ' 0(101)
            Me.StrCls_CODE128_BitCode(102) = "11110101110"    ' 0(102)
            ' Entries 103, 104 and 105 are drawn as the start symbol for a first segment of set A,
            ' B or C. The same indexes are the starting values of the check sum in GetCheckDegit.
            Me.StrCls_CODE128_BitCode(103) = "11010000100"    ' 0(103)
            Me.StrCls_CODE128_BitCode(104) = "11010010000"    ' 0(104)
            Me.StrCls_CODE128_BitCode(105) = "11010011100"    ' 0(105)

            ' ----------------------------
            ' コードセットのinitialize
            SetInfoCodeA()
            ' Both lists must exist before any conversion, because ChangeSourceCode, GetCodeType,
            ' BPrint and GetCheckDegit all look bytes up in them.
            SetInfoCodeB()

            ' The helper is created here because the PicBox, SetPicBoxBitmap and drawing members
            ' all go through it.
            If Me.Cls_BarCode Is Nothing Then
                Me.Cls_BarCode = New NSDBarcode()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' コードAの内容を作成します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetInfoCodeA()
        Dim i As Integer = 0
        Dim Int_BarNo As Integer = 0
        Try
            ' The existing list is cleared rather than replaced, so the SpecialCharacter setter
            ' can rebuild it at any time.
            If Me.Cls_CODE_A IsNot Nothing Then
                Me.Cls_CODE_A.Clear()
            Else
                Me.Cls_CODE_A = New ArrayList()
            End If

            ' Index i is the symbol value. Indexes 0-63 hold bytes 32-95 and 64-95 hold bytes
            ' 0-31, so byte 65 is symbol 33 and byte 9 is symbol 73. Indexes 96-102 hold the
            ' control bytes. Items are added as Integer, and every lookup converts the byte with
            ' Convert.ToInt32, because a boxed Byte never equals a boxed Integer in IndexOf.
            For i = 0 To 102
                Select Case i
                    Case 0 To 63
                        Int_BarNo = i + 32
                    Case 64 To 95
                        Int_BarNo = i - 64
                    Case 96
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC3
                    Case 97
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC2
                    Case 98
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_SHIFT
                    Case 99
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_C
                    Case 100
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_B
                    Case 101
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC4
                    Case 102
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC1
                End Select
                ' If a control value is set equal to a plain byte value, IndexOf returns the lower
                ' index. That control symbol can then no longer be reached through this list.
                Me.Cls_CODE_A.Add(Int_BarNo)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コードBの内容を作成します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetInfoCodeB()
        Dim i As Integer = 0
        Dim Int_BarNo As Integer = 0
        Try
            If Me.Cls_CODE_B IsNot Nothing Then
                Me.Cls_CODE_B.Clear()
            Else
                Me.Cls_CODE_B = New ArrayList()
            End If

            ' Indexes 0-95 hold bytes 32-127, so byte 65 is symbol 33 as in set A, and byte 97 is
            ' symbol 65. Positions 100 and 101 differ from list A: list B holds FNC4 and Code A
            ' there, while list A holds Code B and FNC4. The same control byte can therefore have
            ' a different symbol value in each set. Indexes 103-105 hold the start bytes.
            For i = 0 To 105
                Select Case i
                    Case 0 To 95
                        Int_BarNo = i + 32
                    Case 96
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC3
                    Case 97
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC2
                    Case 98
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_SHIFT
                    Case 99
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_C
                    Case 100
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC4
                    Case 101
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_A
                    Case 102
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_FNC1
                    Case 103
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_START_A
                    Case 104
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_START_B
                    Case 105
                        Int_BarNo = Me.Cls_SPECIAL_CHARACTER.CODE_START_C
                End Select
                Me.Cls_CODE_B.Add(Int_BarNo)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' リソースの解放
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Disposes the helper and drops the settings, special characters and lists. Members called
        ' afterwards either throw, as the properties do, or return False, as Print does, because
        ' their exceptions are caught.
        Try
            ' バーコード情報
            If Me.Cls_BarCode IsNot Nothing Then
                Me.Cls_BarCode.Dispose()
                Me.Cls_BarCode = Nothing
            End If

            ' 基本情報定義
            Me.Cls_DATAINFO = Nothing
            ' 特殊文字定義クラス
            Me.Cls_SPECIAL_CHARACTER = Nothing

            If Me.Cls_SourceCode IsNot Nothing Then
                Me.Cls_SourceCode.Clear()
                Me.Cls_SourceCode = Nothing
            End If

            If Me.Cls_CODE_A IsNot Nothing Then
                Me.Cls_CODE_A.Clear()
                Me.Cls_CODE_A = Nothing
            End If

            If Me.Cls_CODE_B IsNot Nothing Then
                Me.Cls_CODE_B.Clear()
                Me.Cls_CODE_B = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "関数"
    ''' <summary>
    ''' ビットマップを作成します。
    ''' 作成されたイメージは、System.Windows.Forms.PictureBox コントロールの
    ''' System.Windows.Forms.PictureBox.Image プロパティに格納されます。
    ''' </summary>
    ''' <param name="IntVal_Width">ビットマップの幅</param>
    ''' <param name="IntVal_Height">ビットマップの高さ</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
        ' Both SetPicBoxBitmap overloads forward their arguments unchanged to the NSDBarcode
        ' helper.
        Return Me.Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)
    End Function

    ''' <summary>
    ''' ビットマップを作成します。
    ''' </summary>
    ''' <param name="Ref_Bitmp">作成されたBitmap</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As System.Drawing.Bitmap) As Boolean
        Return Me.Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)
    End Function

    ''' <summary>
    ''' 印字
    ''' </summary>
    ''' <param name="SngVal_X">X座標</param>
    ''' <param name="SngVal_Y">Y座標</param>
    ''' <param name="StrVal_Code">印字キャラクタ</param>
    ''' <param name="StrVal_MsgCode">【省略可】表示用文字列（文字列を分割する場合の表示文字列）</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                           ByVal StrVal_Code As String, _
                           Optional ByVal StrVal_MsgCode() As String = Nothing _
                           ) As Boolean
        Try
            ' 変換するソースコードをセット
            Me.StrCls_SourceCode = StrVal_Code
            Me.ByteCls_SourceCode = Nothing
            Me.StrCls_MsgSourceCode = StrVal_MsgCode
        Catch ex As Exception
        End Try
        ' Nothing for both the bitmap and the page leaves the choice of surface to
        ' NSDBarcode.SetGraphics.
        Return BPrint(SngVal_X, SngVal_Y, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' 印字
    ''' </summary>
    ''' <param name="SngVal_X">X座標</param>
    ''' <param name="SngVal_Y">Y座標</param>
    ''' <param name="ByteVal_Code">印字キャラクタ</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                           ByVal ByteVal_Code() As Byte, _
                           Optional ByVal StrVal_MsgCode() As String = Nothing _
                           ) As Boolean
        Try
            ' 変換するソースコードをセット
            Me.StrCls_SourceCode = Nothing
            ' The array is copied, so later changes by the caller cannot alter what BPrint
            ' encodes.
            Me.ByteCls_SourceCode = CType(ByteVal_Code.Clone, Byte())
            Me.StrCls_MsgSourceCode = StrVal_MsgCode
        Catch ex As Exception
        End Try
        Return BPrint(SngVal_X, SngVal_Y, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' 印字
    ''' </summary>
    ''' <param name="SngVal_X">X座標</param>
    ''' <param name="SngVal_Y">Y座標</param>
    ''' <param name="StrVal_Code">印字キャラクタ</param>
    ''' <param name="Ref_Bmp">出力先のBitmap</param>
    ''' <param name="StrVal_MsgCode">【省略可】表示用文字列（文字列を分割する場合の表示文字列）</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                        ByVal StrVal_Code As String, _
                        ByRef Ref_Bmp As System.Drawing.Bitmap, _
                        Optional ByVal StrVal_MsgCode() As String = Nothing _
                        ) As Boolean
        Try
            ' 変換するソースコードをセット
            Me.StrCls_SourceCode = StrVal_Code
            Me.ByteCls_SourceCode = Nothing
            Me.StrCls_MsgSourceCode = StrVal_MsgCode
        Catch ex As Exception
        End Try
        ' Only the target differs from the first string overload: the bitmap is passed on to
        ' SetGraphics.
        Return BPrint(SngVal_X, SngVal_Y, Ref_Bmp, Nothing)
    End Function

    ''' <summary>
    ''' 印字
    ''' </summary>
    ''' <param name="SngVal_X">X座標</param>
    ''' <param name="SngVal_Y">Y座標</param>
    ''' <param name="ByteVal_Code">印字キャラクタ</param>
    ''' <param name="Ref_Bmp">出力先のBitmap</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                        ByVal ByteVal_Code() As Byte, _
                        ByRef Ref_Bmp As System.Drawing.Bitmap, _
                        Optional ByVal StrVal_MsgCode() As String = Nothing) As Boolean
        Try
            ' 変換するソースコードをセット
            Me.StrCls_SourceCode = Nothing
            Me.ByteCls_SourceCode = CType(ByteVal_Code.Clone, Byte())
            Me.StrCls_MsgSourceCode = StrVal_MsgCode
        Catch ex As Exception
        End Try
        Return BPrint(SngVal_X, SngVal_Y, Ref_Bmp, Nothing)
    End Function

    ''' <summary>
    ''' 印字
    ''' </summary>
    ''' <param name="SngVal_X">X座標</param>
    ''' <param name="SngVal_Y">Y座標</param>
    ''' <param name="StrVal_Code">印字キャラクタ</param>
    ''' <param name="Ref_e">印字設計</param>
    ''' <param name="StrVal_MsgCode">【省略可】表示用文字列（文字列を分割する場合の表示文字列）</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                        ByVal StrVal_Code As String, _
                        ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs, _
                        Optional ByVal StrVal_MsgCode() As String = Nothing) As Boolean
        Try
            ' 変換するソースコードをセット
            Me.StrCls_SourceCode = StrVal_Code
            Me.ByteCls_SourceCode = Nothing
            Me.StrCls_MsgSourceCode = StrVal_MsgCode
        Catch ex As Exception
        End Try
        ' Because Ref_e is set, BPrint passes True to ChangePixel when it converts X and Y.
        Return BPrint(SngVal_X, SngVal_Y, Nothing, Ref_e)
    End Function

    ''' <summary>
    ''' 印字
    ''' </summary>
    ''' <param name="SngVal_X">X座標</param>
    ''' <param name="SngVal_Y">Y座標</param>
    ''' <param name="ByteVal_Code">印字キャラクタ</param>
    ''' <param name="Ref_e">印字設計</param>
    ''' <param name="StrVal_MsgCode">【省略可】表示用文字列（文字列を分割する場合の表示文字列）</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                        ByVal ByteVal_Code() As Byte, _
                        ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs, _
                        Optional ByVal StrVal_MsgCode() As String = Nothing) As Boolean
        Try
            ' 変換するソースコードをセット
            Me.StrCls_SourceCode = Nothing
            Me.ByteCls_SourceCode = ByteVal_Code
            Me.StrCls_MsgSourceCode = StrVal_MsgCode
        Catch ex As Exception
        End Try
        Return BPrint(SngVal_X, SngVal_Y, Nothing, Ref_e)
    End Function


    ''' <summary>
    ''' 印字範囲を取得します
    ''' </summary>
    ''' <param name="StrVal_Code">印字キャラクタ</param>
    ''' <param name="Ref_Bmp">出力先のBitmap</param>
    ''' <param name="Ref_e">印字設計</param>
    ''' <returns>印字範囲</returns>
    ''' <remarks></remarks>
    Public Function GetBarcodeRectF(ByVal StrVal_Code As String, _
                       ByRef Ref_Bmp As System.Drawing.Bitmap, _
                       ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs _
                       ) As System.Drawing.RectangleF

        ' Stays all zeros when conversion fails, when no Graphics is available or when any step
        ' throws. A zero width therefore means nothing could be measured.
        Dim RectF_Result As System.Drawing.RectangleF
        Try
            ' 変換するソースコードをセット
            Me.StrCls_SourceCode = StrVal_Code
            Me.ByteCls_SourceCode = Nothing
            Me.StrCls_MsgSourceCode = Nothing

            ' 変換
            Dim bln_change As Boolean = False
            Dim StrArray_Change() As String = Nothing
            If Me.ByteCls_SourceCode IsNot Nothing Then
                bln_change = ChangeSourceCode(Me.ByteCls_SourceCode)
                If bln_change = False Then
                    Exit Try
                End If
                If Me.StrCls_MsgSourceCode Is Nothing Then
                    ReDim StrArray_Change(0)
                    StrArray_Change(0) = Me.DATAINFO.Cls_TextEncoding.GetString(Me.ByteCls_SourceCode)
                Else
                    StrArray_Change = CType(Me.StrCls_MsgSourceCode.Clone(), String())
                End If
            Else
                bln_change = ChangeSourceCode(Me.StrCls_SourceCode)
                If bln_change = False Then
                    Exit Try
                End If
                If Me.StrCls_MsgSourceCode Is Nothing Then
                    ReDim StrArray_Change(0)
                    StrArray_Change(0) = Me.StrCls_SourceCode
                Else
                    StrArray_Change = CType(Me.StrCls_MsgSourceCode.Clone(), String())
                End If
            End If

            ' An empty result means nothing to draw, for example when an empty byte array
            ' converted without error.
            If Me.Cls_SourceCode Is Nothing OrElse Me.Cls_SourceCode.Count = 0 Then
                Exit Try
            End If

            Dim lngcnt1 As Integer = 0

            Dim cls_Gr As System.Drawing.Graphics = Nothing
            Try
                ' The Graphics comes from the bitmap or page through the helper. Its unit is then
                ' forced to pixels, so every size below is in device pixels.
                Me.Cls_BarCode.SetGraphics(cls_Gr, Ref_Bmp, Ref_e)
                If cls_Gr Is Nothing Then
                    Exit Try
                End If

                ' 単位をピクセルにする
                cls_Gr.PageUnit = System.Drawing.GraphicsUnit.Pixel

                ' Dpi / ミリメートル
                Dim Dbl_mmPixelX As Single = cls_Gr.DpiY / 25.4
                ' Chooses the pixels-per-millimetre factor for the bar height and records the
                ' resolution used back into the helper. DRAW_AUTO uses the device resolution.
                ' DRAW_SELECT treats mmPixel as pixels per millimetre, so mmPixel 8 records 203.2
                ' dpi. DRAW_DPI_SELECT takes the helper's DPI values.
                Select Case Me.BarcodeStdInfo.Select_mmPixel
                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                        Me.BarcodeStdInfo.UsedDPIx = cls_Gr.DpiX
                        Me.BarcodeStdInfo.UsedDPIy = cls_Gr.DpiY
                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                        ' pixelmm
                        Dbl_mmPixelX = Me.BarcodeStdInfo.mmPixel
                        Me.BarcodeStdInfo.UsedDPIx = 25.4 * Me.BarcodeStdInfo.mmPixel
                        Me.BarcodeStdInfo.UsedDPIy = 25.4 * Me.BarcodeStdInfo.mmPixel
                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                        ' pixelmm
                        Dbl_mmPixelX = Me.BarcodeStdInfo.DPIy / 25.4
                        Me.BarcodeStdInfo.UsedDPIx = Me.BarcodeStdInfo.DPIx
                        Me.BarcodeStdInfo.UsedDPIy = Me.BarcodeStdInfo.DPIy
                End Select

                ' Minimumの場合の線の幅を求める
                Dim Int_MinmumLineWidth As Integer = GetMinLineWidth(cls_Gr.DpiX)

                ' センターのレイアウト
                Dim Int_Width As Integer = 0
                Dim Int_Height As Integer = 0

                ' QUITEゾーンの余白計算
                Dim Int_QTX As Integer = 0
                ' The quiet zone is ten modules wide, so at 1 pixel per module each side adds 10
                ' pixels.
                If Me.DATAINFO.Bln_QuietZone Then
                    Int_QTX = Int_MinmumLineWidth * 10
                End If

                ' 印字文字数のカウント
                ' ソースコードの連続文字を考慮して印字するため、実際に印字する集合数を計算しておく必要がある
                Dim Int_Countbanme As Integer = 0
                ' Counts every byte of every segment, because each becomes one symbol; this
                ' includes inserted switch, SHIFT, FNC1 and FNC4 bytes. A set-C digit pair
                ' occupies one slot. The +2 below adds the start and check symbols.
                For lngcnt1 = 0 To Me.Cls_SourceCode.Count - 1
                    Dim Cls_Data As NSD_CODE128_DATA = CType(Me.Cls_SourceCode(lngcnt1), NSD_CODE128_DATA)
                    Int_Countbanme += Cls_Data.Byte_Data.Length
                Next
                Int_Countbanme += 2

                ' バイト数のカウント
                Dim Int_ByteCount As Integer = Int_Countbanme

                ' Bar width equals symbols × 11 modules, plus one gap per symbol, plus 13 modules
                ' for the stop pattern. For "ABC" in set B the count is 3 + 2 = 5, so at 1 pixel
                ' per module and no gap the bars take 5 × 11 + 13 = 68 pixels. Quiet zones of 10
                ' on each side make the total width 88.
                Dim Int_CusterWidth As Integer = Int_Countbanme * (Int_MinmumLineWidth * 11) + Int_ByteCount * Me.DATAINFO.Int_BetweenCharctersWidth + Int_MinmumLineWidth * 13

                ' 幅
                Int_Width = Int_CusterWidth + (Int_QTX * 2)

                ' 高さ
                Int_Height = CInt(Fix(Me.DATAINFO.Sng_Height * Dbl_mmPixelX + 0.9))
                If Me.DATAINFO.Bln_HeightReCalculation = True Then
                    ' The minimum height is 15 percent of the bar width, rounded up the same way
                    ' as the height. For 68 pixels that gives 68 × 0.15 + 0.9 = 11.1, so 11. A 5
                    ' mm height at 96 dpi is 19, so 19 stays.
                    Dim bln_heightsaiteichi As Integer = CInt(Fix(Int_CusterWidth * 0.15 + 0.9))
                    If Int_Height < bln_heightsaiteichi Then
                        Int_Height = bln_heightsaiteichi
                    End If
                End If

                'ソースコードを印字する場合の計算
                If Me.DATAINFO.Bln_SourceCodePrint = True Then
                    If Me.Cls_DATAINFO.Cls_Font IsNot Nothing Then
                        ' The first line's height is taken as the height of every line, and the
                        ' text width is measured only for the first line.
                        Dim Size_Msg As System.Drawing.SizeF = cls_Gr.MeasureString(StrArray_Change(0), Me.Cls_DATAINFO.Cls_Font)

                        Select Case Me.Cls_DATAINFO.Int_SourceCodePrint_WidthStyle
                            Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.Normal
                            Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth, NSDCode128.NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto
                                Dim Int_Max As Integer = 0
                                Dim sng_perwidth As Single = 0
                                For lngcnt1 = 0 To StrArray_Change.Length - 1
                                    If Int_Max < StrArray_Change(lngcnt1).Length Then
                                        Int_Max = StrArray_Change(lngcnt1).Length
                                    End If
                                Next
                                ' Cell width per character is the bar width divided by the longest
                                ' line length; 68 pixels and 4 characters give 17. An empty
                                ' longest line divides by zero, and the catch below then keeps the
                                ' earlier measurement.
                                sng_perwidth = Int_CusterWidth / Int_Max
                                Dim Cls_F As System.Drawing.Font = Nothing
                                Try
                                    If Me.Cls_DATAINFO.Int_SourceCodePrint_WidthStyle = NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto Then
                                        ' The helper derives the font size from the cell width.
                                        ' The measured height then comes from that font, so the
                                        ' size matches what BPrint will draw.
                                        Dim Sng_JanUPCFontSize As Single = Me.Cls_BarCode.GetFontSizeStdWidth(cls_Gr, Me.Cls_DATAINFO.Cls_Font.Name, sng_perwidth, False, 15.0F, 7.7F, Nothing)
                                        Cls_F = New System.Drawing.Font(Me.Cls_DATAINFO.Cls_Font.Name, Sng_JanUPCFontSize)
                                    Else
                                        Cls_F = CType(Me.Cls_DATAINFO.Cls_Font.Clone, System.Drawing.Font)
                                    End If
                                    Size_Msg = cls_Gr.MeasureString(StrArray_Change(0), Cls_F)
                                Catch ex As Exception
                                Finally
                                    If Cls_F IsNot Nothing Then
                                        Cls_F.Dispose()
                                        Cls_F = Nothing
                                    End If
                                End Try
                        End Select

                        Select Case Me.BarcodeStdInfo.Select_mmPixel
                            Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                                ' Text was measured at the device resolution, so its height is
                                ' scaled to the chosen resolution. For example, a 96 dpi device
                                ' with DRAW_DPI_SELECT at 300 dpi multiplies it by 3.125.
                                Size_Msg.Height = Size_Msg.Height * (25.4 * Me.BarcodeStdInfo.mmPixel / cls_Gr.DpiY)
                            Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                                Size_Msg.Height = Size_Msg.Height * (Me.BarcodeStdInfo.DPIy / cls_Gr.DpiY)
                            Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                        End Select

                        ' Each line adds its height plus the gap: two lines of 12.5 pixels with a
                        ' gap of 1 add 27, so 19 becomes 46.
                        Int_Height += (Size_Msg.Height + Me.Cls_DATAINFO.Int_SourceCodePrint_HoseiY) * StrArray_Change.Length
                    End If
                End If

                ' 戻り値設定
                RectF_Result = New System.Drawing.RectangleF(0, 0, Int_Width, Int_Height)

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        Return RectF_Result
    End Function

    ''' <summary>
    ''' バーコード印字
    ''' </summary>
    ''' <param name="SngVal_X">X座標</param>
    ''' <param name="SngVal_Y">Y座標</param>
    ''' <param name="Ref_Bmp">指定のBitmap　Nothingの場合Meのオブジェクトを使用する</param>
    ''' <param name="Ref_e">印刷設定（無印の場合はNothing）</param>
    ''' <returns>True;成功／False;失敗</returns>
    ''' <remarks></remarks>
    Private Function BPrint(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                       ByRef Ref_Bmp As System.Drawing.Bitmap, _
                       ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs _
                       ) As Boolean
        ' Becomes True only after everything is drawn and the picture box refresh has been
        ' requested.
        Dim bln_Result As Boolean = False
        Dim bln_FNC2 As Boolean = True
        Dim StrArray_Change() As String = Nothing
        Try
            ' 変換
            Dim bln_change As Boolean = False
            ' Byte input takes precedence over string input. The readable text defaults to the
            ' input itself, decoded back through Cls_TextEncoding for byte input. Given display
            ' lines replace it and are copied, so later changes by the caller do not affect this
            ' drawing.
            If Me.ByteCls_SourceCode IsNot Nothing Then
                bln_change = ChangeSourceCode(Me.ByteCls_SourceCode)
                If bln_change = False Then
                    Exit Try
                End If
                If Me.StrCls_MsgSourceCode Is Nothing Then
                    ReDim StrArray_Change(0)
                    StrArray_Change(0) = Me.DATAINFO.Cls_TextEncoding.GetString(Me.ByteCls_SourceCode)
                Else
                    StrArray_Change = CType(Me.StrCls_MsgSourceCode.Clone(), String())
                End If
            Else
                bln_change = ChangeSourceCode(Me.StrCls_SourceCode)
                If bln_change = False Then
                    Exit Try
                End If
                If Me.StrCls_MsgSourceCode Is Nothing Then
                    ReDim StrArray_Change(0)
                    StrArray_Change(0) = Me.StrCls_SourceCode
                Else
                    StrArray_Change = CType(Me.StrCls_MsgSourceCode.Clone(), String())
                End If
            End If

            ' An empty byte array converts without error but produces no segments, so this check
            ' is what makes it return False.
            If Me.Cls_SourceCode Is Nothing OrElse Me.Cls_SourceCode.Count = 0 Then
                Exit Try
            End If

            Dim lngcnt1 As Integer = 0
            Dim lngcnt2 As Integer = 0
            Dim strcode As String = Nothing

            Dim cls_Gr As System.Drawing.Graphics = Nothing
            Try
                ' SetGraphics supplies the Graphics for the bitmap or page. Without one nothing is
                ' drawn and the result stays False.
                Me.Cls_BarCode.SetGraphics(cls_Gr, Ref_Bmp, Ref_e)
                If cls_Gr Is Nothing Then
                    Exit Try
                End If

                ' 単位をピクセルにする
                Dim Graphics_Unit As System.Drawing.GraphicsUnit = cls_Gr.PageUnit
                ' The unit and transform are saved because this method forces pixels and
                ' repeatedly resets and translates the transform. Finally restores both, so the
                ' caller's Graphics is left in its earlier state.
                Dim Graphics_Transform As System.Drawing.Drawing2D.Matrix = cls_Gr.Transform
                Try
                    cls_Gr.PageUnit = System.Drawing.GraphicsUnit.Pixel

                    ' Dpi / ミリメートル
                    Dim Dbl_mmPixelX As Single = cls_Gr.DpiY / 25.4
                    ' Same choice of height factor and recorded resolution as in GetBarcodeRectF,
                    ' so both report the same size.
                    Select Case Me.BarcodeStdInfo.Select_mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            Me.BarcodeStdInfo.UsedDPIx = cls_Gr.DpiX
                            Me.BarcodeStdInfo.UsedDPIy = cls_Gr.DpiY
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            ' pixelmm
                            Dbl_mmPixelX = Me.BarcodeStdInfo.mmPixel
                            Me.BarcodeStdInfo.UsedDPIx = 25.4 * Me.BarcodeStdInfo.mmPixel
                            Me.BarcodeStdInfo.UsedDPIy = 25.4 * Me.BarcodeStdInfo.mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            ' pixelmm
                            Me.BarcodeStdInfo.UsedDPIx = Me.BarcodeStdInfo.DPIx
                            Me.BarcodeStdInfo.UsedDPIy = Me.BarcodeStdInfo.DPIy
                            Dbl_mmPixelX = Me.BarcodeStdInfo.DPIy / 25.4
                    End Select

                    ' Minimumの場合の線の幅を求める
                    Dim Int_MinmumLineWidth As Integer = GetMinLineWidth(cls_Gr.DpiX)

                    ' センターのレイアウト
                    Dim lay_Y As Integer = Me.BarcodeStdInfo.ChangePixel(Me.IntCls_Graphics_Unit, _
                                                cls_Gr.DpiY, Not (Ref_e Is Nothing), SngVal_Y)
                    ' The position arrives in GUnit. The helper converts it to device pixels, and
                    ' the third argument tells it whether a print page is the target.
                    Dim lay_X As Integer = Me.BarcodeStdInfo.ChangePixel(Me.IntCls_Graphics_Unit, _
                                                cls_Gr.DpiX, Not (Ref_e Is Nothing), SngVal_X)
                    ' These keep the symbol's origin for the outline, because lay_X and lay_Y move
                    ' as text and bars are drawn.
                    Dim Int_Top_Y As Integer = lay_Y
                    Dim Int_Left_X As Integer = lay_X
                    Dim Int_Width As Integer = 0
                    Dim Int_Height As Integer = 0

                    ' QUITEゾーンの余白計算
                    Dim Int_QTX As Integer = 0
                    If Me.DATAINFO.Bln_QuietZone Then
                        Int_QTX = Int_MinmumLineWidth * 10
                    End If

                    ' 印字文字数のカウント
                    ' ソースコードの連続文字を考慮して印字するため、実際に印字する集合数を計算しておく必要がある
                    Dim Int_Countbanme As Integer = 0
                    ' Same symbol count and sizes as GetBarcodeRectF, which is why the returned
                    ' rectangle matches the drawing.
                    For lngcnt1 = 0 To Me.Cls_SourceCode.Count - 1
                        Dim Cls_Data As NSD_CODE128_DATA = CType(Me.Cls_SourceCode(lngcnt1), NSD_CODE128_DATA)
                        Int_Countbanme += Cls_Data.Byte_Data.Length
                    Next
                    Int_Countbanme += 2

                    ' バイト数のカウント
                    Dim Int_ByteCount As Integer = Int_Countbanme

                    Dim Int_CusterWidth As Integer = Int_Countbanme * (Int_MinmumLineWidth * 11) + Int_ByteCount * Me.DATAINFO.Int_BetweenCharctersWidth + Int_MinmumLineWidth * 13

                    ' 幅
                    Int_Width = Int_CusterWidth + (Int_QTX * 2)

                    ' 高さ
                    Int_Height = CInt(Fix(Me.DATAINFO.Sng_Height * Dbl_mmPixelX + 0.9))
                    If Me.DATAINFO.Bln_HeightReCalculation = True Then
                        Dim bln_heightsaiteichi As Integer = CInt(Fix(Int_CusterWidth * 0.15 + 0.9))
                        If Int_Height < bln_heightsaiteichi Then
                            Int_Height = bln_heightsaiteichi
                        End If
                    End If

                    ' Bars are always black; QuiteZoneColor is used only for the outline.
                    Using br_Backcolor As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.Black)
                        'ソースコードを印字する場合の計算
                        If Me.DATAINFO.Bln_SourceCodePrint = True Then
                            If Me.Cls_DATAINFO.Cls_Font IsNot Nothing Then
                                Dim Size_Msg As System.Drawing.SizeF = cls_Gr.MeasureString(StrArray_Change(0), Me.Cls_DATAINFO.Cls_Font)
                                ' Text origin: for Barcode_Top it is the requested Y, and the bars
                                ' move down later. For Barcode_Under it sits HoseiY pixels below
                                ' the bar bottom.
                                Dim Int_HoseiY As Integer = lay_Y
                                Select Case Me.Cls_DATAINFO.Int_PrintNoStyle
                                    Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_STYLE.Barcode_Top
                                    Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_STYLE.Barcode_Under
                                        Int_HoseiY = lay_Y + Int_Height + Me.Cls_DATAINFO.Int_SourceCodePrint_HoseiY
                                End Select

                                Select Case Me.Cls_DATAINFO.Int_SourceCodePrint_WidthStyle
                                    Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.Normal
                                        ' 通常
                                        ' センターのレイアウトの計算
                                        If StrArray_Change.Length >= 2 Then
                                            ' With two or more lines, every line starts at the
                                            ' left quiet-zone edge. A single line is centred over
                                            ' the bars when it fits and starts at the edge when it
                                            ' is wider.
                                            lay_X = Int_Left_X + Int_QTX
                                        Else
                                            If Size_Msg.Width > Int_CusterWidth Then
                                                lay_X = Int_Left_X + Int_QTX
                                            Else
                                                ' Centring example: 68 pixels of bars and a 40-pixel
                                                ' line give an offset of (68 - 40) \ 2 = 14 after
                                                ' the quiet zone.
                                                lay_X = Int_Left_X + Int_QTX + ((Int_CusterWidth - Size_Msg.Width) \ 2)
                                            End If
                                        End If

                                        For lngcnt1 = 0 To StrArray_Change.Length - 1
                                            cls_Gr.ResetTransform()
                                            ' Line k is drawn (text height + HoseiY) × k below the
                                            ' text origin. With height 12.5 and gap 1, the second
                                            ' line starts 13.5 pixels lower.
                                            cls_Gr.TranslateTransform(lay_X, Int_HoseiY + ((Size_Msg.Height + Me.Cls_DATAINFO.Int_SourceCodePrint_HoseiY) * lngcnt1))
                                            cls_Gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                                            Using sf As New System.Drawing.StringFormat
                                                ' NoWrap keeps each line on a single row even when
                                                ' it is wider than the bars. FitBlackBox lets glyphs
                                                ' extend past the layout box.
                                                sf.FormatFlags = System.Drawing.StringFormatFlags.FitBlackBox Or System.Drawing.StringFormatFlags.NoWrap
                                                Using br As New SolidBrush(Color.Black)
                                                    cls_Gr.DrawString(StrArray_Change(lngcnt1), Me.Cls_DATAINFO.Cls_Font, br, 0, 0, sf)
                                                End Using
                                            End Using
                                        Next

                                    Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth, NSDCode128.NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto
                                        ' バーコードの幅
                                        Dim Int_Max As Integer = 0
                                        Dim sng_perwidth As Single = 0
                                        For lngcnt1 = 0 To StrArray_Change.Length - 1
                                            If Int_Max < StrArray_Change(lngcnt1).Length Then
                                                Int_Max = StrArray_Change(lngcnt1).Length
                                            End If
                                        Next
                                        ' Each character gets an equal cell, the bar width divided
                                        ' by the longest line length, so the characters span the
                                        ' bars.
                                        sng_perwidth = Int_CusterWidth / Int_Max
                                        Dim Cls_F As System.Drawing.Font = Nothing
                                        Try
                                            Dim Size_One As System.Drawing.SizeF
                                            If Me.Cls_DATAINFO.Int_SourceCodePrint_WidthStyle = NSD_CODE128_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto Then
                                                Dim Sng_JanUPCFontSize As Single = Me.Cls_BarCode.GetFontSizeStdWidth(cls_Gr, Me.Cls_DATAINFO.Cls_Font.Name, sng_perwidth, False, 15.0F, 7.7F, Nothing)
                                                Cls_F = New System.Drawing.Font(Me.Cls_DATAINFO.Cls_Font.Name, Sng_JanUPCFontSize)
                                            Else
                                                Cls_F = CType(Me.Cls_DATAINFO.Cls_Font.Clone, System.Drawing.Font)
                                            End If
                                            Size_Msg = cls_Gr.MeasureString(StrArray_Change(0), Cls_F)
                                            Using sf As New System.Drawing.StringFormat
                                                sf.FormatFlags = System.Drawing.StringFormatFlags.FitBlackBox Or System.Drawing.StringFormatFlags.NoWrap
                                                Using br As New SolidBrush(Color.Black)
                                                    Dim str_one As String = Nothing
                                                    For lngcnt1 = 0 To StrArray_Change.Length - 1
                                                        For lngcnt2 = 0 To StrArray_Change(lngcnt1).Length - 1
                                                            str_one = StrArray_Change(lngcnt1).Substring(lngcnt2, 1)
                                                            Size_One = cls_Gr.MeasureString(str_one, Cls_F)
                                                            cls_Gr.ResetTransform()
                                                            ' Each character is centred in its cell. With
                                                            ' 17-pixel cells and a 7-pixel glyph, character k
                                                            ' starts at the left edge plus quiet zone plus 17 ×
                                                            ' k + 5.
                                                            lay_X = Int_Left_X + Int_QTX + (lngcnt2 * sng_perwidth) + ((sng_perwidth - Size_One.Width) \ 2)
                                                            cls_Gr.TranslateTransform(lay_X, Int_HoseiY + ((Size_Msg.Height + Me.Cls_DATAINFO.Int_SourceCodePrint_HoseiY) * lngcnt1))
                                                            cls_Gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                                                            cls_Gr.DrawString(str_one, Cls_F, br, 0, 0, sf)
                                                        Next
                                                    Next
                                                End Using
                                            End Using
                                        Catch ex As Exception
                                        Finally
                                            If Cls_F IsNot Nothing Then
                                                Cls_F.Dispose()
                                                Cls_F = Nothing
                                            End If
                                        End Try
                                End Select

                                Select Case Me.Cls_DATAINFO.Int_PrintNoStyle
                                    Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_STYLE.Barcode_Top
                                        ' 高さ取得
                                        lay_Y = CInt(lay_Y + ((Size_Msg.Height + Me.Cls_DATAINFO.Int_SourceCodePrint_HoseiY) * StrArray_Change.Length))
                                    Case NSDCode128.NSD_CODE128_PRINT_SOURCECODE_STYLE.Barcode_Under
                                        ' 印字終わり
                                End Select
                            End If
                        End If

                        ' Code128の印字
                        Int_Top_Y = lay_Y

                        cls_Gr.ResetTransform()

                        ' Bars start after the left quiet zone. From here on, each PrintBarCode
                        ' call moves lay_X past the symbol it drew.
                        lay_X = Int_Left_X + Int_QTX
                        Dim Str_Codeseq As String = Nothing
                        Dim Int_CodeNumber As Integer = 0
                        Dim Nsd_NowCodeType As NSD_CODE128_CODE_TYPE = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                        Dim bln_AfterShift As Boolean = False

                        For lngcnt1 = 0 To Me.Cls_SourceCode.Count - 1
                            Dim Cls_Data As NSD_CODE128_DATA = CType(Me.Cls_SourceCode(lngcnt1), NSD_CODE128_DATA)

                            ' The start symbol depends only on the first segment's set: bit table
                            ' entry 103, 104 or 105. For a segment of any other type Str_Codeseq
                            ' stays Nothing, and PrintBarCode then draws nothing.
                            If lngcnt1 = 0 Then
                                ' スタートコードを印字する
                                Select Case Cls_Data.Int_CodeType
                                    Case NSD_CODE128_CODE_TYPE.CODE_A
                                        Str_Codeseq = Me.StrCls_CODE128_BitCode(103)
                                    Case NSD_CODE128_CODE_TYPE.CODE_B
                                        Str_Codeseq = Me.StrCls_CODE128_BitCode(104)
                                    Case NSD_CODE128_CODE_TYPE.CODE_C
                                        Str_Codeseq = Me.StrCls_CODE128_BitCode(105)
                                End Select
                                PrintBarCode(cls_Gr, br_Backcolor, Str_Codeseq, lay_X, lay_Y, Int_MinmumLineWidth, Int_Height)
                                ' The gap follows every symbol, matching the one gap per counted
                                ' symbol in the width arithmetic.
                                lay_X = lay_X + Me.DATAINFO.Int_BetweenCharctersWidth
                            End If

                            ' バーコードの数値を印字する
                            For lngcnt2 = 0 To Cls_Data.Byte_Data.Length - 1

                                ' Each byte is looked up in its segment's set. The byte right
                                ' after a SHIFT is the exception: it is looked up in the other of
                                ' sets A and B. For example, "SHIFT, 9" in a B segment draws 98
                                ' for SHIFT from list B and then 73 for byte 9 from list A.
                                Nsd_NowCodeType = Cls_Data.Int_CodeType
                                If bln_AfterShift = True Then
                                    If bln_AfterShift = bln_FNC2 Then
                                        Select Case Cls_Data.Int_CodeType
                                            Case NSD_CODE128_CODE_TYPE.CODE_A
                                                Nsd_NowCodeType = NSD_CODE128_CODE_TYPE.CODE_B
                                            Case NSD_CODE128_CODE_TYPE.CODE_B
                                                Nsd_NowCodeType = NSD_CODE128_CODE_TYPE.CODE_A
                                        End Select
                                    End If
                                End If
                                Select Case Nsd_NowCodeType
                                    Case NSD_CODE128_CODE_TYPE.CODE_A
                                        Int_CodeNumber = Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(Cls_Data.Byte_Data(lngcnt2)))
                                    Case NSD_CODE128_CODE_TYPE.CODE_B
                                        Int_CodeNumber = Me.Cls_CODE_B.IndexOf(System.Convert.ToInt32(Cls_Data.Byte_Data(lngcnt2)))
                                    Case NSD_CODE128_CODE_TYPE.CODE_C
                                        ' In set C, an empty Str_Data marks a control byte rather
                                        ' than a digit pair. The Code B byte is found in list A at
                                        ' 100, while Code A and FNC1 are found in list B at 101
                                        ' and 102. These are the same values GetCheckDegit adds
                                        ' for them.
                                        If String.IsNullOrEmpty(Cls_Data.Str_Data(lngcnt2)) = True Then
                                            ' 文字の場合はCodeBでもしくはCodeAで処理する
                                            If Cls_Data.Byte_Data(lngcnt2) = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_B Then
                                                Int_CodeNumber = Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(Cls_Data.Byte_Data(lngcnt2)))
                                            Else
                                                Int_CodeNumber = Me.Cls_CODE_B.IndexOf(System.Convert.ToInt32(Cls_Data.Byte_Data(lngcnt2)))
                                            End If

                                        Else
                                            Int_CodeNumber = System.Convert.ToInt32(Cls_Data.Str_Data(lngcnt2))
                                        End If
                                End Select
                                ' The shift lasts exactly one symbol, because every other byte
                                ' clears the flag.
                                If Cls_Data.Byte_Data(lngcnt2) = Me.Cls_SPECIAL_CHARACTER.CODE_SHIFT Then
                                    bln_AfterShift = True
                                Else
                                    bln_AfterShift = False
                                End If

                                strcode = Nothing

                                ' A byte missing from the list gives -1 and leaves strcode
                                ' Nothing. PrintBarCode then draws nothing and does not move x,
                                ' although the width computed above still reserved 11 modules for
                                ' that symbol.
                                If Int_CodeNumber >= 0 AndAlso Int_CodeNumber <= Me.StrCls_CODE128_BitCode.Length - 1 Then
                                    strcode = Me.StrCls_CODE128_BitCode(Int_CodeNumber)
                                End If
                                ' バーコードを印字する
                                PrintBarCode(cls_Gr, br_Backcolor, strcode, lay_X, lay_Y, Int_MinmumLineWidth, Int_Height)
                                lay_X = lay_X + Me.DATAINFO.Int_BetweenCharctersWidth

                            Next
                        Next

                        ' GetCheckDegit walks the same segments with the same lookups, so the
                        ' check symbol always matches the symbols just drawn.
                        strcode = GetCheckDegit()
                        PrintBarCode(cls_Gr, br_Backcolor, strcode, lay_X, lay_Y, Int_MinmumLineWidth, Int_Height)
                        lay_X = lay_X + Me.DATAINFO.Int_BetweenCharctersWidth

                        ' Code128の終了コード
                        PrintBarCode(cls_Gr, br_Backcolor, Me.StrCls_CODE128_BitCode_STOP, lay_X, lay_Y, Int_MinmumLineWidth, Int_Height)

                    End Using

                    ' QuietZone表示
                    If Me.DATAINFO.Bln_QuietZonePrint = True Then
                        Using pn_qCZ As Pen = New Pen(Me.DATAINFO.QuiteZoneColor, 1)
                            pn_qCZ.DashStyle = Drawing2D.DashStyle.Solid
                            cls_Gr.ResetTransform()

                            ' The outline runs from the requested X across both quiet zones and
                            ' the bars. Vertically it covers the bar height from the bar top, so
                            ' any text lies outside it.
                            cls_Gr.DrawRectangle(pn_qCZ, Int_Left_X, Int_Top_Y, Int_Width, Int_Height)
                        End Using

                    End If

                    ' The refresh request runs for bitmap and page output as well, before success
                    ' is reported.
                    Me.Cls_BarCode.RefreshPicBox()
                    bln_Result = True
                Catch ex As Exception
                Finally
                    ' Runs even after an exception, so the caller's Graphics regains its unit and
                    ' transform in every case once drawing has begun.
                    cls_Gr.PageUnit = Graphics_Unit
                    cls_Gr.Transform = Graphics_Transform
                    Graphics_Transform.Dispose()
                End Try

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Return bln_Result
    End Function

    ''' <summary>
    ''' 1ピクセルが印字される線の幅を計算する
    ''' </summary>
    ''' <param name="IntVal_DpiX">DpiX</param>
    ''' <returns>線の幅（ピクセル単位）</returns>
    ''' <remarks></remarks>
    Private Function GetMinLineWidth(ByVal IntVal_DpiX As Integer) As Integer
        ' Stays 0 on an exception or an unrecognised width mode, and every bar is then zero pixels
        ' wide.
        Dim Int_Result As Integer = 0
        Try
            ' Horizontal pixels per millimetre. The mode choice matches the height factor in
            ' BPrint, but it uses the X resolution.
            Dim Dbl_mmPixelX As Single = IntVal_DpiX / 25.4
            Select Case Me.BarcodeStdInfo.Select_mmPixel
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                    Dbl_mmPixelX = Me.BarcodeStdInfo.mmPixel
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                    Dbl_mmPixelX = Me.BarcodeStdInfo.DPIx / 25.4
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
            End Select

            Select Case Me.DATAINFO.Int_Standard_Width
                ' NARROW_WIDTH: the millimetre width is rounded up to whole pixels, so 0.1 mm at
                ' 96 dpi becomes Fix(0.378 + 0.9) = 1.
                Case NSDBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
                    ' NARROW
                    ' Result = Pixel単位の Mimimum幅
                    Int_Result = CInt(Fix(Me.DATAINFO.Sng_MinimumLineWidth * Dbl_mmPixelX + 0.9))
                Case NSDBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH
                    ' ALL
                    ' Result = Pixel単位の Mimimum幅
                    Dim Int_AllWidth As Integer = CInt(Fix(Me.DATAINFO.Sng_AllWidth * Dbl_mmPixelX))
                    ' The factor of 1000 cancels in the final division, so the result is the pixel
                    ' width left after the gaps, divided by the total module count and truncated.
                    Dim Int_NomalMiniLine As Integer = 1000
                    Dim Int_Countbanme As Integer = 0
                    Dim lngcnt2 As Integer = 0
                    For lngcnt2 = 0 To Me.Cls_SourceCode.Count - 1
                        Dim Cls_Data As NSD_CODE128_DATA = CType(Me.Cls_SourceCode(lngcnt2), NSD_CODE128_DATA)
                        Int_Countbanme += Cls_Data.Byte_Data.Length
                    Next
                    Int_Countbanme += 2

                    ' バイト数のカウント
                    Dim Int_ByteCount As Integer = Int_Countbanme

                    ' クワイトゾーン計算
                    Dim Int_QTX As Integer = 0
                    If Me.DATAINFO.Bln_QuietZone Then
                        Int_QTX = Int_NomalMiniLine * 10
                    End If

                    ' Example: 100 mm at 96 dpi is 377 pixels. "ABC" in set B needs 5 × 11 + 13 =
                    ' 68 modules, plus 20 for the quiet zones, so 88 modules in all, and 377 / 88
                    ' gives 4 pixels per module. This branch reads Cls_SourceCode, so conversion
                    ' must run first.
                    Dim Int_CusterWidth As Integer = (Int_Countbanme * 11 + 13) * Int_NomalMiniLine

                    ' 事前得点計算
                    Int_AllWidth = Int_AllWidth - (Int_ByteCount * Me.DATAINFO.Int_BetweenCharctersWidth)

                    ' MINマル取得
                    Int_Result = CInt(Fix(Int_AllWidth / ((Int_CusterWidth + (Int_QTX * 2)) / Int_NomalMiniLine)))

            End Select

        Catch ex As Exception
        End Try
        Return Int_Result
    End Function

    ''' <summary>
    ''' Pitchを元にバーコードを印字する
    ''' </summary>
    ''' <param name="Ref_Gr">描画領域</param>
    ''' <param name="ClsRef_B">描画に使用するBRUSH</param>
    ''' <param name="StrVal_BitPatten">BITパターン</param>
    ''' <param name="IntRef_X">印字開始X座標</param>
    ''' <param name="IntVal_Y">印字開始Y座標</param>
    ''' <param name="IntVal_Width">1Bitの幅</param>
    ''' <param name="IntVal_Height">印字開始位置からの高さ</param>
    ''' <returns>True:正常/False:異常</returns>
    ''' <remarks></remarks>
    Private Function PrintBarCode(ByRef Ref_Gr As System.Drawing.Graphics, _
                                  ByRef ClsRef_B As System.Drawing.SolidBrush, _
                                  ByVal StrVal_BitPatten As String, _
                                  ByRef IntRef_X As Integer, _
                                  ByVal IntVal_Y As Integer, _
                                  ByVal IntVal_Width As Integer, _
                                  ByVal IntVal_Height As Integer) As Boolean

        Dim bln_Result As Boolean = False

        Try
            ' An empty or Nothing pattern draws nothing, leaves x where it was and returns False.
            If String.IsNullOrEmpty(StrVal_BitPatten) = False Then
                Dim StrPattenBuf As String = Nothing
                Dim lngcnt2 As Integer = 0

                ' One character is one module: "1" fills a bar IntVal_Width by IntVal_Height
                ' pixels at the current x, and "0" leaves a gap. Either way x advances by one
                ' module. IntRef_X is ByRef, so an 11-character pattern at 2 pixels per module
                ' moves the caller's x by 22.
                For lngcnt2 = 0 To StrVal_BitPatten.Length - 1
                    StrPattenBuf = StrVal_BitPatten.Substring(lngcnt2, 1)
                    Select Case StrPattenBuf
                        Case "0"
                        Case "1"
                            Ref_Gr.FillRectangle(ClsRef_B, IntRef_X, IntVal_Y, IntVal_Width, IntVal_Height)
                    End Select
                    IntRef_X = IntRef_X + IntVal_Width
                Next
                bln_Result = True
            End If
        Catch ex As Exception
        End Try

        Return bln_Result
    End Function

    ''' <summary>
    ''' CODE128のＣＤを取得する
    ''' </summary>
    ''' <returns>ビットの文字列（01）</returns>
    ''' <remarks></remarks>
    Private Function GetCheckDegit() As String
        ' Stays Nothing when there are no segments or when a step throws. BPrint then draws no
        ' check symbol.
        Dim bln_Result As String = Nothing
        Dim bln_FNC2 As Boolean = True
        Dim lngcnt1 As Integer = 0
        Dim lngcnt2 As Integer = 0
        Dim Int_SCount As Integer = 0
        Dim Int_ItemCount As Integer = 0
        Dim Int_CodeNumber As Integer = 0
        Dim Nsd_NowCodeType As NSD_CODE128_CODE_TYPE = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
        Try
            If Me.Cls_SourceCode IsNot Nothing Then
                If Me.Cls_SourceCode.Count = 0 Then
                    Exit Try
                End If
                Dim bln_AfterShift As Boolean = False

                For lngcnt1 = 0 To Me.Cls_SourceCode.Count - 1
                    Dim Cls_Data As NSD_CODE128_DATA = CType(Me.Cls_SourceCode(lngcnt1), NSD_CODE128_DATA)

                    ' The start value (103, 104 or 105) is the initial sum, and each later symbol
                    ' is weighted by its position counting from 1; inserted control bytes count as
                    ' symbols. "ABC" in set B gives 104 + 33 × 1 + 34 × 2 + 35 × 3 = 310, and 310
                    ' mod 103 = 1.
                    If lngcnt1 = 0 Then
                        ' スタートコード
                        Select Case Cls_Data.Int_CodeType
                            Case NSD_CODE128_CODE_TYPE.CODE_A
                                Int_SCount = 103
                            Case NSD_CODE128_CODE_TYPE.CODE_B
                                Int_SCount = 104
                            Case NSD_CODE128_CODE_TYPE.CODE_C
                                Int_SCount = 105
                        End Select
                        Int_ItemCount = 1
                    End If

                    ' バーコードの数値を集計する
                    For lngcnt2 = 0 To Cls_Data.Byte_Data.Length - 1
                        ' The shift handling is the same as in BPrint, so the summed values equal
                        ' the drawn ones.
                        Nsd_NowCodeType = Cls_Data.Int_CodeType
                        If bln_AfterShift = True Then
                            If bln_AfterShift = bln_FNC2 Then
                                Select Case Cls_Data.Int_CodeType
                                    Case NSD_CODE128_CODE_TYPE.CODE_A
                                        Nsd_NowCodeType = NSD_CODE128_CODE_TYPE.CODE_B
                                    Case NSD_CODE128_CODE_TYPE.CODE_B
                                        Nsd_NowCodeType = NSD_CODE128_CODE_TYPE.CODE_A
                                End Select
                            End If
                        End If

                        Select Case Nsd_NowCodeType
                            Case NSD_CODE128_CODE_TYPE.CODE_A
                                Int_CodeNumber = Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(Cls_Data.Byte_Data(lngcnt2)))
                            Case NSD_CODE128_CODE_TYPE.CODE_B
                                Int_CodeNumber = Me.Cls_CODE_B.IndexOf(System.Convert.ToInt32(Cls_Data.Byte_Data(lngcnt2)))
                            Case NSD_CODE128_CODE_TYPE.CODE_C
                                ' Set-C control bytes get fixed values: 100 for Code B, 101 for
                                ' Code A and 102 for FNC1. For "12345" in automatic mode the sum
                                ' is 105 + 12 × 1 + 34 × 2 + 100 × 3 + 21 × 4 = 569, and 569 mod
                                ' 103 = 54.
                                If String.IsNullOrEmpty(Cls_Data.Str_Data(lngcnt2)) = True Then
                                    Select Case Cls_Data.Byte_Data(lngcnt2)
                                        Case Me.Cls_SPECIAL_CHARACTER.CODE_CODE_B
                                            ' 文字の場合はCodeBでもしくはCodeAで処理する
                                            Int_CodeNumber = &H64
                                        Case Me.Cls_SPECIAL_CHARACTER.CODE_CODE_A
                                            ' 文字の場合はCodeBでもしくはCodeAで処理する
                                            Int_CodeNumber = &H65
                                        Case Me.Cls_SPECIAL_CHARACTER.CODE_FNC1
                                            Int_CodeNumber = &H66
                                    End Select
                                Else
                                    If IsNumeric(Cls_Data.Str_Data(lngcnt2)) = True Then
                                        Int_CodeNumber = System.Convert.ToInt32(Cls_Data.Str_Data(lngcnt2))
                                    End If
                                End If
                        End Select

                        If Cls_Data.Byte_Data(lngcnt2) = Me.Cls_SPECIAL_CHARACTER.CODE_SHIFT Then
                            bln_AfterShift = True
                        Else
                            bln_AfterShift = False
                        End If

                        Int_SCount = Int_SCount + Int_CodeNumber * Int_ItemCount
                        Int_ItemCount = Int_ItemCount + 1
                    Next
                Next

                ' The remainder is 0 to 102, so it always indexes a bit table entry.
                Int_SCount = Int_SCount Mod 103
                bln_Result = Me.StrCls_CODE128_BitCode(Int_SCount)
            End If
        Catch ex As Exception
        End Try
        GetCheckDegit = bln_Result
    End Function

    ''' <summary>
    ''' ソースコードをコード情報に変換する
    ''' </summary>
    ''' <param name="StrVal_Code">対象のソースコード</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Private Function ChangeSourceCode(ByVal StrVal_Code As String) As Boolean
        Dim bln_result As Boolean = False
        Try
            ' Nothing or an empty string fails here, so Print with "" returns False.
            If String.IsNullOrEmpty(StrVal_Code) Then
                Exit Try
            End If

            ' Bytes come from Cls_TextEncoding, so the encoding decides which byte values, and
            ' hence which code sets, the text produces.
            Dim ByteArray() As Byte = Me.DATAINFO.Cls_TextEncoding.GetBytes(StrVal_Code)
            bln_result = ChangeSourceCode(ByteArray)
        Catch ex As Exception
        End Try
        ChangeSourceCode = bln_result
    End Function

    ''' <summary>
    ''' ソースコードをコード情報に変換する
    ''' </summary>
    ''' <param name="ByteVal_Code">対象のソースコード</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Private Function ChangeSourceCode(ByVal ByteVal_Code() As Byte) As Boolean
        Dim bln_FNC2 As Boolean = True
        Dim bln_result As Boolean = False
        Dim lngcnt1 As Integer = 0

        Try
            ' A Nothing array fails before Cls_SourceCode is touched. The previous segments stay,
            ' but BPrint does not draw them because it stops on False.
            If ByteVal_Code Is Nothing Then
                Exit Try
            End If

            If Me.Cls_SourceCode IsNot Nothing Then
                Me.Cls_SourceCode.Clear()
            Else
                Me.Cls_SourceCode = New ArrayList
            End If

            Dim bln_NumberCheck As Boolean = False
            Dim lngcnt2 As Integer = 0
            ' True only until the first byte is handled, so at most one leading FNC1 is inserted.
            Dim bln_AddFNC1 As Boolean = True

            ' 変換は
            ' コード128規格によりソースコードを変更する
            If Me.Cls_DATAINFO.Int_SetCodeType = NSD_CODE128_CODE_TYPE.CODE_C Then
                ' 最初から CodeC モードの場合
                Dim bln_CodeC_Err As Boolean = False
                Dim bln_CodeC_NumberFrag As Boolean = False
                Dim IntCodeC As Integer = 0
                ' Scans the whole input once before converting. Digits must pair up, and a byte
                ' that is neither a digit nor the Code A, Code B or FNC1 value makes the input
                ' invalid. "1234" passes, "123" fails with a digit left unpaired at the end, and
                ' "12X4" fails at "X".
                While True
                    If IntCodeC > ByteVal_Code.Length - 1 Then
                        If bln_CodeC_NumberFrag = True Then
                            ' 数値が奇数個のためCodeCの印字データにできない
                            bln_CodeC_Err = True
                            Exit While
                        End If
                        Exit While
                    End If

                    Select Case ByteVal_Code(IntCodeC)
                        Case &H30 To &H39
                            ' CodeC条件　数値である場合
                            If bln_CodeC_NumberFrag = False Then
                                bln_CodeC_NumberFrag = True
                            Else
                                If bln_CodeC_NumberFrag = bln_FNC2 Then
                                    ' 数値が2文字そろった
                                    bln_CodeC_NumberFrag = False
                                Else
                                    Exit While
                                End If
                            End If
                        Case Me.Cls_SPECIAL_CHARACTER.CODE_CODE_A, Me.Cls_SPECIAL_CHARACTER.CODE_CODE_B, Me.Cls_SPECIAL_CHARACTER.CODE_FNC1
                            ' コード128　規格の特殊文字が入っている場合
                            If bln_CodeC_NumberFrag = bln_FNC2 Then
                                ' A control byte arriving while a digit is still unpaired ends the
                                ' scan here without marking an error.
                                Exit While
                            End If
                        Case Else
                            ' 数値以外の文字が入っている場合はCodeCにできない
                            bln_CodeC_Err = True
                            Exit While
                    End Select
                    IntCodeC += 1
                End While

                If bln_CodeC_Err Then
                    Exit Try
                End If
            End If

            ' 1 when the current byte needs a SHIFT in front of it; it adds one slot to the
            ' segment.
            Dim Int_LenCodeNumber As Integer = 0
            ' Set of the previous byte. A difference from it closes the current segment.
            Dim Nsd_BeforeCodeType As NSD_CODE128_CODE_TYPE = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
            Dim Nsd_ChangeCodeType As NSD_CODE128_CODE_TYPE = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
            Dim Cls_CodeData As NSD_CODE128_DATA = Nothing
            Dim Byte_CodeDataStu As Byte = 0
            ' Countdown of bytes left in a run of five or more extended bytes; 0 outside such a
            ' run.
            Dim Int_FNC4_Start_Check As Integer = 0
            ' Number of FNC4 symbols placed before the current byte: 0, 1 or 2.
            Dim Int_FNC4_ShortLong As Integer = 0
            ' Set right after a long extended run ends, so the next byte gets a closing FNC4 pair.
            Dim bln_FNC2_SHIFT As Boolean = False
            While True
                ' At the end of input the open segment is added. An empty array leaves the list
                ' empty and still reports success.
                If ByteVal_Code.Length <= lngcnt1 Then
                    If Cls_CodeData Is Nothing Then
                        Exit While
                    End If
                    Me.Cls_SourceCode.Add(Cls_CodeData)
                    Exit While
                End If

                ' Shift and FNC4 requests apply to one byte only, so they are reset for each byte.
                Int_LenCodeNumber = 0
                Int_FNC4_ShortLong = 0

                ' コードタイプの決定
                Select Case Me.Cls_DATAINFO.Int_SetCodeType
                    Case NSD_CODE128_CODE_TYPE.CODE_A
                        Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_A
                        ' A fixed set A or B keeps that set only for bytes its list holds. Other
                        ' bytes fall to the shift and extended-byte handling below.
                        If Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(ByteVal_Code(lngcnt1))) = -1 Then
                            Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                        End If
                    Case NSD_CODE128_CODE_TYPE.CODE_B
                        Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_B
                        If Me.Cls_CODE_B.IndexOf(System.Convert.ToInt32(ByteVal_Code(lngcnt1))) = -1 Then
                            Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                        End If
                    Case NSD_CODE128_CODE_TYPE.CODE_C
                        Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_C

                    Case NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                        Select Case Me.Cls_DATAINFO.Int_SetCode_Priority
                            Case NSD_CODE128_CODE_TYPE.CODE_A, NSD_CODE128_CODE_TYPE.CODE_B
                                ' CODEのタイプを決定する
                                Nsd_ChangeCodeType = Me.GetCodeType(ByteVal_Code, lngcnt1, Me.Cls_DATAINFO.Int_SetCode_Priority)
                            Case NSD_CODE128_CODE_TYPE.CODE_C, NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                                Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                                If Nsd_BeforeCodeType <> NSD_CODE128_CODE_TYPE.CODE_C Then
                                    ' Entering set C needs four digits from lngcnt1 to lngcnt1 + 3
                                    ' and at least one byte after them. "12345" at index 0
                                    ' qualifies, while "1234" alone does not and goes into set B.
                                    If lngcnt1 + 3 < ByteVal_Code.Length - 1 Then
                                        ' CodeC条件　数値である場合
                                        bln_NumberCheck = True
                                        For lngcnt2 = lngcnt1 To lngcnt1 + 3
                                            Select Case ByteVal_Code(lngcnt2)
                                                Case &H30 To &H39
                                                    '　数値が続けば　CodeCとする
                                                Case Else
                                                    bln_NumberCheck = False
                                                    Exit For
                                            End Select
                                        Next
                                        If bln_NumberCheck = True Then
                                            Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_C
                                        End If
                                    End If
                                Else
                                    bln_NumberCheck = False

                                    ' Once in set C, the segment continues while the next two
                                    ' bytes are digits. "12345" therefore becomes C "12", C "34",
                                    ' then B "5", because only one digit remains at index 4.
                                    If lngcnt1 + 1 <= ByteVal_Code.Length - 1 Then
                                        ' CodeC条件　数値である場合
                                        bln_NumberCheck = True
                                        For lngcnt2 = lngcnt1 To lngcnt1 + 1
                                            Select Case ByteVal_Code(lngcnt2)
                                                Case &H30 To &H39
                                                    '　２文字続けば　数値であれば　CodeCとする
                                                Case Else
                                                    bln_NumberCheck = False
                                                    Exit For
                                            End Select
                                        Next
                                    End If
                                    If bln_NumberCheck = True Then
                                        Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_C
                                    End If
                                End If

                                ' When set C is not chosen, the byte goes to B when list B holds
                                ' it, else to A, else to no set.
                                If Nsd_ChangeCodeType <> NSD_CODE128_CODE_TYPE.CODE_C Then
                                    ' AB二つの中で選択する
                                    Nsd_ChangeCodeType = Me.GetCodeType(ByteVal_Code, lngcnt1, NSD_CODE128_CODE_TYPE.CODE_B)
                                End If

                        End Select
                        ' When moving between sets A and B, the next byte is checked too. If it
                        ' would return to the previous set, a single SHIFT replaces two switches.
                        ' Bytes 97, 9, 98 thus stay in one B segment as 97, SHIFT, 9, 98.
                        If Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_A OrElse Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_B Then
                            ' Ａ,Ｂでシフトが必要
                            If Nsd_ChangeCodeType <> Nsd_BeforeCodeType Then
                                If Nsd_BeforeCodeType = NSD_CODE128_CODE_TYPE.CODE_A OrElse Nsd_BeforeCodeType = NSD_CODE128_CODE_TYPE.CODE_B Then
                                    If ByteVal_Code.Length - 1 > lngcnt1 Then
                                        ' 次のソースコードのコードタイプ取得
                                        Dim Nsd_AfterCodeType As NSD_CODE128_CODE_TYPE = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                                        Select Case Me.Cls_DATAINFO.Int_SetCode_Priority
                                            Case NSD_CODE128_CODE_TYPE.CODE_A, NSD_CODE128_CODE_TYPE.CODE_B
                                                ' CODEのタイプを決定する
                                                Nsd_AfterCodeType = Me.GetCodeType(ByteVal_Code, lngcnt1 + 1, Me.Cls_DATAINFO.Int_SetCode_Priority)
                                            Case NSD_CODE128_CODE_TYPE.CODE_C, NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                                                ' AB二つの中で選択する
                                                Nsd_AfterCodeType = Me.GetCodeType(ByteVal_Code, lngcnt1 + 1, NSD_CODE128_CODE_TYPE.CODE_B)
                                        End Select
                                        If Nsd_BeforeCodeType = Nsd_AfterCodeType Then
                                            Int_LenCodeNumber = 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select

                ' No set chose this byte. With a fixed A or B, a byte at indexes 64 to 95 of the
                ' other list is sent through SHIFT; those are the only positions where the lists
                ' hold different plain bytes (0-31 in A, 96-127 in B).
                If Nsd_ChangeCodeType = 0 Then
                    ' 現在選択されているコードタイプで表せる文字じゃない場合にShiftコードがあるか確定する

                    Dim IntCheckCode As Integer = 0
                    Select Case Me.DATAINFO.Int_SetCodeType
                        Case NSD_CODE128_CODE_TYPE.CODE_A
                            ' コードBの文字であればシフトで表す
                            IntCheckCode = Me.Cls_CODE_B.IndexOf(System.Convert.ToInt32(ByteVal_Code(lngcnt1)))
                            Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_A
                        Case NSD_CODE128_CODE_TYPE.CODE_B
                            ' コードAの文字であればシフトで表す
                            IntCheckCode = Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(ByteVal_Code(lngcnt1)))
                            Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_B
                    End Select
                    Select Case IntCheckCode
                        Case &H40 To &H5F
                            ' Shift発生条件
                            Int_LenCodeNumber = 1
                        Case Else
                            Select Case Me.Cls_DATAINFO.Int_SetCodeType
                                Case NSD_CODE128_CODE_TYPE.CODE_C
                                    bln_result = False
                                    GoTo DataEnd
                                ' In automatic mode, an unplaceable byte is accepted only after an
                                ' A or B byte, so input cannot begin with one.
                                Case NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
                                    Select Case Nsd_BeforeCodeType
                                        Case NSD_CODE128_CODE_TYPE.CODE_A, NSD_CODE128_CODE_TYPE.CODE_B
                                        Case Else
                                            bln_result = False
                                            GoTo DataEnd
                                    End Select
                            End Select
                            ' Bytes 128 to 255 become extended characters: FNC4 symbols are
                            ' inserted and the byte is stored minus 128 in the current A or B
                            ' segment, or in a B segment when A cannot hold it. In automatic
                            ' mode, bytes equal to a special-character value
                            ' are found in table A or B first, so they are taken as control
                            ' symbols, not extended ones.
                            Select Case ByteVal_Code(lngcnt1)
                                Case &H80 To &HFF
                                    ' FNC4を格納する
                                    If Int_FNC4_Start_Check = 0 Then
                                        ' Only the first byte of a run asks GetFNC4Count. A run of
                                        ' five or more starts the countdown and gets one FNC4
                                        ' pair. A shorter run leaves the countdown at 0, so every
                                        ' byte gets its own FNC4: bytes 0xC1, 0xC2 in set B become
                                        ' FNC4, 0x41, FNC4, 0x42.
                                        Int_FNC4_Start_Check = Me.GetFNC4Count(ByteVal_Code, lngcnt1, Int_FNC4_ShortLong)
                                        If Int_FNC4_Start_Check < 5 Then
                                            Int_FNC4_Start_Check = 0
                                        End If
                                    End If
                                    ' Extended bytes stay in the previous set, falling back to B
                                    ' when list A cannot hold the byte less 0x80.
                                    Nsd_ChangeCodeType = Nsd_BeforeCodeType
                                    If Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_A AndAlso Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(ByteVal_Code(lngcnt1) - &H80)) = -1 Then
                                        Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_B
                                    End If
                            End Select
                    End Select
                Else
                    ' The shifted byte stays in the previous segment. Only the symbol after the
                    ' SHIFT is read in the other set.
                    If Int_LenCodeNumber = 1 Then
                        ' Shift条件に当てはまっているため、直前のコードタイプに依存する
                        Nsd_ChangeCodeType = Nsd_BeforeCodeType
                    End If
                End If
                ' Closing a segment appends the byte that switches to the new set, so the switch
                ' is looked up in the old set's list. A first segment gets no switch, because the
                ' start symbol names its set.
                If Nsd_ChangeCodeType <> Nsd_BeforeCodeType Then
                    If Cls_CodeData IsNot Nothing Then
                        ' コードタイプが前回と違っているため
                        ' コードタイプを確定する文字を追加する必要がある
                        Dim Int_LenByteCount2 As Integer = Cls_CodeData.Byte_Data.Length
                        ReDim Preserve Cls_CodeData.Byte_Data(Int_LenByteCount2)
                        ReDim Preserve Cls_CodeData.Str_Data(Int_LenByteCount2)
                        Select Case Nsd_ChangeCodeType
                            Case NSD_CODE128_CODE_TYPE.CODE_A
                                Cls_CodeData.Byte_Data(Int_LenByteCount2) = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_A
                            Case NSD_CODE128_CODE_TYPE.CODE_B
                                Cls_CodeData.Byte_Data(Int_LenByteCount2) = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_B
                            Case NSD_CODE128_CODE_TYPE.CODE_C
                                Cls_CodeData.Byte_Data(Int_LenByteCount2) = Me.Cls_SPECIAL_CHARACTER.CODE_CODE_C

                        End Select

                        ' 旧コードタイプのデータを連結する
                        Me.Cls_SourceCode.Add(Cls_CodeData)
                    End If
                    ' 新規コードタイプのデータを作成
                    Cls_CodeData = New NSD_CODE128_DATA
                End If

                Cls_CodeData.Int_CodeType = Nsd_ChangeCodeType

                ' GS1_128 and its alias put FNC1 at index 0 of the first segment, so the data
                ' starts at index 1.
                If bln_AddFNC1 = True Then
                    bln_AddFNC1 = False
                    Select Case Me.Cls_DATAINFO.Int_OutStyle
                        Case NSD_CODE128_OUT_STYLE.GS1_128
                            ReDim Preserve Cls_CodeData.Byte_Data(0)
                            ReDim Preserve Cls_CodeData.Str_Data(0)
                            Cls_CodeData.Byte_Data(0) = Me.Cls_SPECIAL_CHARACTER.CODE_FNC1
                    End Select
                End If

                ' 取得したバイト数を追加する
                Dim Int_LenByteCount As Integer = 0
                If Cls_CodeData.Byte_Data IsNot Nothing Then
                    Int_LenByteCount = Cls_CodeData.Byte_Data.Length
                End If

                ' 　FNC4 連続の後ろに取得したバイト数を追加する
                If bln_FNC2_SHIFT = True Then
                    Int_FNC4_ShortLong = 2
                End If

                ' Grows both parallel arrays by the data slot plus any FNC4 and SHIFT slots. The
                ' layout for this byte is the FNC4 slots, then SHIFT, then the data.
                ReDim Preserve Cls_CodeData.Byte_Data(Int_LenByteCount + Int_FNC4_ShortLong + Int_LenCodeNumber)
                ReDim Preserve Cls_CodeData.Str_Data(Int_LenByteCount + Int_FNC4_ShortLong + Int_LenCodeNumber)

                ' Amount subtracted from the byte. It is 0x80 inside a long run or under a single
                ' FNC4, and 0 after the closing FNC4 pair, which ends the run so the next byte is
                ' stored as is.
                If Int_FNC4_Start_Check > 0 Then
                    Byte_CodeDataStu = &H80
                Else
                    Select Case Int_FNC4_ShortLong
                        Case 0
                            Byte_CodeDataStu = 0
                        Case 1
                            Byte_CodeDataStu = &H80
                        Case 2
                            If bln_FNC2_SHIFT = True Then
                                Byte_CodeDataStu = 0
                            Else
                                Byte_CodeDataStu = &H80
                            End If
                    End Select
                End If

                ' Six extended bytes followed by 0x41 give FNC4, FNC4, the six bytes less 0x80,
                ' FNC4, FNC4, 0x41.
                Select Case Int_FNC4_ShortLong
                    Case 1
                        Cls_CodeData.Byte_Data(Int_LenByteCount) = Me.Cls_SPECIAL_CHARACTER.CODE_FNC4
                    Case 2
                        Cls_CodeData.Byte_Data(Int_LenByteCount) = Me.Cls_SPECIAL_CHARACTER.CODE_FNC4
                        Cls_CodeData.Byte_Data(Int_LenByteCount + 1) = Me.Cls_SPECIAL_CHARACTER.CODE_FNC4
                    Case 0
                End Select

                ' SHIFT always sits directly before its data byte, because BPrint applies the
                ' shift to the very next symbol.
                If Int_LenCodeNumber = 1 Then
                    Cls_CodeData.Byte_Data(Int_LenByteCount + Int_FNC4_ShortLong) = Me.Cls_SPECIAL_CHARACTER.CODE_SHIFT
                End If

                If Nsd_ChangeCodeType = NSD_CODE128_CODE_TYPE.CODE_C Then
                    ' A digit pair such as bytes "4","2" is kept as the text "42" and later
                    ' encoded as symbol value 42; Byte_Data at that slot stays 0. The extra
                    ' increment consumes the second digit. In automatic mode the digit test above
                    ' has already checked that it exists.
                    ' A Code A, Code B or FNC1 byte is kept alone in Byte_Data with an empty Str_Data.
                    Select Case ByteVal_Code(lngcnt1)
                        Case Me.Cls_SPECIAL_CHARACTER.CODE_CODE_A, Me.Cls_SPECIAL_CHARACTER.CODE_CODE_B, Me.Cls_SPECIAL_CHARACTER.CODE_FNC1
                            Cls_CodeData.Byte_Data(Int_LenByteCount + Int_FNC4_ShortLong + Int_LenCodeNumber) = ByteVal_Code(lngcnt1)
                        Case Else
                            Cls_CodeData.Str_Data(Int_LenByteCount + Int_FNC4_ShortLong + Int_LenCodeNumber) = Chr(ByteVal_Code(lngcnt1)) _
                                & Chr(ByteVal_Code(lngcnt1 + 1))

                            lngcnt1 += 1
                    End Select
                Else
                    ' A and B store the byte itself, less 0x80 for extended bytes, and BPrint
                    ' finds its symbol value through the list.
                    Cls_CodeData.Byte_Data(Int_LenByteCount + Int_FNC4_ShortLong + Int_LenCodeNumber) = CByte(ByteVal_Code(lngcnt1) - Byte_CodeDataStu)
                End If

                ' FNC4の残り件数を更新
                bln_FNC2_SHIFT = False
                ' When the countdown reaches 0 on the run's last byte, the closing pair is queued
                ' for the next byte.
                If Int_FNC4_Start_Check > 0 Then
                    Int_FNC4_Start_Check = Int_FNC4_Start_Check - 1
                    If Int_FNC4_Start_Check = 0 Then
                        bln_FNC2_SHIFT = True
                    End If
                End If

                Nsd_BeforeCodeType = Nsd_ChangeCodeType

                ' A set-C pair has already advanced the index once, so two bytes are consumed in
                ' all.
                lngcnt1 = lngcnt1 + 1
            End While

            ' 変換できた場合
            bln_result = True
' GoTo DataEnd arrives here with bln_result False. Any segments added before the failure stay in
' Cls_SourceCode, but callers stop on False and do not draw them.
DataEnd:
        Catch ex As Exception
        End Try
        ChangeSourceCode = bln_result
    End Function

    ''' <summary>
    ''' FNC4の出現件数とショート・ロングの判定
    ''' </summary>
    ''' <param name="ByteVal_Data">対象のデータ</param>
    ''' <param name="IntVal_CheckIndex">開始位置</param>
    ''' <param name="IntRef_FNC4">FNC4を印字する場合には２とする</param>
    ''' <returns>対象のFNC4の種類の件数を返す</returns>
    ''' <remarks></remarks>
    Private Function GetFNC4Count(ByVal ByteVal_Data() As Byte, ByVal IntVal_CheckIndex As Integer, ByRef IntRef_FNC4 As Integer) As Integer
        Dim Int_Result As Integer = 0
        Try
            Dim lngcnt1 As Integer = 0
            ' Counts consecutive bytes of 0x80 or more starting at the index, stopping at the
            ' first lower byte. Six such bytes return 6.
            For lngcnt1 = IntVal_CheckIndex To ByteVal_Data.Length - 1
                Select Case ByteVal_Data(lngcnt1)
                    Case &H80 To &HFF
                    Case Else
                        Exit For
                End Select
                Int_Result += 1
            Next
            ' Five or more bytes ask for the FNC4 pair once for the whole run; fewer ask for one
            ' FNC4 per byte.
            If Int_Result >= 5 Then
                IntRef_FNC4 = 2
            Else
                IntRef_FNC4 = 1
            End If
        Catch ex As Exception
        End Try
        Return Int_Result
    End Function

    ''' <summary>
    ''' 優先するコードタイプの取得
    ''' </summary>
    ''' <param name="ByteRef_Data">確認するデータ</param>
    ''' <param name="IntVal_CheckIndex">開始位置</param>
    ''' <param name="IntVal_Priority">優先種別</param>
    ''' <returns>対象のデータに該当する類別</returns>
    ''' <remarks></remarks>
    Public Function GetCodeType(ByRef ByteRef_Data() As Byte, _
                                ByVal IntVal_CheckIndex As Integer, _
                                ByVal IntVal_Priority As NSD_CODE128_CODE_TYPE) As NSD_CODE128_CODE_TYPE
        Dim Nsd_Result As NSD_CODE128_CODE_TYPE = NSD_CODE128_CODE_TYPE.CODE_UNKNOWN
        Try
            ' The byte goes to the priority set if that list holds it, else to the other of A and
            ' B. Byte 97 with priority A gives B, and byte 9 with priority B gives A. Priority C
            ' or CODE_UNKNOWN matches no case and returns CODE_UNKNOWN, so callers pass CODE_B
            ' instead.
            Select Case IntVal_Priority
                Case NSD_CODE128_CODE_TYPE.CODE_A
                    If Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(ByteRef_Data(IntVal_CheckIndex))) = -1 Then
                        If Me.Cls_CODE_B.IndexOf(System.Convert.ToInt32(ByteRef_Data(IntVal_CheckIndex))) <> -1 Then
                            Nsd_Result = NSD_CODE128_CODE_TYPE.CODE_B
                        End If
                    Else
                        Nsd_Result = NSD_CODE128_CODE_TYPE.CODE_A
                    End If
                Case NSD_CODE128_CODE_TYPE.CODE_B
                    If Me.Cls_CODE_B.IndexOf(System.Convert.ToInt32(ByteRef_Data(IntVal_CheckIndex))) = -1 Then
                        If Me.Cls_CODE_A.IndexOf(System.Convert.ToInt32(ByteRef_Data(IntVal_CheckIndex))) <> -1 Then
                            Nsd_Result = NSD_CODE128_CODE_TYPE.CODE_A
                        End If
                    Else
                        Nsd_Result = NSD_CODE128_CODE_TYPE.CODE_B
                    End If
            End Select

        Catch ex As Exception
        End Try
        ' CODE_UNKNOWN here tells ChangeSourceCode that neither list holds the byte.
        Return Nsd_Result
    End Function

#End Region

End Class
