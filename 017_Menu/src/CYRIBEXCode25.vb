' Draws a numeric barcode onto a caller's bitmap, a print page or the surface that a shared
' CYRIBEXBarcode supplies, and can also measure the same barcode without drawing it. Each digit
' becomes five bars taken from a fixed narrow/wide pattern table, and fixed start and stop
' patterns frame the digits. A caller fills a CYRIBEX_CODE25_INFO and then calls Print or
' GetBarcodeRectF. Both methods normalize the code with ChangeSourceCode, append a check digit
' through SetCheckDegit and GetCheckDegit, size the narrow bar with GetNarrowLineWidth, and walk
' the patterns to get pixel positions. The DPI mode, the Graphics target and the PictureBox all
' come from one CYRIBEXBarcode, which the constructor creates, BarcodeStdInfo exposes and Dispose
' disposes. Print and GetBarcodeRectF repeat the same geometry, so any change to spacing or height
' must be made in both.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' CYRIBEXBarcode抽象クラス用Code25実装クラス
''' </summary>
''' <remarks></remarks>
Public Class CYRIBEXCode25
    Implements IDisposable

#Region " 列挙体定義 "
    ''' <summary>
    ''' Code25チェックディジットの実装スタイル
    ''' </summary>
    Public Enum CYRIBEX_CODE25_CHECKDEGIT_STYLE As Integer
        ''' <summary>チェックディジット無し</summary>
        STYLE_NOTHING = 0
        ''' <summary>7で割る場合のチェックディジット - 余り c:=c mod 7</summary>
        STYLE_7DR = 1
        ''' <summary>7で割る場合のチェックディジット - 7-余り c:=7 - c mod 7 (c=0 の時 0)</summary>
        STYLE_7DSR = 2
        ''' <summary>9で割る場合のチェックディジット - 余り c:=c mod 9</summary>
        STYLE_9DR = 3
        ''' <summary>9で割る場合のチェックディジット - 9-余り c:=9 - c mod 9 (c=0 の時 0)</summary>
        STYLE_9DSR = 4
        ''' <summary>Modules10 - ウエイト 2 - 奇数桁(右から)は2倍した値の各桁の和 \n c:=10-c mod 10 (c=0 の時 0)</summary>
        STYLE_MODULUS10W2 = 5
        ''' <summary>Modules10 - ウエイト 3 - 奇数桁(右から)は3倍 \n c:=10-c mod 10 (c=0 の時 0)</summary>
        STYLE_MODULUS10W3 = 6
        ''' <summary>
        ''' Modules11 - ウエイト 32765432 \n c:=11-c mod 11 (c mod 11 が 0・1 の時 0)</summary>
        STYLE_MODULUS11 = 7

    End Enum
    ''' <summary>
    ''' CODE25ソースコードをPrint した際、バーコードをどこに描画するのかを指定する
    ''' </summary>
    Public Enum CYRIBEX_CODE25_PRINT_SOURCECODE_STYLE As Integer
        ''' <summary>TOP バーコードの上にPrintする</summary>
        Barcode_Top = 0
        ''' <summary>UnderBarcode バーコードの下にPrintする</summary>
        Barcode_Under = 1
    End Enum
    ''' <summary>
    ''' CODE25ソースコードをPrintする際の幅スタイル
    ''' </summary>
    Public Enum CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE As Integer
        ''' <summary>標準</summary>
        Normal = 0
        ''' <summary>バーコードの幅に合わせる</summary>
        BarcodeWidth = 1
        ''' <summary>バーコードの幅に合わせてフォントサイズを自動的に調整する</summary>
        BarcodeWidth_FontSizeAuto = 2
    End Enum
#End Region
#Region " 構造体定義 "

    ''' <summary>
    ''' Code25制御用構造体
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    <Xml.Serialization.XmlRootAttribute("CODE25_INFO")> _
   Public Class CYRIBEX_CODE25_INFO
        Implements ICloneable
        ''' <summary>バーコード高さ</summary>
        <System.Xml.Serialization.XmlElementAttribute("SH")> _
        Public Sng_Height As Single
        ''' <summary>印字時にバーコードの高さを再計算する(Dpi解像度によって自動で調整を行う)</summary>
        <System.Xml.Serialization.XmlElementAttribute("BHRC")> _
        Public Bln_HeightReCalculation As Boolean
        ''' <summary>標準幅</summary>
        <System.Xml.Serialization.XmlElementAttribute("ISW")> _
        Public Int_Standard_Width As CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH
        ''' <summary>標準幅 || 全幅 - 【mm】</summary>
        <System.Xml.Serialization.XmlElementAttribute("SAW")> _
        Public Sng_AllWidth As Single
        ''' <summary>狭帯域幅と幅狭を設定 (広幅=狭幅*狭帯域幅) ※Sng_NWRatioは 2.0-3.0の範囲</summary>
        <System.Xml.Serialization.XmlElementAttribute("SNWR")> _
        Public Sng_NWRatio As Single
        ''' <summary>狭帯域幅 - 【mm】</summary>
        <System.Xml.Serialization.XmlElementAttribute("SNLW")> _
        Public Sng_NarrowLineWidth As Single
        ''' <summary>サブシンボルの文字間隙を指定 - 【pixel】</summary>
        <System.Xml.Serialization.XmlElementAttribute("IIG")> _
        Public Int_IntercharacterGap As Integer
        ''' <summary>Quiet Zone 【Enable】「10倍領域」有効</summary>
        <System.Xml.Serialization.XmlElementAttribute("BQZ")> _
        Public Bln_QuietZone As Boolean
        ''' <summary>Quiet Zone 【印字】印字する場合</summary>
        <System.Xml.Serialization.XmlElementAttribute("BQZP")> _
        Public Bln_QuietZonePrint As Boolean

        ''' <summary>QuiteZone切り替え色</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public QuiteZoneColor As Color
        ''' <summary>QuiteZone切り替え色（XML用）</summary>
        <System.Xml.Serialization.XmlElementAttribute("FCQZC")> _
        Public FileColor_QuiteZoneColor As CYRIBEXBarcode.CYRIBEX_BarcodeFileColor

        ''' <summary>バーコードの上にソースコードを印字する。</summary>
        <System.Xml.Serialization.XmlElementAttribute("BSCP")> _
        Public Bln_SourceCodePrint As Boolean
        ''' <summary>バーコードソースコードをPrintする余白平行位置</summary>
        <System.Xml.Serialization.XmlElementAttribute("IPNS")> _
        Public Int_PrintNoStyle As CYRIBEX_CODE25_PRINT_SOURCECODE_STYLE
        ''' <summary>バーコードソースコードをPrintする際の上下位置を調整</summary>
        <System.Xml.Serialization.XmlElementAttribute("ISCPHY")> _
        Public Int_SourceCodePrint_HoseiY As Integer
        ''' <summary>バーコードソースコードをPrintするフォント</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Cls_Font As System.Drawing.Font
        ''' <summary>バーコードソースコードをPrintするフォント(ファイルパス)</summary>
        <System.Xml.Serialization.XmlElementAttribute("CFF")> _
        Public Cls_FFont As CYRIBEXBarcode.CYRIBEX_BCodeFontInfo
        ''' <summary>バーコードソースコードをPrintする際の幅スタイル</summary>
        <System.Xml.Serialization.XmlElementAttribute("ISCPWS")> _
        Public Int_SourceCodePrint_WidthStyle As CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE
        ''' <summary>Code25チェックディジットの実装スタイル</summary>
        <System.Xml.Serialization.XmlElementAttribute("ICD")> _
        Public Int_CheckDegit As CYRIBEX_CODE25_CHECKDEGIT_STYLE
        ''' <summary>1本線ごとの微調整</summary>
        <System.Xml.Serialization.XmlElementAttribute("IOBLHY")> _
        Public Int_OneBarLineHoseiX As Integer


        ''' <summary>
        ''' The defaults give a barcode 5 mm tall with 0.2 mm narrow bars and wide bars 2.2 times
        ''' that width. The quiet zone is counted but not outlined, and the digits are printed under
        ''' the bars in an 8.25 pt font named after the system default. Int_Standard_Width is
        ''' NARROW_WIDTH, so Sng_AllWidth only matters once a caller switches to ALL_WIDTH.
        ''' FileColor_QuiteZoneColor and Cls_FFont, the serialized forms of the color and the font,
        ''' keep their type defaults here.
        ''' </summary>
        Public Sub New()
            Me.Sng_Height = 5.0F
            Me.Bln_HeightReCalculation = True
            Me.Int_Standard_Width = CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
            Me.Sng_AllWidth = 100.0F
            Me.Sng_NWRatio = 2.2F
            Me.Sng_NarrowLineWidth = 0.2F
            Me.Int_IntercharacterGap = 0
            Me.Bln_QuietZone = True
            Me.Bln_QuietZonePrint = False
            Me.QuiteZoneColor = Color.Blue
            Me.Bln_SourceCodePrint = True
            Me.Int_PrintNoStyle = CYRIBEX_CODE25_PRINT_SOURCECODE_STYLE.Barcode_Under
            Me.Int_SourceCodePrint_HoseiY = 1
            ' The new Font is held by reference, and Clone copies that reference, so clones share
            ' this Font.
            Me.Cls_Font = New Font(System.Drawing.SystemFonts.DefaultFont.Name, 8.25F)
            Me.Int_SourceCodePrint_WidthStyle = CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.Normal
            Me.Int_CheckDegit = CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_NOTHING
            Me.Int_OneBarLineHoseiX = 0
        End Sub

        ''' <summary>
        ''' MemberwiseClone is shallow: sizes, flags, enums and the Color are duplicated, but
        ''' Cls_Font and other reference fields point at the same instance in both copies, so
        ''' disposing the font through one copy affects the other.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
    End Class

