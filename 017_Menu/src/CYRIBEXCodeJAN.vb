''' <summary>
''' Draws JAN8 and JAN13 barcodes, with an optional 2- or 5-digit add-on, onto a Graphics obtained
''' through a CYRIBEXBarcode, or measures the area such a drawing would cover. Each Print overload
''' first splits "main-addon" text with GetSourceCodeAndAddSymbol, which leaves the add-on in a
''' field, and then calls BPrint. GetBarcodeRectF does the same split and repeats BPrint's layout at
''' origin 0,0 through the _SizeSet helpers, which grow the bounding fields instead of drawing. Both
''' paths clean the digits with ChangeSourceCode, may append a check digit, choose the style with
''' GetCodeStyle, and store that style and the add-on kind in fields that GetAllSymbolCount,
''' GetStandardWidth and SetSizeInfo read. Module width comes from GetMinLineWidth, bar heights from
''' SetSizeInfo scaling the millimetre sizes in Cls_SIZEINFO, and each digit's bars from the pattern
''' tables built in New. Fonts exist only while a drawing call runs, and calls on one instance must
''' not overlap because they share these fields.
''' </summary>
Public Class CYRIBEXCodeJAN
    Implements IDisposable

#Region " 宣言"
    '変数定義

    Private Cls_BarCode As CYRIBEXBarcode = Nothing     'バーコードクラス
    ''' <summary>
    ''' User settings read on every drawing call (style, width mode, check digit, quiet-zone marks,
    ''' font name). The DATAINFO setter replaces this reference, and Dispose sets it to Nothing,
    ''' after which every drawing call fails inside its Try.
    ''' </summary>
    Private Cls_DATAINFO As New CYRIBEX_CODE_JAN_INFO       'この方式の専用項目
    ''' <summary>
    ''' Millimetre sizes of the bar parts. SetSizeInfo clears and refills every field on each
    ''' drawing call and then scales the lengths, so the initial values here are overwritten before
    ''' any use.
    ''' </summary>
    Private Cls_SIZEINFO As New CYRIBEX_CODE_JAN_SIZE_INFO  'この方式の基本サイズ
    ''' <summary>
    ''' Main digit font. It is rebuilt from the computed point size in each drawing call and
    ''' disposed in that call's Finally, so it is Nothing between calls.
    ''' </summary>
    Private Cls_Font As Font = Nothing              '描画する文字のフォント情報
    Private Cls_Font_QuiteZone As Font = Nothing    '描画する文字のフォント情報(クワイエットゾーン)

    ''' <summary>
    ''' Resolved style of the code being drawn, set from GetCodeStyle in BPrint and GetBarcodeRectF.
    ''' GetAllSymbolCount and SetSizeInfo read it when no explicit style is passed, so it must be
    ''' set before they are called.
    ''' </summary>
    Private IntCls_JAN_STYLE As CYRIBEX_CODE_JAN_STYLE = CYRIBEX_CODE_JAN_STYLE.JAN8 '印刷するバーコード自動時はJAN8・JAN13へ変わる
    ''' <summary>インチ・ミリ</summary>
    Private IntCls_Graphics_Unit As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT = CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter

    ''' <summary>
    ''' Left-half digit patterns used when the parity character is "0". Each entry has seven
    ''' characters, one per module, where "1" is a filled bar; the array is indexed by the digit
    ''' value 0-9.
    ''' </summary>
    Private StrCls_CODE_JAN_LEFT_EVEN_NO() As String = Nothing
    ''' <summary>
    ''' Left-half digit patterns used when the parity character is "1", also used for add-on digits.
    ''' Same layout as the "0" table: seven modules per digit, indexed by digit value.
    ''' </summary>
    Private StrCls_CODE_JAN_LEFT_ODD_NO() As String = Nothing
    ''' <summary>
    ''' Per leading digit of a JAN13 code, a six-character parity string with one character per
    ''' left-half digit. A "1" picks the odd table and a "0" the even table; JAN8 uses the first
    ''' four characters of entry 0.
    ''' </summary>
    Private StrCls_CODE_JAN_LEFT_EVEN_ODD() As String = Nothing
    ''' <summary>
    ''' Right-half digit patterns, seven modules each, indexed by digit value; the right half does
    ''' not vary by parity.
    ''' </summary>
    Private StrCls_CODE_JAN_RIGHT_NO() As String = Nothing
    ''' <summary>
    ''' Parity strings for 5-digit add-ons, indexed by the add-on checksum modulo 10; character n
    ''' selects the table for add-on digit n, "0" even and "1" odd.
    ''' </summary>
    Private StrCls_CODE_JAN_AddSymbol5_EVEN_ODD() As String = Nothing
    ''' <summary>
    ''' Start and end guard, three modules; these, the centre guard and the add-on patterns are
    ''' drawn with the same module-per-character rule as the digit tables.
    ''' </summary>
    Private StrCls_Standard_Guard_Pattern As String = "101"
    ''' <summary>
    ''' Centre guard between the two halves, five modules wide.
    ''' </summary>
    Private StrCls_Center_Guard_Pattern As String = "01010"
    ''' <summary>
    ''' Two-module separator drawn between add-on digits, never after the last one.
    ''' </summary>
    Private StrCls_Addon_Separation_Pattern As String = "01"
    ''' <summary>
    ''' Four-module guard that starts an add-on, drawn after the gap that follows the main symbol.
    ''' </summary>
    Private StrCls_Addon_Left_Guard_Pattern As String = "1011"
    ''' <summary>文字サイズ</summary>
    Private SngCls_FontPoint As Single = 0.0F
    ''' <summary>文字サイズ</summary>
    Private SngCls_FontHeight As Single = 0.0F
    ''' <summary>文字サイズ</summary>
    Private SngCls_FontWidth As Single = 0.0F
    ''' <summary>規格上の文字高さ</summary>
    Private SngCls_Standard_FontHeight As Single = 0.0F
    ''' <summary>文字サイズ</summary>
    Private SngCls_FontPoint_QuiteZone As Single = 0.0F
    ''' <summary>文字サイズ</summary>
    Private SngCls_FontHeight_QuiteZone As Single = 0.0F
    ''' <summary>文字サイズ</summary>
    Private SngCls_FontWidth_QuiteZone As Single = 0.0F
    ''' <summary>
    ''' Quiet-zone marks: the start mark is drawn only for JAN8 in the left quiet zone, the end mark
    ''' for both styles at the right, and only when Bln_QuietZonePrint is True.
    ''' </summary>
    Private StrCls_JAN_EAN_QuietZone_Start_Code As String = "<"
    Private StrCls_JAN_EAN_QuietZone_End_Code As String = ">"

    ''' <summary>
    ''' Add-on digits split off by GetSourceCodeAndAddSymbol and read by BPrint and GetBarcodeRectF.
    ''' Nothing means no add-on; the split must run before drawing, which is why every public entry
    ''' point calls it first.
    ''' </summary>
    Private StrCls_AddSymbol As String = Nothing
    ''' <summary>
    ''' Add-on kind for the current call, reset to ADDSYMBOL_NOTHING at the start of each drawing
    ''' call and then set from the length of the cleaned add-on digits. GetAllSymbolCount reads it
    ''' when passed ADDSYMBOL_UNKNOWN.
    ''' </summary>
    Private IntCls_AddSymbol As CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

    ''' <summary>描画範囲(最小・最大座標)</summary>
    Private IntCls_SizeSet_Top As Integer = 999999
    ''' <summary>
    ''' Left/Top start at 999999 and Right/Bottom at -1 so the first measured point replaces them;
    ''' GetBarcodeRectF resets all four before measuring, and the _SizeSet helpers only widen them.
    ''' </summary>
    Private IntCls_SizeSet_LEFT As Integer = 999999
    Private IntCls_SizeSet_Right As Integer = -1
    Private IntCls_SizeSet_Bottom As Integer = -1

#End Region

#Region " シリアル化するクラス"
    'XMLにシリアライズするクラス

    ''' <summary>JANコード 専用項目</summary>
    <System.Xml.Serialization.XmlRoot("CODE_JAN_INFO")> _
    Public Class CYRIBEX_CODE_JAN_INFO
        Implements System.ICloneable

        ''' <summary>コードタイプ</summary>
        <System.Xml.Serialization.XmlElement("ICS")> Public Int_CodeStyle As CYRIBEX_CODE_JAN_STYLE = CYRIBEX_CODE_JAN_STYLE.JAN13

        ''' <summary>標準幅・全幅</summary>
        <System.Xml.Serialization.XmlElement("ISW")> Public Int_Standard_Width As CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH = CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH
        ''' <summary>最小線幅:標準幅の場合使用</summary>
        <System.Xml.Serialization.XmlElement("SMLW")> Public Sng_MinimumLineWidth As Single = 0.33!
        ''' <summary>全幅 mm:全幅の場合使用</summary>
        <System.Xml.Serialization.XmlElement("SAW")> Public Sng_AllWidth As Single = 0.0F

        ''' <summary>クワイエットゾーン表示の有無</summary>
        <System.Xml.Serialization.XmlElement("BQZP")> Public Bln_QuietZonePrint As Boolean = True
        ''' <summary>クワイエットゾーン表示の場合の高さ補正量</summary>
        <System.Xml.Serialization.XmlElement("BQZPHH")> Public Int_QuietZonePrintHoseiHeight As Integer = 0
        ''' <summary>クワイエットゾーンYの補正量</summary>
        <System.Xml.Serialization.XmlElement("IQZPHY")> Public Int_QuietZonePrintHosei_Y As Integer = 0
        ''' <summary>クワイエットゾーンの文字サイズ</summary>
        <System.Xml.Serialization.XmlElement("IQZCS")> Public Int_QuietZoneCharcterSize As CYRIBEX_CODE_JAN_QUIETZONECHARCTER_SIZE = CYRIBEX_CODE_JAN_QUIETZONECHARCTER_SIZE.SIZE_SMALL

        ''' <summary>文字フォント名</summary>
        <System.Xml.Serialization.XmlElement("SFN")> Public Str_FontName As String = System.Drawing.SystemFonts.DefaultFont.FontFamily.Name

        ''' <summary>チェックデジットの有無</summary>
        <System.Xml.Serialization.XmlElement("BCD")> Public Bln_CheckDegit As Boolean = False

        ''' <summary>アドオンスタートX補正量</summary>
        <System.Xml.Serialization.XmlElement("IASHX")> Public Int_Addon_Start_HoseiX As Integer = 0

        ''' <summary>
        ''' MemberwiseClone gives a shallow copy; every field of this class is a value type or an
        ''' immutable String, so the copy can be changed without affecting the original, for example
        ''' before assigning it to DATAINFO.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            Return Me.MemberwiseClone

        End Function

    End Class

#End Region

#Region " 物理量(XMLにしない)"
    ''' <summary>
    ''' Bar geometry in millimetres before scaling; kept out of XML because SetSizeInfo recomputes
    ''' every field from the code style and the width ratio on each drawing call.
    ''' </summary>
    Public Class CYRIBEX_CODE_JAN_SIZE_INFO
        Public Sng_Guard_Height As Single = 24.5! 'ガードバーの高さ
        Public Sng_SymbolCharBar_Height As Single = 22.85! 'シンボルキャラクタバーの高さ
        ''' <summary>
        ''' Baseline for the digits under a JAN8 symbol; drawing code subtracts the font height from
        ''' it to get the text top. SetSizeInfo sets it to zero for JAN13, which positions text
        ''' below the symbol bars instead.
        ''' </summary>
        Public Sng_SymbolCharBar_BottomLine As Single = 0.0F 'シンボルキャラクタバー下線
        'アドオン2桁・5桁
        Public Sng_AddonBar_Height As Single = 21.9! 'アドオンキャラクタバーの高さ
        ''' <summary>
        ''' Gap between the top of the add-on bars and the add-on digits printed above them; when it
        ''' rounds to zero pixels the drawing code uses one module width instead.
        ''' </summary>
        Public Sng_AddonBar_TopSpace As Single = 0.165! 'アドオンキャラクタバー上の隙間
        ''' <summary>
        ''' Horizontal gap between the right guard of the main symbol and the add-on guard,
        ''' converted to pixels and added to X together with Int_Addon_Start_HoseiX.
        ''' </summary>
        Public Sng_AddonBar_X_Space As Single = 3.2! '本体バーコードとの間

        ''' <summary>
        ''' Minimum gap between the right end of the add-on and the right quiet-zone mark; if the
        ''' add-on reaches past the standard symbol width the mark is pushed right to keep this gap.
        ''' </summary>
        Public Sng_Addon_QuiteZone_Space As Single = 1.65! 'クワイエットゾーンシンボル文字とアドオンバーコードとの隙間
        '=====================================

        'バーコードの前後のクワイエットゾーン(モジュール数)
        Public Int_QuiteZone_Left_SymbolCount As Integer = 11
        Public Int_QuiteZone_Right_SymbolCount As Integer = 7

    End Class

#End Region

#Region " 列挙型"
    ''' <summary>
    ''' AUTO makes GetCodeStyle pick the style from the digit count (8 or 13). As an argument to
    ''' GetAllSymbolCount, AUTO instead means "use the current IntCls_JAN_STYLE".
    ''' </summary>
    Public Enum CYRIBEX_CODE_JAN_STYLE As Integer
        '"JAN"の形式
        AUTO = 0
        JAN8 = 1
        JAN13 = 2
    End Enum

    ''' <summary>
    ''' Values 2 and 5 equal the number of add-on digits; ADDSYMBOL_UNKNOWN is never stored by
    ''' drawing code and, passed to GetAllSymbolCount, means "use the current IntCls_AddSymbol".
    ''' </summary>
    Public Enum CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE As Integer
        ADDSYMBOL_UNKNOWN = -1 '例外
        ADDSYMBOL_NOTHING = 0
        ADDSYMBOL_2 = 2
        ADDSYMBOL_5 = 5
    End Enum
    ''' <summary>
    ''' クワイエットゾーンの文字サイズ
    ''' </summary>
    Public Enum CYRIBEX_CODE_JAN_QUIETZONECHARCTER_SIZE As Integer
        ''' <summary>シンボル キャラクタ バーに合わせた文字の高さ</summary>
        SIZE_SMALL = 0
        ''' <summary>通常のコード文字サイズと同じ</summary>
        SIZE_STANDARD = 1
    End Enum


