' Draws UPC-A and UPC-E barcodes, with an optional two- or five-digit add-on, onto a GDI+ surface
' taken from a bitmap or a print page, and can measure that same layout without drawing it. Each
' Print overload splits the text at a hyphen into main code and add-on, then BPrint cleans the
' digits, optionally appends a check digit, settles the style, compresses a 12-digit code for
' UPC-E, and moves a pixel cursor left to right through guard, digit and add-on bit patterns while
' printing the readable digits. GetBarcodeRectF repeats that walk through the _SizeSet twins,
' which draw nothing and only widen a bounding box held in four fields. Module width, heights and
' fonts are worked out again on every call from the resolution mode of the NSDBarcode helper. The
' style, add-on kind, add-on text and fonts live in fields that later steps read, so the order of
' steps inside each render matters.
Option Explicit On

''' <summary>
''' Dispose releases whichever NSDBarcode is in Cls_BarCode at that moment, including one assigned
''' through BarcodeStdInfo, together with the two fonts built by the most recent render.
''' </summary>
Public Class NSDCodeUPC
    Implements IDisposable

#Region "UPC INFO"
    ''' <summary>UPC INFO</summary>
    <System.Xml.Serialization.XmlRoot("CODE_UPC_INFO")> Public Class NSD_CODE_UPC_INFO
        Implements ICloneable

        ''' <summary>スタイル</summary>
        <System.Xml.Serialization.XmlElementAttribute("ICS")> Public Int_CodeStyle As NSD_CODE_UPC_STYLE
        ''' <summary>標準幅</summary>
        <System.Xml.Serialization.XmlElementAttribute("ISW")> Public Int_Standard_Width As NSDBarcode.CYRIBEX_STANDARD_WIDTH
        ''' <summary>狭幅_最少太さ</summary>
        <System.Xml.Serialization.XmlElementAttribute("SMLW")> Public Sng_MinimumLineWidth As Single
        ''' <summary>全幅</summary>
        <System.Xml.Serialization.XmlElementAttribute("SAW")> Public Sng_AllWidth As Single
        ''' <summary>クワイエットゾーン印字</summary>
        <System.Xml.Serialization.XmlElementAttribute("BQZP")> Public Bln_QuietZonePrint As Boolean
        ''' <summary>クワイエットゾーン印字補正高さ</summary>
        <System.Xml.Serialization.XmlElementAttribute("IQZPHH")> Public Int_QuietZonePrintHoseiHeight As Integer
        ''' <summary>クワイエットゾーン印字補正Y座標</summary>
        <System.Xml.Serialization.XmlElementAttribute("IQZPHY")> Public Int_QuietZonePrintHosei_Y As Integer
        ''' <summary>クワイエットゾーンキャラクタサイズ</summary>
        <System.Xml.Serialization.XmlElementAttribute("IQZCS")> Public Int_QuietZoneCharcterSize As NSD_CODE_UPC_QUIETZONECHARCTER_SIZE
        ''' <summary>フォント名</summary>
        <System.Xml.Serialization.XmlElementAttribute("SFN")> Public Str_FontName As String
        ''' <summary>チェックデジット</summary>
        <System.Xml.Serialization.XmlElementAttribute("BCD")> Public Bln_CheckDegit As Boolean
        ''' <summary>拡張シンボルの開始位置微調整</summary>
        <System.Xml.Serialization.XmlElementAttribute("IASHX")> Public Int_Addon_Start_HoseiX As Integer
        ''' <summary>
        ''' Defaults describe a UPC-A symbol sized from its full width. Sng_AllWidth 0 makes
        ''' GetMinLineWidth fall back to the module count times 0.33 mm, and Sng_MinimumLineWidth is
        ''' read only when Int_Standard_Width is NARROW_WIDTH. The check digit is off, so callers
        ''' supply all 12 or 8 digits unless they set Bln_CheckDegit.
        ''' </summary>
        Public Sub New()
            Int_CodeStyle = NSD_CODE_UPC_STYLE.UPC_A                      ' スタイル
            Int_Standard_Width = NSDBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH  ' 標準幅 
            Sng_MinimumLineWidth = 0.33                                   ' 狭幅_最少太さの標準値 mm
            Sng_AllWidth = 0                                              ' 全幅の標準値 mm
            Bln_QuietZonePrint = True                                     ' クワイエットゾーン印字
            Int_QuietZonePrintHoseiHeight = 0                             ' クワイエットゾーン印字補正高さ
            Int_QuietZonePrintHosei_Y = 0                                 ' クワイエットゾーン印字補正Y座標
            Int_QuietZoneCharcterSize = NSD_CODE_UPC_QUIETZONECHARCTER_SIZE.SIZE_SMALL  ' クワイエットゾーンキャラクタサイズ
            ' Each render builds both of its fonts with New Font from this family name, so
            ' changing Str_FontName takes effect on the next call.
            Str_FontName = System.Drawing.SystemFonts.DefaultFont.FontFamily.Name       ' フォント名
            Bln_CheckDegit = False                                        ' チェックデジット
            Int_Addon_Start_HoseiX = 0                                    ' 拡張シンボルの開始位置微調整
        End Sub
        ''' <summary>
        ''' MemberwiseClone gives an independent copy here because every field is an enum, a number,
        ''' a Boolean or an immutable String.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class
    ''' <summary>図形サイズ情報</summary>
    Public Class NSD_CODE_UPC_SIZE_INFO
        ''' <summary>Guardの高さ</summary>
        Public Sng_Guard_Height As Single
        ''' <summary>キャラクタの高さ</summary>
        Public Sng_SymbolCharBar_Height As Single
        ''' <summary>キャラクタのTop位置ポイント</summary>
        Public Sng_SymbolChar_Top As Single
        ''' <summary>スタートエンドキャラクタのTop位置ポイント</summary>
        Public Sng_SymbolChar_StartEnd_Top As Single
        ''' <summary>スタートエンドキャラクタのBottom位置ポイント</summary>
        Public Sng_SymbolChar_StartEnd_Bottom As Single
        ''' <summary>拡張シンボルの高さポイント</summary>
        Public Sng_AddonBar_Height As Single
        ''' <summary>拡張シンボルのTopスペースポイント</summary>
        Public Sng_AddonBar_TopSpace As Single
        ''' <summary>拡張シンボルの水平スペースポイント</summary>
        Public Sng_AddonBar_X_Space As Single
        ''' <summary>拡張シンボルのクワイエットスペースポイント</summary>
        Public Sng_Addon_QuiteZone_Space As Single
        ''' <summary>左クワイエットシンボル数</summary>
        Public Int_QuiteZone_Left_SymbolCount As Integer
        ''' <summary>右クワイエットシンボル数</summary>
        Public Int_QuiteZone_Right_SymbolCount As Integer
        ''' <summary>
        ''' These defaults matter only until the first render. SetSizeInfo zeroes every field,
        ''' reloads the millimetre values for the current style and scales them by the
        ''' drawn-to-nominal width ratio, so the counts 11 and 7 set here are replaced by 9 and 9
        ''' for UPC-A or 9 and 7 for UPC-E.
        ''' </summary>
        Public Sub New()
            Sng_Guard_Height = 24.5                 ' Guardの高さ
            Sng_SymbolCharBar_Height = 22.85        ' キャラクタの高さ
            Sng_SymbolChar_Top = 0                  ' キャラクタのTop位置ポイント
            Sng_SymbolChar_StartEnd_Top = 0         ' スタートエンドキャラクタのTop位置ポイント
            Sng_SymbolChar_StartEnd_Bottom = 0      ' スタートエンドキャラクタのBottom位置ポイント
            Sng_AddonBar_Height = 21.9              ' 拡張シンボルの高さポイント
            Sng_AddonBar_TopSpace = 0.165           ' 拡張シンボルのTopスペースポイント
            Sng_AddonBar_X_Space = 3.2              ' 拡張シンボルの水平スペースポイント
            Sng_Addon_QuiteZone_Space = 1.65        ' 拡張シンボルのクワイエットスペースポイント
            Int_QuiteZone_Left_SymbolCount = 11     ' クワイエットゾーンのシンボル数 (11で計算
            Int_QuiteZone_Right_SymbolCount = 7     ' クワイエットゾーンのシンボル数 (7で計算
        End Sub
    End Class
    ''' <summary>クワイエットゾーンキャラクタサイズ</summary>
    Public Enum NSD_CODE_UPC_QUIETZONECHARCTER_SIZE As Integer
        ''' <summary>
        ''' SIZE_SMALL fits the quiet-zone characters to the band between
        ''' Sng_SymbolChar_StartEnd_Top and Sng_SymbolChar_StartEnd_Bottom. SIZE_STANDARD reuses the
        ''' point size of the digits printed under the data bars.
        ''' </summary>
        SIZE_SMALL = 0
        SIZE_STANDARD = 1
    End Enum
    ''' <summary>スタイル</summary>
    Public Enum NSD_CODE_UPC_STYLE As Integer
        ''' <summary>
        ''' AUTO is resolved by GetCodeStyle from the code length after any check digit has been
        ''' appended: 8 digits give UPC_E and 12 give UPC_A. Any other length stays AUTO, and both
        ''' renderers then reject the code.
        ''' </summary>
        AUTO = 0
        UPC_A = 1
        UPC_E = 2
    End Enum
    ''' <summary>拡張シンボル</summary>
    Public Enum NSD_CODE_UPC_ADDSYMBOL_STYLE As Integer
        ''' <summary>
        ''' ADDSYMBOL_UNKNOWN is never stored in IntCls_AddSymbol. GetAllSymbolCount takes it as an
        ''' argument meaning use the add-on kind already held in that field.
        ''' </summary>
        ADDSYMBOL_UNKNOWN = -1
        ADDSYMBOL_NOTHING = 0
        ''' <summary>
        ''' The values 2 and 5 match the digit count of the add-on text that selects them, and only
        ''' those two lengths are accepted.
        ''' </summary>
        ADDSYMBOL_2 = 2
        ADDSYMBOL_5 = 5
    End Enum
#End Region

#Region " 宣言 "
    ''' <summary>バーコード標準処理クラス</summary>
    Private Cls_BarCode As NSDBarcode = Nothing

    ''' <summary>UPCコード情報</summary>
    Private Cls_DATAINFO As New NSD_CODE_UPC_INFO
    ''' <summary>UPCコード図形サイズ情報</summary>
    Private Cls_SIZEINFO As New NSD_CODE_UPC_SIZE_INFO

    ''' <summary> キャラクタ印刷フォント</summary>
    Private Cls_Font As Font = Nothing
    ''' <summary> キャラクタ印刷フォントクワイエットゾーン用</summary>
    Private Cls_Font_QuiteZone As Font = Nothing

    ''' <summary>実スタイル</summary>
    Private IntCls_UPC_STYLE As NSD_CODE_UPC_STYLE = NSD_CODE_UPC_STYLE.AUTO

    ''' <summary>使用単位プロパティー保管場所</summary>
    Private IntCls_Graphics_Unit As NSDBarcode.CYRIBEX_GRAPHICS_UNIT = NSDBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter
#End Region


#Region "定数定義"

    ''' <summary>UPCコードの左キャラクタの偶数パリティのビットパターン</summary>
    Private StrCls_CODE_UPC_LEFT_EVEN_NO() As String = Nothing
    ''' <summary>UPCコードの左キャラクタの奇数パリティのビットパターン</summary>
    Private StrCls_CODE_UPC_LEFT_ODD_NO() As String = Nothing
    ''' <summary>UPC_A左側のパリティ</summary>
    Private StrCls_CODE_UPC_LEFT_EVEN_ODD As String = "11111"
    ''' <summary>UPCコードの右キャラクタのビットパターン</summary>
    Private StrCls_CODE_UPC_RIGHT_NO() As String = Nothing
    ''' <summary>UPC_E 0起動の偶数奇数パリティ</summary>
    Private StrCls_CODE_UPC_E_0_EVEN_ODD() As String = Nothing

    ''' <summary>UPC_AddSymbol5の偶数奇数パリティ</summary>
    Private StrCls_CODE_UPC_AddSymbol5_EVEN_ODD() As String = Nothing

#Region "定数定義"
    ''' <summary>Guardパターン</summary>
    Private StrCls_Standard_Guard_Pattern As String = "101"
    ''' <summary>中央Guardパターン</summary>
    Private StrCls_Center_Guard_Pattern As String = "01010"
    ''' <summary>UPC_E 右Guardパターン</summary>
    Private StrCls_UPC_E_Right_Guard_Pattern As String = "010101"
    ''' <summary>拡張シンボル分離パターン</summary>
    Private StrCls_Addon_Separation_Pattern As String = "01"
    ''' <summary>拡張シンボル左Guardパターン</summary>
    Private StrCls_Addon_Left_Guard_Pattern As String = "1011"
#End Region

    ''' <summary>フォントポイント</summary>
    Private SngCls_FontPoint As Single = 0
    ''' <summary>フォント高さ</summary>
    Private SngCls_FontHeight As Single = 0
    ''' <summary>フォントサイズ幅</summary>
    Private SngCls_FontWidth As Single = 0
    ''' <summary>フォント設定基準フォント高</summary>
    Private SngCls_Standard_FontHeight As Single = 0

    ''' <summary>フォントポイントクワイエットゾーン用</summary>
    Private SngCls_FontPoint_QuiteZone As Single = 0
    ''' <summary>フォント高さクワイエットゾーン用</summary>
    Private SngCls_FontHeight_QuiteZone As Single = 0
    ''' <summary>フォントサイズ幅</summary>
    Private SngCls_FontWidth_QuiteZone As Single = 0

    ''' <summary>クワイエットゾーン終了コード</summary>
    Private StrCls_UPC_QuietZone_End_Code As String = ">"

    ''' <summary>拡張Code</summary>
    Private StrCls_AddSymbol As String = Nothing

    ''' <summary>拡張シンボル</summary>
    Private IntCls_AddSymbol As NSD_CODE_UPC_ADDSYMBOL_STYLE = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

    ''' <summary>設定位置保持Top</summary>
    Private IntCls_SizeSet_Top As Integer = 999999
    ''' <summary>設定位置保持LEFT</summary>
    Private IntCls_SizeSet_LEFT As Integer = 999999
    ''' <summary>設定位置保持Right</summary>
    Private IntCls_SizeSet_Right As Integer = -1
    ''' <summary>設定位置保持Bottom</summary>
    Private IntCls_SizeSet_Bottom As Integer = -1