#End Region
#Region " 変数宣言 "
    ''' <summary>
    ''' This shared helper supplies the Graphics target, the DPI mode settings, the bit-pattern
    ''' lookup, font sizing and the PictureBox. Every drawing and measuring method dereferences it.
    ''' It is replaceable through BarcodeStdInfo, and Dispose disposes whichever instance it holds
    ''' at that moment.
    ''' </summary>
    Private Cls_BarCode As CYRIBEXBarcode = Nothing
    ''' <summary>情報保持</summary>
    Private Cls_DATAINFO As New CYRIBEX_CODE25_INFO
    ''' <summary>印字フォント指定用</summary>
    Private Cls_Font As System.Drawing.Font = Nothing
    ''' <summary>自動計算される Pixel/mm の再計算を止める</summary>
    Private IntCls_Graphics_Unit As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT = CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter
    ''' <summary>スタートコード</summary>
    Private StrCls_CODE25_START_CODE As String = "110"
    ''' <summary>ストップコード</summary>
    Private StrCls_CODE25_STOP_CODE As String = "101"
    ''' <summary>Use Charset</summary>
    Private StrCls_CODE25_BitCode As String() = Nothing
#End Region
#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Exceptions during setup are swallowed, so a failed construction leaves the table or the
        ' helper unset, and later calls then fail inside their own Try blocks.
        Try
            ' The table is indexed by digit value, and each five-character pattern has exactly two
            ' 1s. The drawing loops turn every position into one bar: narrow when GetBitPatten
            ' classes it 0, wide when 1, and every bar is followed by a narrow space. The
            ' three-position start and stop patterns are drawn the same way.
            ReDim StrCls_CODE25_BitCode(9) '「0」～「9」
            StrCls_CODE25_BitCode(0) = "00110"
            StrCls_CODE25_BitCode(1) = "10001"
            StrCls_CODE25_BitCode(2) = "01001"
            StrCls_CODE25_BitCode(3) = "11000"
            StrCls_CODE25_BitCode(4) = "00101"
            StrCls_CODE25_BitCode(5) = "10100"
            StrCls_CODE25_BitCode(6) = "01100"
            StrCls_CODE25_BitCode(7) = "00011"
            StrCls_CODE25_BitCode(8) = "10010"
            StrCls_CODE25_BitCode(9) = "01010"

            'バーコードオブジェクト
            If Cls_BarCode Is Nothing Then
                ' Field initializers run before this body and set Cls_BarCode to Nothing, so each
                ' instance gets its own fresh CYRIBEXBarcode here.
                Cls_BarCode = New CYRIBEXBarcode
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region " デストラクタ "
    ''' <summary>
    ''' デストラクタ
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Only the CYRIBEXBarcode and the class-level font are disposed; DATAINFO and its Cls_Font
        ' are just released. After this, PicBox, BarcodeStdInfo users and SetPicBoxBitmap
        ' dereference Nothing and throw. Print returns False and GetBarcodeRectF an empty
        ' rectangle, because their work runs inside Try blocks.
        Try
            If (Not Cls_BarCode Is Nothing) Then
                Cls_BarCode.Dispose()
                Cls_BarCode = Nothing
            End If
            Cls_DATAINFO = Nothing
            'フォント破棄
            Dispose_Font()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' フォント破棄
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dispose_Font()
        Try
            ' This handles the class-level Cls_Font field only; the font held in DATAINFO is a
            ' separate object.
            If (Not Cls_Font Is Nothing) Then
                Cls_Font.Dispose()
                Cls_Font = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region " プロパティ定義 "
    ''' <summary>バーコードを表示するピクチャーボックス</summary>
    Public Property PicBox() As PictureBox
        Get
            ' This passes straight through to the shared CYRIBEXBarcode and throws
            ' NullReferenceException once Dispose has cleared it.
            Return Cls_BarCode.PicBox
        End Get
        Set(ByVal value As PictureBox)
            Cls_BarCode.PicBox = value
        End Set
    End Property
    ''' <summary>Code25用の情報構造体を取得・設定する</summary>
    Public Property DATAINFO() As CYRIBEX_CODE25_INFO
        Get
            ' The getter returns the live settings object, not a copy, so a caller's edits to its
            ' fields apply to the next Print or GetBarcodeRectF. Use Clone to keep an independent
            ' snapshot.
            Return Cls_DATAINFO
        End Get
        Set(ByVal value As CYRIBEX_CODE25_INFO)
            ' Nothing is accepted; afterwards Print returns False and GetBarcodeRectF an empty
            ' rectangle, because reading its fields throws inside their Try blocks.
            Cls_DATAINFO = value
        End Set
    End Property
    ''' <summary>
    ''' PICTUREBOXの大きさを mmかピクセル単位で自動設定 || 指定されたピクセルで設定する
    ''' </summary>
    Public Property GUnit() As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT
        Get
            ' Only BPrint reads this unit, passing it to ChangePixel to convert the X and Y
            ' arguments; bar widths and heights do not depend on it.
            Return IntCls_Graphics_Unit
        End Get
        Set(ByVal value As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT)
            IntCls_Graphics_Unit = value
        End Set
    End Property
    ''' <summary>
    ''' CYRIBEXBarcode ネイティブ コードクラス取得 または 設定
    ''' </summary>
    ''' <value>CYRIBEXBarcode</value>
    ''' <returns>CYRIBEXBarcode</returns>
    ''' <remarks>このクラスは、基本的にこのライブラリの中で 受け渡されるものなので必要がない場合は設定もしくは取得する必要は無い</remarks>
    Public Property BarcodeStdInfo() As CYRIBEXBarcode
        Get
            ' This is the same instance the drawing code uses, so writing Select_mmPixel, mmPixel,
            ' DPIx or DPIy here changes how widths and heights are computed. UsedDPIx and UsedDPIy
            ' can be read back after a call.
            Return Cls_BarCode
        End Get
        Set(ByVal value As CYRIBEXBarcode)
            ' The replacement becomes the object Dispose will dispose; the previous instance is
            ' not disposed here.
            Cls_BarCode = value
        End Set
    End Property
#End Region
#Region " メソッド定義 "
    ''' <summary>
    ''' PictureBoxc内にピクセル幅、高さ指定の無い場合はビットマップをPICBOXの高さ、幅にしてセットする
    ''' </summary>
    ''' <param name="IntVal_Width">ピクセル指定幅</param><param name="IntVal_Height">ピクセル指定高さ</param>
    ''' <returns>成功可否</returns>
    ''' <remarks>ピクセル幅、高さを指定するとそこにビットマップを作成しその中に描画するようになる</remarks>
    Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
        ' Zero width and height are the defaults and are passed through unchanged to the shared
        ' object.
        Return Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)
    End Function
    ''' <summary>
    ''' PictureBox内に作成された仮想ビットマップを取得する
    ''' </summary>
    ''' <param name="Ref_Bitmp">仮想ビットマップ</param>
    ''' <returns>成功可否</returns>
    ''' <remarks>アクセス方法は２重構造が維持され、Ref_Bitmp(x,y) x は上記、高さ高さ、幅ではない | また、現在は1bitの描画アルゴリズムは無い</remarks>
    Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As Bitmap) As Boolean
        Return Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)
    End Function
    ''' <summary>
    ''' チェックディジットを取得する
    ''' </summary>
    ''' <param name="StrVal_Code">チェックディジットのソースコード</param>
    ''' <param name="IntVal_Style">チェックディジットの実装スタイル</param>
    ''' <returns>チェックディジット</returns>
    ''' <remarks></remarks>
    Public Function GetCheckDegit(ByVal StrVal_Code As String, ByVal IntVal_Style As CYRIBEX_CODE25_CHECKDEGIT_STYLE) As String
        ' bln_Odd never changes, so in the weighted modulus-10 styles the test bln_Weight =
        ' bln_Odd reduces to bln_Weight being True. That is true for the rightmost digit and every
        ' second digit leftward from it.
        Dim bln_Odd As Boolean = True
        ' strVal stays Nothing for STYLE_NOTHING, when a weighted style meets a non-digit, or on
        ' an exception (a Nothing code throws at Length); SetCheckDegit then appends nothing.
        ' Every other path, including a style value no Case matches, returns the text of int_cd, a
        ' single character from 0 to 9.
        Dim strVal As String = Nothing
        Try
            Dim int_c As Integer = 0
            Dim int_cd As Integer = 0
            Dim int_i As Integer = 0
            Select Case IntVal_Style
                ' These styles drop non-digits and divide the whole number, not a digit sum. The
                ' remainder is taken digit by digit, so codes of any length are handled.
                ' Example: 1234 mod 7 = 2 (7DSR gives 5).
                Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_7DR, CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_7DSR
                    Dim strCheck As String = Nothing
                    Dim strBuf As String = Nothing
                    '数字のみ数値化
                    For int_i = 0 To StrVal_Code.Length - 1
                        strBuf = StrVal_Code.Substring(int_i, 1)
                        If (IsNumeric(strBuf)) Then
                            strCheck += strBuf
                        End If
                    Next int_i
                    '7で割る
                    For int_i = 0 To Len(strCheck) - 1
                        ' Trace for 1234: 1, then 12 mod 7 = 5, then 53 mod 7 = 4, then 44 mod 7 =
                        ' 2. Each intermediate value stays below 70, so no overflow occurs.
                        int_cd = (int_cd * 10 + Convert.ToInt32(strCheck.Substring(int_i, 1))) Mod 7
                    Next int_i
                    Select Case IntVal_Style
                        ' A zero remainder stays 0 instead of becoming 7, which keeps 7DSR within
                        ' 0 to 6.
                        Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_7DSR
                            If (int_cd <> 0) Then
                                int_cd = 7 - int_cd
                            End If
                    End Select
                ' These styles use the same filtering and digit-by-digit remainder with divisor 9.
                ' For 1234: 1, 12 mod 9 = 3, 33 mod 9 = 6, 64 mod 9 = 1, so 9DR gives 1 and 9DSR
                ' gives 9 - 1 = 8.
                Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_9DR, CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_9DSR
                    Dim strCheck As String = Nothing
                    Dim strBuf As String = Nothing
                    '数字のみ数値化
                    For int_i = 0 To StrVal_Code.Length - 1
                        strBuf = StrVal_Code.Substring(int_i, 1)
                        If (IsNumeric(strBuf)) Then
                            strCheck += strBuf
                        End If
                    Next int_i
                    For int_i = 0 To Len(strCheck) - 1
                        int_cd = (int_cd * 10 + Convert.ToInt32(strCheck.Substring(int_i, 1))) Mod 9
                    Next int_i
                    Select Case IntVal_Style
                        Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_9DSR
                            ' Zero stays 0 instead of 9, which keeps 9DSR within 0 to 8.
                            If (int_cd <> 0) Then
                                int_cd = 9 - int_cd
                            End If
                    End Select
                Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_MODULUS10W2 'ウエイト 2 - 奇数桁は2倍した値の各桁の和 c:=10-c mod 10
                    Const int_OddWeight As Integer = 2
                    Dim bln_Weight As Boolean = True
                    Dim strTempData As String = Nothing
                    Dim iTempData As Integer = 0
                    Dim strTempOddData As String = Nothing
                    ' The walk runs right to left, so the rightmost digit is always weighted
                    ' whatever the code length. A non-digit anywhere exits the Try and yields
                    ' Nothing instead of being skipped.
                    For int_i = StrVal_Code.Length - 1 To 0 Step -1
                        strTempData = StrVal_Code.Substring(int_i, 1)

                        If (IsNumeric(strTempData) = False) Then
                            Exit Try
                        End If
                        iTempData = Convert.ToInt32(strTempData)

                        ' Weighted digits are doubled, and a two-digit product is reduced to the
                        ' sum of its digits. For 1234: 4 gives 8, 3 stays 3, 2 gives 4 and 1 stays
                        ' 1, for a sum of 16. 16 mod 10 = 6, so the check digit is 10 - 6 = 4. A
                        ' weighted 7 gives 14, which becomes 1 + 4 = 5.
                        If (bln_Weight = True) Then
                            If (bln_Weight = bln_Odd) Then
                                iTempData = iTempData * int_OddWeight
                                ' PadLeft lets the same two-character split handle single-digit
                                ' products, so 8 becomes 08 and sums to 8.
                                strTempOddData = iTempData.ToString.PadLeft(2, "0"c)
                                iTempData = Convert.ToInt32(strTempOddData.Substring(0, 1)) + Convert.ToInt32(strTempOddData.Substring(1, 1))
                            End If
                        End If

                        int_c += iTempData
                        bln_Weight = Not bln_Weight

                    Next int_i
                    int_cd = int_c Mod 10
                    ' A remainder of 0 keeps the check digit at 0 instead of 10, so the result is
                    ' always one digit.
                    If (int_cd <> 0) Then
                        int_cd = 10 - int_cd
                    End If
                Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_MODULUS10W3 'c:=10-c mod 10
                    Const int_OddWeight As Integer = 3
                    Dim bln_Weight As Boolean = True
                    Dim strTempData As String = Nothing
                    Dim iTempData As Integer = 0
                    ' The alternation is the same as MODULUS10W2, but weighted digits are tripled
                    ' with no digit sum. For 1234: 4 * 3 = 12, 3, 2 * 3 = 6, 1 gives 22; the
                    ' remainder is 2, so the check digit is 8.
                    For int_i = StrVal_Code.Length - 1 To 0 Step -1
                        strTempData = StrVal_Code.Substring(int_i, 1)
                        If (IsNumeric(strTempData) = False) Then
                            Exit Try
                        End If
                        iTempData = Convert.ToInt32(strTempData)
                        If (bln_Weight = True) AndAlso (bln_Weight = bln_Odd) Then
                            iTempData = iTempData * int_OddWeight
                        End If
                        int_c += iTempData
                        bln_Weight = Not bln_Weight
                    Next int_i
                    int_cd = int_c Mod 10
                    If (int_cd <> 0) Then
                        int_cd = 10 - int_cd
                    End If
                Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_MODULUS11 'Modules11 - ウエイト 32765432 
                    Dim strTempData As String = Nothing
                    Dim iTempData As Integer = 0
                    Dim int_weight As Integer = 2
                    ' The weight starts at 2 on the rightmost digit and rises by one per digit
                    ' leftward. For 1234: 4 * 2 + 3 * 3 + 2 * 4 + 1 * 5 = 30; 30 mod 11 = 8, and
                    ' (11 - 8) mod 10 = 3.
                    For int_i = StrVal_Code.Length - 1 To 0 Step -1
                        strTempData = StrVal_Code.Substring(int_i, 1)
                        If (IsNumeric(strTempData) = False) Then
                            Exit Try
                        End If
                        iTempData = Convert.ToInt32(strTempData) * int_weight
                        int_weight += 1
                        ' Resetting at 8 keeps weights within 2 to 7, so the seventh digit from
                        ' the right is weighted 2 again.
                        If (int_weight = 8) Then
                            int_weight = 2
                        End If
                        int_c += iTempData
                    Next int_i
                    '「check 1」
                    int_cd = int_c Mod 11
                    ' 11 minus the remainder is 1 to 10; 10 (remainder 1) has no digit and becomes 0,
                    ' as remainder 0 does, so the check value stays one character.
                    If (int_cd <> 0) Then
                        int_cd = (11 - int_cd) Mod 10
                    End If
                ' STYLE_NOTHING leaves strVal Nothing, and SetCheckDegit turns that into the code
                ' with nothing appended.
                Case CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_NOTHING
                    Exit Try
            End Select
            strVal = int_cd.ToString()
        Catch ex As Exception

        End Try
        Return strVal
    End Function
    ''' <summary>
    ''' バーコードを描画する
    ''' </summary>
    ''' <param name="SngVal_X">X</param>
    ''' <param name="SngVal_Y">Y</param>
    ''' <param name="StrVal_Code">印字文字列</param>
    ''' <returns>成功可否</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String) As Boolean
        ' With neither a bitmap nor print arguments, SetGraphics on the shared object decides the
        ' drawing target.
        Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' バーコードを補足するビットマップに描画する
    ''' </summary>
    ''' <param name="SngVal_X">X</param>
    ''' <param name="SngVal_Y">Y</param>
    ''' <param name="StrVal_Code">印字文字列</param>
    ''' <param name="Ref_Bmp">補足するビットマップ クラス</param>
    ''' <returns>成功可否</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap) As Boolean
        ' The bitmap is passed on ByRef through BPrint to SetGraphics, which takes its Graphics
        ' from it.
        Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Ref_Bmp, Nothing)
    End Function

    ''' <summary>
    ''' プリントドキュメント起動時にバーコードを描画する
    ''' </summary>
    ''' <param name="SngVal_X">X</param>
    ''' <param name="SngVal_Y">Y</param>
    ''' <param name="StrVal_Code">印字文字列</param>
    ''' <param name="Ref_e">プリントドキュメントが発行するイベントのパラメータ</param>
    ''' <returns>成功可否</returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_e As Printing.PrintPageEventArgs) As Boolean
        ' This overload is for a PrintPage handler; the non-Nothing arguments also tell
        ' ChangePixel in BPrint that the coordinates are for a print page.
        Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Nothing, Ref_e)
    End Function

    ''' <summary>
    ''' バーコードの幅・高さを取得する
    ''' </summary>
    ''' <param name="StrVal_Code">ソースコード</param>
    ''' <param name="Ref_Bmp">対象ビットマップ</param>
    ''' <param name="Ref_e">対象プリントドキュメント</param>
    ''' <returns>計算された大きさ</returns>
    ''' <remarks></remarks>
    Public Function GetBarcodeRectF(ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As Printing.PrintPageEventArgs) As RectangleF
        ' Nothing for a RectangleF is an all-zero rectangle. It is returned when the code is
        ' rejected, when its length with the check digit is odd, when no Graphics is obtained, or
        ' when an exception occurs.
        Dim result As RectangleF = Nothing
        Try
            ' ChangeSourceCode returns Nothing for any non-digit, so letters or inner spaces end
            ' the measurement here.
            Dim strBitCode As String = ChangeSourceCode(StrVal_Code)
            If (String.IsNullOrEmpty(strBitCode)) Then
                Exit Try 'エラー
            End If

            Dim Int_Count As Integer = 0 'カウント変数
            Dim Str_1Char As String = Nothing
            'コード内にチェックデジットを計算し追加する
            strBitCode = SetCheckDegit(strBitCode)
            '追加された Code を使用して計算する
            'チェックデジットを含めた値 - バーのコードは必ず数字にによる偶数のため
            If (strBitCode.Length Mod 2 <> 0) Then
                ' The code plus its check digit must have an even length. For example, 123 with
                ' STYLE_7DR becomes 1234 (123 mod 7 = 4) and continues, while 1234 with any
                ' check-digit style becomes five characters and gives up. With STYLE_NOTHING the
                ' input itself must be even.
                Exit Try
            End If
            Dim gr As Graphics = Nothing
            Dim f_old As GraphicsUnit = GraphicsUnit.Pixel
            Try
                ' SetGraphics fills gr from the bitmap or print arguments; if gr stays Nothing, an
                ' empty rectangle is returned.
                Cls_BarCode.SetGraphics(gr, Ref_Bmp, Ref_e)
                If (gr Is Nothing) Then
                    Exit Try 'グラフィックス取得失敗
                End If

                ' Pixel units make MeasureString return pixels, matching the bar arithmetic; the
                ' Finally restores the caller's unit.
                f_old = gr.PageUnit
                gr.PageUnit = GraphicsUnit.Pixel '描画単位をタイル変換単位に変換(この印字操作中のみ)
                'スタートとなる座標を取得
                Dim int_print_x_befor As Integer = 0 'X座標開始点
                Dim int_end_x As Integer = 0 'X座標終了点

                '印字座標がmmで指定されているので ピクセル変換用に現在 「１mm」が現在何ピクセルかを計算
                '0.9足すのはほんの少し大きい表示(ギャップでの誤作動を防ぐため)
                'この時描画単位がグローバルでの単位に依存するため
                Dim mmNowPixelX As Single = gr.DpiX / 25.4 '1mmが現在何ピクセルかを取得
                Dim mmNowPixelY As Single = gr.DpiY / 25.4 '1mmが現在何ピクセルかを取得

                ' This records which DPI the calculation used: the Graphics DPI in DRAW_AUTO, or
                ' 25.4 times mmPixel in DRAW_SELECT (4 pixels per mm gives 101.6). In
                ' DRAW_DPI_SELECT it is the configured DPIx and DPIy. mmNowPixelY later converts
                ' Sng_Height to pixels.
                Select Case BarcodeStdInfo.Select_mmPixel
                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                        BarcodeStdInfo.UsedDPIx = gr.DpiX
                        BarcodeStdInfo.UsedDPIy = gr.DpiY
                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                        mmNowPixelY = CSng(BarcodeStdInfo.mmPixel)
                        mmNowPixelX = CSng(BarcodeStdInfo.mmPixel)
                        BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
                        BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel
                    Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                        mmNowPixelY = BarcodeStdInfo.DPIy / 25.4 '1mmが現在何ピクセルかを取得
                        mmNowPixelX = BarcodeStdInfo.DPIx / 25.4
                        BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
                        BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
                End Select
                '１mm単位で計算しないといけない 狭帯域幅をピクセル単位で細密に計算する必要あり
                'それからmmに直す
                Dim iNarrowLineWidth As Integer = GetNarrowLineWidth(gr.DpiX, strBitCode)
                ' Adding 0.9 before truncating rounds most fractions up: narrow 1 with ratio 2.2
                ' gives Fix(3.1) = 3, and narrow 5 gives Fix(11.9) = 11.
                Dim iWideLineWidth As Integer = CInt(Fix(iNarrowLineWidth * Cls_DATAINFO.Sng_NWRatio + 0.9))

                Dim int_print_y As Integer = 0 'Y座標開始点
                Dim int_print_x As Integer = 0 'X座標
                Dim int_h_print_x As Integer = int_print_x

                'Quiet Zone - Enable の時の幅を計算
                Dim int_quite_zone_width As Integer = 0
                If (Cls_DATAINFO.Bln_QuietZone = True) Then 'Quite Zoneを使用する場合
                    ' The quiet zone is ten narrow widths per side, so narrow 1 gives 10 pixels
                    ' and narrow 5 gives 50.
                    int_quite_zone_width = iNarrowLineWidth * 10
                End If

                Dim bln_dot_flg As Boolean = False
                Dim int_cyclea As Integer = strBitCode.Length
                Dim int_cycleb As Integer
                '変数初期化 - ヒストリーを 0 に リセット
                Dim int_history As Integer = 0

                ' Measuring starts at x = 0, so the first bar's left edge is simply the quiet-zone
                ' width.
                int_print_x = int_h_print_x + int_quite_zone_width
                'checkdegit有り！
                For Int_Count = 0 To int_cyclea + 1

                    ' Index 0 is the start pattern, 1 to int_cyclea are the digits in order, and
                    ' int_cyclea + 1 is the stop pattern, giving int_cyclea + 2 patterns in all.
                    Select Case Int_Count
                        Case 0
                            Str_1Char = StrCls_CODE25_START_CODE
                        Case 1 To int_cyclea
                            ' Convert.ToInt32 parses the one-character digit text, which relies on
                            ' the ASCII digits ChangeSourceCode produced; the value then indexes
                            ' the ten-entry table.
                            Str_1Char = StrCls_CODE25_BitCode(Convert.ToInt32(strBitCode.Substring(Int_Count - 1, 1)))
                        Case Else
                            Str_1Char = StrCls_CODE25_STOP_CODE
                    End Select

                    '該当する文字が存在する場合
                    If (String.IsNullOrEmpty(Str_1Char) = False) Then
                        '取得されたコードから印字スタート
                        For int_cycleb = 0 To Str_1Char.Length() - 1
                            ' A result other than 0 or 1 from GetBitPatten leaves int_history at
                            ' the previous bar's width.
                            Select Case Cls_BarCode.GetBitPatten(Str_1Char, int_cycleb)
                                Case 0
                                    int_history = iNarrowLineWidth
                                Case 1
                                    int_history = iWideLineWidth
                            End Select
                            'データ描画が始まっていない場合
                            If (bln_dot_flg = False) Then
                                'X座標を決める
                                int_print_x_befor = int_print_x
                                'データ開始
                                bln_dot_flg = True
                            End If

                            '印字後 座標設定
                            int_end_x = int_print_x + int_history
                            ' Each bar advances x by its own width, one narrow space and
                            ' Int_OneBarLineHoseiX. int_end_x keeps the right edge of the bar just
                            ' measured, so after the loop it marks the last stop bar's right edge
                            ' without a trailing space.
                            int_print_x = int_print_x + (int_history + iNarrowLineWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)
                        Next int_cycleb

                        ' Int_IntercharacterGap pixels follow every pattern, including the start
                        ' pattern; the gap after the stop pattern never reaches int_end_x.
                        int_print_x = int_print_x + Cls_DATAINFO.Int_IntercharacterGap
                    End If
                Next Int_Count

                '各数値の計算
                Dim int_all_width As Integer = int_end_x - int_print_x_befor

                '幅となる変数を計算 - quiet zone が付いてきた場合の対処
                Dim int_print_end_x As Integer = int_all_width + (int_quite_zone_width * 2)

                ' Width example: with narrow 1 and wide 3, code 12 has no check digit. If the
                ' start pattern reads wide, wide, narrow, its bars span 9 pixels, each digit spans
                ' 13 and the stop spans 9, so 9 + 1 + 13 + 1 + 13 + 1 + 9 = 47 and the rectangle
                ' is 47 + 20 = 67 wide. Height: 5 mm at 96 DPI is 18.9, plus 0.9 gives 19 pixels.
                Dim int_all_height As Integer = CInt(Fix(Cls_DATAINFO.Sng_Height * mmNowPixelY + 0.9))
                '実質の高さを計算
                If (Cls_DATAINFO.Bln_HeightReCalculation = True) Then
                    ' With recalculation on, the bars are at least 15 percent of the bar width
                    ' tall. 47 pixels needs Fix(7.05 + 0.9) = 7, so 19 stays; a 400-pixel barcode
                    ' would raise the height to Fix(60.9) = 60.
                    Dim int_min_height As Integer = CInt(Fix(int_all_width * 0.15 + 0.9))
                    If (int_all_height < int_min_height) Then
                        int_all_height = int_min_height
                    End If
                End If

                ' Text height is added only when printing is on and a font is set. The text width
                ' never widens the rectangle, and the text includes the check digit because
                ' strBitCode does.
                If (Cls_DATAINFO.Bln_SourceCodePrint = True) AndAlso (Cls_DATAINFO.Cls_Font IsNot Nothing) Then
                    'ソースコードを計算に入れる必要がある
                    Dim strTwoDimension_SourceCode_Str As String = strBitCode
                    ' This default measures a single 0 in the configured font, and it stays in
                    ' effect for BarcodeWidth, which draws each digit in that font.
                    Dim sc_size As SizeF = gr.MeasureString("0", Cls_DATAINFO.Cls_Font)
                    '幅による計算に合わせて"0"のフォントのサイズが評価された場合はfont_code25_zero_or_number_size_measureの値が優先的に計算される
                    Dim font_code25_zero_or_number_size_measure As Font = Nothing
                    Try
                        Select Case Cls_DATAINFO.Int_SourceCodePrint_WidthStyle
                            Case CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.Normal
                                'サイズ計算自体は完成品のためそのまま
                                sc_size = gr.MeasureString(strTwoDimension_SourceCode_Str, Cls_DATAINFO.Cls_Font)
                            Case CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth, CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto
                                '1つのコードでどれだけの大きさが必要か
                                Dim code_1Px As Integer = int_all_width / strTwoDimension_SourceCode_Str.Length
                                If (Cls_DATAINFO.Int_SourceCodePrint_WidthStyle = CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto) Then
                                    '使用可能最大フォント
                                    Dim fnsize As Single = Cls_BarCode.GetFontSizeStdWidth(gr, Cls_DATAINFO.Cls_Font.Name, code_1Px, False, 15.0F, 7.7F, Nothing)
                                    font_code25_zero_or_number_size_measure = New Font(Cls_DATAINFO.Cls_Font.Name, fnsize)
                                    sc_size = gr.MeasureString("0", font_code25_zero_or_number_size_measure)
                                End If
                        End Select
                    Catch ex As Exception
                    Finally
                        ' Measuring errors are swallowed, leaving sc_size at whatever was measured
                        ' last.
                        If (font_code25_zero_or_number_size_measure IsNot Nothing) Then
                            'スコープ外となったのでインスタンス開放
                            font_code25_zero_or_number_size_measure.Dispose()
                            font_code25_zero_or_number_size_measure = Nothing
                        End If
                    End Try


                    Select Case BarcodeStdInfo.Select_mmPixel
                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            ' The text is drawn at the Graphics DPI, so its measured height is
                            ' used as is, the same as in BPrint.
                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

                    End Select

                    ' The text height plus Int_SourceCodePrint_HoseiY is added whether the text
                    ' goes above or below the bars; the Single sum is rounded back to Integer on
                    ' assignment.
                    int_all_height = int_all_height + (sc_size.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY)

                End If

#Region " 新バーコード対応中 "

                ' The origin is always 0,0; only the width, which counts both quiet zones, and the
                ' height carry information.
                result = New RectangleF(0, 0, int_print_end_x, int_all_height)
#End Region

            Catch ex As Exception
            Finally
                ' This restores the caller's unit even when measuring failed; this method never
                ' touches the transform, so only the unit needs restoring.
                If (gr IsNot Nothing) Then
                    gr.PageUnit = f_old
                End If
            End Try
        Catch ex As Exception
        End Try
        Return result
    End Function
#End Region
#Region " エンコードメソッド定義 "
    ''' <summary>
    ''' バーコードを描画する
    ''' </summary>
    ''' <param name="SngVal_X">X</param>
    ''' <param name="SngVal_Y">Y</param>
    ''' <param name="StrVal_Code">ソースコード</param>
    ''' <param name="Ref_Bmp">描画先画像 - この画像に描画を行う</param>
    ''' <param name="Ref_e">PrintDocument クラスの PrintPage イベントからのパラメータ</param>
    ''' <returns>成功可否</returns>
    ''' <remarks></remarks>
    Private Function BPrint(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As Printing.PrintPageEventArgs) As Boolean
        ' bln_ret stays False unless the drawing block runs to its end; every early exit and every
        ' exception leave it False.
        Dim bln_ret As Boolean = False
        Try
            ' The normalization, check digit and even-length rules match GetBarcodeRectF, so a
            ' code that measures as an empty rectangle also fails to print.
            Dim strBitCode As String = ChangeSourceCode(StrVal_Code)
            If (String.IsNullOrEmpty(strBitCode)) Then
                Exit Try 'エラー 
            End If
            Dim Int_Count As Integer = 0 'カウント変数
            Dim Str_1Char As String = Nothing
            'コード内にチェックデジットを計算し追加する
            strBitCode = SetCheckDegit(strBitCode)
            '追加された Code を使用して計算する
            'チェックデジットを含めた値 - バーのコードは必ず数字にによる偶数のため
            If (strBitCode.Length Mod 2 <> 0) Then
                Exit Try
            End If
            Dim gr As Graphics = Nothing
            Try
                ' If SetGraphics leaves gr Nothing, nothing is drawn and the method returns False.
                Cls_BarCode.SetGraphics(gr, Ref_Bmp, Ref_e)
                If (gr Is Nothing) Then
                    Exit Try 'グラフィックス取得失敗
                End If
                ' The caller's PageUnit and transform are restored in the Finally, since the
                ' Graphics may belong to a page or bitmap the caller keeps using.
                Dim f_old As GraphicsUnit = gr.PageUnit
                ' Graphics.Transform returns a copy of the matrix, so this copy is assigned back
                ' in the Finally and then disposed.
                Dim mx_old As Drawing2D.Matrix = gr.Transform
                Try
                    gr.PageUnit = GraphicsUnit.Pixel '描画単位をタイル変換単位に変換(この印字操作中のみ)
                    'スタートとなる座標を取得
                    Dim int_print_x_befor As Integer = 0 'X座標開始点
                    Dim int_end_x As Integer = 0 'X座標終了点

                    '印字座標がmmで指定されているので ピクセル変換用に現在 「１mm」が現在何ピクセルかを計算
                    '0.9足すのはほんの少し大きい表示(ギャップでの誤作動を防ぐため)
                    'この時描画単位がグローバルでの単位に依存するため
                    Dim mmNowPixelX As Single = gr.DpiX / 25.4 '1mmが現在何ピクセルかを取得
                    Dim mmNowPixelY As Single = gr.DpiY / 25.4 '1mmが現在何ピクセルかを取得
                    ' This DPI bookkeeping matches GetBarcodeRectF. Bar widths come from
                    ' GetNarrowLineWidth, which reads the DPI mode itself; here only mmNowPixelY
                    ' is used, for the bar height.
                    Select Case BarcodeStdInfo.Select_mmPixel
                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            BarcodeStdInfo.UsedDPIx = gr.DpiX
                            BarcodeStdInfo.UsedDPIy = gr.DpiY
                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            mmNowPixelY = CSng(BarcodeStdInfo.mmPixel)
                            mmNowPixelX = CSng(BarcodeStdInfo.mmPixel)
                            BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
                            BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel
                        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
                            BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
                            mmNowPixelY = BarcodeStdInfo.DPIy / 25.4 '1mmが現在何ピクセルかを取得
                    End Select

                    '１mm単位で計算しないといけない 狭帯域幅をピクセル単位で細密に計算する必要あり
                    'それからmmに直す
                    Dim iNarrowLineWidth As Integer = GetNarrowLineWidth(gr.DpiX, strBitCode)
                    Dim iWideLineWidth As Integer = CInt(Fix(iNarrowLineWidth * Cls_DATAINFO.Sng_NWRatio + 0.9))

                    '印字座標がmmで指定されているので ピクセル変換用に現在 「１mm」が現在何ピクセルかを計算
                    Dim int_print_y As Integer = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, gr.DpiY, (Not Ref_e Is Nothing), SngVal_Y)
                    Dim int_print_x As Integer = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, gr.DpiX, (Not Ref_e Is Nothing), SngVal_X)
                    '他変数にコピー
                    Dim int_h_print_x As Integer = int_print_x
                    '印字部画像座標
                    Dim int_no_x As Integer = int_print_x
                    ' These remember the origin for the quiet-zone outline; int_no_y is updated
                    ' later if text above the bars pushes them down.
                    Dim int_no_y As Integer = int_print_y

                    'Quiet Zone - Enable の時の幅を計算
                    Dim int_quite_zone_width As Integer = 0
                    If (Cls_DATAINFO.Bln_QuietZone = True) Then 'Quite Zoneを使用する場合
                        int_quite_zone_width = iNarrowLineWidth * 10
                    End If

                    Dim bln_dot_flg As Boolean = False
                    Dim int_cyclea As Integer = strBitCode.Length
                    Dim int_cycleb As Integer
                    '変数初期化 - ヒストリーを 0 に リセット
                    Dim int_history As Integer = 0

                    ' This first pass only measures, because the full bar width is needed before
                    ' drawing, both to center the text and to apply the minimum height.
                    int_print_x = int_h_print_x + int_quite_zone_width
                    'checkdegit有り！
                    For Int_Count = 0 To int_cyclea + 1

                        Select Case Int_Count
                            Case 0
                                Str_1Char = StrCls_CODE25_START_CODE
                            Case 1 To int_cyclea
                                Str_1Char = StrCls_CODE25_BitCode(Convert.ToInt32(strBitCode.Substring(Int_Count - 1, 1)))
                            Case Else
                                Str_1Char = StrCls_CODE25_STOP_CODE
                        End Select

                        '該当する文字が存在する場合
                        If (String.IsNullOrEmpty(Str_1Char) = False) Then
                            '取得されたコードから印字スタート
                            For int_cycleb = 0 To Str_1Char.Length() - 1
                                Select Case Cls_BarCode.GetBitPatten(Str_1Char, int_cycleb)
                                    Case 0
                                        int_history = iNarrowLineWidth
                                    Case 1
                                        int_history = iWideLineWidth
                                End Select
                                'データ描画が始まっていない場合
                                If (bln_dot_flg = False) Then
                                    'X座標を決める
                                    int_print_x_befor = int_print_x
                                    'データ開始
                                    bln_dot_flg = True
                                End If

                                '印字後 座標設定
                                int_end_x = int_print_x + int_history
                                ' The x steps here must stay identical to the drawing pass below,
                                ' or the centering and the outline will not line up with the bars.
                                int_print_x = int_print_x + (int_history + iNarrowLineWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)
                            Next int_cycleb

                            int_print_x = int_print_x + Cls_DATAINFO.Int_IntercharacterGap
                        End If
                    Next Int_Count

                    '各数値の計算
                    Dim int_all_width As Integer = int_end_x - int_print_x_befor

                    '幅となる変数を計算 - quiet zone が付いてきた場合の対処
                    Dim int_print_end_x As Integer = int_all_width + (int_quite_zone_width * 2)

                    ' 標準1Dタイプバーコードとして出力する
                    Dim int_all_height As Integer = CInt(Fix(Cls_DATAINFO.Sng_Height * mmNowPixelY + 0.9))
                    '実質の高さを計算
                    If (Cls_DATAINFO.Bln_HeightReCalculation = True) Then
                        ' This is the same 15 percent minimum as in GetBarcodeRectF, so the
                        ' measured and drawn heights agree.
                        Dim int_min_height As Integer = CInt(Fix(int_all_width * 0.15 + 0.9))
                        If (int_all_height < int_min_height) Then
                            int_all_height = int_min_height
                        End If
                    End If

                    'ブラシ
                    Using Brush As New SolidBrush(Color.Black)
                        ' Text is drawn before the bars. For Barcode_Top the bars are then pushed
                        ' down by the text height; for Barcode_Under the text sits below the bar
                        ' height computed above.
                        If (Cls_DATAINFO.Bln_SourceCodePrint = True) AndAlso (Cls_DATAINFO.Cls_Font IsNot Nothing) Then
                            'ソースコードを計算に入れる必要がある
                            Dim strTwoDimension_SourceCode_Str As String = strBitCode
                            Dim sc_size As SizeF = gr.MeasureString("0", Cls_DATAINFO.Cls_Font)
                            ' For Barcode_Under the text moves to the bar bottom plus HoseiY, so a
                            ' top of 100 with 19-pixel bars and HoseiY 1 puts the text at 120.
                            Dim int_sc_print_y As Integer = int_print_y
                            Select Case Cls_DATAINFO.Int_PrintNoStyle
                                Case CYRIBEX_CODE25_PRINT_SOURCECODE_STYLE.Barcode_Under
                                    int_sc_print_y += int_all_height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY
                            End Select
                            '幅による計算に合わせて"0"のフォントのサイズが評価された場合はfont_code25_zero_or_number_size_measureの値が優先的に計算される
                            Dim font_code25_zero_or_number_size_measure As Font = Nothing
                            Try
                                Select Case Cls_DATAINFO.Int_SourceCodePrint_WidthStyle
                                    Case CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.Normal 'サイズ計算自体は完成品のためそのまま
                                        ' Normal style draws the whole string once, centered under
                                        ' the bars when it is narrower; a wider string starts at
                                        ' the first bar and overhangs to the right.
                                        sc_size = gr.MeasureString(strTwoDimension_SourceCode_Str, Cls_DATAINFO.Cls_Font)
                                        'センタリング 2011/09/05
                                        If (sc_size.Width > int_all_width) Then
                                            int_print_x = int_h_print_x + int_quite_zone_width
                                        Else
                                            ' For example, bars 47 pixels wide and text 30.4
                                            ' pixels wide leave 16.6, which \ rounds to 17 before
                                            ' dividing, so the text starts 8 pixels right of the
                                            ' first bar.
                                            int_print_x = int_h_print_x + int_quite_zone_width + (int_all_width - sc_size.Width) \ 2
                                        End If

                                        ' The position is applied as a translation and the string
                                        ' is drawn at 0,0; the translation is cleared again before
                                        ' the bars are drawn.
                                        gr.ResetTransform()
                                        gr.TranslateTransform(int_print_x, int_sc_print_y)
                                        gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                                        Using sf As StringFormat = New StringFormat()
                                            sf.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap
                                            Using br_black As Drawing.SolidBrush = New SolidBrush(System.Drawing.Color.Black)
                                                gr.DrawString(strTwoDimension_SourceCode_Str, Cls_DATAINFO.Cls_Font, br_black, 0, 0, sf)
                                            End Using
                                        End Using
                                    Case CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth, CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto
                                        '1つのコードでどれだけの大きさが必要か
                                        Dim code_1Px As Integer = int_all_width / strTwoDimension_SourceCode_Str.Length
                                        Dim strTwoDimension_1str As String
                                        Dim fnsize As Single
                                        If (Cls_DATAINFO.Int_SourceCodePrint_WidthStyle = CYRIBEX_CODE25_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto) Then
                                            '使用可能最大フォント
                                            fnsize = Cls_BarCode.GetFontSizeStdWidth(gr, Cls_DATAINFO.Cls_Font.Name, code_1Px, False, 15.0F, 7.7F, Nothing)
                                            font_code25_zero_or_number_size_measure = New Font(Cls_DATAINFO.Cls_Font.Name, fnsize)
                                            sc_size = gr.MeasureString("0", font_code25_zero_or_number_size_measure)
                                        Else
                                            ' Cloning the configured font lets the Finally dispose
                                            ' the working font in both branches without touching
                                            ' DATAINFO's font.
                                            font_code25_zero_or_number_size_measure = Cls_DATAINFO.Cls_Font.Clone()
                                        End If

                                        'バーコードの幅に特定表示させて行く
                                        strTwoDimension_1str = Nothing
                                        ' Int_Count is reused here; the bar loop below starts it
                                        ' again from 0.
                                        For Int_Count = 0 To strTwoDimension_SourceCode_Str.Length - 1
                                            strTwoDimension_1str = strTwoDimension_SourceCode_Str.Substring(Int_Count, 1)

                                            gr.ResetTransform()
                                            'センタリング 2011/09/05
                                            Dim sc_str_size As SizeF = gr.MeasureString(strTwoDimension_1str, font_code25_zero_or_number_size_measure)
                                            ' Each character is centered in its slot and clamped
                                            ' to the slot's left edge when wider. A 24-pixel slot
                                            ' with a 9.6-pixel glyph leaves 14.4, which rounds to
                                            ' 14, and 14 \ 2 = 7.
                                            Dim centering_x As Integer = (code_1Px - sc_str_size.Width) \ 2
                                            If (centering_x < 0) Then
                                                centering_x = 0
                                            End If

                                            ' Slot k starts k * code_1Px pixels after the left
                                            ' quiet zone, so the second digit of a code with
                                            ' 24-pixel slots starts 24 pixels in, plus its
                                            ' centering offset.
                                            int_print_x = int_h_print_x + int_quite_zone_width + centering_x + (code_1Px * Int_Count)
                                            gr.TranslateTransform(int_print_x, int_sc_print_y)
                                            gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                                            Using sf As StringFormat = New StringFormat()
                                                sf.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap
                                                Using br_black As Drawing.SolidBrush = New SolidBrush(System.Drawing.Color.Black)
                                                    gr.DrawString(strTwoDimension_1str, font_code25_zero_or_number_size_measure, br_black, 0, 0, sf)
                                                End Using
                                            End Using


                                        Next
                                End Select
                            Catch ex As Exception
                            Finally
                                ' Text errors are swallowed so the bars are still drawn, and the
                                ' working font is disposed either way.
                                If (font_code25_zero_or_number_size_measure IsNot Nothing) Then
                                    'スコープ外となったのでインスタンス開放
                                    font_code25_zero_or_number_size_measure.Dispose()
                                    font_code25_zero_or_number_size_measure = Nothing

                                End If
                            End Try
                            Select Case Cls_DATAINFO.Int_PrintNoStyle
                                Case CYRIBEX_CODE25_PRINT_SOURCECODE_STYLE.Barcode_Top
                                    ' The bars start below the text by the last measured text
                                    ' height plus HoseiY; the Single sum is rounded into the
                                    ' Integer y.
                                    int_print_y += sc_size.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY
                                Case CYRIBEX_CODE25_PRINT_SOURCECODE_STYLE.Barcode_Under
                                    '何もしなくてよい
                            End Select
                        End If


                        ' The outline's top follows the bars, so with text on top the outline
                        ' encloses the bars and quiet zones but not the text.
                        int_no_y = int_print_y

                        ' Clearing the text translation makes the bar coordinates plain page
                        ' pixels.
                        gr.ResetTransform()
                        int_print_x = int_h_print_x + int_quite_zone_width

                        ' This second pass repeats the measuring walk but fills each bar, starting
                        ' again after the left quiet zone.
                        For Int_Count = 0 To int_cyclea + 1


                            Select Case Int_Count
                                Case 0
                                    Str_1Char = StrCls_CODE25_START_CODE
                                Case 1 To int_cyclea
                                    Str_1Char = StrCls_CODE25_BitCode(Convert.ToInt32(strBitCode.Substring(Int_Count - 1, 1)))
                                Case Else
                                    Str_1Char = StrCls_CODE25_STOP_CODE
                            End Select

                            'スタートコード→データコード→ストップコード
                            'スタートコード - 110(固定)
                            'データコード
                            'ストップコード - 101(固定)

                            '取得されたコードから印字スタート
                            For int_cycleb = 0 To Str_1Char.Length() - 1
                                Select Case Cls_BarCode.GetBitPatten(Str_1Char, int_cycleb)
                                    Case 0
                                        int_history = iNarrowLineWidth
                                    Case 1
                                        int_history = iWideLineWidth
                                End Select

                                ' Each bar is a black rectangle of its narrow or wide width and
                                ' the full bar height; spaces are only the x advance and are left
                                ' unpainted.
                                gr.FillRectangle(Brush, int_print_x, int_print_y, int_history, int_all_height)
                                '印字後 座標設定
                                int_print_x = int_print_x + (int_history + iNarrowLineWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)

                            Next int_cycleb

                            int_print_x = int_print_x + Cls_DATAINFO.Int_IntercharacterGap


                        Next Int_Count
                    End Using
                    ' The optional outline is a 1-pixel rectangle in QuiteZoneColor from the
                    ' caller's origin, as wide as both quiet zones plus the bars and as tall as
                    ' the bars.
                    If (Cls_DATAINFO.Bln_QuietZonePrint = True) Then
                        Using Pen_QuiteZone As Pen = New Pen(Cls_DATAINFO.QuiteZoneColor, 1)
                            Pen_QuiteZone.DashStyle = Drawing2D.DashStyle.Solid
                            gr.ResetTransform()

                            gr.DrawRectangle(Pen_QuiteZone, int_no_x, int_no_y, int_print_end_x, int_all_height)
                        End Using

                    End If

                    'ピクチャーボックス内に描画するようにする
                    '仮想ビットマップの場合は更新する
                    Cls_BarCode.RefreshPicBox()
                Catch ex As Exception
                    ' An exception while drawing returns False, but the Finally below still
                    ' restores the unit and the transform first.
                    Return False
                Finally
                    ' This runs on success and failure alike; mx_old is the copy taken before
                    ' drawing and is disposed once reassigned.
                    gr.PageUnit = f_old
                    gr.Transform = mx_old
                    mx_old.Dispose()
                End Try

                ' Reached only when the drawing block finished without an exception.
                ' True means the barcode was drawn.
                bln_ret = True
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Return bln_ret
    End Function
#End Region

#Region " バーコード取得 "


#Region " Code25 共通バーコード " '実写バーコードコードと違い有り！

    ''' <summary>
    ''' 狭帯域幅をピクセル単位で取得する
    ''' </summary>
    ''' <param name="IntVal_DpiX">印刷する解像度</param>
    ''' <param name="StrVal_Code">ソースコード</param>
    ''' <returns>狭帯域幅(pixel)</returns>
    ''' <remarks></remarks>
    Private Function GetNarrowLineWidth(ByVal IntVal_DpiX As Integer, ByVal StrVal_Code As String) As Integer
        ' The result is 0 when the width mode is neither NARROW_WIDTH nor ALL_WIDTH, or on an
        ' exception such as a non-digit in ALL_WIDTH mode. A 0 narrow width makes every bar zero
        ' wide, and the wide width Fix(0.9) = 0.
        Dim int_ret As Integer = 0
        Try
            '狭帯域幅 - GraphicsUnit.Pixelの　時の 狭帯域幅 (pixelの時は 1mmを何pixelの時はpixelに変換する)

            '現在 1mm = 何pixelかを計算する こちらでは適が出ず自分が必要としているスケールより適した
            Dim mmNowPixelX As Single = IntVal_DpiX / 25.4 '1mmが現在何ピクセルかを取得
            ' DRAW_SELECT takes mmPixel directly as pixels per millimetre, DRAW_DPI_SELECT uses
            ' the configured DPIx, and DRAW_AUTO keeps the DPI passed in.
            Select Case BarcodeStdInfo.Select_mmPixel
                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                    mmNowPixelX = BarcodeStdInfo.mmPixel
                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                    mmNowPixelX = BarcodeStdInfo.DPIx / 25.4 '1mmが現在何ピクセルかを取得
                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO

            End Select


            Select Case Cls_DATAINFO.Int_Standard_Width
                Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
                    ' For example, 0.2 mm at 600 DPI is 0.2 * 23.62 = 4.72, plus 0.9 = 5.62, so 5
                    ' pixels; at 96 DPI the result is 0.76 + 0.9, giving 1.
                    int_ret = CInt(Fix(Cls_DATAINFO.Sng_NarrowLineWidth * mmNowPixelX + 0.9))
                Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH
                    'Pixel以外は表示できない
                    Dim iAll_width As Integer = CInt(Fix(Cls_DATAINFO.Sng_AllWidth * mmNowPixelX))
                    'code に対してここで指定される全幅をこの数字に結び付け iNarrowLineWidth を算出して未指定（自動） Type1Dタイプの場合（サイズ指定が無い場合の時）だけ有効

                    '計算用変数 数字 1000 を 1 と置き換え

                    Dim StdWidth As Integer = 1000
                    ' Units are thousandths of a narrow width, so a fractional ratio stays
                    ' integral; 2.2 becomes 2200, rounded on assignment.
                    Dim WideWidth As Integer = Cls_DATAINFO.Sng_NWRatio * StdWidth
                    Dim int_now_width As Integer = 0
                    Dim int_cycle As Integer = 0
                    Dim int_now_all_width As Integer = 0
                    ' StrVal_Code already includes the check digit, since both callers pass the
                    ' coded string.
                    Dim int_ch_rate_max As Integer = StrVal_Code.Length
                    Dim int_count As Integer = 0

                    Dim StrPrint_1Char As String = Nothing

                    Dim int_quite_zone_max As Integer = 0
                    ' Each quiet zone counts as ten narrow units, matching the ten narrow widths
                    ' drawn per side.
                    If (Cls_DATAINFO.Bln_QuietZone = True) Then 'Quite Zoneを使用する場合
                        int_quite_zone_max = StdWidth * 10
                    End If

                    '算出 幅が何単位かを己のカウント
                    For int_count = 0 To int_ch_rate_max + 1
                        ' Digits come first, then start, then stop; only the sum is used, so the
                        ' order does not matter.
                        Select Case int_count
                            Case 0 To int_ch_rate_max - 1
                                StrPrint_1Char = StrCls_CODE25_BitCode(Convert.ToInt32(StrVal_Code.Substring(int_count, 1)))

                            Case (int_ch_rate_max)
                                StrPrint_1Char = StrCls_CODE25_START_CODE
                            Case (int_ch_rate_max + 1)
                                StrPrint_1Char = StrCls_CODE25_STOP_CODE

                        End Select
                        ' Every bar adds 1000 or 2200 plus a 1000 space, including after the last
                        ' stop bar, so a digit pattern counts 3 * 1000 + 2 * 2200 + 5 * 1000 =
                        ' 12400. Pixel adjustments are totalled separately in int_now_all_width.
                        For int_cycle = 0 To StrPrint_1Char.Length - 1
                            Select Case Cls_BarCode.GetBitPatten(StrPrint_1Char, int_cycle)
                                Case 0
                                    int_now_width += StdWidth
                                Case 1
                                    int_now_width += WideWidth
                            End Select
                            'バー間のスペース(狭幅)
                            int_now_width += StdWidth
                            int_now_all_width += Cls_DATAINFO.Int_OneBarLineHoseiX
                        Next int_cycle
                        int_now_all_width += Cls_DATAINFO.Int_IntercharacterGap
                    Next int_count

                    '算出おわり
                    '有効幅で割る
                    iAll_width -= int_now_all_width

                    ' Adjustment pixels are subtracted first, and the rest is divided by the unit
                    ' count. 100 mm at 96 DPI is 377 pixels; code 12 counts 2 * 12400 + 8400 +
                    ' 8400 + 20000 = 61600, or 61.6 units, and 377 / 61.6 = 6.1, which truncates
                    ' to 6.
                    int_ret = CInt(Fix(iAll_width / ((int_now_width + (int_quite_zone_max * 2)) / StdWidth)))

            End Select
        Catch ex As Exception
        End Try
        Return int_ret
    End Function