#End Region

#Region " New と Dispose"
    ''' <summary>
    ''' Builds the five lookup tables and creates the CYRIBEXBarcode helper; any exception is
    ''' swallowed, so a failed construction leaves tables or the helper Nothing and later drawing
    ''' calls fail inside their Try blocks.
    ''' </summary>
    Public Sub New()
        Try

            ' ReDim (9) gives indexes 0-9, so each table is indexed directly by a digit value
            ' obtained with Convert.ToInt32.
            ReDim StrCls_CODE_JAN_LEFT_EVEN_NO(9)
            StrCls_CODE_JAN_LEFT_EVEN_NO(0) = "0100111"
            StrCls_CODE_JAN_LEFT_EVEN_NO(1) = "0110011"
            StrCls_CODE_JAN_LEFT_EVEN_NO(2) = "0011011"
            StrCls_CODE_JAN_LEFT_EVEN_NO(3) = "0100001"
            StrCls_CODE_JAN_LEFT_EVEN_NO(4) = "0011101"
            StrCls_CODE_JAN_LEFT_EVEN_NO(5) = "0111001"
            StrCls_CODE_JAN_LEFT_EVEN_NO(6) = "0000101"
            StrCls_CODE_JAN_LEFT_EVEN_NO(7) = "0010001"
            StrCls_CODE_JAN_LEFT_EVEN_NO(8) = "0001001"
            StrCls_CODE_JAN_LEFT_EVEN_NO(9) = "0010111"

            ReDim StrCls_CODE_JAN_LEFT_ODD_NO(9)
            StrCls_CODE_JAN_LEFT_ODD_NO(0) = "0001101"
            StrCls_CODE_JAN_LEFT_ODD_NO(1) = "0011001"
            StrCls_CODE_JAN_LEFT_ODD_NO(2) = "0010011"
            StrCls_CODE_JAN_LEFT_ODD_NO(3) = "0111101"
            StrCls_CODE_JAN_LEFT_ODD_NO(4) = "0100011"
            StrCls_CODE_JAN_LEFT_ODD_NO(5) = "0110001"
            StrCls_CODE_JAN_LEFT_ODD_NO(6) = "0101111"
            StrCls_CODE_JAN_LEFT_ODD_NO(7) = "0111011"
            StrCls_CODE_JAN_LEFT_ODD_NO(8) = "0110111"
            StrCls_CODE_JAN_LEFT_ODD_NO(9) = "0001011"

            ReDim StrCls_CODE_JAN_LEFT_EVEN_ODD(9)
            StrCls_CODE_JAN_LEFT_EVEN_ODD(0) = "111111" '前半6キャラクタの偶数・奇数用(JAN13先頭キャラクタで判断)
            StrCls_CODE_JAN_LEFT_EVEN_ODD(1) = "110100"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(2) = "110010"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(3) = "110001"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(4) = "101100"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(5) = "100110"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(6) = "100011"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(7) = "101010"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(8) = "101001"
            StrCls_CODE_JAN_LEFT_EVEN_ODD(9) = "100101"

            ReDim StrCls_CODE_JAN_RIGHT_NO(9)
            StrCls_CODE_JAN_RIGHT_NO(0) = "1110010"
            StrCls_CODE_JAN_RIGHT_NO(1) = "1100110"
            StrCls_CODE_JAN_RIGHT_NO(2) = "1101100"
            StrCls_CODE_JAN_RIGHT_NO(3) = "1000010"
            StrCls_CODE_JAN_RIGHT_NO(4) = "1011100"
            StrCls_CODE_JAN_RIGHT_NO(5) = "1001110"
            StrCls_CODE_JAN_RIGHT_NO(6) = "1010000"
            StrCls_CODE_JAN_RIGHT_NO(7) = "1000100"
            StrCls_CODE_JAN_RIGHT_NO(8) = "1001000"
            StrCls_CODE_JAN_RIGHT_NO(9) = "1110100"

            ReDim StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(9)
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(0) = "00111" 'アドオン5桁の偶数・奇数用
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(1) = "01011"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(2) = "01101"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(3) = "01110"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(4) = "10011"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(5) = "11001"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(6) = "11100"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(7) = "10101"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(8) = "10110"
            StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(9) = "11010"

            ' A default helper is created here; assigning BarcodeStdInfo later replaces it and
            ' disposes this one.
            If Cls_BarCode Is Nothing Then Cls_BarCode = New CYRIBEXBarcode

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Disposes the CYRIBEXBarcode currently held, including one assigned through BarcodeStdInfo,
    ''' and both fonts. Afterwards Print returns False and GetBarcodeRectF an empty rectangle,
    ''' because Cls_DATAINFO is Nothing and their exceptions are caught.
    ''' </summary>
    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose

        Try
            ' The helper is disposed even when it was supplied by the caller through
            ' BarcodeStdInfo, because this class treats the held instance as its own.
            If Not Cls_BarCode Is Nothing Then
                Cls_BarCode.Dispose()
                Cls_BarCode = Nothing
            End If
            Cls_DATAINFO = Nothing
            ' Each drawing call already disposes both fonts in its Finally; these calls only
            ' matter if a font is still held, and do nothing when it is Nothing.
            Call Dispose_Font()
            Call Dispose_Font_QuiteZone()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Disposes and clears the main font so the next drawing call can create one at a new size
    ''' without leaking the previous GDI+ font.
    ''' </summary>
    Private Sub Dispose_Font()

        Try
            If Not Cls_Font Is Nothing Then
                Cls_Font.Dispose()
                Cls_Font = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same as Dispose_Font for the quiet-zone font, which is built separately because its size may
    ''' differ from the main digits.
    ''' </summary>
    Private Sub Dispose_Font_QuiteZone()

        Try
            If Not Cls_Font_QuiteZone Is Nothing Then
                Cls_Font_QuiteZone.Dispose()
                Cls_Font_QuiteZone = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region " 表示ボックス・標準情報・サイズ"

    Public Property PicBox() As System.Windows.Forms.PictureBox
        Get
            ' Forwards to the helper, so reading or setting it after Dispose, or after assigning
            ' Nothing to BarcodeStdInfo, raises a NullReferenceException.
            Return Cls_BarCode.PicBox '-- 描画対象のピクチャーボックス
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            Cls_BarCode.PicBox = Value
        End Set
    End Property

    Public Property DATAINFO() As CYRIBEX_CODE_JAN_INFO
        Get
            ' Returns the stored reference itself; changing its fields affects the next drawing
            ' call. Use Clone for an independent copy.
            Return Cls_DATAINFO
        End Get
        Set(ByVal Value As CYRIBEX_CODE_JAN_INFO)
            Cls_DATAINFO = Value
        End Set
    End Property

    ''' <summary>インチ・ミリ</summary>
    Public Property GUnit() As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT
        Get
            Return IntCls_Graphics_Unit
        End Get
        Set(ByVal value As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT)
            IntCls_Graphics_Unit = value
        End Set
    End Property
    Public Property BarcodeStdInfo() As CYRIBEXBarcode
        Get
            Return Cls_BarCode
        End Get
        Set(ByVal Value As CYRIBEXBarcode)
            ' The previous helper is disposed unless the same object is assigned again, so callers
            ' must not keep using a replaced instance; assigning Nothing disposes the current one.
            If Not Cls_BarCode Is Nothing AndAlso Not Cls_BarCode Is Value Then Cls_BarCode.Dispose()
            Cls_BarCode = Value
        End Set
    End Property
    ''' <summary>標準情報クラスの描画ボックスセット関数</summary>
    Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
        ' Forwarded to the helper, which owns the PictureBox bitmap that drawing calls paint into.
        Return Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)
    End Function
    ''' <summary>標準情報クラスの描画ボックスセット関数</summary>
    Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As Bitmap) As Boolean
        Return Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)
    End Function
    ''' <summary>標準幅のバーコードの幅をミリ単位で返す</summary>
    Public Function GetStandardWidth(ByVal IntVal_Style As CYRIBEX_CODE_JAN_STYLE, ByVal IntVal_AddSymbol As CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE) As Single
        ' 37.29 mm is the fallback if the count lookup throws; it equals 113 modules of 0.33 mm,
        ' the plain JAN13 size.
        Dim SngRt_Standard As Single = 37.29!

        Try
            ' Width is modules × 0.33 mm. JAN8 gives 81 × 0.33 = 26.73 mm, JAN13 113 × 0.33 =
            ' 37.29, with a 2-digit add-on 138 × 0.33 = 45.54 and with 5 digits 165 × 0.33 =
            ' 54.45. AUTO or ADDSYMBOL_UNKNOWN fall back to the current fields.
            SngRt_Standard = GetAllSymbolCount(False, IntVal_Style, IntVal_AddSymbol) * 0.33

        Catch ex As Exception

        End Try

        Return SngRt_Standard

    End Function

    ''' <summary>
    ''' Computes the modulo-10 check digit with weights 3,1,3,… starting from the rightmost digit.
    ''' Returns Nothing when any character is not numeric or the input is Nothing, and "0" for an
    ''' empty string.
    ''' </summary>
    Public Function GetCheckDegit(ByVal StrVal_Code As String) As String
        Dim CnsBln_Flip_Start As Boolean = True

        Dim StrRt_Degit As String = Nothing

        Try

            Dim IntL_Total As Integer = 0
            Dim IntL_Degit As Integer = 0

            Dim IntL_Code_Len As Integer = 0
            Dim BlnL_Flip As Boolean = True
            Dim StrL_Code_Element As String = Nothing
            Dim IntL_Code_Number As Integer = 0
            ' Walks right to left so the rightmost digit always gets weight 3, whatever the
            ' length. For "490123456789" the weighted sum is 126, 126 Mod 10 = 6, and the digit is
            ' 10 - 6 = 4.
            For IntL_Code_Len = StrVal_Code.Length - 1 To 0 Step -1

                StrL_Code_Element = StrVal_Code.Substring(IntL_Code_Len, 1)

                ' Exit Try skips the result assignment, leaving StrRt_Degit as Nothing; callers
                ' concatenating it get the code back unchanged.
                If Not IsNumeric(StrL_Code_Element) Then Exit Try

                IntL_Code_Number = Convert.ToInt32(StrL_Code_Element)

                ' CnsBln_Flip_Start is always True, so this simply multiplies every other digit,
                ' beginning with the rightmost, by 3.
                If BlnL_Flip AndAlso BlnL_Flip = CnsBln_Flip_Start Then IntL_Code_Number *= 3

                IntL_Total += IntL_Code_Number

                BlnL_Flip = Not BlnL_Flip

            Next IntL_Code_Len

            IntL_Degit = IntL_Total Mod 10

            ' A nonzero Integer is treated as True, so a remainder of 0 stays 0 instead of
            ' becoming 10. Example: "1234567" sums to 60, remainder 0, digit "0", giving
            ' "12345670".
            If IntL_Degit Then IntL_Degit = 10 - IntL_Degit

            StrRt_Degit = IntL_Degit.ToString

        Catch ex As Exception

        End Try

        Return StrRt_Degit

    End Function

#End Region

#Region " JAN描画処理"

    ''' <summary>バーコード表示の基本となるコード文字をセットする</summary>
    ''' <param name="SngVal_X">印刷座標X</param>
    ''' <param name="SngVal_Y">印刷座標Y</param>
    ''' <param name="StrVal_Code">(基本コード文字 or "基本コード文字-アドオンコード文字")</param>
    ''' <returns>Boolean(True:書き込み成功 ,False:書き込み失敗)</returns>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String) As Boolean

        Dim StrL_Source_Code As String = StrVal_Code

        Try

            ' Strips any "-add-on" part and stores it in StrCls_AddSymbol as a side effect; BPrint
            ' reads that field, so this split must run before it. An exception here leaves the
            ' full text, which ChangeSourceCode later rejects because of the dash.
            StrL_Source_Code = GetSourceCodeAndAddSymbol(StrL_Source_Code)
        Catch ex As Exception

        End Try

        ' Neither a bitmap nor print arguments are passed, so CYRIBEXBarcode.SetGraphics chooses
        ' the drawing target from its own state.
        Return BPrint(SngVal_X, SngVal_Y, StrL_Source_Code, Nothing, Nothing)

    End Function

    ''' <summary>バーコード表示の基本となるコード文字をセットする</summary>
    ''' <param name="SngVal_X">印刷座標X</param>
    ''' <param name="SngVal_Y">印刷座標Y</param>
    ''' <param name="StrVal_Code">(基本コード文字 or "基本コード文字-アドオンコード文字")</param>
    ''' <returns>Boolean(True:書き込み成功 ,False:書き込み失敗)</returns>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim StrL_Source_Code As String = StrVal_Code

        Try

            StrL_Source_Code = GetSourceCodeAndAddSymbol(StrL_Source_Code)
        Catch ex As Exception

        End Try

        ' The bitmap is passed through to SetGraphics, which supplies a Graphics for it; the
        ' position is converted with the non-printer flag.
        Return BPrint(SngVal_X, SngVal_Y, StrL_Source_Code, Ref_Bmp, Nothing)

    End Function

    ''' <summary>バーコード表示の基本となるコード文字をセットする</summary>
    ''' <param name="SngVal_X">印刷座標X</param>
    ''' <param name="SngVal_Y">印刷座標Y</param>
    ''' <param name="StrVal_Code">(基本コード文字 or "基本コード文字-アドオンコード文字")</param>
    ''' <returns>Boolean(True:書き込み成功 ,False:書き込み失敗)</returns>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As Boolean

        Dim StrL_Source_Code As String = StrVal_Code

        Try

            StrL_Source_Code = GetSourceCodeAndAddSymbol(StrL_Source_Code)
        Catch ex As Exception

        End Try

        ' Passing the page event arguments makes BPrint draw on the page Graphics and tells
        ' ChangePixel that a print page is the target.
        Return BPrint(SngVal_X, SngVal_Y, StrL_Source_Code, Nothing, Ref_e)

    End Function


    ''' <summary>バーコードの描画部分を示す 長方形を返す</summary>
    Public Function GetBarcodeRectF(ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As RectangleF

        ' Stays an empty rectangle (all zeros) whenever any step exits or throws, so a zero size
        ' means the code could not be laid out.
        Dim RectFRt_BarcodeRect As RectangleF

        Try

            Dim StrL_Source_Code As String = StrVal_Code

            ' As in Print, this must run first so StrCls_AddSymbol holds the add-on for the
            ' validation below.
            StrL_Source_Code = GetSourceCodeAndAddSymbol(StrL_Source_Code)

            '印刷前に最大・最小の描画座標をクリアする
            IntCls_SizeSet_Top = 999999
            IntCls_SizeSet_LEFT = 999999
            IntCls_SizeSet_Right = -1
            IntCls_SizeSet_Bottom = -1

            ' Normalises to half-width, trims and rejects any non-digit; Nothing or empty ends the
            ' call with the empty rectangle.
            StrL_Source_Code = ChangeSourceCode(StrL_Source_Code)

            If String.IsNullOrEmpty(StrL_Source_Code) Then Exit Try

            ' Reset before validation so a previous call's add-on kind never leaks into this one
            ' when the current code has none.
            IntCls_AddSymbol = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

            Dim StrL_Add_Code As String = Nothing
            If Not String.IsNullOrEmpty(StrCls_AddSymbol) Then

                StrL_Add_Code = ChangeSourceCode(StrCls_AddSymbol)

                If String.IsNullOrEmpty(StrL_Add_Code) Then Exit Try

                ' Only 2 or 5 add-on digits are valid; any other length exits, so
                ' "4901234567894-123" yields an empty rectangle rather than a barcode without
                ' add-on.
                Select Case StrL_Add_Code.Length

                    Case 2 : IntCls_AddSymbol = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2
                    Case 5 : IntCls_AddSymbol = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5
                    Case Else : Exit Try

                End Select

            End If

            Dim IntL_Loop As Integer = 0
            Dim StrL_code As String = Nothing

            '-- 必要ならチェックデジットをコードに付加 --------------------------------------
            If Cls_DATAINFO.Bln_CheckDegit Then StrL_Source_Code = SetCheckDegit(StrL_Source_Code)
            '---------------------------------------------------------------------------

            'JAN8・JAN13の場合
            Dim StrL_Left_Pattern As String = Nothing
            Dim StrL_Left_Chare As String = Nothing
            Dim StrL_Left As String = Nothing
            Dim StrL_Right As String = Nothing
            Dim StrL_QuiteZoneEnd As String = Nothing

            ' With AUTO the length picks the style; an explicit style is kept, and the length
            ' checks below then reject a code of the wrong size.
            IntCls_JAN_STYLE = GetCodeStyle(Cls_DATAINFO.Int_CodeStyle, StrL_Source_Code)

            Select Case IntCls_JAN_STYLE

                Case CYRIBEX_CODE_JAN_STYLE.JAN8

                    ' Length is checked after the check digit is appended, so with Bln_CheckDegit
                    ' True a JAN8 input must have 7 digits and a JAN13 input 12.
                    If StrL_Source_Code.Length <> 8 Then Exit Try

                    ' The first four characters of parity entry 0 are all "1", so every JAN8 left
                    ' digit uses the odd table; JAN8 has no leading digit, so StrL_Left_Chare is
                    ' Nothing.
                    StrL_Left_Pattern = StrCls_CODE_JAN_LEFT_EVEN_ODD(0).Substring(0, 4)
                    StrL_Left_Chare = Nothing
                    StrL_Left = StrL_Source_Code.Substring(0, 4)
                    StrL_Right = StrL_Source_Code.Substring(4)
                    StrL_QuiteZoneEnd = StrCls_JAN_EAN_QuietZone_End_Code

                Case CYRIBEX_CODE_JAN_STYLE.JAN13

                    If StrL_Source_Code.Length <> 13 Then Exit Try

                    ' The JAN13 leading digit is not encoded as its own bars; it only selects the
                    ' parity row for the six left digits and is printed as text in the left quiet
                    ' zone.
                    StrL_Left_Pattern = StrCls_CODE_JAN_LEFT_EVEN_ODD(Convert.ToInt32(StrL_Source_Code.Substring(0, 1)))
                    StrL_Left_Chare = StrL_Source_Code.Substring(0, 1)
                    ' Left half is digits 2-7 and right half digits 8-13; for JAN8 each half has
                    ' four digits.
                    StrL_Left = StrL_Source_Code.Substring(1, 6)
                    StrL_Right = StrL_Source_Code.Substring(7)
                    StrL_QuiteZoneEnd = StrCls_JAN_EAN_QuietZone_End_Code

                Case Else : Exit Try

            End Select
            '-----------------------------------------------------

            Dim ClsL_RefGr As Graphics = Nothing
            Dim StateL_Gr As System.Drawing.Drawing2D.GraphicsState = Nothing

            ' Inner Try so that the Finally below can restore the Graphics state even if measuring
            ' throws.
            Try
                'グラフィックオブジェクトを取得
                Cls_BarCode.SetGraphics(ClsL_RefGr, Ref_Bmp, Ref_e)

                ' Exit Try still runs the Finally blocks, which restore nothing here and dispose
                ' the fonts.
                If ClsL_RefGr Is Nothing Then Exit Try

                ' The saved state covers PageUnit, transform and text hint, all of which this
                ' method changes; it is restored in Finally.
                StateL_Gr = ClsL_RefGr.Save()

                'ピクセル単位に変更
                ClsL_RefGr.PageUnit = GraphicsUnit.Pixel

                'バーコード描画Ｘ座標
                Dim IntL_X As Integer

                'バーコード描画Ｙ座標
                Dim IntL_Y As Integer

                '文字の描画Ｙ位置
                Dim IntL_TitleHeightNoZero As Integer = 0

                ' Pixels per millimetre from the device DPI; at 96 DPI this is 96 / 25.4 ≈ 3.78.
                ' The selection below may replace it with a fixed value.
                Dim SngL_mmPixelX As Single = ClsL_RefGr.DpiX / 25.4 '1ミリのピクセル数Ｘ
                Dim SngL_mmPixelY As Single = ClsL_RefGr.DpiY / 25.4 '1ミリのピクセル数Ｙ

                ' DRAW_SELECT uses a fixed pixels-per-mm, DRAW_DPI_SELECT a chosen DPI, and
                ' DRAW_AUTO keeps the device DPI; GetMinLineWidth and PrintString_SizeSet make the
                ' same choice so all sizes agree.
                Select Case BarcodeStdInfo.Select_mmPixel

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT

                        SngL_mmPixelY = BarcodeStdInfo.mmPixel
                        SngL_mmPixelX = BarcodeStdInfo.mmPixel

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT

                        SngL_mmPixelX = BarcodeStdInfo.DPIx / 25.4
                        SngL_mmPixelY = BarcodeStdInfo.DPIy / 25.4

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

                End Select

                '1モジュール幅
                Dim IntL_BarCode_Chare_Width As Integer = GetMinLineWidth(ClsL_RefGr.DpiX)

                '全体の幅
                Dim IntL_BarCode_Height As Integer = CInt(Fix(GetStandardWidth(IntCls_JAN_STYLE, IntCls_AddSymbol) * SngL_mmPixelX + 0.9))

                ' The ratio of the drawn width (modules × whole-pixel module width) to the exact
                ' standard width scales every height, so bars keep their proportion after the
                ' module width is truncated. At 96 DPI for JAN13: module 1 px, standard width 141
                ' px, ratio 113 / 141 ≈ 0.80.
                SetSizeInfo((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)

                ' Measurement is made from origin 0,0; the caller's position is not used, so only
                ' the size of the result is meaningful.
                IntL_Y = 0

                ' Nominal digit height is 2.75 mm scaled by the same ratio; with the ratio 0.80
                ' above it is about 2.2 mm.
                SngCls_Standard_FontHeight = 2.75 * ((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)

                ' The +0.9 before Fix rounds up any fraction of 0.1 px or more; 2.2 mm × 3.78 =
                ' 8.3 becomes 9 px.
                Dim IntL_TitleHeight As Integer = CInt(Fix(SngCls_Standard_FontHeight * SngL_mmPixelY + 0.9))

                '文字の高さを求める
                SngCls_FontPoint = Cls_BarCode.GetFontSizeStdHeight(ClsL_RefGr, Cls_DATAINFO.Str_FontName, IntL_TitleHeight, True, IntL_BarCode_Chare_Width * 7, 9, 7.7!, Nothing)
                '----------------------------------------------------------------------
                Dispose_Font()
                ' Font sizes are in points; the helper returns a point size that fits the target
                ' height and a width of seven modules.
                Cls_Font = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint)
                Dim SizeL_FontSize As System.Drawing.SizeF
                ' Measuring "0" gives the width and height of one digit cell, used for centring
                ' digits and positioning text rows.
                SizeL_FontSize = ClsL_RefGr.MeasureString("0", Cls_Font)
                '----------------------------------------------------------------------

                Select Case BarcodeStdInfo.Select_mmPixel

                    ' UsedDPIx/UsedDPIy record the resolution actually used, so the helper can
                    ' report it after the call.
                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

                        BarcodeStdInfo.UsedDPIx = ClsL_RefGr.DpiX
                        BarcodeStdInfo.UsedDPIy = ClsL_RefGr.DpiY

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT

                        ' In the fixed modes the measured size is in device pixels; multiplying by
                        ' chosen pixels-per-mm over device pixels-per-mm converts it to the chosen
                        ' scale.
                        SizeL_FontSize.Height = SizeL_FontSize.Height * (SngL_mmPixelY / (ClsL_RefGr.DpiY / 25.4))
                        SizeL_FontSize.Width = SizeL_FontSize.Width * (SngL_mmPixelX / (ClsL_RefGr.DpiX / 25.4))

                        ' A fixed pixels-per-mm is converted back to DPI by multiplying by 25.4.
                        BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
                        BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT

                        SizeL_FontSize.Height = SizeL_FontSize.Height * (SngL_mmPixelY / (ClsL_RefGr.DpiY / 25.4))
                        SizeL_FontSize.Width = SizeL_FontSize.Width * (SngL_mmPixelX / (ClsL_RefGr.DpiX / 25.4))

                        BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
                        BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy

                End Select

                ' These two fields feed the text placement below and the centring offset
                ' IntL_Char_Hosei_X.
                SngCls_FontHeight = SizeL_FontSize.Height
                SngCls_FontWidth = SizeL_FontSize.Width

                Select Case IntCls_JAN_STYLE

                    Case CYRIBEX_CODE_JAN_STYLE.JAN8

                        ' For JAN8 the digits sit inside the bar area: their top is the scaled
                        ' baseline minus one font height, so the text bottom lands on the
                        ' baseline.
                        IntL_TitleHeightNoZero = Fix((Cls_SIZEINFO.Sng_SymbolCharBar_BottomLine * SngL_mmPixelY) + 0.9) - SngCls_FontHeight '文字の位置は、左上基点

                    Case CYRIBEX_CODE_JAN_STYLE.JAN13

                        ' For JAN13 the digits go below the symbol bars: bar height in pixels plus
                        ' about half a module. Example: 22.85 mm × 0.80 ≈ 18.3 mm → 70 px, plus
                        ' Fix(0.5 + 0.9) = 1, gives a text top of 71 px.
                        IntL_TitleHeightNoZero = Fix((Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngL_mmPixelY) + 0.9) + Fix((IntL_BarCode_Chare_Width / 2) + 0.9)

                End Select

                ' The quiet-zone marks are optional; when off, their font is never created and
                ' IntL_QuietZone_Y keeps the bar top.
                Dim BlnL_HeightPrint As Boolean = Cls_DATAINFO.Bln_QuietZonePrint

                Dim IntL_QuietZone_Y As Integer = IntL_Y

                If BlnL_HeightPrint Then

                    ' IntL_TitleHeight is reused here as the target height of the quiet-zone mark
                    ' font instead of the digit font.
                    IntL_TitleHeight = 0

                    Select Case Cls_DATAINFO.Int_QuietZoneCharcterSize

                        Case CYRIBEX_CODE_JAN_QUIETZONECHARCTER_SIZE.SIZE_SMALL

                            Select Case IntCls_JAN_STYLE

                                Case CYRIBEX_CODE_JAN_STYLE.JAN8

                                    ' For JAN8 the small mark height comes from the gap between
                                    ' the text baseline and the bottom of the guard bars, scaled
                                    ' again by the width ratio.
                                    IntL_TitleHeight = (Fix((Cls_SIZEINFO.Sng_SymbolCharBar_BottomLine * SngL_mmPixelY) + 0.9) - Fix((Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY) + 0.9)) * ((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)

                                Case CYRIBEX_CODE_JAN_STYLE.JAN13

                                    ' For JAN13 the small mark height is the distance from the
                                    ' guard bar bottom to the bottom of the digit text, scaled by
                                    ' the width ratio.
                                    IntL_TitleHeight = (IntL_TitleHeightNoZero + SngCls_FontHeight - Fix((Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY) + 0.9)) * ((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)

                            End Select

                            ' Int_QuietZonePrintHoseiHeight adds pixels to that height, letting
                            ' users enlarge or shrink the mark.
                            IntL_TitleHeight += Cls_DATAINFO.Int_QuietZonePrintHoseiHeight

                            ' A width limit of 0 is passed here, unlike the main font where the
                            ' limit is seven modules.
                            SngCls_FontPoint_QuiteZone = Cls_BarCode.GetFontSizeStdHeight(ClsL_RefGr, Cls_DATAINFO.Str_FontName, IntL_TitleHeight, True, 0, 9, 7.7!, Nothing)

                        Case CYRIBEX_CODE_JAN_QUIETZONECHARCTER_SIZE.SIZE_STANDARD

                            ' SIZE_STANDARD reuses the digit point size, so marks and digits
                            ' match.
                            SngCls_FontPoint_QuiteZone = SngCls_FontPoint

                    End Select

                    Dispose_Font_QuiteZone()
                    ' The previous mark font is disposed first; a new Font is created from the
                    ' user's font name and the chosen point size.
                    Cls_Font_QuiteZone = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint_QuiteZone)

                    SizeL_FontSize = ClsL_RefGr.MeasureString("0", Cls_Font_QuiteZone)

                    ' Same pixel-scale conversion as for the digit font, so the mark width used
                    ' for right alignment is in the chosen scale.
                    Select Case BarcodeStdInfo.Select_mmPixel

                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT

                            SizeL_FontSize.Height = SizeL_FontSize.Height * (SngL_mmPixelY / (ClsL_RefGr.DpiY / 25.4))
                            SizeL_FontSize.Width = SizeL_FontSize.Width * (SngL_mmPixelX / (ClsL_RefGr.DpiX / 25.4))

                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT

                            SizeL_FontSize.Height = SizeL_FontSize.Height * (SngL_mmPixelY / (ClsL_RefGr.DpiY / 25.4))
                            SizeL_FontSize.Width = SizeL_FontSize.Width * (SngL_mmPixelX / (ClsL_RefGr.DpiX / 25.4))

                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

                    End Select

                    SngCls_FontHeight_QuiteZone = SizeL_FontSize.Height
                    SngCls_FontWidth_QuiteZone = SizeL_FontSize.Width

                    'ベースラインを揃える補正
                    Dim IntL_HoseiY As Integer = Cls_Font.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font.FontFamily.GetEmHeight(FontStyle.Regular))

                    ' Ascent in pixels: points × DPI / 72 × cell ascent / em height. Example: 12
                    ' pt at 96 DPI with ascent 0.9 em is 14 px.
                    Dim IntL_HoseiY_quite As Integer = Cls_Font_QuiteZone.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font_QuiteZone.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font_QuiteZone.FontFamily.GetEmHeight(FontStyle.Regular))

                    ' Moving the mark down by the difference of the two ascents puts both
                    ' baselines on one line; a 14 px digit ascent and a 9 px mark ascent shift the
                    ' mark 5 px down, before the user's Y correction.
                    IntL_QuietZone_Y = IntL_Y + IntL_TitleHeightNoZero + (IntL_HoseiY - IntL_HoseiY_quite) + Cls_DATAINFO.Int_QuietZonePrintHosei_Y

                End If

                ' Measurement always starts at X = 0; BPrint uses the caller's X instead.
                IntL_X = 0

                Dim IntL_Start_X As Integer = IntL_X

                '文字をモジュールの中央に寄せる補正
                Dim IntL_Char_Hosei_X As Integer = 0
                ' Centres a digit in its seven-module slot. Example: module 2 px gives a 14 px
                ' slot; a 10 px digit gets an offset of 2 px. If the digit is wider than the slot
                ' the offset stays 0.
                If IntL_BarCode_Chare_Width * 7 > SngCls_FontWidth Then IntL_Char_Hosei_X = CInt(Fix((IntL_BarCode_Chare_Width * 7 - SngCls_FontWidth) / 2))

                Dim IntL_BarHeight As Integer = 0

                ' The brush is only passed through; the _SizeSet helpers measure and never paint.
                Using Hue_K As New SolidBrush(Color.Black)

                    Dim StrL_ShiftTEXT As String
                    Dim BytL_Second_char_R As Integer
                    Dim IntL_GuardBarHeight As Integer
                    Dim IntL_DrawPoint3 As Integer
                    Dim IntL_DrawPoint4 As Integer

                    Select Case IntCls_JAN_STYLE

                        Case CYRIBEX_CODE_JAN_STYLE.JAN8

                            ' JAN8 has no leading digit, so its left quiet zone carries the start
                            ' mark instead.
                            If BlnL_HeightPrint Then PrintString_SizeSet(ClsL_RefGr, Hue_K, StrCls_JAN_EAN_QuietZone_Start_Code, IntL_X, IntL_QuietZone_Y, Cls_Font_QuiteZone)

                        Case CYRIBEX_CODE_JAN_STYLE.JAN13

                            ' The JAN13 leading digit is placed at the very left, at the digit
                            ' text row.
                            If Not String.IsNullOrEmpty(StrL_Left_Chare) Then PrintString_SizeSet(ClsL_RefGr, Hue_K, StrL_Left_Chare, IntL_X, IntL_Y + IntL_TitleHeightNoZero)

                    End Select

                    ' Skips the left quiet zone: 11 modules for JAN13, 7 for JAN8, as set by
                    ' SetSizeInfo.
                    IntL_X = IntL_Start_X + IntL_BarCode_Chare_Width * Cls_SIZEINFO.Int_QuiteZone_Left_SymbolCount

                    '左ガードバー
                    StrL_code = StrCls_Standard_Guard_Pattern

                    ' Guard bars use the taller guard height; digit bars below use the shorter
                    ' symbol bar height, so the guards extend below them.
                    IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY + 0.9))

                    ' X is passed ByRef and advanced by one module per pattern character, so
                    ' successive calls lay the parts side by side without explicit position
                    ' arithmetic.
                    PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                    StrL_ShiftTEXT = Nothing
                    BytL_Second_char_R = 0

                    '左側の数字
                    IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngL_mmPixelY + 0.9))

                    ' Loops over the parity string length: 4 digits for JAN8 and 6 for JAN13.
                    For IntL_Loop = 0 To StrL_Left_Pattern.Length - 1

                        StrL_ShiftTEXT = StrL_Left.Substring(IntL_Loop, 1)

                        ' Text is placed before the bar call advances X, so each digit lines up
                        ' with its own seven-module slot.
                        PrintString_SizeSet(ClsL_RefGr, Hue_K, StrL_ShiftTEXT, IntL_X + IntL_Char_Hosei_X, IntL_Y + IntL_TitleHeightNoZero)

                        BytL_Second_char_R = Convert.ToInt32(StrL_ShiftTEXT)

                        ' The parity character picks the table; any other character would leave
                        ' the previous pattern, but the parity strings contain only "0" and "1".
                        Select Case StrL_Left_Pattern.Substring(IntL_Loop, 1)

                            Case "0" : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(BytL_Second_char_R)

                            Case "1" : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(BytL_Second_char_R)

                        End Select

                        PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                    Next IntL_Loop

                    '中央ガードバー
                    StrL_code = StrCls_Center_Guard_Pattern

                    IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY + 0.9))

                    PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                    '右側の数字
                    If Not String.IsNullOrEmpty(StrL_Right) Then

                        IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngL_mmPixelY + 0.9))

                        ' The right half has the same digit count as the left, so the left parity
                        ' string's length serves as the loop bound.
                        For IntL_Loop = 0 To StrL_Left_Pattern.Length - 1

                            StrL_ShiftTEXT = StrL_Right.Substring(IntL_Loop, 1)

                            PrintString_SizeSet(ClsL_RefGr, Hue_K, StrL_ShiftTEXT, IntL_X + IntL_Char_Hosei_X, IntL_Y + IntL_TitleHeightNoZero)

                            BytL_Second_char_R = Convert.ToInt32(StrL_ShiftTEXT)

                            StrL_code = StrCls_CODE_JAN_RIGHT_NO(BytL_Second_char_R)

                            PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                        Next IntL_Loop

                    End If

                    '右ガードバー
                    StrL_code = StrCls_Standard_Guard_Pattern

                    IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY + 0.9))

                    PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                    ' The right guard height is kept so the add-on bars can be aligned to its
                    ' bottom edge.
                    IntL_GuardBarHeight = IntL_BarHeight

                    IntL_DrawPoint3 = 0
                    IntL_DrawPoint4 = 0

                    'アドオン
                    Select Case IntCls_AddSymbol

                        Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

                        Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5

                            'アドオンバーの上端
                            Dim IntL_Addon_Y As Integer = IntL_Y

                            ' Add-on bars use their own scaled height, shorter than the guard
                            ' bars.
                            IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_AddonBar_Height * SngL_mmPixelY + 0.9))

                            ' Example: a 75 px guard and a 67 px add-on bar move the add-on top
                            ' down by 8 px.
                            IntL_Addon_Y += (IntL_GuardBarHeight - IntL_BarHeight)

                            'アドオン文字の上端
                            IntL_DrawPoint3 = IntL_Addon_Y

                            ' The add-on digits go above the add-on bars: from the bar top,
                            ' subtract the scaled top gap, then one font height.
                            IntL_DrawPoint3 = IntL_DrawPoint3 - Fix((Cls_SIZEINFO.Sng_AddonBar_TopSpace * SngL_mmPixelY) + 0.9)
                            ' When the gap rounds to zero pixels, one module width is used so the
                            ' digits never touch the bars.
                            If IntL_DrawPoint3 = IntL_Addon_Y Then

                                IntL_DrawPoint3 -= IntL_BarCode_Chare_Width

                            End If

                            ' Fix(height + 0.9) rounds the font height up unless its fraction is
                            ' below 0.1.
                            IntL_DrawPoint3 = IntL_DrawPoint3 - Fix(SngCls_FontHeight + 0.9)

                            ' X is already at the end of the right guard; the scaled gap and the
                            ' user's start correction position the add-on guard.
                            IntL_X = IntL_X + (Fix((Cls_SIZEINFO.Sng_AddonBar_X_Space * SngL_mmPixelY) + 0.9) + Cls_DATAINFO.Int_Addon_Start_HoseiX)

                            StrL_code = StrCls_Addon_Left_Guard_Pattern

                            PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                            Dim IntL_Add_Char(6) As Integer

                            Select Case IntCls_AddSymbol

                                Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2

                                    ' Element 0 holds the two-digit value and elements 1 and 2 the
                                    ' individual digits; the value modulo 4 selects the parity of
                                    ' both digits.
                                    IntL_Add_Char(0) = Convert.ToInt32(StrL_Add_Code.Substring(0, 2))
                                    IntL_Add_Char(1) = Convert.ToInt32(StrL_Add_Code.Substring(0, 1))
                                    IntL_Add_Char(2) = Convert.ToInt32(StrL_Add_Code.Substring(1, 1))

                                    PrintString_SizeSet(ClsL_RefGr, Hue_K, IntL_Add_Char(1).ToString, IntL_X + IntL_Char_Hosei_X, IntL_DrawPoint3)

                                    ' Value Mod 4 gives 0: odd, odd; 1: odd, even; 2: even, odd;
                                    ' 3: even, even. Example: "12" → 0, both odd; "15" → 3, both
                                    ' even.
                                    Select Case IntL_Add_Char(0) Mod 4
                                        Case 0, 1 : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(IntL_Add_Char(1))
                                        Case 2, 3 : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(IntL_Add_Char(1))
                                    End Select

                                    PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                    StrL_code = StrCls_Addon_Separation_Pattern

                                    PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                    PrintString_SizeSet(ClsL_RefGr, Hue_K, IntL_Add_Char(2).ToString, IntL_X + IntL_Char_Hosei_X, IntL_DrawPoint3)

                                    ' Second digit is odd when the remainder is even (0 or 2) and
                                    ' even otherwise, completing the mapping above.
                                    Select Case IntL_Add_Char(0) Mod 4
                                        Case 0, 2 : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(IntL_Add_Char(2))
                                        Case 1, 3 : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(IntL_Add_Char(2))
                                    End Select

                                    PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                    ' DrawPoint4 marks one module past the end of the last add-on
                                    ' digit; the right quiet-zone mark is placed relative to it.
                                    IntL_DrawPoint4 = IntL_X + IntL_BarCode_Chare_Width 'アドオン右端

                                Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                    For IntL_Loop = 0 To 4

                                        IntL_Add_Char(IntL_Loop) = Convert.ToInt32(StrL_Add_Code.Substring(IntL_Loop, 1))

                                    Next IntL_Loop

                                    ' Add-on checksum: digits 1, 3 and 5 weighted 3, digits 2 and
                                    ' 4 weighted 9, then modulo 10. Example "12345": (1+3+5)×3 =
                                    ' 27, (2+4)×9 = 54, 81 Mod 10 = 1.
                                    IntL_Add_Char(5) = (IntL_Add_Char(0) + IntL_Add_Char(2) + IntL_Add_Char(4)) * 3
                                    IntL_Add_Char(6) = (IntL_Add_Char(1) + IntL_Add_Char(3)) * 9
                                    IntL_Add_Char(5) += IntL_Add_Char(6)

                                    ' The remainder 0-9 indexes the 5-digit parity table; the
                                    ' checksum itself is not printed.
                                    IntL_Add_Char(5) = IntL_Add_Char(5) Mod 10

                                    For IntL_Loop = 0 To 4

                                        PrintString_SizeSet(ClsL_RefGr, Hue_K, IntL_Add_Char(IntL_Loop).ToString, IntL_X + IntL_Char_Hosei_X, IntL_DrawPoint3)

                                        ' Character n of the chosen parity row selects the table
                                        ' for digit n.
                                        Select Case StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(IntL_Add_Char(5)).Substring(IntL_Loop, 1)
                                            Case "0" : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(IntL_Add_Char(IntL_Loop))
                                            Case "1" : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(IntL_Add_Char(IntL_Loop))
                                        End Select

                                        PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                        ' Separators go between digits only, so five digits get
                                        ' four separators.
                                        If IntL_Loop <> 4 Then

                                            StrL_code = StrCls_Addon_Separation_Pattern

                                            PrintBarCode_SizeSet(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                        End If

                                        IntL_DrawPoint4 = IntL_X + IntL_BarCode_Chare_Width 'アドオン右端

                                    Next IntL_Loop

                            End Select

                    End Select

                    '右クワイエットゾーン文字

                    If BlnL_HeightPrint Then

                        ' Right-aligns the end mark at the end of the full symbol width, including
                        ' any add-on modules, by subtracting the mark width.
                        IntL_X = IntL_Start_X + GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width - SngCls_FontWidth_QuiteZone

                        Select Case IntCls_AddSymbol

                            Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                Dim IntL_HoseiY As Integer = Cls_Font.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font.FontFamily.GetEmHeight(FontStyle.Regular))

                                Dim IntL_HoseiY_quite As Integer = Cls_Font_QuiteZone.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font_QuiteZone.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font_QuiteZone.FontFamily.GetEmHeight(FontStyle.Regular))

                                Dim IntL_Dotspace_addon As Integer = CInt(Fix((Cls_SIZEINFO.Sng_Addon_QuiteZone_Space * SngL_mmPixelX) + 0.9))

                                ' If the add-on plus its minimum gap reaches past that width, the
                                ' mark is moved right to keep the gap.
                                If IntL_DrawPoint4 + IntL_Dotspace_addon > IntL_Start_X + GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width Then IntL_X = IntL_DrawPoint4 + IntL_Dotspace_addon - SngCls_FontWidth_QuiteZone

                                ' With an add-on the mark is placed on the add-on text row, moved
                                ' down by the ascent difference so baselines agree.
                                IntL_DrawPoint3 += (IntL_HoseiY - IntL_HoseiY_quite)

                                PrintString_SizeSet(ClsL_RefGr, Hue_K, StrL_QuiteZoneEnd, IntL_X, IntL_DrawPoint3, Cls_Font_QuiteZone)

                            Case Else

                                ' Without an add-on the mark uses the row computed for the
                                ' quiet-zone marks.
                                PrintString_SizeSet(ClsL_RefGr, Hue_K, StrL_QuiteZoneEnd, IntL_X, IntL_QuietZone_Y, Cls_Font_QuiteZone)

                        End Select

                    End If

                End Using

                ' The rectangle is always at 0,0; only its size comes from the bounds. Example:
                ' Left 0, Right 141, Top 0, Bottom 90 gives 141 × 90.
                RectFRt_BarcodeRect = New RectangleF(0, 0, IntCls_SizeSet_Right - IntCls_SizeSet_LEFT, IntCls_SizeSet_Bottom - IntCls_SizeSet_Top)

            Catch ex As Exception

            Finally

                ' Restores PageUnit, transform and text hint changed here and inside the _SizeSet
                ' helpers, so the caller's Graphics is left as before.
                If Not ClsL_RefGr Is Nothing AndAlso Not StateL_Gr Is Nothing Then ClsL_RefGr.Restore(StateL_Gr)

            End Try

        Catch ex As Exception

        Finally

            ' Fonts are released on every exit path, so Cls_Font is valid only while a drawing
            ' call is running.
            Call Dispose_Font()
            Call Dispose_Font_QuiteZone()

        End Try

        Return RectFRt_BarcodeRect

    End Function
    ''' <summary>
    ''' Shared drawing path for the three Print overloads. It follows the same layout as
    ''' GetBarcodeRectF but starts at the caller's position converted to pixels, really paints bars
    ''' and text, refreshes the PictureBox and returns True only when all steps finish.
    ''' </summary>
    Private Function BPrint(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As Boolean

        Dim BlnRt_Print As Boolean = False

        Try

            ' Cleaning is done here, not in Print, so every overload applies the same half-width
            ' conversion, trimming and digit check.
            Dim StrL_Source_Code As String = ChangeSourceCode(StrVal_Code)

            ' An empty or rejected code returns False without touching any Graphics.
            If String.IsNullOrEmpty(StrL_Source_Code) Then Exit Try

            IntCls_AddSymbol = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

            Dim StrL_Add_Code As String = Nothing
            If Not String.IsNullOrEmpty(StrCls_AddSymbol) Then

                StrL_Add_Code = ChangeSourceCode(StrCls_AddSymbol)

                ' A present but invalid add-on fails the whole call instead of printing the main
                ' code alone.
                If String.IsNullOrEmpty(StrL_Add_Code) Then Exit Try

                Select Case StrL_Add_Code.Length

                    Case 2 : IntCls_AddSymbol = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2
                    Case 5 : IntCls_AddSymbol = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5
                    Case Else : Exit Try

                End Select

            End If

            '-----------------------------------------------------
            Dim IntL_Loop As Integer = 0
            Dim StrL_code As String = Nothing

            '-- 必要ならチェックデジットをコードに付加 --------------------------------------
            If Cls_DATAINFO.Bln_CheckDegit Then StrL_Source_Code = SetCheckDegit(StrL_Source_Code)
            '---------------------------------------------------------------------------

            'JAN8・JAN13の場合
            Dim StrL_Left_Pattern As String = Nothing
            Dim StrL_Left_Chare As String = Nothing
            Dim StrL_Left As String = Nothing
            Dim StrL_Right As String = Nothing
            Dim StrL_QuiteZoneEnd As String = Nothing

            ' GetCodeStyle must run before any size or width calculation because those read
            ' IntCls_JAN_STYLE.
            IntCls_JAN_STYLE = GetCodeStyle(Cls_DATAINFO.Int_CodeStyle, StrL_Source_Code)

            Select Case IntCls_JAN_STYLE

                Case CYRIBEX_CODE_JAN_STYLE.JAN8

                    ' Checked after a possible check digit is appended; with check digit on, 7 or
                    ' 12 input digits are expected.
                    If StrL_Source_Code.Length <> 8 Then Exit Try

                    StrL_Left_Pattern = StrCls_CODE_JAN_LEFT_EVEN_ODD(0).Substring(0, 4)
                    StrL_Left_Chare = Nothing
                    StrL_Left = StrL_Source_Code.Substring(0, 4)
                    StrL_Right = StrL_Source_Code.Substring(4)
                    StrL_QuiteZoneEnd = StrCls_JAN_EAN_QuietZone_End_Code

                Case CYRIBEX_CODE_JAN_STYLE.JAN13

                    ' The leading digit is converted and used as a table index; the earlier digit
                    ' check guarantees 0-9.
                    If StrL_Source_Code.Length <> 13 Then Exit Try

                    StrL_Left_Pattern = StrCls_CODE_JAN_LEFT_EVEN_ODD(Convert.ToInt32(StrL_Source_Code.Substring(0, 1)))
                    StrL_Left_Chare = StrL_Source_Code.Substring(0, 1)
                    StrL_Left = StrL_Source_Code.Substring(1, 6)
                    StrL_Right = StrL_Source_Code.Substring(7)
                    StrL_QuiteZoneEnd = StrCls_JAN_EAN_QuietZone_End_Code

                Case Else : Exit Try

            End Select
            '-----------------------------------------------------

            Dim ClsL_RefGr As Graphics = Nothing


            Try

                ' SetGraphics returns the Graphics in ClsL_RefGr ByRef, from the bitmap, print
                ' arguments or the helper's own target.
                Cls_BarCode.SetGraphics(ClsL_RefGr, Ref_Bmp, Ref_e)

                ' No Graphics means nothing can be drawn; the method returns False.
                If ClsL_RefGr Is Nothing Then Exit Try

                '元の単位を保存
                Dim UnitL_Befor As GraphicsUnit = ClsL_RefGr.PageUnit
                ' PageUnit and Transform are saved separately and put back in Finally; the saved
                ' Matrix is disposed after being reassigned.
                Dim TransformL_Befor As System.Drawing.Drawing2D.Matrix = ClsL_RefGr.Transform

                Try

                    'ピクセル単位に変更
                    ClsL_RefGr.PageUnit = GraphicsUnit.Pixel

                    'バーコード描画Ｘ座標
                    Dim IntL_X As Integer

                    'バーコード描画Ｙ座標
                    Dim IntL_Y As Integer

                    '文字の描画Ｙ位置
                    Dim IntL_TitleHeightNoZero As Integer = 0

                    Dim SngL_mmPixelX As Single = ClsL_RefGr.DpiX / 25.4
                    Dim SngL_mmPixelY As Single = ClsL_RefGr.DpiY / 25.4

                    ' Also records the DPI actually used, before measuring, in the same way as
                    ' GetBarcodeRectF.
                    Select Case BarcodeStdInfo.Select_mmPixel

                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

                            BarcodeStdInfo.UsedDPIx = ClsL_RefGr.DpiX
                            BarcodeStdInfo.UsedDPIy = ClsL_RefGr.DpiY

                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT

                            SngL_mmPixelY = BarcodeStdInfo.mmPixel
                            SngL_mmPixelX = BarcodeStdInfo.mmPixel

                            BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
                            BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel

                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT

                            BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
                            BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy

                            SngL_mmPixelX = BarcodeStdInfo.DPIx / 25.4
                            SngL_mmPixelY = BarcodeStdInfo.DPIy / 25.4

                    End Select

                    '1モジュール幅
                    Dim IntL_BarCode_Chare_Width As Integer = GetMinLineWidth(ClsL_RefGr.DpiX)

                    '全体の幅
                    Dim IntL_BarCode_Height As Integer = CInt(Fix(GetStandardWidth(IntCls_JAN_STYLE, IntCls_AddSymbol) * SngL_mmPixelX + 0.9))

                    SetSizeInfo((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)

                    ' Converts the caller's Y from GUnit (millimetres or inches) to pixels; the
                    ' third argument is True only when print page arguments were passed.
                    IntL_Y = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, ClsL_RefGr.DpiY, Not Ref_e Is Nothing, SngVal_Y)

                    SngCls_Standard_FontHeight = 2.75 * ((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)
                    Dim IntL_TitleHeight As Integer = CInt(Fix(SngCls_Standard_FontHeight * SngL_mmPixelY + 0.9))

                    '文字の高さを求める
                    SngCls_FontPoint = Cls_BarCode.GetFontSizeStdHeight(ClsL_RefGr, Cls_DATAINFO.Str_FontName, IntL_TitleHeight, True, IntL_BarCode_Chare_Width * 7, 9, 7.7!, Nothing)
                    '----------------------------------------------------------------------

                    Dispose_Font()
                    ' The point size from GetFontSizeStdHeight fits the digit height and a
                    ' seven-module width; the font is disposed in the outer Finally.
                    Cls_Font = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint)
                    Dim SizeL_FontSize As System.Drawing.SizeF
                    SizeL_FontSize = ClsL_RefGr.MeasureString("0", Cls_Font)

                    SngCls_FontHeight = SizeL_FontSize.Height
                    SngCls_FontWidth = SizeL_FontSize.Width

                    Select Case IntCls_JAN_STYLE

                        Case CYRIBEX_CODE_JAN_STYLE.JAN8

                            ' Same text placement rule as in GetBarcodeRectF: inside the bars for
                            ' JAN8, below them for JAN13.
                            IntL_TitleHeightNoZero = Fix((Cls_SIZEINFO.Sng_SymbolCharBar_BottomLine * SngL_mmPixelY) + 0.9) - SngCls_FontHeight '文字の位置は、左上基点

                        Case CYRIBEX_CODE_JAN_STYLE.JAN13

                            IntL_TitleHeightNoZero = Fix((Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngL_mmPixelY) + 0.9) + Fix((IntL_BarCode_Chare_Width / 2) + 0.9)

                    End Select

                    Dim BlnL_HeightPrint As Boolean = Cls_DATAINFO.Bln_QuietZonePrint

                    Dim IntL_QuietZone_Y As Integer = IntL_Y

                    If BlnL_HeightPrint Then

                        IntL_TitleHeight = 0

                        Select Case Cls_DATAINFO.Int_QuietZoneCharcterSize

                            Case CYRIBEX_CODE_JAN_QUIETZONECHARCTER_SIZE.SIZE_SMALL

                                Select Case IntCls_JAN_STYLE

                                    Case CYRIBEX_CODE_JAN_STYLE.JAN8

                                        IntL_TitleHeight = (Fix((Cls_SIZEINFO.Sng_SymbolCharBar_BottomLine * SngL_mmPixelY) + 0.9) - Fix((Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY) + 0.9)) * ((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)

                                    Case CYRIBEX_CODE_JAN_STYLE.JAN13

                                        IntL_TitleHeight = (IntL_TitleHeightNoZero + SngCls_FontHeight - Fix((Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY) + 0.9)) * ((GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width) / IntL_BarCode_Height)

                                End Select

                                IntL_TitleHeight += Cls_DATAINFO.Int_QuietZonePrintHoseiHeight

                                SngCls_FontPoint_QuiteZone = Cls_BarCode.GetFontSizeStdHeight(ClsL_RefGr, Cls_DATAINFO.Str_FontName, IntL_TitleHeight, True, 0, 9, 7.7!, Nothing)

                            Case CYRIBEX_CODE_JAN_QUIETZONECHARCTER_SIZE.SIZE_STANDARD

                                SngCls_FontPoint_QuiteZone = SngCls_FontPoint

                        End Select

                        Dispose_Font_QuiteZone()
                        Cls_Font_QuiteZone = New Font(Cls_DATAINFO.Str_FontName, SngCls_FontPoint_QuiteZone)

                        SizeL_FontSize = ClsL_RefGr.MeasureString("0", Cls_Font_QuiteZone)

                        SngCls_FontHeight_QuiteZone = SizeL_FontSize.Height
                        SngCls_FontWidth_QuiteZone = SizeL_FontSize.Width

                        'ベースラインを揃える補正
                        Dim IntL_HoseiY As Integer = Cls_Font.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font.FontFamily.GetEmHeight(FontStyle.Regular))

                        Dim IntL_HoseiY_quite As Integer = Cls_Font_QuiteZone.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font_QuiteZone.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font_QuiteZone.FontFamily.GetEmHeight(FontStyle.Regular))

                        ' The mark row is relative to IntL_Y, the converted caller position, so
                        ' marks move with the barcode.
                        IntL_QuietZone_Y = IntL_Y + IntL_TitleHeightNoZero + (IntL_HoseiY - IntL_HoseiY_quite) + Cls_DATAINFO.Int_QuietZonePrintHosei_Y

                    End If

                    ' X is converted from GUnit the same way as Y; all later positions are offsets
                    ' from IntL_Start_X.
                    IntL_X = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, ClsL_RefGr.DpiX, Not Ref_e Is Nothing, SngVal_X)

                    Dim IntL_Start_X As Integer = IntL_X

                    '文字をモジュールの中央に寄せる補正
                    Dim IntL_Char_Hosei_X As Integer = 0
                    ' Same centring offset as in GetBarcodeRectF, computed from the unscaled
                    ' measured width.
                    If IntL_BarCode_Chare_Width * 7 > SngCls_FontWidth Then IntL_Char_Hosei_X = CInt(Fix((IntL_BarCode_Chare_Width * 7 - SngCls_FontWidth) / 2))

                    Dim IntL_BarHeight As Integer = 0

                    Using Hue_K As New SolidBrush(Color.Black)

                        Dim StrL_ShiftTEXT As String
                        Dim BytL_Second_char_R As Integer
                        Dim IntL_GuardBarHeight As Integer
                        Dim IntL_DrawPoint3 As Integer
                        Dim IntL_DrawPoint4 As Integer

                        Select Case IntCls_JAN_STYLE

                            Case CYRIBEX_CODE_JAN_STYLE.JAN8

                                If BlnL_HeightPrint Then PrintString(ClsL_RefGr, Hue_K, StrCls_JAN_EAN_QuietZone_Start_Code, IntL_X, IntL_QuietZone_Y, Cls_Font_QuiteZone)

                            Case CYRIBEX_CODE_JAN_STYLE.JAN13

                                If Not String.IsNullOrEmpty(StrL_Left_Chare) Then PrintString(ClsL_RefGr, Hue_K, StrL_Left_Chare, IntL_X, IntL_Y + IntL_TitleHeightNoZero)

                        End Select

                        ' Left quiet zone width in whole modules, counted from the caller's X.
                        IntL_X = IntL_Start_X + IntL_BarCode_Chare_Width * Cls_SIZEINFO.Int_QuiteZone_Left_SymbolCount

                        '左ガードバー
                        StrL_code = StrCls_Standard_Guard_Pattern

                        IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY + 0.9))

                        ' PrintBarCode fills one rectangle per "1" and advances X for every
                        ' character, so guards and digits follow each other exactly.
                        PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                        StrL_ShiftTEXT = Nothing
                        BytL_Second_char_R = 0

                        '左側の数字
                        IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngL_mmPixelY + 0.9))

                        For IntL_Loop = 0 To StrL_Left_Pattern.Length - 1

                            StrL_ShiftTEXT = StrL_Left.Substring(IntL_Loop, 1)

                            PrintString(ClsL_RefGr, Hue_K, StrL_ShiftTEXT, IntL_X + IntL_Char_Hosei_X, IntL_Y + IntL_TitleHeightNoZero)

                            ' Conversion cannot fail here because ChangeSourceCode allowed only
                            ' digits.
                            BytL_Second_char_R = Convert.ToInt32(StrL_ShiftTEXT)

                            Select Case StrL_Left_Pattern.Substring(IntL_Loop, 1)

                                Case "0" : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(BytL_Second_char_R)

                                Case "1" : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(BytL_Second_char_R)

                            End Select

                            PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                        Next IntL_Loop

                        '中央ガードバー
                        StrL_code = StrCls_Center_Guard_Pattern

                        IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY + 0.9))

                        PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                        '右側の数字
                        If Not String.IsNullOrEmpty(StrL_Right) Then

                            IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_SymbolCharBar_Height * SngL_mmPixelY + 0.9))

                            ' The right half has the same digit count as the left, so the left
                            ' parity string length bounds this loop too.
                            For IntL_Loop = 0 To StrL_Left_Pattern.Length - 1

                                StrL_ShiftTEXT = StrL_Right.Substring(IntL_Loop, 1)

                                PrintString(ClsL_RefGr, Hue_K, StrL_ShiftTEXT, IntL_X + IntL_Char_Hosei_X, IntL_Y + IntL_TitleHeightNoZero)

                                BytL_Second_char_R = Convert.ToInt32(StrL_ShiftTEXT)

                                StrL_code = StrCls_CODE_JAN_RIGHT_NO(BytL_Second_char_R)

                                PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                            Next IntL_Loop

                        End If

                        '右ガードバー
                        StrL_code = StrCls_Standard_Guard_Pattern

                        IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_Guard_Height * SngL_mmPixelY + 0.9))

                        PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                        ' Kept so the add-on bars below can align their bottoms with this guard.
                        IntL_GuardBarHeight = IntL_BarHeight

                        IntL_DrawPoint3 = 0
                        IntL_DrawPoint4 = 0

                        'アドオン
                        Select Case IntCls_AddSymbol

                            Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

                            Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                'アドオンバーの上端
                                Dim IntL_Addon_Y As Integer = IntL_Y

                                IntL_BarHeight = CInt(Fix(Cls_SIZEINFO.Sng_AddonBar_Height * SngL_mmPixelY + 0.9))

                                ' Add-on bars are shorter and are shifted down by the height
                                ' difference, so their bottoms line up with the right guard bar
                                ' whose height is kept in IntL_GuardBarHeight.
                                IntL_Addon_Y += (IntL_GuardBarHeight - IntL_BarHeight)

                                'アドオン文字の上端
                                IntL_DrawPoint3 = IntL_Addon_Y

                                ' Add-on text sits above the add-on bars; if the gap rounds to
                                ' zero pixels a module width is used instead, as in
                                ' GetBarcodeRectF.
                                IntL_DrawPoint3 = IntL_DrawPoint3 - Fix((Cls_SIZEINFO.Sng_AddonBar_TopSpace * SngL_mmPixelY) + 0.9)
                                If IntL_DrawPoint3 = IntL_Addon_Y Then

                                    IntL_DrawPoint3 -= IntL_BarCode_Chare_Width

                                End If

                                IntL_DrawPoint3 = IntL_DrawPoint3 - Fix(SngCls_FontHeight + 0.9)

                                ' Moves from the end of the right guard to the add-on start by the
                                ' scaled gap plus the user's correction.
                                IntL_X = IntL_X + (Fix((Cls_SIZEINFO.Sng_AddonBar_X_Space * SngL_mmPixelY) + 0.9) + Cls_DATAINFO.Int_Addon_Start_HoseiX)

                                StrL_code = StrCls_Addon_Left_Guard_Pattern

                                PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                Dim IntL_Add_Char(6) As Integer

                                Select Case IntCls_AddSymbol

                                    Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2

                                        ' Mod 4 of the two-digit value chooses both parities, as
                                        ' traced in GetBarcodeRectF ("12" → both odd).
                                        IntL_Add_Char(0) = Convert.ToInt32(StrL_Add_Code.Substring(0, 2))
                                        IntL_Add_Char(1) = Convert.ToInt32(StrL_Add_Code.Substring(0, 1))
                                        IntL_Add_Char(2) = Convert.ToInt32(StrL_Add_Code.Substring(1, 1))

                                        PrintString(ClsL_RefGr, Hue_K, IntL_Add_Char(1).ToString, IntL_X + IntL_Char_Hosei_X, IntL_DrawPoint3)

                                        Select Case IntL_Add_Char(0) Mod 4
                                            Case 0, 1 : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(IntL_Add_Char(1))
                                            Case 2, 3 : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(IntL_Add_Char(1))
                                        End Select

                                        PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                        StrL_code = StrCls_Addon_Separation_Pattern

                                        PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                        PrintString(ClsL_RefGr, Hue_K, IntL_Add_Char(2).ToString, IntL_X + IntL_Char_Hosei_X, IntL_DrawPoint3)

                                        Select Case IntL_Add_Char(0) Mod 4
                                            Case 0, 2 : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(IntL_Add_Char(2))
                                            Case 1, 3 : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(IntL_Add_Char(2))
                                        End Select

                                        PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                        IntL_DrawPoint4 = IntL_X + IntL_BarCode_Chare_Width 'アドオン右端

                                    Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                        For IntL_Loop = 0 To 4

                                            IntL_Add_Char(IntL_Loop) = Convert.ToInt32(StrL_Add_Code.Substring(IntL_Loop, 1))

                                        Next IntL_Loop

                                        ' Weighted checksum 3,9,3,9,3 modulo 10 selects the parity
                                        ' row; "12345" gives row 1.
                                        IntL_Add_Char(5) = (IntL_Add_Char(0) + IntL_Add_Char(2) + IntL_Add_Char(4)) * 3
                                        IntL_Add_Char(6) = (IntL_Add_Char(1) + IntL_Add_Char(3)) * 9
                                        IntL_Add_Char(5) += IntL_Add_Char(6)

                                        IntL_Add_Char(5) = IntL_Add_Char(5) Mod 10

                                        For IntL_Loop = 0 To 4

                                            PrintString(ClsL_RefGr, Hue_K, IntL_Add_Char(IntL_Loop).ToString, IntL_X + IntL_Char_Hosei_X, IntL_DrawPoint3)

                                            Select Case StrCls_CODE_JAN_AddSymbol5_EVEN_ODD(IntL_Add_Char(5)).Substring(IntL_Loop, 1)
                                                Case "0" : StrL_code = StrCls_CODE_JAN_LEFT_EVEN_NO(IntL_Add_Char(IntL_Loop))
                                                Case "1" : StrL_code = StrCls_CODE_JAN_LEFT_ODD_NO(IntL_Add_Char(IntL_Loop))
                                            End Select

                                            PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                            ' No separator after the fifth digit.
                                            If IntL_Loop <> 4 Then

                                                StrL_code = StrCls_Addon_Separation_Pattern

                                                PrintBarCode(ClsL_RefGr, Hue_K, StrL_code, IntL_X, IntL_Addon_Y, IntL_BarCode_Chare_Width, IntL_BarHeight)

                                            End If

                                            IntL_DrawPoint4 = IntL_X + IntL_BarCode_Chare_Width 'アドオン右端

                                        Next IntL_Loop

                                End Select

                        End Select

                        '右クワイエットゾーン文字

                        If BlnL_HeightPrint Then

                            ' Right quiet-zone end mark, right-aligned to the end of the full
                            ' symbol width.
                            IntL_X = IntL_Start_X + GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width - SngCls_FontWidth_QuiteZone

                            Select Case IntCls_AddSymbol

                                Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5

                                    Dim IntL_HoseiY As Integer = Cls_Font.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font.FontFamily.GetEmHeight(FontStyle.Regular))

                                    Dim IntL_HoseiY_quite As Integer = Cls_Font_QuiteZone.SizeInPoints * (ClsL_RefGr.DpiY / 72) * (Cls_Font_QuiteZone.FontFamily.GetCellAscent(FontStyle.Regular) / Cls_Font_QuiteZone.FontFamily.GetEmHeight(FontStyle.Regular))

                                    Dim IntL_Dotspace_addon As Integer = CInt(Fix((Cls_SIZEINFO.Sng_Addon_QuiteZone_Space * SngL_mmPixelX) + 0.9))

                                    ' Pushed right when the add-on ends closer than the minimum
                                    ' gap to the symbol width.
                                    If IntL_DrawPoint4 + IntL_Dotspace_addon > IntL_Start_X + GetAllSymbolCount(False, CYRIBEX_CODE_JAN_STYLE.AUTO, CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) * IntL_BarCode_Chare_Width Then IntL_X = IntL_DrawPoint4 + IntL_Dotspace_addon - SngCls_FontWidth_QuiteZone

                                    IntL_DrawPoint3 += (IntL_HoseiY - IntL_HoseiY_quite)

                                    PrintString(ClsL_RefGr, Hue_K, StrL_QuiteZoneEnd, IntL_X, IntL_DrawPoint3, Cls_Font_QuiteZone)

                                Case Else

                                    PrintString(ClsL_RefGr, Hue_K, StrL_QuiteZoneEnd, IntL_X, IntL_QuietZone_Y, Cls_Font_QuiteZone)

                            End Select

                        End If

                    End Using

                    ' Refresh after all drawing so the PictureBox shows the finished barcode in
                    ' one update.
                    Cls_BarCode.RefreshPicBox()

                    ' Reached only when no exception occurred in the drawing steps.
                    BlnRt_Print = True

                Catch ex As Exception

                Finally

                    ' Restores the caller's PageUnit and transform even when drawing throws, so a
                    ' print page or bitmap Graphics keeps its own unit and position after this call.
                    ClsL_RefGr.PageUnit = UnitL_Befor
                    ' The original transform is restored after PrintBarCode and PrintString reset
                    ' and translate it.
                    ClsL_RefGr.Transform = TransformL_Befor
                    TransformL_Befor.Dispose()

                End Try

            Catch ex As Exception

            End Try

        Catch ex As Exception

        Finally

            ' Fonts are released on every path, including early exits, so each call builds fresh
            ' fonts for its own size.
            Call Dispose_Font()
            Call Dispose_Font_QuiteZone()

        End Try

        ' False whenever validation failed, no Graphics was available or drawing threw.
        Return BlnRt_Print

    End Function

    ''' <summary>コードスタイルを取得</summary>
    ''' <param name="IntVal_CodeStyle">AUTOなら桁数から自動設定</param>
    ''' <param name="StrVal_Code"></param>
    ''' <returns>コードスタイル</returns>
    Private Function GetCodeStyle(ByVal IntVal_CodeStyle As CYRIBEX_CODE_JAN_STYLE, ByVal StrVal_Code As String) As CYRIBEX_CODE_JAN_STYLE


        ' Starts from the requested style; only AUTO is changed.
        Dim IntRt_Style As CYRIBEX_CODE_JAN_STYLE = IntVal_CodeStyle

        Try

            ' With AUTO, 8 digits give JAN8 and 13 give JAN13; any other length stays AUTO, which
            ' callers reject in their Case Else.
            If IntRt_Style = CYRIBEX_CODE_JAN_STYLE.AUTO Then

                Select Case StrVal_Code.Length

                    Case 8 : IntRt_Style = CYRIBEX_CODE_JAN_STYLE.JAN8 'EAN8
                    Case 13 : IntRt_Style = CYRIBEX_CODE_JAN_STYLE.JAN13

                End Select

            End If

        Catch ex As Exception

        End Try

        Return IntRt_Style

    End Function
    ''' <summary>バーコード描画小モジュール(Xは更新する)</summary>
    ''' <remarks>Y+Heightまでの長方形を描画</remarks>
    Private Function PrintBarCode(ByRef Ref_Gr As Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_BitPatten As String, ByRef IntRef_X As Integer, ByVal IntVal_Y As Integer, ByVal IntVal_Width As Integer, ByVal IntVal_Height As Integer) As Boolean

        ' Returns False for an empty pattern, in which case X does not move.
        Dim BlnRtReg As Boolean = False

        Try
            '描画するバーコードビット配列が存在するか
            If Not String.IsNullOrEmpty(StrVal_BitPatten) Then

                Dim IntL_BarPointCount As Integer

                '一桁の白黒パターンの描画
                For IntL_BarPointCount = 0 To StrVal_BitPatten.Length - 1

                    ' Each character is one module: "1" paints a bar, "0" leaves a gap, and X
                    ' advances in both cases.
                    Select Case StrVal_BitPatten.Substring(IntL_BarPointCount, 1)

                        Case "0"

                        Case "1"

                            '座標変換をリセット
                            Ref_Gr.ResetTransform()

                            ' The transform is reset first because PrintString leaves a
                            ' translation in place, which would otherwise offset the bar.
                            Ref_Gr.FillRectangle(ClsRef_B, IntRef_X, IntVal_Y, IntVal_Width, IntVal_Height)

                    End Select

                    ' X is ByRef, so the caller's X ends one module width per character further
                    ' right.
                    IntRef_X += IntVal_Width

                Next IntL_BarPointCount

                BlnRtReg = True


            End If

        Catch ex As Exception

        End Try

        Return BlnRtReg

    End Function

    ''' <summary>バーコード描画範囲の計算(描画はしない)</summary>
    ''' <remarks>Y+Heightまでの長方形の範囲</remarks>
    Private Function PrintBarCode_SizeSet(ByRef Ref_Gr As Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_BitPatten As String, ByRef IntRef_X As Integer, ByVal IntVal_Y As Integer, ByVal IntVal_Width As Integer, ByVal IntVal_Height As Integer) As Boolean

        ' Measures the area a PrintBarCode call would cover and advances X the same way, so layout
        ' code can call either one with identical results.
        Dim BlnRtReg As Boolean = False

        Try
            '描画するバーコードビット配列が存在するか
            If Not String.IsNullOrEmpty(StrVal_BitPatten) Then

                '上端
                If IntCls_SizeSet_Top > IntVal_Y Then _
                IntCls_SizeSet_Top = IntVal_Y

                '下端
                If IntCls_SizeSet_Bottom < IntVal_Y + IntVal_Height Then _
                IntCls_SizeSet_Bottom = IntVal_Y + IntVal_Height

                Dim IntL_BarPointCount As Integer

                For IntL_BarPointCount = 0 To StrVal_BitPatten.Length - 1

                    ' Every module, including "0" gaps, widens the bounds; the covered area
                    ' therefore spans whole patterns.
                    If IntCls_SizeSet_LEFT > IntRef_X Then _
                    IntCls_SizeSet_LEFT = IntRef_X

                    If IntCls_SizeSet_Right < IntRef_X + IntVal_Width Then _
                    IntCls_SizeSet_Right = IntRef_X + IntVal_Width

                    ' Advancing X here keeps the measured layout identical to the drawn one.
                    IntRef_X += IntVal_Width

                Next IntL_BarPointCount

                BlnRtReg = True


            End If

        Catch ex As Exception

        End Try

        Return BlnRtReg

    End Function

    Private Function GetSourceCodeAndAddSymbol(ByVal StrVal_SCode As String) As String

        ' Returns its input unchanged for Nothing or empty, and then leaves StrCls_AddSymbol as it
        ' was.
        Dim StrRt_SCodeAndAdd As String = StrVal_SCode

        Try

            If Not String.IsNullOrEmpty(StrVal_SCode) Then

                '元コードとアドオンを分ける("-")
                If StrVal_SCode.IndexOf("-"c) <> -1 Then

                    ' Split at every "-": part 0 is the main code and part 1 the add-on; further
                    ' parts are ignored, so "123-45-6" gives main "123" and add-on "45".
                    Dim StrL_ListAddCode() As String = StrVal_SCode.Split("-"c)

                    '元コード
                    StrRt_SCodeAndAdd = StrL_ListAddCode(0)

                    'アドオンコード
                    StrCls_AddSymbol = StrL_ListAddCode(1)

                Else

                    ' No dash clears the add-on so a previous call's add-on is not reused.
                    StrCls_AddSymbol = Nothing

                End If

            End If

        Catch ex As Exception

        End Try

        ' The add-on travels through the field, not the return value.
        Return StrRt_SCodeAndAdd

    End Function

    ''' <summary>文字描画</summary>
    ''' <param name="Ref_Gr">書き込むグラフィックス</param>
    ''' <param name="ClsRef_B">文字色</param>
    ''' <param name="StrVal_String">文字列</param>
    ''' <param name="IntVal_X">印刷座標X</param>
    ''' <param name="IntVal_Y">印刷座標Y</param>
    ''' <param name="ClsVal_Font">もしフォントを指定するならここに入れてほしい</param>
    ''' <returns></returns>
    Private Function PrintString(ByRef Ref_Gr As Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_String As String, ByVal IntVal_X As Integer, ByVal IntVal_Y As Integer, Optional ByVal ClsVal_Font As Font = Nothing) As Boolean

        ' Always returns False; callers ignore the result.
        Dim BlnRt_Print As Boolean = False

        Try

            '座標変換をリセットして原点を移動
            Ref_Gr.ResetTransform()
            ' The text is drawn at 0,0 after translating the origin; the translation stays in
            ' place, which is why PrintBarCode resets the transform before each bar.
            Ref_Gr.TranslateTransform(IntVal_X, IntVal_Y)

            '文字のレンダリング
            Ref_Gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

            Using ClsL_StringF As New System.Drawing.StringFormat()
                ' FitBlackBox lets glyphs extend past the layout box and NoWrap keeps a digit on
                ' one line.
                ClsL_StringF.FormatFlags = System.Drawing.StringFormatFlags.FitBlackBox Or System.Drawing.StringFormatFlags.NoWrap

                ' Without an explicit font the main digit font is used; only the quiet-zone marks
                ' pass their own font.
                If ClsVal_Font Is Nothing Then

                    Ref_Gr.DrawString(StrVal_String, Cls_Font, ClsRef_B, 0, 0, ClsL_StringF)

                Else

                    Ref_Gr.DrawString(StrVal_String, ClsVal_Font, ClsRef_B, 0, 0, ClsL_StringF)

                End If

            End Using

        Catch ex As Exception

        End Try

        Return BlnRt_Print

    End Function

    ''' <summary>文字の描画範囲の計算(実際の描画はしない)</summary>
    ''' <param name="Ref_Gr">書き込むグラフィックス</param>
    ''' <param name="ClsRef_B">文字色</param>
    ''' <param name="StrVal_String">文字列</param>
    ''' <param name="IntVal_X">印刷座標X</param>
    ''' <param name="IntVal_Y">印刷座標Y</param>
    ''' <param name="ClsVal_Font">もしフォントを指定するならここに入れてほしい</param>
    ''' <returns></returns>
    Private Function PrintString_SizeSet(ByRef Ref_Gr As Graphics, ByRef ClsRef_B As SolidBrush, ByVal StrVal_String As String, ByVal IntVal_X As Integer, ByVal IntVal_Y As Integer, Optional ByVal ClsVal_Font As Font = Nothing) As Boolean

        ' Measures the text a PrintString call would draw and widens the bounding fields; it
        ' changes the transform and text hint like PrintString but paints nothing.
        Dim BlnRt_Print As Boolean = False

        Try

            '座標変換をリセットして原点を移動
            Ref_Gr.ResetTransform()
            ' The transform is changed here only so measurement happens under the same settings as
            ' PrintString.
            Ref_Gr.TranslateTransform(IntVal_X, IntVal_Y)

            '文字のレンダリング
            Ref_Gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

            Dim SizeL_FontSize As Drawing.SizeF

            Using ClsL_StringF As New System.Drawing.StringFormat()
                ClsL_StringF.FormatFlags = System.Drawing.StringFormatFlags.FitBlackBox Or System.Drawing.StringFormatFlags.NoWrap

                If ClsVal_Font Is Nothing Then

                    SizeL_FontSize = Ref_Gr.MeasureString(StrVal_String, Cls_Font)

                Else

                    SizeL_FontSize = Ref_Gr.MeasureString(StrVal_String, ClsVal_Font)

                End If

                ' Only the height is converted to the chosen scale here; the width is kept as
                ' measured.
                Select Case BarcodeStdInfo.Select_mmPixel

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT

                        ' Multiplies by chosen DPI over device DPI, since 25.4 × mmPixel is the
                        ' chosen DPI.
                        SizeL_FontSize.Height = SizeL_FontSize.Height * ((25.4 * BarcodeStdInfo.mmPixel) / Ref_Gr.DpiY)

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT

                        SizeL_FontSize.Height = SizeL_FontSize.Height * (BarcodeStdInfo.DPIy / Ref_Gr.DpiY)

                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

                End Select

            End Using

            '印刷するエリアを設定
            If IntCls_SizeSet_Top > IntVal_Y Then _
            IntCls_SizeSet_Top = IntVal_Y

            ' Text bounds start at the given X and Y, the top-left of the text box.
            If IntCls_SizeSet_LEFT > IntVal_X Then _
            IntCls_SizeSet_LEFT = IntVal_X

            '右下
            If IntCls_SizeSet_Right < IntVal_X + SizeL_FontSize.Width Then _
            IntCls_SizeSet_Right = IntVal_X + SizeL_FontSize.Width

            If IntCls_SizeSet_Bottom < IntVal_Y + SizeL_FontSize.Height Then _
            IntCls_SizeSet_Bottom = IntVal_Y + SizeL_FontSize.Height

        Catch ex As Exception

        End Try

        Return BlnRt_Print

    End Function

    Private Function SetCheckDegit(ByVal StrVal_Code As String) As String
        ' Nothing or empty input returns Nothing, which the callers' length checks then reject.
        Dim StrRt_Code As String = Nothing

        Try

            If Not String.IsNullOrEmpty(StrVal_Code) Then

                ' Appends one digit, turning 7 digits into 8 for JAN8 and 12 into 13 for JAN13; if
                ' GetCheckDegit returns Nothing, & treats it as an empty string and the code is
                ' returned unchanged.
                StrRt_Code = StrVal_Code & GetCheckDegit(StrVal_Code)

            End If

        Catch ex As Exception

        End Try

        Return StrRt_Code
    End Function
    Private Function ChangeSourceCode(ByVal StrVal_Code As String) As String

        ' Nothing or empty is returned as is; callers treat both as invalid.
        Dim StrRt_Code As String = StrVal_Code

        Try

            If Not String.IsNullOrEmpty(StrRt_Code) Then

                '半角文字へ変換
                StrRt_Code = StrConv(StrRt_Code, vbNarrow)

                '最初と後のスペースを削除
                StrRt_Code = StrRt_Code.Trim

                '数字以外があれば無効
                Dim IntL_ForScan As Integer
                ' Runs after narrowing and trimming, so full-width digits such as "１２" are
                ' accepted as "12", while an inner space or dash rejects the whole code.
                For IntL_ForScan = 0 To StrRt_Code.Length - 1


                    If Not IsNumeric(StrRt_Code.Substring(IntL_ForScan, 1)) Then

                        ' One invalid character discards the entire code rather than skipping it.
                        StrRt_Code = Nothing
                        Exit For

                    End If

                Next IntL_ForScan

            End If

        Catch ex As Exception

        End Try

        Return StrRt_Code

    End Function

    ''' <summary>コード比率から各部のサイズを求める</summary>
    ''' <param name="SngVal_Rate">モジュール幅とモジュール数から求めた比率</param>
    Private Sub SetSizeInfo(ByVal SngVal_Rate As Single)

        ' Clears every size, fills in the base millimetre sizes for the current IntCls_JAN_STYLE,
        ' then scales the lengths by the ratio; the module counts are not scaled.
        Try

            With Cls_SIZEINFO

                ' Clearing first means a style other than JAN8 or JAN13 leaves every size at zero.
                .Sng_Guard_Height = 0.0F
                .Sng_SymbolCharBar_Height = 0.0F
                .Sng_SymbolCharBar_BottomLine = 0.0F
                .Sng_AddonBar_Height = 0.0F
                .Sng_AddonBar_TopSpace = 0.0F
                .Sng_AddonBar_X_Space = 0.0F
                .Sng_Addon_QuiteZone_Space = 0.0F
                .Int_QuiteZone_Left_SymbolCount = 0
                .Int_QuiteZone_Right_SymbolCount = 0

            End With

            ' Reads IntCls_JAN_STYLE, so GetCodeStyle must have set it earlier in the same drawing
            ' call.
            Select Case IntCls_JAN_STYLE

                Case CYRIBEX_CODE_JAN_STYLE.JAN8

                    With Cls_SIZEINFO

                        .Sng_Guard_Height = 19.88!
                        .Sng_SymbolCharBar_Height = 18.23!
                        .Sng_SymbolCharBar_BottomLine = 21.31!

                        ' JAN8 has no add-on sizes; its add-on fields remain zero after clearing.
                        .Int_QuiteZone_Left_SymbolCount = 7
                        .Int_QuiteZone_Right_SymbolCount = 7

                    End With

                Case CYRIBEX_CODE_JAN_STYLE.JAN13

                    With Cls_SIZEINFO

                        ' JAN13 base sizes, equal to the field defaults of
                        ' CYRIBEX_CODE_JAN_SIZE_INFO. Sng_SymbolCharBar_BottomLine is used only
                        ' for JAN8.
                        .Sng_Guard_Height = 24.5!
                        .Sng_SymbolCharBar_Height = 22.85!
                        .Sng_SymbolCharBar_BottomLine = 0.0F

                        .Sng_AddonBar_Height = 21.9!
                        .Sng_AddonBar_TopSpace = 0.165!
                        .Sng_AddonBar_X_Space = 3.2!

                        .Sng_Addon_QuiteZone_Space = 1.65!

                        .Int_QuiteZone_Left_SymbolCount = 11
                        .Int_QuiteZone_Right_SymbolCount = 7

                    End With

                Case Else

            End Select

            With Cls_SIZEINFO

                ' Example: ratio 0.80 turns the 24.5 mm JAN13 guard height into 19.6 mm, which the
                ' caller converts to pixels.
                .Sng_Guard_Height *= SngVal_Rate
                .Sng_SymbolCharBar_Height *= SngVal_Rate
                .Sng_SymbolCharBar_BottomLine *= SngVal_Rate
                .Sng_AddonBar_Height *= SngVal_Rate
                .Sng_AddonBar_TopSpace *= SngVal_Rate
                .Sng_AddonBar_X_Space *= SngVal_Rate
                .Sng_Addon_QuiteZone_Space *= SngVal_Rate

            End With


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>バーコード線の最小幅 単位:ピクセル(小数切り捨て)</summary>
    ''' <param name="IntVal_DpiX">比率を求めるDPI</param>
    ''' <returns></returns>
    Private Function GetMinLineWidth(ByVal IntVal_DpiX As Integer) As Integer

        ' Returns 0 if anything throws or the width mode is neither value handled below.
        GetMinLineWidth = 0

        Try
            '-- 1インチ = 25.4mm
            Dim SngL_mmPixel As Single = IntVal_DpiX / 25.4

            ' Same pixels-per-mm choice as in the drawing methods, so the module width agrees with
            ' the other sizes.
            Select Case BarcodeStdInfo.Select_mmPixel

                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT

                    SngL_mmPixel = BarcodeStdInfo.mmPixel

                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT

                    SngL_mmPixel = BarcodeStdInfo.DPIx / 25.4

                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

            End Select

            Select Case Cls_DATAINFO.Int_Standard_Width

                Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH

                    ' Fix(x + 0.9) rounds up unless the fraction is below 0.1: 0.33 mm at 96 DPI
                    ' is 1.25 px, which becomes 2 px.
                    GetMinLineWidth = CInt(Fix(Cls_DATAINFO.Sng_MinimumLineWidth * SngL_mmPixel + 0.9))

                Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH

                    ' The total width is converted to whole pixels and divided by the module
                    ' count, then truncated. Example: 37.29 mm at 96 DPI is 140 px; 140 / 113 =
                    ' 1.24 gives 1 px. If the pixels are fewer than the modules, the result is 0.
                    Dim SngL_all_width As Single = Cls_DATAINFO.Sng_AllWidth

                    ' A total width of 0 means the standard width: module count × 0.33 mm.
                    If SngL_all_width = 0.0F Then

                        '全幅未入力は標準サイズ
                        SngL_all_width = GetAllSymbolCount() * 0.33

                    End If

                    '1モジュールの幅を求める(小数点は捨てる)
                    GetMinLineWidth = CInt(Fix(Fix(SngL_all_width * SngL_mmPixel) / GetAllSymbolCount()))


                Case Else

            End Select


        Catch ex As Exception

        End Try

        Return GetMinLineWidth

    End Function

    Private Function GetAllSymbolCount(Optional ByVal BlnVal_NotAddonSize As Boolean = False, Optional ByVal IntVal_JAN_STYLE As CYRIBEX_CODE_JAN_STYLE = CYRIBEX_CODE_JAN_STYLE.AUTO, Optional ByVal IntVal_AddSymbol As CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN) As Integer

        ' Total modules of the symbol including quiet zones, or 0 when the style is still AUTO or
        ' the add-on is not set.
        GetAllSymbolCount = 0

        Try

            ' Arguments override the fields only when given; AUTO and ADDSYMBOL_UNKNOWN mean the
            ' current IntCls_JAN_STYLE and IntCls_AddSymbol.
            Dim IntL_AddSym As CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE = IntCls_AddSymbol

            If IntVal_AddSymbol <> CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_UNKNOWN Then _
            IntL_AddSym = IntVal_AddSymbol

            ' True drops the add-on from the count.
            If BlnVal_NotAddonSize Then IntL_AddSym = CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING

            Dim IntL_JAN_STYLE As CYRIBEX_CODE_JAN_STYLE = IntCls_JAN_STYLE
            If IntVal_JAN_STYLE <> CYRIBEX_CODE_JAN_STYLE.AUTO Then _
            IntL_JAN_STYLE = IntVal_JAN_STYLE

            Select Case IntL_JAN_STYLE

                ' JAN8: 7 + 3 + 4×7 + 5 + 4×7 + 3 + 7 = 81 modules; the add-on kind is not
                ' considered for JAN8.
                Case CYRIBEX_CODE_JAN_STYLE.JAN8 : GetAllSymbolCount = 81

                Case CYRIBEX_CODE_JAN_STYLE.JAN13

                    Select Case IntL_AddSym

                        ' JAN13: 11 + 3 + 6×7 + 5 + 6×7 + 3 + 7 = 113; a 2-digit add-on raises it
                        ' to 138 and a 5-digit one to 165.
                        Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_NOTHING : GetAllSymbolCount = 113
                        Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_2 : GetAllSymbolCount = 138
                        Case CYRIBEX_CODE_JAN_ADDSYMBOL_STYLE.ADDSYMBOL_5 : GetAllSymbolCount = 165

                    End Select

            End Select


        Catch ex As Exception

        End Try

        Return GetAllSymbolCount
    End Function

#End Region

End Class