#End Region

#Region " コンストラクタ "
    ''' <summary>ビットパターンセット</summary>
    Public Sub New()
        ' Every table is indexed by a digit from 0 to 9, since ReDim (9) makes ten slots. In the
        ' seven-character patterns, 1 marks a filled module and 0 a space, and PrintBarCode turns
        ' each character into one module of width. Any exception is swallowed, so a failed
        ' construction shows up later as a Nothing table or helper.
        Try
            ' The even-parity left table is chosen for a digit whose parity character is 0. That
            ' happens for UPC-E data digits and for add-on digits.
            ReDim StrCls_CODE_UPC_LEFT_EVEN_NO(9)
            StrCls_CODE_UPC_LEFT_EVEN_NO(0) = "0100111" ' スペース4ビット バー3ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(1) = "0110011" ' スペース3ビット バー2ビット スペース2ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(2) = "0011011" ' スペース2ビット バー2ビット スペース2ビット バー1ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(3) = "0100001" ' スペース4ビット バー1ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(4) = "0011101" ' スペース2ビット バー3ビット スペース1ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(5) = "0111001" ' スペース1ビット バー3ビット スペース2ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(6) = "0000101" ' スペース5ビット バー1ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(7) = "0010001" ' スペース3ビット バー1ビット スペース2ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(8) = "0001001" ' スペース3ビット バー1ビット スペース3ビット
            StrCls_CODE_UPC_LEFT_EVEN_NO(9) = "0010111" ' スペース2ビット バー1ビット スペース1ビット バー3ビット

            ' The odd-parity left table encodes the UPC-A number-system digit and the five UPC-A
            ' left-half digits, whose parity string is all 1s. It is also used for UPC-E and
            ' add-on digits whose parity character is 1.
            ReDim StrCls_CODE_UPC_LEFT_ODD_NO(9)
            StrCls_CODE_UPC_LEFT_ODD_NO(0) = "0001101" ' スペース3ビット バー2ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(1) = "0011001" ' スペース2ビット バー1ビット スペース1ビット バー2ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(2) = "0010011" ' スペース2ビット バー1ビット スペース2ビット バー2ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(3) = "0111101" ' スペース1ビット バー4ビット スペース1ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(4) = "0100011" ' スペース2ビット バー3ビット スペース2ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(5) = "0110001" ' スペース1ビット バー3ビット スペース3ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(6) = "0101111" ' スペース1ビット バー5ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(7) = "0111011" ' スペース1ビット バー3ビット スペース1ビット バー1ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(8) = "0110111" ' スペース1ビット バー2ビット スペース1ビット バー3ビット
            StrCls_CODE_UPC_LEFT_ODD_NO(9) = "0001011" ' スペース3ビット バー1ビット スペース1ビット バー2ビット

            ' The right table encodes the five UPC-A right-half digits and the final UPC-A digit.
            ' The UPC-E path never reads it.
            ReDim StrCls_CODE_UPC_RIGHT_NO(9)
            StrCls_CODE_UPC_RIGHT_NO(0) = "1110010" ' バー3ビット スペース2ビット バー1ビット スペース1ビット
            StrCls_CODE_UPC_RIGHT_NO(1) = "1100110" ' バー2ビット スペース2ビット バー2ビット スペース1ビット
            StrCls_CODE_UPC_RIGHT_NO(2) = "1101100" ' バー2ビット スペース1ビット バー2ビット スペース2ビット
            StrCls_CODE_UPC_RIGHT_NO(3) = "1000010" ' バー1ビット スペース4ビット バー1ビット
            StrCls_CODE_UPC_RIGHT_NO(4) = "1011100" ' バー1ビット スペース1ビット バー3ビット スペース2ビット
            StrCls_CODE_UPC_RIGHT_NO(5) = "1001110" ' バー1ビット スペース2ビット バー3ビット スペース1ビット
            StrCls_CODE_UPC_RIGHT_NO(6) = "1010000" ' バー1ビット スペース3ビット バー1ビット スペース2ビット
            StrCls_CODE_UPC_RIGHT_NO(7) = "1000100" ' バー1ビット スペース2ビット バー1ビット スペース3ビット
            StrCls_CODE_UPC_RIGHT_NO(8) = "1001000" ' バー1ビット スペース3ビット バー1ビット スペース3ビット
            StrCls_CODE_UPC_RIGHT_NO(9) = "1110100" ' バー3ビット スペース1ビット バー1ビット スペース2ビット

            ' Indexed by the last digit of an 8-digit UPC-E code, each six-letter row gives the
            ' parity of the six data digits. The renderers map e to 0 (even table) and o to 1 (odd
            ' table). Example: last digit 3 selects eeoooe, so the first two data digits use the
            ' even table, the next three the odd table and the last the even table.
            ReDim StrCls_CODE_UPC_E_0_EVEN_ODD(9)
            StrCls_CODE_UPC_E_0_EVEN_ODD(0) = "eeeooo"
            StrCls_CODE_UPC_E_0_EVEN_ODD(1) = "eeoeoo"
            StrCls_CODE_UPC_E_0_EVEN_ODD(2) = "eeooeo"
            StrCls_CODE_UPC_E_0_EVEN_ODD(3) = "eeoooe"
            StrCls_CODE_UPC_E_0_EVEN_ODD(4) = "eoeeoo"
            StrCls_CODE_UPC_E_0_EVEN_ODD(5) = "eooeeo"
            StrCls_CODE_UPC_E_0_EVEN_ODD(6) = "eoooee"
            StrCls_CODE_UPC_E_0_EVEN_ODD(7) = "eoeoeo"
            StrCls_CODE_UPC_E_0_EVEN_ODD(8) = "eoeooe"
            StrCls_CODE_UPC_E_0_EVEN_ODD(9) = "eooeoe"

            ' Indexed by the five-digit add-on checksum worked out while drawing. Character i
            ' selects the table for add-on digit i: 0 for even, 1 for odd.
            ReDim StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(9)
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(0) = "00111"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(1) = "01011"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(2) = "01101"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(3) = "01110"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(4) = "10011"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(5) = "11001"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(6) = "11100"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(7) = "10101"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(8) = "10110"
            StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(9) = "11010"

            ' The helper is created only if none exists yet. Every DPI lookup, graphics surface,
            ' pixel conversion and font fitting below goes through this one instance.
            If Cls_BarCode Is Nothing Then
                Cls_BarCode = New NSDBarcode()
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region " Disposeメソッド "
    ''' <summary>Disposeメソッド</summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Each release is guarded by a Nothing check, so a second Dispose does no harm. Afterwards
        ' Cls_DATAINFO is Nothing, so Print returns False and GetBarcodeRectF returns an all-zero
        ' rectangle once they reach the settings, because the resulting exception is caught.
        Try
            If Cls_BarCode IsNot Nothing Then
                Cls_BarCode.Dispose()
                Cls_BarCode = Nothing
            End If

            Cls_DATAINFO = Nothing

            Call Dispose_Font()
            Call Dispose_Font_QuiteZone()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>Disposeメソッド</summary>
    Private Sub Dispose_Font()

        ' A render calls this before creating a new digit font, so at most one digit font stays
        ' alive between calls.
        Try

            If Cls_Font IsNot Nothing Then
                Cls_Font.Dispose()
                Cls_Font = Nothing
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>Disposeメソッド</summary>
    Private Sub Dispose_Font_QuiteZone()

        ' The same applies to the quiet-zone font, which each render replaces after the digit font
        ' has been measured.
        Try

            If Cls_Font_QuiteZone IsNot Nothing Then
                Cls_Font_QuiteZone.Dispose()
                Cls_Font_QuiteZone = Nothing
            End If

        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region " Property "
    ''' <summary>使用PictureBox</summary>
    Public Property PicBox() As System.Windows.Forms.PictureBox
        Get
            ' The property hands straight through to the helper, so reading or setting it after
            ' Dispose throws, because Cls_BarCode is then Nothing and this accessor has no Try.
            Return Cls_BarCode.PicBox
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            Cls_BarCode.PicBox = Value
        End Set
    End Property

    ''' <summary>UPCコード情報</summary>
    Public Property DATAINFO() As NSD_CODE_UPC_INFO
        Get
            ' The object is kept by reference, not copied. Later edits by the caller change the
            ' next render; Clone gives an independent copy.
            Return Cls_DATAINFO
        End Get
        Set(ByVal value As NSD_CODE_UPC_INFO)
            Cls_DATAINFO = value
        End Set
    End Property

    ''' <summary>使用単位プロパティー</summary>
    Public Property GUnit() As NSDBarcode.CYRIBEX_GRAPHICS_UNIT
        Get
            Return IntCls_Graphics_Unit
        End Get
        Set(ByVal Value As NSDBarcode.CYRIBEX_GRAPHICS_UNIT)
            ' The unit only affects how BPrint turns SngVal_X and SngVal_Y into pixels through
            ' ChangePixel. Bar widths and heights come from millimetre constants and the
            ' resolution mode.
            IntCls_Graphics_Unit = Value
        End Set
    End Property

    ''' <summary>参照標準コードクラス</summary>
    Public Property BarcodeStdInfo() As NSDBarcode
        Get
            Return Cls_BarCode
        End Get
        Set(ByVal Value As NSDBarcode)
            ' Replacing the helper does not dispose the old one. The new one is the one Dispose
            ' will release, and every resolution mode, DPI and font lookup switches to it at the
            ' next render.
            Cls_BarCode = Value
        End Set
    End Property


#End Region

    ''' <summary>参照標準コードを使用してPictureBoxにBitmapをセットする</summary>
    ''' <param name="IntVal_Width">作成時サイズ</param>
    ''' <param name="IntVal_Height">作成時サイズ</param>
    ''' <returns></returns>
    Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
        ' The call passes straight to the helper with the requested size; zero values are passed
        ' on as they are.
        Return Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)
    End Function

    ''' <summary>参照標準コードを使用してPictureBoxにBitmapをセットする</summary>
    ''' <param name="Ref_Bitmp">Bitmap参照</param>
    ''' <returns></returns>
    Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As System.Drawing.Bitmap) As Boolean
        Return Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)
    End Function

    ''' <summary>標準幅の取得</summary>
    ''' <param name="IntVal_Style">スタイル</param>
    ''' <param name="IntVal_AddSymbol">拡張シンボル</param>
    ''' <returns>標準幅返還値</returns>
    Public Function GetStandardWidth(ByVal IntVal_Style As NSD_CODE_UPC_STYLE, ByVal IntVal_AddSymbol As NSD_CODE_UPC_ADDSYMBOL_STYLE) As Single
        ' The fallback 37.29 mm is the plain UPC-A width. It is returned only if GetAllSymbolCount
        ' throws.
        Dim SngRet As Single = 37.29      ' 113 * 0.33 = 37.29

        Try
            ' The width is the module count times the nominal 0.33 mm module. Examples: UPC-A with
            ' a two-digit add-on is 138 x 0.33 = 45.54 mm; UPC-E alone is 67 x 0.33 = 22.11 mm. An
            ' AUTO style falls back to the style from the last render, and if that is still AUTO
            ' the count and the width are both 0.
            SngRet = GetAllSymbolCount(False, IntVal_Style, IntVal_AddSymbol) * 0.33       ' 全幅
        Catch ex As Exception

        End Try

        Return SngRet
    End Function

    ''' <summary>チェックデジットを返す</summary>
    ''' <param name="StrVal_Code">元データ</param>
    ''' <returns>チェックデジット</returns>
    Public Function GetCheckDegit(ByVal StrVal_Code As String) As String

        Const UpperOdd As Boolean = True

        Dim StrRet As String = Nothing

        Try
            Dim IntSum_CheckDegit As Integer = 0
            Dim IntDegit_CheckDegit As Integer = 0
            Dim i As Integer = 0
            Dim IsUpperOdd As Boolean = True
            Dim StrDegit As String = Nothing

            Dim IntDegit As Integer = 0
            ' The loop runs from the rightmost digit leftwards. It triples the 1st, 3rd, 5th and
            ' later digits counted from the right and adds the rest unchanged, so the weights do
            ' not depend on whether 7 or 11 digits are passed. Example: 12345678901 sums to 98, 98
            ' mod 10 is 8, and 10 - 8 gives check digit 2.
            For i = StrVal_Code.Length - 1 To 0 Step -1
                StrDegit = StrVal_Code.Substring(i, 1)
                ' Exit Try skips the final assignment, so any non-digit makes the result Nothing.
                ' An empty string sums to 0 and returns "0". Nothing throws on Length and also
                ' returns Nothing.
                If Not IsNumeric(StrDegit) Then Exit Try
                IntDegit = Convert.ToInt32(StrDegit)
                ' The nested test reduces to IsUpperOdd alone, because UpperOdd is the constant
                ' True.
                If IsUpperOdd Then
                    If IsUpperOdd = UpperOdd Then
                        IntDegit = IntDegit * 3
                    End If
                End If
                IntSum_CheckDegit = IntSum_CheckDegit + IntDegit
                IsUpperOdd = Not IsUpperOdd
            Next

            IntDegit_CheckDegit = IntSum_CheckDegit Mod 10
            ' A sum already ending in 0 keeps 0 as its check digit instead of producing 10.
            If IntDegit_CheckDegit <> 0 Then
                IntDegit_CheckDegit = 10 - IntDegit_CheckDegit
            End If

            StrRet = IntDegit_CheckDegit.ToString()

        Catch ex As Exception

        End Try

        Return StrRet
    End Function