#Region " パブリックチェックデジット取得 "


    ''' <summary>
    ''' The result is the code with its check digit appended, or the code unchanged when
    ''' GetCheckDegit gives Nothing. It is Nothing for empty input or an exception, such as DATAINFO
    ''' being Nothing.
    ''' </summary>
    Private Function SetCheckDegit(ByVal StrVal_Code As String) As String
        Try
            'エラー || ソースコードに何も無い
            If (String.IsNullOrEmpty(StrVal_Code)) Then
                Exit Try
            End If
            '有効なバーコードに計算ずみのチェックデジットを含める
            Return StrVal_Code & GetCheckDegit(StrVal_Code, Cls_DATAINFO.Int_CheckDegit)
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

#End Region


#End Region
#Region " ソースコード正規化 数字のみ "
    ''' <summary>
    ''' ソースコードの中にある 全角数字など、半角に変換する
    ''' </summary>
    ''' <param name="StrVal_Code">ソースコード</param>
    ''' <returns>数字以外が含まれる場合は Nothing</returns>
    ''' <remarks></remarks>
    Private Function ChangeSourceCode(ByVal StrVal_Code As String) As String
        ' Nothing or empty input is returned as it is, and both callers treat it as an error.
        Dim str_change_code As String = StrVal_Code
        Try
            If (String.IsNullOrEmpty(str_change_code)) Then
                Exit Try
            End If
            '半角に変換されたソースコードを再度作成する
            str_change_code = StrConv(str_change_code, VbStrConv.Narrow, 0)
            '前後スペース削除
            str_change_code = str_change_code.Trim
            '数字の確認作業 for
            Dim int_char As Integer
            ' Outer spaces were trimmed, but any inner space or other non-digit rejects the whole
            ' code with Nothing instead of being dropped.
            For int_char = 0 To (str_change_code.Length - 1)
                If (IsNumeric(str_change_code.Substring(int_char, 1)) = False) Then
                    str_change_code = Nothing
                    Exit For
                End If
            Next int_char

        Catch ex As Exception
        End Try
        Return str_change_code
    End Function

#End Region
#End Region
End Class