#Region " Print "

    ''' <summary>印刷する</summary>
    ''' <param name="SngVal_X">開始座標X</param>
    ''' <param name="SngVal_Y">開始座標Y</param>
    ''' <param name="StrVal_Code">印刷バーコードコード</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks>StrVal_Codeに-がある場合拡張コード設定になりコード-拡張コードで利用</remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String) As Boolean
        ' Splitting has to happen before BPrint, because BPrint reads the add-on from
        ' StrCls_AddSymbol, which GetSourceCodeAndAddSymbol sets or clears. If the split throws,
        ' the original text is passed on unchanged.
        Dim StrSCode As String = StrVal_Code
        Try
            StrSCode = GetSourceCodeAndAddSymbol(StrSCode)
        Catch ex As Exception

        End Try

        ' With neither a bitmap nor print arguments, the drawing surface is whatever
        ' Cls_BarCode.SetGraphics provides for two Nothing inputs.
        Return BPrint(SngVal_X, SngVal_Y, StrSCode, Nothing, Nothing)
    End Function

    ''' <summary>印刷する</summary>
    ''' <param name="SngVal_X">開始座標X</param>
    ''' <param name="SngVal_Y">開始座標Y</param>
    ''' <param name="StrVal_Code">印刷バーコードコード</param>
    ''' <param name="Ref_Bmp">Bitmap参照</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As System.Drawing.Bitmap) As Boolean
        Dim StrSCode As String = StrVal_Code
        Try
            StrSCode = GetSourceCodeAndAddSymbol(StrSCode)
        Catch ex As Exception

        End Try

        Return BPrint(SngVal_X, SngVal_Y, StrSCode, Ref_Bmp, Nothing)
    End Function

    ''' <summary>印刷する</summary>
    ''' <param name="SngVal_X">開始座標X</param>
    ''' <param name="SngVal_Y">開始座標Y</param>
    ''' <param name="StrVal_Code">印刷バーコードコード</param>
    ''' <param name="Ref_e">PrintPageEventArgs参照</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As Boolean
        Dim StrSCode As String = StrVal_Code
        Try
            StrSCode = GetSourceCodeAndAddSymbol(StrSCode)
        Catch ex As Exception

        End Try

        ' A print page also makes BPrint tell ChangePixel that a printer is the target, through
        ' its Not Ref_e Is Nothing argument, so the start coordinates are converted with that flag
        ' set.
        Return BPrint(SngVal_X, SngVal_Y, StrSCode, Nothing, Ref_e)
    End Function

    ''' <summary>印刷サイズを計測する</summary>
    ''' <param name="StrVal_Code">印刷バーコードコード</param>
    ''' <param name="Ref_Bmp">Bitmap参照</param>
    ''' <param name="Ref_e">PrintPageEventArgs参照</param>
    ''' <returns>印刷サイズ ゲット出来ない場合 Empty</returns>
    Public Function GetBarcodeRectF(ByVal StrVal_Code As String, ByRef Ref_Bmp As System.Drawing.Bitmap, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As System.Drawing.RectangleF

        ' A new RectangleF is all zeros. Every rejected code, missing surface or caught exception
        ' therefore returns a zero-sized rectangle, which callers can test for.
        Dim RctF As New System.Drawing.RectangleF()

        Try

            Dim StrSCode As String = StrVal_Code

            ' The same split as Print is run so that StrCls_AddSymbol matches this code rather
            ' than the previous call.
            StrSCode = GetSourceCodeAndAddSymbol(StrSCode)

            ' The box starts inverted, with top and left very large and right and bottom at -1, so
            ' the first bar or text measured by a _SizeSet method replaces all four values.
            IntCls_SizeSet_Top = 999999
            IntCls_SizeSet_LEFT = 999999
            IntCls_SizeSet_Right = -1
            IntCls_SizeSet_Bottom = -1

            ' From here to the Graphics block the parsing repeats BPrint step for step. A change
            ' in one copy must be made in the other, or the measured size will differ from what is
            ' drawn.
            StrSCode = ChangeSourceCode(StrSCode)
            If Not String.IsNullOrEmpty(StrSCode) Then
                ' The reset comes first so that an absent or rejected add-on never leaves an
                ' earlier call's kind in IntCls_AddSymbol, which GetAllSymbolCount and
                ' GetMinLineWidth read.
                IntCls_AddSymbol = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

                Dim StrAddSymbol As String = Nothing
                If Not String.IsNullOrEmpty(StrCls_AddSymbol) Then
                    StrAddSymbol = ChangeSourceCode(StrCls_AddSymbol)
                    If Not String.IsNullOrEmpty(StrAddSymbol) Then
                        ' Only lengths 2 and 5 are accepted; for example, a three-digit add-on
                        ' ends the call. An add-on containing a non-digit becomes Nothing in
                        ' ChangeSourceCode and ends it too.
                        Select Case StrAddSymbol.Length
                            Case 2
                                IntCls_AddSymbol = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2
                            Case 5
                                IntCls_AddSymbol = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5
                            Case Else
                                GoTo ExitPoint
                        End Select
                    Else
                        GoTo ExitPoint
                    End If
                End If

                Dim i As Integer = 0
                Dim Str_BitPatten As String = Nothing

                ' With the flag set, the caller supplies 11 digits for UPC-A or 7 for UPC-E. A
                ' 12-digit input becomes 13 digits and is then rejected by every style branch
                ' below.
                If Cls_DATAINFO.Bln_CheckDegit Then
                    StrSCode = SetCheckDegit(StrSCode)
                End If

                Dim StrEvenOddCode As String = Nothing
                Dim StrLeftCode As String = Nothing
                Dim StrRightCode As String = Nothing
                Dim StrCheckDegit As String = Nothing
                Dim StrQuietZoneEndCode As String = Nothing

                ' IntCls_UPC_STYLE must be set here, before SetSizeInfo, GetMinLineWidth and
                ' GetAllSymbolCount run, because they read this field instead of taking the style
                ' as an argument.
                IntCls_UPC_STYLE = Me.GetCodeStyle(Cls_DATAINFO.Int_CodeStyle, StrSCode)
                Select Case IntCls_UPC_STYLE
                    Case NSD_CODE_UPC_STYLE.UPC_A
                        ' UPC-A needs exactly 12 digits, even when the style was chosen
                        ' explicitly. They are split into the number-system digit, five left-half
                        ' digits in StrRightCode, five right-half digits in StrCheckDegit and the
                        ' final digit in StrQuietZoneEndCode. Example: 123456789012 gives 1,
                        ' 23456, 78901 and 2.
                        If StrSCode.Length <> 12 Then GoTo ExitPoint

                        StrEvenOddCode = StrCls_CODE_UPC_LEFT_EVEN_ODD
                        StrLeftCode = StrSCode.Substring(0, 1)
                        StrRightCode = StrSCode.Substring(1, 5)
                        StrCheckDegit = StrSCode.Substring(6, 5)
                        StrQuietZoneEndCode = StrSCode.Substring(11)

                    Case NSD_CODE_UPC_STYLE.UPC_E
                        ' For UPC-E the first character is the number system and the last one
                        ' selects the parity row. StrCheckDegit stays Nothing, so neither a right
                        ' half nor a centre guard is laid out.
                        StrLeftCode = StrSCode.Substring(0, 1)
                        StrQuietZoneEndCode = StrSCode.Substring(StrSCode.Length - 1, 1)
                        StrCheckDegit = Nothing
                        ' Eight digits are taken as already compressed, with characters 1 to 6 as
                        ' the data digits. Example: 01234565 gives number system 0, data 123456
                        ' and parity digit 5.
                        Select Case StrSCode.Length
                            Case 8
                                StrRightCode = StrSCode.Substring(1, 6)
                            Case 12
                                ' A 12-digit UPC-A code is compressed to six data digits. Only
                                ' number system 0 is handled, and the four rules below are tried
                                ' in order, with the first match winning.
                                If StrLeftCode <> "0" Then
                                    GoTo ExitPoint
                                Else
                                    Dim IsChangeOk As Boolean = False
                                    ' 11桁目が5以上の場合
                                    Select Case StrSCode.Substring(10, 1)
                                        ' Rule 1: index 10 holds 5 to 9, indexes 6 to 9 are zero
                                        ' and index 5 is not. Example: 012345000058 becomes data
                                        ' 123455 with parity digit 8.
                                        Case "5", "6", "7", "8", "9"
                                            ' 7~10桁が0で 6桁目が"0"以外
                                            If Convert.ToInt32(StrSCode.Substring(6, 4)) = 0 Then
                                                If StrSCode.Substring(5, 1) <> "0" Then
                                                    StrRightCode = StrSCode.Substring(1, 5) & StrSCode.Substring(10, 1)
                                                    StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                                    IsChangeOk = True
                                                    GoTo ChangeCheckEnd
                                                End If
                                            End If
                                    End Select

                                    ' 6~10桁が0で5桁目が0以外
                                    If Convert.ToInt32(StrSCode.Substring(5, 5)) = 0 Then
                                        ' Rule 2: indexes 5 to 9 are zero and index 4 is not; the
                                        ' data ends with index 10 and a fixed 4. Example:
                                        ' 012340000073 fails rule 1 because index 5 is 0, and
                                        ' becomes 123474.
                                        If StrSCode.Substring(4, 1) <> "0" Then
                                            StrRightCode = StrSCode.Substring(1, 4) & StrSCode.Substring(10, 1) & "4"
                                            StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                            IsChangeOk = True
                                            GoTo ChangeCheckEnd
                                        End If
                                    End If

                                    ' 1商品分類番号が0~2
                                    Select Case StrSCode.Substring(3, 1)
                                        ' Rule 3: index 3 is 0 to 2 and indexes 4 to 7 are zero;
                                        ' index 3 moves to the end. Example: 012000003455 becomes
                                        ' 123450.
                                        Case "0", "1", "2"
                                            If Convert.ToInt32(StrSCode.Substring(4, 4)) = 0 Then
                                                StrRightCode = StrSCode.Substring(1, 2) & StrSCode.Substring(8, 3) & StrSCode.Substring(3, 1)
                                                StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                                IsChangeOk = True
                                                GoTo ChangeCheckEnd
                                            End If
                                    End Select

                                    ' 1商品分類番号が3~9
                                    Select Case StrSCode.Substring(3, 1)
                                        ' Rule 4: index 3 is 3 to 9 and indexes 4 to 8 are zero;
                                        ' the data is indexes 1 to 3, then 9 and 10, then a fixed
                                        ' 3. Example: 012300000451 becomes 123453.
                                        Case "3", "4", "5", "6", "7", "8", "9"
                                            If Convert.ToInt32(StrSCode.Substring(4, 5)) = 0 Then
                                                StrRightCode = StrSCode.Substring(1, 3) & StrSCode.Substring(9, 2) & "3"
                                                StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                                IsChangeOk = True
                                                GoTo ChangeCheckEnd
                                            End If
                                    End Select

ChangeCheckEnd:
                                    ' A code that fits none of the rules cannot be shown as UPC-E,
                                    ' and the call ends.
                                    If IsChangeOk = False Then GoTo ExitPoint
                                End If

                            Case Else
                                GoTo ExitPoint
                        End Select

                        ' The parity row comes from the last digit. The number-system test that
                        ' follows also rejects an 8-digit code that does not start with 0.
                        StrEvenOddCode = StrCls_CODE_UPC_E_0_EVEN_ODD(Convert.ToInt32(StrQuietZoneEndCode))
                        If StrLeftCode = "0" Then
                            ' After the two replacements the string holds 0 for the even table and
                            ' 1 for the odd table, which is the form the layout loop tests.
                            StrEvenOddCode = StrEvenOddCode.Replace("e", "0")
                            StrEvenOddCode = StrEvenOddCode.Replace("o", "1")
                        Else
                            GoTo ExitPoint
                        End If

                    Case Else
                        GoTo ExitPoint
                End Select

                Dim g As Graphics = Nothing
                Dim PageUnit As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.Pixel
                Dim Transform As System.Drawing.Drawing2D.Matrix = Nothing
                Try

                    ' SetGraphics fills g ByRef from the bitmap or the print arguments. With no
                    ' surface there is nothing to measure, and the all-zero rectangle is returned.
                    Call Cls_BarCode.SetGraphics(g, Ref_Bmp, Ref_e)
                    If g Is Nothing Then
                        GoTo ExitPoint
                    End If
                    ' The page unit is set to Pixel here and put back in the Finally below, as is
                    ' the transform that the text measuring moves.
                    PageUnit = g.PageUnit
                    ' Graphics.Transform returns a copy, so the saved matrix stays intact while
                    ' PrintString_SizeSet translates g. The Finally can assign it back and then
                    ' dispose it.
                    Transform = g.Transform
                    g.PageUnit = System.Drawing.GraphicsUnit.Pixel         ' 使用単位ピクセル


                    Dim IntVal_X As Integer = 0
                    Dim IntVal_Y As Integer
                    Dim IntSymbolChar_Y As Integer = 0                  ' キャラクタ設定位置Y
                    Dim IntLine_Pixel_Y As Integer = 0
                    ' These are pixels per millimetre, which the helper's mode can override:
                    ' DRAW_DPI_SELECT uses its DPIx and DPIy, and DRAW_SELECT uses its mmPixel for
                    ' both axes. Example: 96 dpi gives about 3.78 and 600 dpi about 23.62.
                    Dim SngRate As Single = CSng(g.DpiX / 25.4)
                    Dim SngRate_Y As Single = CSng(g.DpiY / 25.4)
                    Select Case Cls_BarCode.Select_mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            ' なにもしない
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            SngRate_Y = Cls_BarCode.DPIy / 25.4
                            SngRate = Cls_BarCode.DPIx / 25.4
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            SngRate_Y = Cls_BarCode.mmPixel
                            SngRate = Cls_BarCode.mmPixel
                    End Select

                    ' This is the module width in whole pixels. It depends on IntCls_UPC_STYLE and
                    ' IntCls_AddSymbol being set above, and every horizontal position below is a
                    ' whole multiple of it.
                    Dim IntMinimumLineWidth As Integer = GetMinLineWidth(g.DpiX)                   ' 印刷最少太さ Pixel

                    ' This is the nominal symbol width in pixels. Example: UPC-A alone at 600 dpi
                    ' is 37.29 x 23.62 + 0.9 = 881.76, truncated to 881.
                    Dim IntAllWidth_Pixel As Integer = CInt(Fix(GetStandardWidth(IntCls_UPC_STYLE, Me.IntCls_AddSymbol) * SngRate + 0.9))      '標準幅のピクセル数

                    ' The rate is the drawn width over the nominal width, and VB's / operator
                    ' keeps it fractional. Example: 113 modules x 7 px = 791 px over 881 gives
                    ' about 0.898, so the 24.5 mm guard shrinks to about 22 mm, or 520 px.
                    Call SetSizeInfo(GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth / IntAllWidth_Pixel)
                    ' 開始Y設定
                    IntVal_Y = 0

                    ' フォントHeightサイズ決定
                    SngCls_Standard_FontHeight = 2.75 * (GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth / IntAllWidth_Pixel)
                    ' The digit height is 2.75 mm times the same rate, converted to pixels.
                    ' Example: 2.75 x 0.898 x 23.62 + 0.9 truncates to 59.
                    Dim IntFontHeight As Integer = CInt(Fix(SngCls_Standard_FontHeight * SngRate_Y + 0.9))

                    ' フォント取得
                    SngCls_FontPoint = Cls_BarCode.GetFontSizeStdHeight(g, Cls_DATAINFO.Str_FontName, IntFontHeight, True, IntMinimumLineWidth * 7, 9, 7.7, Nothing)

                    ' キャラクタフォント設定
                    Call Dispose_Font()
                    ' The font is kept in a field because PrintString_SizeSet falls back to it
                    ' whenever it is passed Nothing for the font.
                    Cls_Font = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint)

                    'フォントサイズ計測 
                    Dim RctStringSize As SizeF = g.MeasureString("0", Cls_Font)

                    ' mm Pixel   フォントサイズ計測
                    Select Case Cls_BarCode.Select_mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            ' なにもしない
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            ' The measured text is converted from device pixels to the selected
                            ' resolution. Example: 96 dpi with DPIy 300 gives a factor of
                            ' 3.125.
                            RctStringSize.Height = RctStringSize.Height * (SngRate_Y / (g.DpiY / 25.4))
                            RctStringSize.Width = RctStringSize.Width * (SngRate / (g.DpiX / 25.4))
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            RctStringSize.Height = RctStringSize.Height * (SngRate_Y / (g.DpiY / 25.4))
                            RctStringSize.Width = RctStringSize.Width * (SngRate / (g.DpiX / 25.4))
                    End Select
                    ' The digit size decides how each digit is centred under its pattern and how
                    ' far the add-on digits sit above the add-on bars.
                    SngCls_FontHeight = RctStringSize.Height  ' フォントサイズ設定
                    SngCls_FontWidth = RctStringSize.Width

#Region "サイズ計測する"
                    ' キャラクタ設定位置Y座標設定
                    IntSymbolChar_Y = CInt(Fix(Cls_SIZEINFO.Sng_SymbolChar_Top * SngRate_Y + 0.9))
                    '+0.9で発生しやすくする

                    ' キャラクタ印字フォント確定処理
                    ' キャラクタ印字フォントの方が大きくなるのを防ぐため
                    ' 小の場合
                    IntFontHeight = 0
                    Select Case Cls_DATAINFO.Int_QuietZoneCharcterSize
                        Case NSD_CODE_UPC_QUIETZONECHARCTER_SIZE.SIZE_SMALL
                            ' SIZE_SMALL takes its height from the scaled 23.85 to 25.83 mm band,
                            ' plus the caller's correction. Example: 1.98 x 0.898 x 23.62 + 0.9
                            ' truncates to 42 px, and Int_QuietZonePrintHoseiHeight is then added.
                            IntFontHeight = CInt(Fix((Cls_SIZEINFO.Sng_SymbolChar_StartEnd_Bottom - Cls_SIZEINFO.Sng_SymbolChar_StartEnd_Top) * SngRate_Y + 0.9))
                            ' SngRate_Yを使うと+0.9が発生しやすい
                            IntFontHeight = IntFontHeight + Cls_DATAINFO.Int_QuietZonePrintHoseiHeight

                            SngCls_FontPoint_QuiteZone = Cls_BarCode.GetFontSizeStdHeight(g, Cls_DATAINFO.Str_FontName, IntFontHeight, True, IntMinimumLineWidth * 4, 9, 7.7, Nothing)

                        Case NSD_CODE_UPC_QUIETZONECHARCTER_SIZE.SIZE_STANDARD
                            ' キャラクタと同じ場合
                            ' フォント取得
                            SngCls_FontPoint_QuiteZone = SngCls_FontPoint
                    End Select

                    ' キャラクタフォント設定
                    Call Dispose_Font_QuiteZone()
                    ' This font is used for the number-system digit, the final digit and the end
                    ' marker, all of which sit outside the data bars.
                    Cls_Font_QuiteZone = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint_QuiteZone)

                    'フォントサイズ計測
                    RctStringSize = g.MeasureString("0", Cls_Font_QuiteZone)

                    ' mm Pixel   フォントサイズ計測
                    Select Case Cls_BarCode.Select_mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            ' The helper's UsedDPIx and UsedDPIy record the resolution this
                            ' measurement assumed, as BPrint does when it draws.
                            Cls_BarCode.UsedDPIx = g.DpiX
                            Cls_BarCode.UsedDPIy = g.DpiY
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            RctStringSize.Height = RctStringSize.Height * (SngRate_Y / (g.DpiY / 25.4))
                            RctStringSize.Width = RctStringSize.Width * (SngRate / (g.DpiX / 25.4))
                            Cls_BarCode.UsedDPIx = 25.4 * Cls_BarCode.mmPixel
                            Cls_BarCode.UsedDPIy = 25.4 * Cls_BarCode.mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            RctStringSize.Height = RctStringSize.Height * (SngRate_Y / (g.DpiY / 25.4))
                            RctStringSize.Width = RctStringSize.Width * (SngRate / (g.DpiX / 25.4))
                            Cls_BarCode.UsedDPIx = Cls_BarCode.DPIx
                            Cls_BarCode.UsedDPIy = Cls_BarCode.DPIy
                    End Select
                    SngCls_FontHeight_QuiteZone = RctStringSize.Height  ' フォントサイズ設定
                    SngCls_FontWidth_QuiteZone = RctStringSize.Width


                    Dim IntPointFontHeightQuiteZone As Integer = IntVal_Y
                    ' Ascent in pixels is the point size x DpiY / 72 x cell ascent / em height.
                    ' The difference between the two fonts' ascents moves the quiet-zone text
                    ' down, so its baseline meets that of the digits under the bars. Example:
                    ' ascents of 52 px and 37 px push it 15 px lower.
                    Dim IntPoint_BottomHosei As Integer = CInt((Cls_Font.SizeInPoints * (g.DpiY / 72.0F)) * (Cls_Font.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font.FontFamily.GetEmHeight(FontStyle.Regular)))
                    Dim IntPoint_BottomHosei_QuiteZone As Integer = CInt((Cls_Font_QuiteZone.SizeInPoints * (g.DpiY / 72.0F)) * (Cls_Font_QuiteZone.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font_QuiteZone.FontFamily.GetEmHeight(FontStyle.Regular)))
                    ' The caller's Int_QuietZonePrintHosei_Y shifts it further. IntVal_Y is 0 here
                    ' because the measurement always starts at the origin.
                    IntPointFontHeightQuiteZone = IntVal_Y + IntSymbolChar_Y + (IntPoint_BottomHosei - IntPoint_BottomHosei_QuiteZone) + Cls_DATAINFO.Int_QuietZonePrintHosei_Y
#End Region

                    ' X初期化
                    IntVal_X = 0
                    ' IntVal_Y_Start holds the starting X despite its name; every later X position
                    ' is an offset from it.
                    Dim IntVal_Y_Start As Integer = IntVal_X
                    Dim IntVal_X_Hosei As Integer = 0
                    ' A digit narrower than its seven-module pattern is centred in it. Example: 7
                    ' px modules give 49 px, so a 33 px digit gets an offset of 8.
                    If (IntMinimumLineWidth * 7) > SngCls_FontWidth Then
                        IntVal_X_Hosei = CInt(Fix((IntMinimumLineWidth * 7 - SngCls_FontWidth) / 2))
                    End If

                    ' 印刷処理
                    Using Brh As New SolidBrush(Color.Black)
                        ' クワイエットゾーン印字
                        If Not String.IsNullOrEmpty(StrLeftCode) Then
                            ' The number-system digit goes at the far left, inside the left quiet
                            ' zone, in the quiet-zone font.
                            Call Me.PrintString_SizeSet(g, Brh, StrLeftCode, IntVal_X, IntPointFontHeightQuiteZone, Cls_Font_QuiteZone)
                        End If

                        ' 印刷開始 
                        ' 左クワイエットゾーン分設定
                        IntVal_X = IntVal_Y_Start + (IntMinimumLineWidth * Cls_SIZEINFO.Int_QuiteZone_Left_SymbolCount)

                        ' スタートキャラクタ印刷
                        Str_BitPatten = StrCls_Standard_Guard_Pattern
                        ' Guards use the full guard height, which is taller than the 22.85 mm data
                        ' bars, so they reach down beside the row of digits.
                        IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                        ' The cursor IntVal_X is passed ByRef and moves one module for every
                        ' pattern character, spaces included, so patterns laid out one after
                        ' another sit edge to edge.
                        Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)

                        Dim StrCode As String = Nothing
                        Dim IntCode As Integer = 0

                        Select Case IntCls_UPC_STYLE
                            Case NSD_CODE_UPC_STYLE.UPC_A
                                ' 左側国コード印刷
                                IntCode = Convert.ToInt32(StrLeftCode)
                                ' The UPC-A number-system digit is encoded at guard height with
                                ' the odd table. No digit is placed under it, because its text
                                ' already sits in the quiet zone.
                                Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntCode)
                                IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                                Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                        End Select

                        ' 左側キャラクタ部分印刷
                        ' シンボル文字部の判読文字の設定を行う
                        IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngRate_Y + 0.9))
                        ' The loop length comes from the parity string: five for UPC-A (11111) and
                        ' six for UPC-E, matching the digits in StrRightCode. Each digit's text is
                        ' placed at the cursor before its pattern moves the cursor on.
                        For i = 0 To StrEvenOddCode.Length - 1
                            StrCode = StrRightCode.Substring(i, 1)
                            Call Me.PrintString_SizeSet(g, Brh, StrCode, IntVal_X + IntVal_X_Hosei, IntVal_Y + IntSymbolChar_Y, Nothing)
                            IntCode = Convert.ToInt32(StrCode)
                            Select Case StrEvenOddCode.Substring(i, 1)
                                Case "0"
                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntCode)
                                Case "1"
                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntCode)
                            End Select

                            Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                        Next

                        ' UPC-E has neither a centre guard nor a right half. Its six data digits
                        ' run straight into the six-module right guard.
                        If IntCls_UPC_STYLE <> NSD_CODE_UPC_STYLE.UPC_E Then
                            ' 中央印刷
                            Str_BitPatten = StrCls_Center_Guard_Pattern
                            IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                            Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                        End If

                        ' 右側キャラクタ部分印刷
                        If Not String.IsNullOrEmpty(StrCheckDegit) Then
                            ' シンボル文字部の判読文字の設定を行う
                            IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngRate_Y + 0.9))
                            ' Right-half digits always use the right table; parity plays no part
                            ' here.
                            For i = 0 To StrEvenOddCode.Length - 1
                                StrCode = StrCheckDegit.Substring(i, 1)
                                Call Me.PrintString_SizeSet(g, Brh, StrCode, IntVal_X + IntVal_X_Hosei, IntVal_Y + IntSymbolChar_Y, Nothing)
                                IntCode = Convert.ToInt32(StrCode)
                                Str_BitPatten = StrCls_CODE_UPC_RIGHT_NO(IntCode)
                                Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                            Next
                        End If

                        ' 右側チェックデジット印刷
                        Select Case Me.IntCls_UPC_STYLE
                            Case NSD_CODE_UPC_STYLE.UPC_A
                                ' The final UPC-A digit is encoded at guard height, like the
                                ' number-system digit. Its text appears in the right quiet zone
                                ' instead of under the bar.
                                IntCode = Convert.ToInt32(StrQuietZoneEndCode)
                                Str_BitPatten = StrCls_CODE_UPC_RIGHT_NO(IntCode)
                                IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                                Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                        End Select
                        '  右側Guard印刷
                        If Me.IntCls_UPC_STYLE = NSD_CODE_UPC_STYLE.UPC_E Then
                            Str_BitPatten = StrCls_UPC_E_Right_Guard_Pattern
                        Else
                            Str_BitPatten = StrCls_Standard_Guard_Pattern
                        End If
                        IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                        ' After this call the cursor sits at the end of the main symbol, which is
                        ' where the add-on gap is measured from.
                        Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)

                        ' Y座標保持
                        Dim IntY_Hosei As Integer = IntLine_Pixel_Y
                        Dim IntY_AddonSymbol As Integer = 0
                        Dim IntY_AddonStartBar As Integer = 0
                        Dim IntX_AddonSymbol As Integer = 0

                        ' AddSymbol描画
                        Select Case Me.IntCls_AddSymbol
                            Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING
                            Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                ' With an add-on, the final digit is right-aligned against the end
                                ' of the main symbol's own quiet zone, using the count without the
                                ' add-on, which leaves the space after it free. Example: UPC-A
                                ' with 7 px modules ends 791 px from the start.
                                Call Me.PrintString_SizeSet(g, Brh, StrQuietZoneEndCode, IntVal_Y_Start + (GetAllSymbolCount(True, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth) - SngCls_FontWidth_QuiteZone, IntPointFontHeightQuiteZone, Cls_Font_QuiteZone)

                                ' 拡張シンボルのバー開始Y
                                Dim IntY_AddonBar As Integer = IntVal_Y
                                IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_AddonBar_Height * SngRate_Y + 0.9))
                                ' The add-on bars are lowered by the guard height minus their own
                                ' height, so they share the guards' bottom edge. Example: 520 px
                                ' guards and 465 px add-on bars start the add-on 55 px lower.
                                IntY_AddonBar = IntY_AddonBar + (IntY_Hosei - IntLine_Pixel_Y)
                                IntY_AddonSymbol = IntY_AddonBar
                                IntY_AddonSymbol = IntY_AddonSymbol - Fix(Cls_SIZEINFO.Sng_AddonBar_TopSpace * SngRate_Y + 0.9)
                                ' If the scaled top space truncates to zero, one module is used
                                ' instead, so the add-on digits keep a gap above the bars.
                                If IntY_AddonSymbol = IntY_AddonBar Then
                                    IntY_AddonSymbol = IntY_AddonSymbol - IntMinimumLineWidth
                                End If

                                IntY_AddonStartBar = IntY_AddonSymbol

                                ' 拡張シンボル文字のY座標
                                IntY_AddonSymbol = IntY_AddonSymbol - Fix(SngCls_FontHeight + 0.9)
                                ' The gap after the main symbol is the scaled 3.2 mm, converted
                                ' with the vertical rate SngRate_Y, plus the caller's
                                ' Int_Addon_Start_HoseiX in pixels.
                                IntVal_X = IntVal_X + (Fix(Cls_SIZEINFO.Sng_AddonBar_X_Space * SngRate_Y + 0.9) + Cls_DATAINFO.Int_Addon_Start_HoseiX)

                                Str_BitPatten = StrCls_Addon_Left_Guard_Pattern

                                Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)


                                Dim IntDegit(6) As Integer
                                Select Case Me.IntCls_AddSymbol
                                    Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2

                                        ' IntDegit(0) is the add-on value, 0 to 99, and value mod
                                        ' 4 picks the parity pair: 0 odd-odd, 1 odd-even, 2
                                        ' even-odd, 3 even-even. Example: 34 mod 4 is 2, so the 3
                                        ' uses the even table and the 4 the odd table.
                                        IntDegit(0) = Convert.ToInt32(StrAddSymbol.Substring(0, 2))
                                        IntDegit(1) = Convert.ToInt32(StrAddSymbol.Substring(0, 1))
                                        IntDegit(2) = Convert.ToInt32(StrAddSymbol.Substring(1, 1))

                                        Call Me.PrintString_SizeSet(g, Brh, IntDegit(1).ToString, IntVal_X + IntVal_X_Hosei, IntY_AddonSymbol, Nothing)

                                        Select Case IntDegit(0) Mod 4
                                            Case 0, 1
                                                Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntDegit(1))
                                            Case 2, 3
                                                Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntDegit(1))
                                        End Select
                                        Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)

                                        Str_BitPatten = StrCls_Addon_Separation_Pattern
                                        ' The two-module separator goes between the two add-on
                                        ' digits, so a two-digit add-on takes 4 + 7 + 2 + 7 = 20
                                        ' modules.
                                        Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)

                                        Call Me.PrintString_SizeSet(g, Brh, IntDegit(2).ToString, IntVal_X + IntVal_X_Hosei, IntY_AddonSymbol, Nothing)
                                        Select Case IntDegit(0) Mod 4
                                            Case 0, 2
                                                Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntDegit(2))
                                            Case 1, 3
                                                Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntDegit(2))
                                        End Select
                                        Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)

                                        ' 2ケタ印刷完了
                                        IntX_AddonSymbol = IntVal_X + IntMinimumLineWidth

                                    Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5
                                        ' The checksum is 3 times the digits at indexes 0, 2 and 4
                                        ' plus 9 times those at 1 and 3, mod 10, and it picks the
                                        ' parity row. Example: 52495 gives 42 + 99 = 141, so row
                                        ' 1.
                                        For i = 0 To 4
                                            IntDegit(i) = Convert.ToInt32(StrAddSymbol.Substring(i, 1))
                                        Next
                                        ' チェックデジット計算処理
                                        IntDegit(5) = (IntDegit(0) + IntDegit(2) + IntDegit(4)) * 3
                                        IntDegit(6) = (IntDegit(1) + IntDegit(3)) * 9
                                        IntDegit(5) += IntDegit(6)
                                        IntDegit(5) = IntDegit(5) Mod 10
                                        ' チェックデジットでパリティパターンを選択
                                        For i = 0 To 4
                                            Call Me.PrintString_SizeSet(g, Brh, IntDegit(i).ToString, IntVal_X + IntVal_X_Hosei, IntY_AddonSymbol, Nothing)
                                            Select Case StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(IntDegit(5)).Substring(i, 1)
                                                Case "0"
                                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntDegit(i))
                                                Case "1"
                                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntDegit(i))
                                            End Select
                                            Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)
                                            ' No separator follows the last digit, so five add-on
                                            ' digits take 4 + 5 x 7 + 4 x 2 = 47 modules.
                                            If i <> 4 Then
                                                Str_BitPatten = StrCls_Addon_Separation_Pattern
                                                Call Me.PrintBarCode_SizeSet(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)
                                            End If
                                            ' This marks one module past where the add-on bars
                                            ' end, and it is used below to place the end marker.
                                            IntX_AddonSymbol = IntVal_X + IntMinimumLineWidth
                                        Next
                                End Select
                        End Select

                        ' This is the default position for the right-hand text: right-aligned to
                        ' the full module count, including the add-on when there is one.
                        IntVal_X = IntVal_Y_Start + (IntMinimumLineWidth * GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) - SngCls_FontWidth_QuiteZone)
                        Select Case IntCls_AddSymbol
                            Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                ' 拡張シンボル右側のクワイエットゾーン印字
                                If Cls_DATAINFO.Bln_QuietZonePrint Then
                                    ' The marker goes the scaled 1.65 mm past the add-on end only
                                    ' when that passes the full symbol width. Otherwise it stays
                                    ' right-aligned to the full width.
                                    Dim IntAddQuiteOneSpace As Integer = CInt(Fix(Cls_SIZEINFO.Sng_Addon_QuiteZone_Space * SngRate + 0.9))

                                    If IntX_AddonSymbol + IntAddQuiteOneSpace > (IntVal_Y_Start + GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth) Then
                                        IntVal_X = IntX_AddonSymbol + IntAddQuiteOneSpace - SngCls_FontWidth_QuiteZone
                                    End If
                                    ' The marker is aligned to the baseline of the add-on digits,
                                    ' using the same ascent difference as the quiet-zone digits.
                                    IntY_AddonStartBar = IntY_AddonSymbol + (IntPoint_BottomHosei - IntPoint_BottomHosei_QuiteZone)
                                    Call Me.PrintString_SizeSet(g, Brh, StrCls_UPC_QuietZone_End_Code, IntVal_X, IntY_AddonStartBar, Cls_Font_QuiteZone)
                                End If

                            Case Else
                                ' Without an add-on, the final digit is right-aligned against the
                                ' end of the right quiet zone, on the quiet-zone baseline.
                                Call Me.PrintString_SizeSet(g, Brh, StrQuietZoneEndCode, IntVal_X, IntPointFontHeightQuiteZone, Cls_Font_QuiteZone)
                        End Select

                    End Using
                    ' Only the extent is reported, in pixels of the chosen resolution. The origin
                    ' is fixed at 0,0, and the values come from the Integer box fields, so they
                    ' are whole pixels.
                    RctF = New System.Drawing.RectangleF(
                            0, 0,
                            IntCls_SizeSet_Right - IntCls_SizeSet_LEFT, IntCls_SizeSet_Bottom - IntCls_SizeSet_Top
                            )

                Catch ex As Exception

                Finally
                    ' The caller's unit and matrix are restored even after an exception, because
                    ' PrintString_SizeSet leaves g translated.
                    If g IsNot Nothing Then g.PageUnit = PageUnit
                    If Transform IsNot Nothing Then
                        g.Transform = Transform
                        Transform.Dispose()
                    End If
                End Try
            End If

ExitPoint:

        Catch ex As Exception

        End Try

        Return RctF
    End Function

    ''' <summary>印刷する 実処理</summary>
    ''' <param name="SngVal_X">開始座標X</param>
    ''' <param name="SngVal_Y">開始座標Y</param>
    ''' <param name="StrVal_Code">印刷バーコードコード</param>
    ''' <param name="Ref_Bmp">Bitmap参照</param>
    ''' <param name="Ref_e">PrintPageEventArgs参照</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function BPrint(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As System.Drawing.Bitmap, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As Boolean

        ' The result stays False until the whole symbol is drawn. Every rejection jumps to
        ' ExitPoint and every exception is swallowed, so False is the only sign of failure.
        Dim boolRet As Boolean = False

        Try

            ' The parsing, add-on checks, check digit, style and UPC-E compression below match
            ' GetBarcodeRectF, where each rule carries a worked example.
            Dim StrSCode As String = ChangeSourceCode(StrVal_Code)
            If Not String.IsNullOrEmpty(StrSCode) Then
                IntCls_AddSymbol = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

                Dim StrAddSymbol As String = Nothing
                If Not String.IsNullOrEmpty(StrCls_AddSymbol) Then
                    StrAddSymbol = ChangeSourceCode(StrCls_AddSymbol)
                    If Not String.IsNullOrEmpty(StrAddSymbol) Then
                        Select Case StrAddSymbol.Length
                            Case 2
                                IntCls_AddSymbol = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2
                            Case 5
                                IntCls_AddSymbol = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5
                            Case Else
                                GoTo ExitPoint
                        End Select
                    Else
                        GoTo ExitPoint
                    End If
                End If

                Dim i As Integer = 0
                Dim Str_BitPatten As String = Nothing

                ' The check digit covers the main code only, never the add-on. For an 8-digit
                ' UPC-E it is computed over the UPC-A code the 7 digits stand for.
                If Cls_DATAINFO.Bln_CheckDegit Then
                    StrSCode = SetCheckDegit(StrSCode)
                End If

                Dim StrEvenOddCode As String = Nothing
                Dim StrLeftCode As String = Nothing
                Dim StrRightCode As String = Nothing
                Dim StrCheckDegit As String = Nothing
                Dim StrQuietZoneEndCode As String = Nothing

                ' The style is worked out again from Cls_DATAINFO on every call, so one instance
                ' can alternate between UPC-A and UPC-E codes when the setting is AUTO.
                IntCls_UPC_STYLE = Me.GetCodeStyle(Cls_DATAINFO.Int_CodeStyle, StrSCode)
                Select Case IntCls_UPC_STYLE
                    Case NSD_CODE_UPC_STYLE.UPC_A
                        If StrSCode.Length <> 12 Then GoTo ExitPoint

                        StrEvenOddCode = StrCls_CODE_UPC_LEFT_EVEN_ODD
                        StrLeftCode = StrSCode.Substring(0, 1)
                        StrRightCode = StrSCode.Substring(1, 5)
                        StrCheckDegit = StrSCode.Substring(6, 5)
                        StrQuietZoneEndCode = StrSCode.Substring(11)

                    Case NSD_CODE_UPC_STYLE.UPC_E
                        StrLeftCode = StrSCode.Substring(0, 1)
                        StrQuietZoneEndCode = StrSCode.Substring(StrSCode.Length - 1, 1)
                        StrCheckDegit = Nothing
                        Select Case StrSCode.Length
                            Case 8
                                StrRightCode = StrSCode.Substring(1, 6)
                            Case 12
                                If StrLeftCode <> "0" Then
                                    GoTo ExitPoint
                                Else
                                    Dim IsChangeOk As Boolean = False
                                    ' 11桁目が5以上の場合
                                    Select Case StrSCode.Substring(10, 1)
                                        Case "5", "6", "7", "8", "9"
                                            ' 7~10桁が0で 6桁目が"0"以外
                                            If Convert.ToInt32(StrSCode.Substring(6, 4)) = 0 Then
                                                If StrSCode.Substring(5, 1) <> "0" Then
                                                    StrRightCode = StrSCode.Substring(1, 5) & StrSCode.Substring(10, 1)
                                                    StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                                    IsChangeOk = True
                                                    GoTo ChangeCheckEnd
                                                End If
                                            End If
                                    End Select

                                    ' 6~10桁が0で5桁目が0以外
                                    If Convert.ToInt32(StrSCode.Substring(5, 5)) = 0 Then
                                        If StrSCode.Substring(4, 1) <> "0" Then
                                            StrRightCode = StrSCode.Substring(1, 4) & StrSCode.Substring(10, 1) & "4"
                                            StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                            IsChangeOk = True
                                            GoTo ChangeCheckEnd
                                        End If
                                    End If

                                    ' 1商品分類番号が0~2
                                    Select Case StrSCode.Substring(3, 1)
                                        Case "0", "1", "2"
                                            If Convert.ToInt32(StrSCode.Substring(4, 4)) = 0 Then
                                                StrRightCode = StrSCode.Substring(1, 2) & StrSCode.Substring(8, 3) & StrSCode.Substring(3, 1)
                                                StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                                IsChangeOk = True
                                                GoTo ChangeCheckEnd
                                            End If
                                    End Select

                                    ' 1商品分類番号が3~9
                                    Select Case StrSCode.Substring(3, 1)
                                        Case "3", "4", "5", "6", "7", "8", "9"
                                            If Convert.ToInt32(StrSCode.Substring(4, 5)) = 0 Then
                                                StrRightCode = StrSCode.Substring(1, 3) & StrSCode.Substring(9, 2) & "3"
                                                StrSCode = StrLeftCode & StrRightCode & StrQuietZoneEndCode
                                                IsChangeOk = True
                                                GoTo ChangeCheckEnd
                                            End If
                                    End Select

ChangeCheckEnd:
                                    If IsChangeOk = False Then GoTo ExitPoint
                                End If

                            Case Else
                                GoTo ExitPoint
                        End Select

                        StrEvenOddCode = StrCls_CODE_UPC_E_0_EVEN_ODD(Convert.ToInt32(StrQuietZoneEndCode))
                        If StrLeftCode = "0" Then
                            StrEvenOddCode = StrEvenOddCode.Replace("e", "0")
                            StrEvenOddCode = StrEvenOddCode.Replace("o", "1")
                        Else
                            GoTo ExitPoint
                        End If

                    Case Else
                        GoTo ExitPoint
                End Select

                Dim g As Graphics = Nothing

                Try

                    ' Without a surface the call returns False. By then only the style and add-on
                    ' fields have changed; the fonts and the picture box are untouched.
                    Call Cls_BarCode.SetGraphics(g, Ref_Bmp, Ref_e)
                    If g Is Nothing Then
                        GoTo ExitPoint
                    End If
                    ' These are saved before the inner Try so its Finally can always put them
                    ' back. The matrix is a copy from the getter and is disposed after being
                    ' restored.
                    Dim PageUnit As System.Drawing.GraphicsUnit = g.PageUnit
                    Dim Transform As System.Drawing.Drawing2D.Matrix = g.Transform
                    Try
                        g.PageUnit = System.Drawing.GraphicsUnit.Pixel         ' 使用単位ピクセル


                        Dim IntVal_X As Integer = 0
                        Dim IntVal_Y As Integer
                        Dim IntSymbolChar_Y As Integer = 0                  ' キャラクタ設定位置Y
                        Dim IntLine_Pixel_Y As Integer = 0
                        Dim SngRate As Single = CSng(g.DpiX / 25.4)
                        Dim SngRate_Y As Single = CSng(g.DpiY / 25.4)
                        Select Case Cls_BarCode.Select_mmPixel
                            ' In AUTO mode the device resolution is used as it is. In every mode,
                            ' UsedDPIx and UsedDPIy record which resolution this render assumed,
                            ' for the helper to read.
                            Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                                Cls_BarCode.UsedDPIx = g.DpiX
                                Cls_BarCode.UsedDPIy = g.DpiY
                            Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                                ' mmPixel is taken directly as pixels per millimetre on both axes.
                                ' Example: mmPixel 8 makes a 0.33 mm module 2.64 + 0.9 = 3.54,
                                ' truncated to 3 px, under NARROW_WIDTH.
                                SngRate_Y = Cls_BarCode.mmPixel
                                SngRate = Cls_BarCode.mmPixel
                                Cls_BarCode.UsedDPIx = 25.4 * Cls_BarCode.mmPixel
                                Cls_BarCode.UsedDPIy = 25.4 * Cls_BarCode.mmPixel
                            Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                                Cls_BarCode.UsedDPIx = Cls_BarCode.DPIx
                                Cls_BarCode.UsedDPIy = Cls_BarCode.DPIy
                                ' DPIx / 25.4 turns the chosen dots per inch into dots per
                                ' millimetre. Example: DPIx 300 gives about 11.81.
                                SngRate = Cls_BarCode.DPIx / 25.4
                                SngRate_Y = Cls_BarCode.DPIy / 25.4
                        End Select

                        ' The Integer parameter receives g.DpiX converted from Single. In
                        ' DRAW_SELECT and DRAW_DPI_SELECT, GetMinLineWidth ignores it and uses the
                        ' helper's own values.
                        Dim IntMinimumLineWidth As Integer = GetMinLineWidth(g.DpiX)                   ' 印刷最少太さ Pixel

                        ' GetStandardWidth is given the current style and add-on explicitly, so
                        ' this nominal width and the module count in the rate below describe the
                        ' same symbol.
                        Dim IntAllWidth_Pixel As Integer = CInt(Fix(GetStandardWidth(IntCls_UPC_STYLE, Me.IntCls_AddSymbol) * SngRate + 0.9))      '標準幅のピクセル数

                        ' SetSizeInfo reloads the millimetre sizes for the current style and
                        ' scales them by this rate, so bar heights follow the rounded module
                        ' width.
                        Call SetSizeInfo(GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth / IntAllWidth_Pixel)

                        ' 開始Y設定
                        IntVal_Y = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, g.DpiY, Not Ref_e Is Nothing, SngVal_Y)

                        ' フォントHeightサイズ決定
                        SngCls_Standard_FontHeight = 2.75 * (GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth / IntAllWidth_Pixel)
                        ' Font heights are measured in pixels of the chosen resolution. The point
                        ' size the helper returns is what New Font receives.
                        Dim IntFontHeight As Integer = CInt(Fix(SngCls_Standard_FontHeight * SngRate_Y + 0.9))

                        ' フォント取得
                        SngCls_FontPoint = Cls_BarCode.GetFontSizeStdHeight(g, Cls_DATAINFO.Str_FontName, IntFontHeight, True, IntMinimumLineWidth * 7, 9, 7.7, Nothing)

                        ' キャラクタフォント設定
                        Call Dispose_Font()
                        ' Disposing the old font before creating this one keeps a single digit
                        ' font alive between renders; PrintString uses it whenever it is given
                        ' Nothing.
                        Cls_Font = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint)

                        'フォントサイズ計測 
                        Dim RctStringSize As SizeF = g.MeasureString("0", Cls_Font)
                        ' Here the measured size is kept exactly as the device reported it.
                        ' GetBarcodeRectF rescales the same measurement for the non-AUTO modes.
                        SngCls_FontHeight = RctStringSize.Height  ' フォントサイズ設定
                        SngCls_FontWidth = RctStringSize.Width


#Region "サイズ計測する"
                        ' キャラクタ設定位置Y座標設定
                        IntSymbolChar_Y = CInt(Fix(Cls_SIZEINFO.Sng_SymbolChar_Top * SngRate_Y + 0.9))
                        '+0.9で発生しやすくする

                        ' キャラクタ印字フォント確定処理
                        ' キャラクタ印字フォントの方が大きくなるのを防ぐため
                        ' 小の場合
                        IntFontHeight = 0
                        Select Case Cls_DATAINFO.Int_QuietZoneCharcterSize
                            Case NSD_CODE_UPC_QUIETZONECHARCTER_SIZE.SIZE_SMALL
                                IntFontHeight = CInt(Fix((Cls_SIZEINFO.Sng_SymbolChar_StartEnd_Bottom - Cls_SIZEINFO.Sng_SymbolChar_StartEnd_Top) * SngRate_Y + 0.9))
                                ' SngRate_Yを使うと+0.9が発生しやすい
                                IntFontHeight = IntFontHeight + Cls_DATAINFO.Int_QuietZonePrintHoseiHeight

                                ' The helper is passed four module widths here, where the digit
                                ' font gets seven.
                                SngCls_FontPoint_QuiteZone = Cls_BarCode.GetFontSizeStdHeight(g, Cls_DATAINFO.Str_FontName, IntFontHeight, True, IntMinimumLineWidth * 4, 9, 7.7, Nothing)

                            Case NSD_CODE_UPC_QUIETZONECHARCTER_SIZE.SIZE_STANDARD
                                ' キャラクタと同じ場合
                                ' フォント取得
                                SngCls_FontPoint_QuiteZone = SngCls_FontPoint
                        End Select

                        ' キャラクタフォント設定
                        Call Dispose_Font_QuiteZone()
                        Cls_Font_QuiteZone = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint_QuiteZone)

                        'フォントサイズ計測
                        RctStringSize = g.MeasureString("0", Cls_Font_QuiteZone)
                        SngCls_FontHeight_QuiteZone = RctStringSize.Height  ' フォントサイズ設定
                        SngCls_FontWidth_QuiteZone = RctStringSize.Width

                        Dim IntPointFontHeightQuiteZone As Integer = IntVal_Y
                        Dim IntPoint_BottomHosei As Integer = CInt((Cls_Font.SizeInPoints * (g.DpiY / 72.0F)) * (Cls_Font.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font.FontFamily.GetEmHeight(FontStyle.Regular)))
                        Dim IntPoint_BottomHosei_QuiteZone As Integer = CInt((Cls_Font_QuiteZone.SizeInPoints * (g.DpiY / 72.0F)) * (Cls_Font_QuiteZone.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font_QuiteZone.FontFamily.GetEmHeight(FontStyle.Regular)))
                        IntPointFontHeightQuiteZone = IntVal_Y + IntSymbolChar_Y + (IntPoint_BottomHosei - IntPoint_BottomHosei_QuiteZone) + Cls_DATAINFO.Int_QuietZonePrintHosei_Y
#End Region

                        ' X初期化
                        IntVal_X = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, g.DpiX, Not Ref_e Is Nothing, SngVal_X)
                        ' This start X also serves as the left reference for the add-on and
                        ' end-marker positions further down.
                        Dim IntVal_Y_Start As Integer = IntVal_X
                        Dim IntVal_X_Hosei As Integer = 0
                        If (IntMinimumLineWidth * 7) > SngCls_FontWidth Then
                            IntVal_X_Hosei = CInt(Fix((IntMinimumLineWidth * 7 - SngCls_FontWidth) / 2))
                        End If

                        ' 印刷処理
                        Using Brh As New SolidBrush(Color.Black)
                            ' クワイエットゾーン印字
                            If Not String.IsNullOrEmpty(StrLeftCode) Then
                                ' PrintString leaves g translated to this text's position. That is
                                ' why PrintBarCode resets the transform before it fills each
                                ' rectangle.
                                Call Me.PrintString(g, Brh, StrLeftCode, IntVal_X, IntPointFontHeightQuiteZone, Cls_Font_QuiteZone)
                            End If

                            ' 印刷開始 
                            ' 左クワイエットゾーン分設定
                            IntVal_X = IntVal_Y_Start + (IntMinimumLineWidth * Cls_SIZEINFO.Int_QuiteZone_Left_SymbolCount)

                            ' スタートキャラクタ印刷
                            Str_BitPatten = StrCls_Standard_Guard_Pattern
                            ' The bars start Int_QuiteZone_Left_SymbolCount modules (9 for both
                            ' styles) to the right of the start X, which leaves room for the
                            ' number-system digit.
                            IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                            Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)

                            Dim StrCode As String = Nothing
                            Dim IntCode As Integer = 0

                            Select Case IntCls_UPC_STYLE
                                Case NSD_CODE_UPC_STYLE.UPC_A
                                    ' 左側国コード印刷
                                    IntCode = Convert.ToInt32(StrLeftCode)
                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntCode)
                                    IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                                    Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                            End Select

                            ' 左側キャラクタ部分印刷
                            ' シンボル文字部の判読文字の設定を行う
                            IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngRate_Y + 0.9))
                            For i = 0 To StrEvenOddCode.Length - 1
                                StrCode = StrRightCode.Substring(i, 1)
                                Call Me.PrintString(g, Brh, StrCode, IntVal_X + IntVal_X_Hosei, IntVal_Y + IntSymbolChar_Y, Nothing)
                                IntCode = Convert.ToInt32(StrCode)
                                Select Case StrEvenOddCode.Substring(i, 1)
                                    Case "0"
                                        Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntCode)
                                    Case "1"
                                        Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntCode)
                                End Select

                                ' For UPC-E the row eeoooe (last digit 3) has become 001110, so
                                ' data digits 1 and 2 use the even table, 3 to 5 the odd table and
                                ' 6 the even table.
                                Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                            Next

                            If IntCls_UPC_STYLE <> NSD_CODE_UPC_STYLE.UPC_E Then
                                ' 中央印刷
                                Str_BitPatten = StrCls_Center_Guard_Pattern
                                IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                                Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                            End If

                            ' 右側キャラクタ部分印刷
                            If Not String.IsNullOrEmpty(StrCheckDegit) Then
                                ' シンボル文字部の判読文字の設定を行う
                                IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngRate_Y + 0.9))
                                For i = 0 To StrEvenOddCode.Length - 1
                                    StrCode = StrCheckDegit.Substring(i, 1)
                                    Call Me.PrintString(g, Brh, StrCode, IntVal_X + IntVal_X_Hosei, IntVal_Y + IntSymbolChar_Y, Nothing)
                                    IntCode = Convert.ToInt32(StrCode)
                                    Str_BitPatten = StrCls_CODE_UPC_RIGHT_NO(IntCode)
                                    Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                                Next
                            End If

                            ' 右側チェックデジット印刷
                            Select Case Me.IntCls_UPC_STYLE
                                Case NSD_CODE_UPC_STYLE.UPC_A
                                    IntCode = Convert.ToInt32(StrQuietZoneEndCode)
                                    Str_BitPatten = StrCls_CODE_UPC_RIGHT_NO(IntCode)
                                    IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                                    Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)
                            End Select
                            '  右側Guard印刷
                            If Me.IntCls_UPC_STYLE = NSD_CODE_UPC_STYLE.UPC_E Then
                                Str_BitPatten = StrCls_UPC_E_Right_Guard_Pattern
                            Else
                                Str_BitPatten = StrCls_Standard_Guard_Pattern
                            End If
                            IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngRate_Y + 0.9))        ' Yはmm
                            Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntVal_Y, IntMinimumLineWidth, IntLine_Pixel_Y)

                            ' Y座標保持
                            Dim IntY_Hosei As Integer = IntLine_Pixel_Y
                            Dim IntY_AddonSymbol As Integer = 0
                            Dim IntY_AddonStartBar As Integer = 0
                            Dim IntX_AddonSymbol As Integer = 0

                            ' AddSymbol描画
                            Select Case Me.IntCls_AddSymbol
                                Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING
                                Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                    Call Me.PrintString(g, Brh, StrQuietZoneEndCode, IntVal_Y_Start + (GetAllSymbolCount(True, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth) - SngCls_FontWidth_QuiteZone, IntPointFontHeightQuiteZone, Cls_Font_QuiteZone)

                                    ' 拡張シンボルのバー開始Y
                                    Dim IntY_AddonBar As Integer = IntVal_Y
                                    IntLine_Pixel_Y = CInt(Fix(Cls_SIZEINFO.Sng_AddonBar_Height * SngRate_Y + 0.9))
                                    IntY_AddonBar = IntY_AddonBar + (IntY_Hosei - IntLine_Pixel_Y)
                                    IntY_AddonSymbol = IntY_AddonBar
                                    IntY_AddonSymbol = IntY_AddonSymbol - Fix(Cls_SIZEINFO.Sng_AddonBar_TopSpace * SngRate_Y + 0.9)
                                    If IntY_AddonSymbol = IntY_AddonBar Then
                                        IntY_AddonSymbol = IntY_AddonSymbol - IntMinimumLineWidth
                                    End If

                                    IntY_AddonStartBar = IntY_AddonSymbol

                                    ' 拡張シンボル文字のY座標
                                    IntY_AddonSymbol = IntY_AddonSymbol - Fix(SngCls_FontHeight + 0.9)
                                    IntVal_X = IntVal_X + (Fix(Cls_SIZEINFO.Sng_AddonBar_X_Space * SngRate_Y + 0.9) + Cls_DATAINFO.Int_Addon_Start_HoseiX)

                                    Str_BitPatten = StrCls_Addon_Left_Guard_Pattern

                                    Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)


                                    Dim IntDegit(6) As Integer
                                    Select Case Me.IntCls_AddSymbol
                                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2

                                            IntDegit(0) = Convert.ToInt32(StrAddSymbol.Substring(0, 2))
                                            IntDegit(1) = Convert.ToInt32(StrAddSymbol.Substring(0, 1))
                                            IntDegit(2) = Convert.ToInt32(StrAddSymbol.Substring(1, 1))

                                            Call Me.PrintString(g, Brh, IntDegit(1).ToString, IntVal_X + IntVal_X_Hosei, IntY_AddonSymbol, Nothing)

                                            Select Case IntDegit(0) Mod 4
                                                Case 0, 1
                                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntDegit(1))
                                                Case 2, 3
                                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntDegit(1))
                                            End Select
                                            Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)

                                            Str_BitPatten = StrCls_Addon_Separation_Pattern
                                            Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)

                                            Call Me.PrintString(g, Brh, IntDegit(2).ToString, IntVal_X + IntVal_X_Hosei, IntY_AddonSymbol, Nothing)
                                            Select Case IntDegit(0) Mod 4
                                                Case 0, 2
                                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntDegit(2))
                                                Case 1, 3
                                                    Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntDegit(2))
                                            End Select
                                            Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)

                                            ' 2ケタ印刷完了
                                            IntX_AddonSymbol = IntVal_X + IntMinimumLineWidth

                                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5
                                            For i = 0 To 4
                                                IntDegit(i) = Convert.ToInt32(StrAddSymbol.Substring(i, 1))
                                            Next
                                            ' チェックデジット計算処理
                                            IntDegit(5) = (IntDegit(0) + IntDegit(2) + IntDegit(4)) * 3
                                            IntDegit(6) = (IntDegit(1) + IntDegit(3)) * 9
                                            IntDegit(5) += IntDegit(6)
                                            IntDegit(5) = IntDegit(5) Mod 10
                                            ' チェックデジットでパリティパターンを選択
                                            For i = 0 To 4
                                                Call Me.PrintString(g, Brh, IntDegit(i).ToString, IntVal_X + IntVal_X_Hosei, IntY_AddonSymbol, Nothing)
                                                Select Case StrCls_CODE_UPC_AddSymbol5_EVEN_ODD(IntDegit(5)).Substring(i, 1)
                                                    Case "0"
                                                        Str_BitPatten = StrCls_CODE_UPC_LEFT_EVEN_NO(IntDegit(i))
                                                    Case "1"
                                                        Str_BitPatten = StrCls_CODE_UPC_LEFT_ODD_NO(IntDegit(i))
                                                End Select
                                                Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)
                                                If i <> 4 Then
                                                    Str_BitPatten = StrCls_Addon_Separation_Pattern
                                                    Call Me.PrintBarCode(g, Brh, Str_BitPatten, IntVal_X, IntY_AddonBar, IntMinimumLineWidth, IntLine_Pixel_Y)
                                                End If
                                                IntX_AddonSymbol = IntVal_X + IntMinimumLineWidth
                                            Next
                                    End Select
                            End Select

                            IntVal_X = IntVal_Y_Start + (IntMinimumLineWidth * GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) - SngCls_FontWidth_QuiteZone)
                            Select Case IntCls_AddSymbol
                                Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                    ' 拡張シンボル右側のクワイエットゾーン印字
                                    If Cls_DATAINFO.Bln_QuietZonePrint Then
                                        Dim IntAddQuiteOneSpace As Integer = CInt(Fix(Cls_SIZEINFO.Sng_Addon_QuiteZone_Space * SngRate + 0.9))

                                        If IntX_AddonSymbol + IntAddQuiteOneSpace > (IntVal_Y_Start + GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntMinimumLineWidth) Then
                                            IntVal_X = IntX_AddonSymbol + IntAddQuiteOneSpace - SngCls_FontWidth_QuiteZone
                                        End If
                                        IntY_AddonStartBar = IntY_AddonSymbol + (IntPoint_BottomHosei - IntPoint_BottomHosei_QuiteZone)
                                        Call Me.PrintString(g, Brh, StrCls_UPC_QuietZone_End_Code, IntVal_X, IntY_AddonStartBar, Cls_Font_QuiteZone)
                                    End If

                                Case Else
                                    Call Me.PrintString(g, Brh, StrQuietZoneEndCode, IntVal_X, IntPointFontHeightQuiteZone, Cls_Font_QuiteZone)
                            End Select

                        End Using

                        ' The picture box is refreshed only after the drawing has finished; a
                        ' caught exception skips the refresh.
                        Call Cls_BarCode.RefreshPicBox()

                        ' Reached only when drawing completed. An exception above leaves False.
                        boolRet = True

                    Catch ex As Exception

                    Finally
                        ' The caller's page unit and transform come back even when drawing throws;
                        ' the text drawing above leaves a translation to the last text position.
                        g.PageUnit = PageUnit
                        g.Transform = Transform
                        Transform.Dispose()
                    End Try

                Catch ex As Exception

                End Try
            End If

ExitPoint:

        Catch ex As Exception

        End Try

        Return boolRet

    End Function

#End Region

#Region " PrintBarCode "

    ''' <summary>スタイルの判断</summary>
    ''' <param name="IntVal_CodeStyle">元スタイル</param>
    ''' <param name="StrVal_Code">コード参照</param>
    ''' <returns>処理変化したスタイル</returns>
    Private Function GetCodeStyle(ByVal IntVal_CodeStyle As NSD_CODE_UPC_STYLE, ByVal StrVal_Code As String) As NSD_CODE_UPC_STYLE
        ' An explicit style is returned untouched whatever the length. The callers' own length
        ' checks then decide whether the code can be drawn.
        Dim IntRet As NSD_CODE_UPC_STYLE = IntVal_CodeStyle

        Try

            If IntRet = NSD_CODE_UPC_STYLE.AUTO Then
                Select Case StrVal_Code.Length
                    Case 8
                        IntRet = NSD_CODE_UPC_STYLE.UPC_E

                    Case 12
                        IntRet = NSD_CODE_UPC_STYLE.UPC_A
                End Select
            End If

        Catch ex As Exception

        End Try

        Return IntRet
    End Function

    ''' <summary>バーコードラインの印刷</summary>
    ''' <param name="Ref_Gr">Graphics参照</param>
    ''' <param name="ClsRef_B">SolidBrush参照</param>
    ''' <param name="StrVal_BitPatten">印刷ビットパターン</param>
    ''' <param name="IntRef_X">開始座標X</param>
    ''' <param name="IntVal_Y">開始座標Y</param>
    ''' <param name="IntVal_Width">ライン幅</param>
    ''' <param name="IntVal_Height">ライン高さ</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function PrintBarCode(ByRef Ref_Gr As System.Drawing.Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_BitPatten As String, ByRef IntRef_X As Integer, ByVal IntVal_Y As Integer, _
                                  ByVal IntVal_Width As Integer, ByVal IntVal_Height As Integer) As Boolean

        ' The result is True for any non-empty pattern. An empty or Nothing pattern draws nothing
        ' and leaves the cursor where it was.
        Dim boolRet As Boolean = False

        Try

            If Not String.IsNullOrEmpty(StrVal_BitPatten) Then

                Dim i As Integer
                Dim StrBitPatten As String

                ' ビットパターンの描画
                For i = 0 To StrVal_BitPatten.Length - 1
                    ' Every character, 0 or 1, moves the cursor one module. Any other character
                    ' would also move it without drawing anything.
                    StrBitPatten = StrVal_BitPatten.Substring(i, 1)
                    Select Case StrBitPatten
                        Case "0"
                        ' 何もしない
                        Case "1"
                            ' ResetTransform removes the translation left by PrintString, so the
                            ' rectangles land at absolute pixel coordinates.
                            Ref_Gr.ResetTransform()
                            ' Adjacent 1 characters produce touching one-module rectangles that
                            ' read as a single wider bar. Example: the pattern 0110 at 7 px fills
                            ' 7 to 21 px past the cursor and moves the cursor 28 px.
                            Ref_Gr.FillRectangle(ClsRef_B, IntRef_X, IntVal_Y, IntVal_Width, IntVal_Height)
                    End Select

                    ' X座標を進める
                    IntRef_X = IntRef_X + IntVal_Width
                Next

                boolRet = True
            End If

        Catch ex As Exception

        End Try

        Return boolRet
    End Function

    ''' <summary>バーコードラインのサイズ計測</summary>
    ''' <param name="Ref_Gr">Graphics参照</param>
    ''' <param name="ClsRef_B">SolidBrush参照</param>
    ''' <param name="StrVal_BitPatten">印刷ビットパターン</param>
    ''' <param name="IntRef_X">開始座標X</param>
    ''' <param name="IntVal_Y">開始座標Y</param>
    ''' <param name="IntVal_Width">ライン幅</param>
    ''' <param name="IntVal_Height">ライン高さ</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function PrintBarCode_SizeSet(ByRef Ref_Gr As System.Drawing.Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_BitPatten As String, ByRef IntRef_X As Integer, ByVal IntVal_Y As Integer, _
                                  ByVal IntVal_Width As Integer, ByVal IntVal_Height As Integer) As Boolean

        ' The cursor moves exactly as in PrintBarCode, so the measured layout matches the drawn
        ' one. Spaces count toward the left and right extent, not only filled modules.
        Dim boolRet As Boolean = False

        Try

            If Not String.IsNullOrEmpty(StrVal_BitPatten) Then

                ' Top and bottom are taken once per pattern from its Y and height, whether or not
                ' the pattern contains a 1.
                If IntCls_SizeSet_Top > IntVal_Y Then
                    IntCls_SizeSet_Top = IntVal_Y
                End If

                If IntCls_SizeSet_Bottom < IntVal_Y + IntVal_Height Then
                    IntCls_SizeSet_Bottom = IntVal_Y + IntVal_Height
                End If

                Dim i As Integer

                ' ビットパターンの範囲計測
                For i = 0 To StrVal_BitPatten.Length - 1
                    If IntCls_SizeSet_LEFT > IntRef_X Then
                        IntCls_SizeSet_LEFT = IntRef_X
                    End If

                    If IntCls_SizeSet_Right < IntRef_X + IntVal_Width Then
                        IntCls_SizeSet_Right = IntRef_X + IntVal_Width
                    End If
                    ' X座標を進める
                    IntRef_X = IntRef_X + IntVal_Width
                Next

                boolRet = True
            End If

        Catch ex As Exception

        End Try

        Return boolRet
    End Function

#End Region

#Region " Sub処理 "

    ''' <summary>拡張コードに-マークがある場合分割</summary>
    ''' <param name="StrVal_SCode">コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSourceCodeAndAddSymbol(ByVal StrVal_SCode As String) As String
        ' Empty or Nothing input is returned as it is and leaves StrCls_AddSymbol from the
        ' previous call in place. Both renderers reject such input before they read the add-on.
        Dim StrRetCode As String = StrVal_SCode

        Try
            If Not String.IsNullOrEmpty(StrVal_SCode) Then

                Dim IntPoint As Integer = StrVal_SCode.IndexOf("-"c)
                If IntPoint <> -1 Then
                    ' Only the text before the first hyphen and the text between the first and
                    ' second hyphens are used. Example: 012345678905-12 gives main 012345678905
                    ' and add-on 12; a trailing hyphen gives an empty add-on, which is treated as
                    ' none.
                    Dim tmp As String() = StrVal_SCode.Split(New Char() {"-"c})
                    StrRetCode = tmp(0)
                    StrCls_AddSymbol = tmp(1)
                Else
                    ' The field is cleared so that an add-on from an earlier call is not attached
                    ' to a code without a hyphen.
                    StrCls_AddSymbol = Nothing
                End If

            End If
        Catch ex As Exception

        End Try

        Return StrRetCode
    End Function

    ''' <summary>文字列の印刷</summary>
    ''' <param name="Ref_Gr">Graphics参照</param>
    ''' <param name="ClsRef_B">SolidBrush参照</param>
    ''' <param name="StrVal_String">印字文字列</param>
    ''' <param name="IntVal_X">開始座標X</param>
    ''' <param name="IntVal_Y">開始座標Y</param>
    ''' <param name="ClsVal_Font">参照フォントNothing:キャラクタフォント</param>
    ''' <returns>常にFalse</returns>
    ''' <remarks></remarks>
    Private Function PrintString(ByRef Ref_Gr As System.Drawing.Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_String As String, ByVal IntVal_X As Integer, ByVal IntVal_Y As Integer, Optional ByVal ClsVal_Font As Font = Nothing) As Boolean

        Dim boolRet As Boolean = False

        Try

            ' Translating to X,Y and drawing at 0,0 places the top-left of the text's layout box
            ' at that point, not its baseline. This is why callers shift quiet-zone text by the
            ' ascent difference.
            Ref_Gr.ResetTransform()                                                   ' 座標変換をリセット
            Ref_Gr.TranslateTransform(IntVal_X, IntVal_Y)                       ' 座標変換

            ' 文字
            Ref_Gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

            Using StrFormat As New StringFormat

                ' NoWrap keeps the text on one line, and FitBlackBox lets glyphs overhang the
                ' layout box instead of being clipped.
                StrFormat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.FitBlackBox  ' 改行させない
                ' Nothing selects the digit font Cls_Font, which must already have been created
                ' earlier in the same render.
                If ClsVal_Font Is Nothing Then
                    Call Ref_Gr.DrawString(StrVal_String, Cls_Font, ClsRef_B, 0, 0, StrFormat)
                Else
                    Call Ref_Gr.DrawString(StrVal_String, ClsVal_Font, ClsRef_B, 0, 0, StrFormat)
                End If

            End Using

        Catch ex As Exception

        End Try

        Return boolRet

    End Function

    ''' <summary>文字列のサイズ計測</summary>
    ''' <param name="Ref_Gr">Graphics参照</param>
    ''' <param name="ClsRef_B">SolidBrush参照</param>
    ''' <param name="StrVal_String">印字文字列</param>
    ''' <param name="IntVal_X">開始座標X</param>
    ''' <param name="IntVal_Y">開始座標Y</param>
    ''' <param name="ClsVal_Font">参照フォントNothing:キャラクタフォント</param>
    ''' <returns>常にFalse</returns>
    ''' <remarks>SizeSetする 印字では使用しない</remarks>
    Private Function PrintString_SizeSet(ByRef Ref_Gr As System.Drawing.Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_String As String, ByVal IntVal_X As Integer, ByVal IntVal_Y As Integer, Optional ByVal ClsVal_Font As Font = Nothing) As Boolean

        Dim boolRet As Boolean = False

        Try

            ' The same transform and rendering hint as PrintString are applied even though nothing
            ' is drawn, so the text is measured under the same settings.
            Ref_Gr.ResetTransform()                                                   ' 座標変換をリセット
            Ref_Gr.TranslateTransform(IntVal_X, IntVal_Y)                       ' 座標変換

            ' 文字
            Ref_Gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

            Dim StrSize As SizeF
            Using StrFormat As New StringFormat

                StrFormat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.FitBlackBox  ' 改行させない
                If ClsVal_Font Is Nothing Then
                    ' MeasureString reports the layout size including its padding, so the box can
                    ' extend slightly past the visible ink.
                    StrSize = Ref_Gr.MeasureString(StrVal_String, Cls_Font)
                Else
                    StrSize = Ref_Gr.MeasureString(StrVal_String, ClsVal_Font)
                End If

                ' mm Pixel   フォントサイズ計測
                Select Case Cls_BarCode.Select_mmPixel
                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                        ' なにもしない
                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                        ' Only the height is rescaled to the chosen resolution. Example: mmPixel
                        ' 10 on a 96 dpi surface multiplies it by 254 / 96, about 2.65.
                        StrSize.Height = StrSize.Height * ((25.4 * Cls_BarCode.mmPixel) / Ref_Gr.DpiY)
                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                        StrSize.Height = StrSize.Height * (Cls_BarCode.DPIy / Ref_Gr.DpiY)
                End Select

            End Using

            If IntCls_SizeSet_Top > IntVal_Y Then
                IntCls_SizeSet_Top = IntVal_Y
            End If

            If IntCls_SizeSet_LEFT > IntVal_X Then
                IntCls_SizeSet_LEFT = IntVal_X
            End If

            ' These Single sums are stored in Integer fields with VB rounding, so the box stays in
            ' whole pixels.
            If IntCls_SizeSet_Right < IntVal_X + StrSize.Width Then
                IntCls_SizeSet_Right = IntVal_X + StrSize.Width
            End If

            If IntCls_SizeSet_Bottom < IntVal_Y + StrSize.Height Then
                IntCls_SizeSet_Bottom = IntVal_Y + StrSize.Height
            End If

        Catch ex As Exception

        End Try

        Return boolRet

    End Function

    ''' <summary>チェックデジットをセットする</summary>
    ''' <param name="StrVal_Code">元データ</param>
    ''' <returns>処理後データ</returns>
    Private Function SetCheckDegit(ByVal StrVal_Code As String) As String
        Dim StrRet As String = Nothing
        Try
            ' Empty or Nothing returns Nothing. Both renderers have already rejected such input,
            ' because ChangeSourceCode runs first.
            If Not String.IsNullOrEmpty(StrVal_Code) Then
                ' Seven digits make a UPC-E code, whose check digit is that of the UPC-A code it
                ' expands to. Example: 0123450 stands for 01200000345, so the digit is 5.
                Dim StrCheckCode As String = StrVal_Code
                If StrVal_Code.Length = 7 Then
                    Select Case StrVal_Code.Substring(6, 1)
                        Case "0", "1", "2"
                            StrCheckCode = StrVal_Code.Substring(0, 3) & StrVal_Code.Substring(6, 1) & "0000" & StrVal_Code.Substring(3, 3)
                        ' Examples for the other cases: 0123453 expands to 01230000045, 0123454 to
                        ' 01234000005, and 0123457 to 01234500007.
                        Case "3"
                            StrCheckCode = StrVal_Code.Substring(0, 4) & "00000" & StrVal_Code.Substring(4, 2)
                        Case "4"
                            StrCheckCode = StrVal_Code.Substring(0, 5) & "00000" & StrVal_Code.Substring(5, 1)
                        Case Else
                            StrCheckCode = StrVal_Code.Substring(0, 6) & "0000" & StrVal_Code.Substring(6, 1)
                    End Select
                End If
                ' Only the check digit comes from the expanded form; the code returned is the
                ' input plus that digit, so 0123450 becomes 01234505. Any length other than 7 is
                ' checked as given. If GetCheckDegit returns Nothing, the concatenation leaves the
                ' input unchanged.
                StrRet = StrVal_Code + Me.GetCheckDegit(StrCheckCode)
            End If

        Catch ex As Exception

        End Try

        Return StrRet
    End Function

    ''' <summary>バーコードで印刷が無理な文字の変換 不可の場合 Nothing</summary>
    ''' <param name="StrVal_Code">変換元文字列</param>
    ''' <returns>変換後データ</returns>
    Private Function ChangeSourceCode(ByVal StrVal_Code As String) As String
        ' The result is Nothing when any character fails IsNumeric, so the renderers and the
        ' add-on check treat the whole text as unusable. Empty and Nothing come back unchanged.
        Dim StrRet As String = StrVal_Code

        Try
            If Not String.IsNullOrEmpty(StrRet) Then
                ' 半角に変換する
                StrRet = StrConv(StrRet, VbStrConv.Narrow)
                StrRet = StrRet.Trim()
                For i As Integer = 0 To StrRet.Length - 1

                    If Not IsNumeric(StrRet.Substring(i, 1)) Then
                        StrRet = Nothing
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception

        End Try

        Return StrRet
    End Function

    ''' <summary>図形サイズの設定</summary>
    ''' <param name="SngVal_Rate">掛け算比</param>
    Private Sub SetSizeInfo(ByVal SngVal_Rate As Single)

        ' This depends on IntCls_UPC_STYLE being set first. Any other style leaves every size at
        ' 0, and so every height at 0.
        Try

            ' 基本値設定
            With Cls_SIZEINFO
                .Sng_Guard_Height = 0
                .Sng_SymbolCharBar_Height = 0
                .Sng_SymbolChar_Top = 0
                .Sng_SymbolChar_StartEnd_Top = 0
                .Sng_SymbolChar_StartEnd_Bottom = 0
                .Sng_AddonBar_Height = 0
                .Sng_AddonBar_TopSpace = 0
                .Sng_AddonBar_X_Space = 0
                .Sng_Addon_QuiteZone_Space = 0
                .Int_QuiteZone_Left_SymbolCount = 0
                .Int_QuiteZone_Right_SymbolCount = 0
            End With

            ' スタイル別の設定
            Select Case IntCls_UPC_STYLE
                Case NSD_CODE_UPC_STYLE.UPC_A
                    With Cls_SIZEINFO
                        ' These are millimetre values before scaling. The digit row top at 23.18
                        ' sits just below the 22.85 data bars, and the quiet-zone band runs from
                        ' 23.85 to 25.83.
                        .Sng_Guard_Height = 24.5
                        .Sng_SymbolCharBar_Height = 22.85
                        .Sng_SymbolChar_Top = 23.18
                        .Sng_SymbolChar_StartEnd_Top = 23.85
                        .Sng_SymbolChar_StartEnd_Bottom = 25.83
                        .Sng_AddonBar_Height = 21.9
                        .Sng_AddonBar_TopSpace = 0.165
                        .Sng_AddonBar_X_Space = 3.2
                        .Sng_Addon_QuiteZone_Space = 1.65
                        .Int_QuiteZone_Left_SymbolCount = 9
                        .Int_QuiteZone_Right_SymbolCount = 9
                    End With

                Case NSD_CODE_UPC_STYLE.UPC_E
                    With Cls_SIZEINFO
                        .Sng_Guard_Height = 24.5
                        .Sng_SymbolCharBar_Height = 22.85
                        .Sng_SymbolChar_Top = 23.18
                        .Sng_SymbolChar_StartEnd_Top = 23.85
                        .Sng_SymbolChar_StartEnd_Bottom = 25.83
                        .Sng_AddonBar_Height = 21.9
                        .Sng_AddonBar_TopSpace = 0.165
                        .Sng_AddonBar_X_Space = 3.2
                        .Sng_Addon_QuiteZone_Space = 1.65
                        .Int_QuiteZone_Left_SymbolCount = 9
                        ' The only difference from UPC-A is a right count of 7, which matches the
                        ' 67 - 60 modules left after the UPC-E right guard.
                        .Int_QuiteZone_Right_SymbolCount = 7
                    End With

            End Select

            ' 比率計算
            With Cls_SIZEINFO
                ' Only the Single sizes are scaled; the module counts stay whole numbers.
                .Sng_Guard_Height *= SngVal_Rate
                .Sng_SymbolCharBar_Height *= SngVal_Rate
                .Sng_SymbolChar_Top *= SngVal_Rate
                .Sng_SymbolChar_StartEnd_Top *= SngVal_Rate
                .Sng_SymbolChar_StartEnd_Bottom *= SngVal_Rate
                .Sng_AddonBar_Height *= SngVal_Rate
                .Sng_AddonBar_TopSpace *= SngVal_Rate
                .Sng_AddonBar_X_Space *= SngVal_Rate
                .Sng_Addon_QuiteZone_Space *= SngVal_Rate
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>印刷最少太さ Pixelを返す</summary>
    ''' <param name="IntVal_DpiX">DpiX解像度</param>
    ''' <returns>印刷最少太さ Pixel</returns>
    Private Function GetMinLineWidth(ByVal IntVal_DpiX As Integer) As Integer
        ' The result is 0 when Int_Standard_Width is neither NARROW_WIDTH nor ALL_WIDTH, or when
        ' anything throws; every bar then has zero width.
        Dim IntRet As Integer = 0

        Try
            Dim SngRate As Single = IntVal_DpiX / 25.4
            Select Case Cls_BarCode.Select_mmPixel
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                    ' なにもしない
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                    SngRate = Cls_BarCode.mmPixel
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                    SngRate = Cls_BarCode.DPIx / 25.4
            End Select

            Select Case Cls_DATAINFO.Int_Standard_Width
                Case NSDBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
                    ' 幅が決まっている場合   
                    IntRet = CInt(Fix(Cls_DATAINFO.Sng_MinimumLineWidth * SngRate + 0.9))
                Case NSDBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH
                    ' 幅が決まっていない場合
                    Dim SngAllWith As Single = Cls_DATAINFO.Sng_AllWidth
                    If SngAllWith = 0 Then
                        ' ALL_WIDTH with a width of 0 falls back to the nominal 0.33 mm per module
                        ' for the current style and add-on.
                        SngAllWith = GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * 0.33
                    End If

                    ' The full width is truncated to whole pixels, divided by the module count and
                    ' truncated again, so the drawn symbol never exceeds the requested width.
                    ' Example: 37.29 mm at 600 dpi is 880 px, and 880 / 113 = 7.79 gives 7.
                    IntRet = CInt(Fix(Fix(SngAllWith * SngRate) / GetAllSymbolCount(False, NSD_CODE_UPC_STYLE.AUTO, NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN)))
            End Select
        Catch ex As Exception

        End Try

        Return IntRet
    End Function

#End Region

    ''' <summary>全モジュール数を求める </summary>
    ''' <param name="BlnVal_NotAddonSize">拡張シンボルのサイズは含まない</param>
    ''' <param name="IntVal_UPC_STYLE">スタイル</param>
    ''' <param name="IntVal_AddSymbol">拡張シンボル</param>
    ''' <returns>全モジュール数</returns>
    ''' <remarks></remarks>
    Private Function GetAllSymbolCount(Optional ByVal BlnVal_NotAddonSize As Boolean = False, Optional ByVal IntVal_UPC_STYLE As NSD_CODE_UPC_STYLE = NSD_CODE_UPC_STYLE.AUTO, Optional ByVal IntVal_AddSymbol As NSD_CODE_UPC_ADDSYMBOL_STYLE = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) As Integer
        ' The counts include both quiet zones. Example: UPC-A is 9 + 3 + 7 + 35 + 5 + 35 + 7 + 3 +
        ' 9 = 113 modules, and UPC-E is 9 + 3 + 42 + 6 + 7 = 67.
        Dim IntRet As Integer = 0
        Try

            Dim IntNowAddSymbol As NSD_CODE_UPC_ADDSYMBOL_STYLE
            If IntVal_AddSymbol <> NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN Then
                IntNowAddSymbol = IntVal_AddSymbol
            Else
                IntNowAddSymbol = Me.IntCls_AddSymbol
            End If

            ' BlnVal_NotAddonSize overrides the add-on argument and gives the width of the main
            ' symbol alone.
            If BlnVal_NotAddonSize Then
                IntNowAddSymbol = NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING
            End If

            Dim IntNowStyle As NSD_CODE_UPC_STYLE
            If IntVal_UPC_STYLE <> NSD_CODE_UPC_STYLE.AUTO Then
                IntNowStyle = IntVal_UPC_STYLE
            Else
                IntNowStyle = Me.IntCls_UPC_STYLE
            End If

            Select Case IntNowStyle
                Case NSD_CODE_UPC_STYLE.UPC_A
                    Select Case IntNowAddSymbol
                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING
                            ' An add-on adds 25 modules for two digits and 52 for five, whatever
                            ' the main style. A style that is neither UPC_A nor UPC_E returns 0.
                            IntRet = 113
                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2
                            IntRet = 138
                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5
                            IntRet = 165
                    End Select

                Case NSD_CODE_UPC_STYLE.UPC_E
                    Select Case IntNowAddSymbol
                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING
                            IntRet = 67
                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_2
                            IntRet = 92
                        Case NSD_CODE_UPC_ADDSYMBOL_STYLE.ADDSYMBOL_5
                            IntRet = 119
                    End Select
            End Select

        Catch ex As Exception

        End Try

        Return IntRet
    End Function


End Class
