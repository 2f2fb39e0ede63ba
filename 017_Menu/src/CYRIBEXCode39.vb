' Draws Code 39 barcodes, with optional check character and human-readable text, onto a bitmap, a
' print page or a PictureBox surface provided through a shared CYRIBEXBarcode helper. Every output
' path first runs the text through ChangeSourceCode, which narrows, trims and rejects characters
' outside the 43-symbol table, then optionally appends a modulo-43 check character.
' GetBarcodeRectF and BPrint repeat the same layout arithmetic: narrow and wide element widths
' from GetNarrowLineWidth, quiet zones of ten narrow widths, and per-element and per-character
' pixel adjustments. Settings live in the shared CYRIBEX_CODE39_INFO object, and both measuring
' and drawing write the resolution actually used back into the helper's UsedDPIx/UsedDPIy. The
' constructor must have filled the lookup tables before any of this runs.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Owns one CYRIBEXBarcode helper that supplies the Graphics, pixel conversion, bit lookup and
''' PictureBox refresh; every public member goes through it, so it must be non-null until Dispose.
''' </summary>
Public Class CYRIBEXCode39
  Implements IDisposable

#Region "変数定義/プロパティ/コンストラクタ"
  '変数定義
  Private Cls_BarCode As CYRIBEXBarcode = Nothing
  ''' <summary>
  ''' Settings object shared by reference with callers through DATAINFO, so changes a caller makes
  ''' to it take effect on the next measure or draw.
  ''' </summary>
  Private Cls_DATAINFO As CYRIBEX_CODE39_INFO = New CYRIBEX_CODE39_INFO
  ''' <summary>
  ''' Only BPrint reads this, to convert the X/Y start coordinates into pixels; sizes always come
  ''' from the millimetre settings.
  ''' </summary>
  Private IntCls_Graphics_Unit As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT = CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter

  ''' <summary>
  ''' The start and stop fields hold the same pattern, so where each is placed in the layout loops
  ''' does not change any width.
  ''' </summary>
  Private StrCls_CODE39_START_CODE As String = "010010100"
  Private StrCls_CODE39_STOP_CODE As String = "010010100"
  ''' <summary>
  ''' Indexed by the value GetIndexNo returns; each entry is nine characters, one per element, read
  ''' through GetBitPatten.
  ''' </summary>
  Private StrCls_CODE39_BitCode() As String = Nothing
  ''' <summary>
  ''' Same index order as the bit table and GetIndexNo, so entry i is both the character whose
  ''' pattern is StrCls_CODE39_BitCode(i) and the check character for remainder i; ChangeSourceCode
  ''' also uses it as the allowed alphabet.
  ''' </summary>
  Private StrCls_CODE39_CheckDegit() As String = Nothing

  '元の文字列の表示位置
  Public Enum CYRIBEX_CODE39_PRINT_SOURCECODE_STYLE
    ''' <summary>
    ''' Text is drawn above the bars, and the bars are pushed down by the text height plus
    ''' Int_SourceCodePrint_HoseiY.
    ''' </summary>
    Barcode_Top
    ''' <summary>
    ''' Bars start at the given Y, and the text goes below them at bar height plus
    ''' Int_SourceCodePrint_HoseiY.
    ''' </summary>
    Barcode_Under
  End Enum

  ''' <summary>
  ''' バーコード情報
  ''' </summary>
  <XmlRoot("CODE39_INFO")>
  Public Class CYRIBEX_CODE39_INFO
    Implements ICloneable

    '高さ(UnitMillimeter)
    <XmlElement("SH")>
    Public Sng_Height As Single = 11.0!
    '規格幅
    <XmlElement("ISW")>
    Public Int_Standard_Width As CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH = CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
    '全体幅(UnitMillimeter)
    <XmlElement("SAW")>
    Public Sng_AllWidth As Single = 100.0!
    '太細の幅の比率
    <XmlElement("SNWR")>
    Public Sng_NWRatio As Single = 2.2!
    '細幅線幅(UnitMillimeter)
    <XmlElement("SNLW")>
    Public Sng_NarrowLineWidth As Single = 0.2!
    '文字間隔微調整(バーコード横幅)(pixel)
    <XmlElement("IIG")>
    Public Int_IntercharacterGap As Integer = 1
    '左右にクワイエットゾーンをつけるか
    <XmlElement("BQZ")>
    Public Bln_QuietZone As Boolean = True
    'クワイエットゾーン線を描画するか
    <XmlElement("BQZP")>
    Public Bln_QuietZonePrint As Boolean = False
    'クワイエットゾーン線の色
    <XmlIgnore()>
    Public QuiteZoneColor As Color = Color.Blue
    ''' <summary>
    ''' QuiteZoneColor is excluded from XML, and this helper-typed field is what is written under
    ''' FCQZC; nothing in this class copies between the two, so drawing uses QuiteZoneColor only.
    ''' </summary>
    <XmlElement("FCQZC")>
    Public FileColor_QuiteZoneColor As CYRIBEXBarcode.CYRIBEX_BarcodeFileColor
    '元の文字列を表示するか
    <XmlElement("BSCP")>
    Public Bln_SourceCodePrint As Boolean = True
    '元の文字列表示位置とバーコード位置
    <XmlElement("IPNS")>
    Public Int_PrintNoStyle As CYRIBEX_CODE39_PRINT_SOURCECODE_STYLE = CYRIBEX_CODE39_PRINT_SOURCECODE_STYLE.Barcode_Under
    '修正値(pixel)
    <XmlElement("ISCPHY")>
    Public Int_SourceCodePrint_HoseiY As Integer = 1
    'バーコード下の文字列
    <XmlIgnore()>
    Public Cls_Font As Font = New Font(SystemFonts.DefaultFont.Name, 8.25!)
    ''' <summary>
    ''' Cls_Font is excluded from XML, and this field is what gets serialized under CFF; drawing and
    ''' measuring here read only Cls_Font.
    ''' </summary>
    <XmlElement("CFF")>
    Public Cls_FFont As CYRIBEXBarcode.CYRIBEX_BCodeFontInfo
    'バーコード下の文字列を幅にあわせる。
    <XmlElement("BFSA")>
    Public Bln_FontSize_Auto As Boolean = False

    'チェックデジットを付与する。
    <XmlElement("BCD")>
    Public Bln_CheckDegit As Boolean = False

    'BarLine調整(Pixel)
    <XmlElement("IOBLHX")>
    Public Int_OneBarLineHoseiX As Integer = 0

#Region " ICloneable メンバ "

    ''' <summary>
    ''' MemberwiseClone is shallow, so a clone shares the same Font instance in Cls_Font; disposing
    ''' that font through one copy affects the other.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
      Return MemberwiseClone()
    End Function
#End Region

  End Class

  ''' <summary>
  ''' 処理開始
  ''' </summary>
  Public Sub New()
    ' Any exception here is swallowed, which would leave the tables or the helper unset and make
    ' later calls fail inside their own Try blocks.
    Try
      'コード定義
      '0～42まで(ＦＮＣ２～FNC4はサポートしない)
      ReDim StrCls_CODE39_BitCode(42)
      ' Indexes 0 to 42 follow the order 0-9, A-Z, then - . space $ / + %, matching GetIndexNo and
      ' the check-character table.
      StrCls_CODE39_BitCode(0) = "000110100"
      StrCls_CODE39_BitCode(1) = "100100001"
      StrCls_CODE39_BitCode(2) = "001100001"
      StrCls_CODE39_BitCode(3) = "101100000"
      StrCls_CODE39_BitCode(4) = "000110001"
      StrCls_CODE39_BitCode(5) = "100110000"
      StrCls_CODE39_BitCode(6) = "001110000"
      StrCls_CODE39_BitCode(7) = "000100101"
      StrCls_CODE39_BitCode(8) = "100100100"
      StrCls_CODE39_BitCode(9) = "001100100"
      StrCls_CODE39_BitCode(10) = "100001001"
      StrCls_CODE39_BitCode(11) = "001001001"
      StrCls_CODE39_BitCode(12) = "101001000"
      StrCls_CODE39_BitCode(13) = "000011001"
      StrCls_CODE39_BitCode(14) = "100011000"
      StrCls_CODE39_BitCode(15) = "001011000"
      StrCls_CODE39_BitCode(16) = "000001101"
      StrCls_CODE39_BitCode(17) = "100001100"
      StrCls_CODE39_BitCode(18) = "001001100"
      StrCls_CODE39_BitCode(19) = "000011100"
      StrCls_CODE39_BitCode(20) = "100000011"
      StrCls_CODE39_BitCode(21) = "001000011"
      StrCls_CODE39_BitCode(22) = "101000010"
      StrCls_CODE39_BitCode(23) = "000010011"
      StrCls_CODE39_BitCode(24) = "100010010"
      StrCls_CODE39_BitCode(25) = "001010010"
      StrCls_CODE39_BitCode(26) = "000000111"
      StrCls_CODE39_BitCode(27) = "100000110"
      StrCls_CODE39_BitCode(28) = "001000110"
      StrCls_CODE39_BitCode(29) = "000010110"
      StrCls_CODE39_BitCode(30) = "110000001"
      StrCls_CODE39_BitCode(31) = "011000001"
      StrCls_CODE39_BitCode(32) = "111000000"
      StrCls_CODE39_BitCode(33) = "010010001"
      StrCls_CODE39_BitCode(34) = "110010000"
      StrCls_CODE39_BitCode(35) = "011010000"
      StrCls_CODE39_BitCode(36) = "010000101"
      StrCls_CODE39_BitCode(37) = "110000100"
      StrCls_CODE39_BitCode(38) = "011000100"
      StrCls_CODE39_BitCode(39) = "010101000"
      StrCls_CODE39_BitCode(40) = "010100010"
      StrCls_CODE39_BitCode(41) = "010001010"
      StrCls_CODE39_BitCode(42) = "000101010"

      ' Doubles as the alphabet: ChangeSourceCode deletes each of these 43 strings from the input
      ' and treats any leftover as invalid.
      ReDim StrCls_CODE39_CheckDegit(42)
      StrCls_CODE39_CheckDegit(0) = "0"
      StrCls_CODE39_CheckDegit(1) = "1"
      StrCls_CODE39_CheckDegit(2) = "2"
      StrCls_CODE39_CheckDegit(3) = "3"
      StrCls_CODE39_CheckDegit(4) = "4"
      StrCls_CODE39_CheckDegit(5) = "5"
      StrCls_CODE39_CheckDegit(6) = "6"
      StrCls_CODE39_CheckDegit(7) = "7"
      StrCls_CODE39_CheckDegit(8) = "8"
      StrCls_CODE39_CheckDegit(9) = "9"
      StrCls_CODE39_CheckDegit(10) = "A"
      StrCls_CODE39_CheckDegit(11) = "B"
      StrCls_CODE39_CheckDegit(12) = "C"
      StrCls_CODE39_CheckDegit(13) = "D"
      StrCls_CODE39_CheckDegit(14) = "E"
      StrCls_CODE39_CheckDegit(15) = "F"
      StrCls_CODE39_CheckDegit(16) = "G"
      StrCls_CODE39_CheckDegit(17) = "H"
      StrCls_CODE39_CheckDegit(18) = "I"
      StrCls_CODE39_CheckDegit(19) = "J"
      StrCls_CODE39_CheckDegit(20) = "K"
      StrCls_CODE39_CheckDegit(21) = "L"
      StrCls_CODE39_CheckDegit(22) = "M"
      StrCls_CODE39_CheckDegit(23) = "N"
      StrCls_CODE39_CheckDegit(24) = "O"
      StrCls_CODE39_CheckDegit(25) = "P"
      StrCls_CODE39_CheckDegit(26) = "Q"
      StrCls_CODE39_CheckDegit(27) = "R"
      StrCls_CODE39_CheckDegit(28) = "S"
      StrCls_CODE39_CheckDegit(29) = "T"
      StrCls_CODE39_CheckDegit(30) = "U"
      StrCls_CODE39_CheckDegit(31) = "V"
      StrCls_CODE39_CheckDegit(32) = "W"
      StrCls_CODE39_CheckDegit(33) = "X"
      StrCls_CODE39_CheckDegit(34) = "Y"
      StrCls_CODE39_CheckDegit(35) = "Z"
      StrCls_CODE39_CheckDegit(36) = "-"
      StrCls_CODE39_CheckDegit(37) = "."
      StrCls_CODE39_CheckDegit(38) = " "
      StrCls_CODE39_CheckDegit(39) = "$"
      StrCls_CODE39_CheckDegit(40) = "/"
      StrCls_CODE39_CheckDegit(41) = "+"
      StrCls_CODE39_CheckDegit(42) = "%"

      ' Always true on a new instance, since the field initializer is Nothing; a different helper
      ' can be swapped in later through BarcodeStdInfo.
      If Cls_BarCode Is Nothing Then
        Cls_BarCode = New CYRIBEXBarcode
      End If

    Catch ex As Exception
      '
    End Try
  End Sub

  ''' <summary>
  ''' Dispose
  ''' </summary>
  Public Overridable Sub Dispose() Implements IDisposable.Dispose
    ' Errors during disposal are swallowed; afterwards the helper and settings are Nothing, so any
    ' further call to measure, print or the pass-through properties fails.
    Try
      If Cls_BarCode IsNot Nothing Then
        Cls_BarCode.Dispose()
        Cls_BarCode = Nothing
      End If
      ' Only the reference is cleared; a caller holding the same object through DATAINFO keeps a
      ' usable copy.
      Cls_DATAINFO = Nothing
    Catch ex As Exception
      '
    End Try
  End Sub

  ''' <summary>
  ''' 表示パネルへのアクセス用
  ''' </summary>
  Public Property PicBox() As PictureBox
    Get
      ' Pure pass-through to the helper; no PictureBox state is kept in this class.
      Return Cls_BarCode.PicBox
    End Get
    Set(ByVal New_PicBox As PictureBox)
      Cls_BarCode.PicBox = New_PicBox
    End Set
  End Property

  ''' <summary>
  ''' バーコード設定用のパラメータ
  ''' </summary>
  Public Property DATAINFO() As CYRIBEX_CODE39_INFO
    Get
      ' Returns the live object rather than a copy, so use Clone if an independent snapshot is
      ' needed.
      Return Cls_DATAINFO
    End Get
    Set(ByVal New_EANDATAINFO As CYRIBEX_CODE39_INFO)
      Cls_DATAINFO = New_EANDATAINFO
    End Set
  End Property

  ''' <summary>
  ''' バーコードの単位指定
  ''' </summary>
  Public Property GUnit() As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT
    Get
      ' Default is Millimeter; changing it alters only how Print's X and Y are interpreted.
      Return IntCls_Graphics_Unit
    End Get
    Set(ByVal New_GUnit As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT)
      IntCls_Graphics_Unit = New_GUnit
    End Set
  End Property

  ''' <summary>
  ''' Code39指定　標準パラメータ
  ''' </summary>
  Public Property BarcodeStdInfo() As CYRIBEXBarcode
    Get
      ' Replacing the helper also changes the DPI mode read by GetNarrowLineWidth and both layout
      ' routines; setting Nothing breaks every later call.
      Return Cls_BarCode
    End Get
    Set(ByVal New_BarcodeInfo As CYRIBEXBarcode)
      Cls_BarCode = New_BarcodeInfo
    End Set
  End Property

#End Region

#Region "画像情報"
  ''' <summary>
  ''' PictureBoxに表示するバーコードの大きさから作成するBitmapサイズを設定
  ''' </summary>
  ''' <param name="IntVal_Width">横幅(0ならPictureBox)</param>
  ''' <param name="IntVal_Height">高さ幅(0ならPictureBox)</param>
  ''' <returns>True:成功　False:失敗</returns>
  Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
    ' Sizes the helper's bitmap; per its own doc comment, zero for either size means that
    ' dimension comes from the PictureBox.
    Return Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)
  End Function

  ''' <summary>
  ''' 設定されたBitmapサイズからPictureBoxに表示するBarcodeWrapInfo情報をセットする
  ''' </summary>
  ''' <param name="Ref_Bitmp">Bitmap</param>
  ''' <returns>True:成功　False:失敗</returns>
  Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As Bitmap) As Boolean
    ' The Bitmap is passed ByRef, so the helper may swap the caller's reference.
    Return Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)
  End Function

#End Region

#Region "データチェック"

  ''' <summary>
  ''' チェックデジットを求める
  ''' </summary>
  ''' <param name="StrVal_Code">元になる文字列</param>
  ''' <returns>チェックデジット</returns>
  Public Function GetCheckDegit(ByVal StrVal_Code As String) As String
    ' Stays Nothing if the input is Nothing (the Length access throws and is caught), which
    ' callers then append as nothing.
    Dim StrRtnstring As String = Nothing
    Try
      Dim IntVal_CheckDegitTotal As Integer = 0
      Dim IntVal_CheckDegit As Integer = 0
      Dim IntVal_No As Integer = 0

      ' Characters outside the table count as 0 through GetIndexNo; input validated by
      ' ChangeSourceCode never contains such characters.
      For IntVal_No = 0 To StrVal_Code.Length - 1
        IntVal_CheckDegitTotal += GetIndexNo(StrVal_Code.Substring(IntVal_No, 1))
      Next

      ' Example: "AB" gives 10 + 11 = 21, and 21 Mod 43 = 21 selects "L"; "Z9" gives 35 + 9 = 44,
      ' remainder 1, giving "1". An empty string sums to 0 and yields "0".
      IntVal_CheckDegit = IntVal_CheckDegitTotal Mod 43

      'チェックデジット(後ろに付与する)
      StrRtnstring = StrCls_CODE39_CheckDegit(IntVal_CheckDegit)

    Catch ex As Exception
      '
    End Try
    Return StrRtnstring
  End Function

#End Region

#Region "出力"

  ''' <summary>
  ''' 印刷
  ''' </summary>
  ''' <param name="SngVal_X">ページ上の開始 X 座標</param>
  ''' <param name="SngVal_Y">ページ上の開始 Y 座標</param>
  ''' <param name="StrVal_Code">バーコードの文字列</param>
  ''' <returns>True:成功　False:失敗</returns>
  Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String) As Boolean
    ' Passes neither a bitmap nor a page, so the helper's SetGraphics alone decides the drawing
    ' surface.
    Return BPrint(SngVal_X, SngVal_Y, StrVal_Code)
  End Function

  ''' <summary>
  ''' PictureBoxに表示したいバーコード情報を作成する
  ''' </summary>
  ''' <param name="SngVal_X">ページ上の開始 X 座標</param>
  ''' <param name="SngVal_Y">ページ上の開始 Y 座標</param>
  '''  <param name="StrVal_Code">バーコードの文字列</param>
  ''' <param name="Ref_Bmp">Bitmapオブジェクト</param>
  ''' <returns>True:成功　False:失敗</returns>
  Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, _
                        ByRef Ref_Bmp As Bitmap) As Boolean
    ' The bitmap is passed ByRef through to SetGraphics, so the reference the caller holds may be
    ' replaced.
    Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Ref_Bmp)
  End Function


  ''' <summary>
  ''' 印刷
  ''' </summary>
  ''' <param name="SngVal_X">ページ上の開始 X 座標</param>
  ''' <param name="SngVal_Y">ページ上の開始 Y 座標</param>
  '''  <param name="StrVal_Code">バーコードの文字列</param>
  ''' <param name="Ref_e">印刷オブジェクト</param>
  ''' <returns>True:成功　False:失敗</returns>
  Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_e As PrintPageEventArgs) As Boolean
    ' For PrintDocument page handlers; a non-null page also tells ChangePixel that printer
    ' coordinates are being converted.
    Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Nothing, Ref_e)
  End Function

  ''' <summary>
  ''' 大きさを求める
  ''' </summary>
  ''' <param name="StrVal_Code">バーコードの文字列</param>
  ''' <param name="Ref_Bmp">Bitmapオブジェクト</param>
  ''' <param name="Ref_e">印刷オブジェクト</param>
  ''' <returns>計算値　空はFALSE</returns>
  Public Function GetBarcodeRectF(ByVal StrVal_Code As String, _
                                  ByRef Ref_Bmp As Bitmap, _
                                  ByRef Ref_e As PrintPageEventArgs) As RectangleF
    ' Default RectangleF is all zeros; that is what comes back for invalid text, a missing
    ' Graphics, or any caught exception.
    Dim Rtn_Rectf As RectangleF = Nothing

    '大きさ算出
    Try
      'データチェック
      Dim StrSourceBarcode As String = ChangeSourceCode(StrVal_Code)
      ' ChangeSourceCode returns Nothing for empty input or any character outside the 43-symbol
      ' set, so nothing is measured.
      If String.IsNullOrEmpty(StrSourceBarcode) = False Then   'データフォーマットエラーはないか

        'チェックデジット設定
        'チェックデジットを付与する場合は、元の文字列＋チェックデジットとする。
        Dim IntVal_No As Integer = 0
        Dim StrVal_BitCode As String = Nothing
        ' The check character is appended before layout, so it is measured as one more ordinary
        ' symbol.
        If Cls_DATAINFO.Bln_CheckDegit Then
          StrSourceBarcode = SetCheckDegit(StrSourceBarcode)
        End If

        'Graphicsの設定
        Dim Cls_g As Graphics = Nothing
        Dim Old_GraphicsUnit As GraphicsUnit = GraphicsUnit.Pixel
        Try
          ' The helper creates or picks the Graphics from the bitmap or page; Nothing means there
          ' is no surface to measure against.
          Cls_BarCode.SetGraphics(Cls_g, Ref_Bmp, Ref_e)
          '印刷できか
          If Cls_g Is Nothing Then
            Exit Try
          End If
          ' Saved so the Finally can restore the caller's unit after the temporary switch to
          ' pixels.
          Old_GraphicsUnit = Cls_g.PageUnit
          'ピクセル単位
          Cls_g.PageUnit = GraphicsUnit.Pixel

          Dim IntVal_Left As Integer = 0
          Dim IntVal_Right As Integer = 0
          Dim Sng_Pixel_per_mmY As Single = Cls_g.DpiY / 25.4
          ' Each mode records the resolution in UsedDPIx/UsedDPIy on the shared CYRIBEXBarcode
          ' object, so measuring also changes it. DRAW_SELECT means mmPixel pixels per millimetre,
          ' that is 25.4 × mmPixel DPI.
          Select Case BarcodeStdInfo.Select_mmPixel
            Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
              BarcodeStdInfo.UsedDPIx = Cls_g.DpiX
              BarcodeStdInfo.UsedDPIy = Cls_g.DpiY
            Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
              Sng_Pixel_per_mmY = BarcodeStdInfo.mmPixel
              BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
              BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel
            Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
              Sng_Pixel_per_mmY = BarcodeStdInfo.DPIy / 25.4
              BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
              BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
          End Select

          ' The horizontal DPI passed here is used only in DRAW_AUTO mode; the other modes take
          ' the resolution from the helper.
          Dim IntVal_NarrowLineWidth As Integer = GetNarrowLineWidth(Cls_g.DpiX, StrSourceBarcode)
          ' Adding 0.9 before Fix rounds up unless the fraction is under 0.1. Example: narrow 1
          ' with ratio 2.2 gives 3.1 → 3; narrow 5 gives 11.9 → 11.
          Dim IntVal_WideLineWidth As Integer = CInt(Fix(IntVal_NarrowLineWidth * Cls_DATAINFO.Sng_NWRatio + 0.9))

          '長方形開始位置
          Dim IntVal_StartY As Integer = 0

          Dim IntVal_QuietZoneWidth As Integer = 0
          Dim IntVal_XY As Integer = 0
          If Cls_DATAINFO.Bln_QuietZone Then
            ' Example: a 2 px narrow width gives a 20 px quiet zone on each side.
            IntVal_QuietZoneWidth = IntVal_NarrowLineWidth * 10
          End If

          Dim Bln_Set As Boolean = False
          Dim IntVal_StringLen As Integer = StrSourceBarcode.Length
          'チェックデジットの分まで追加
          IntVal_XY += IntVal_QuietZoneWidth
          ' Covers n text symbols plus start and stop; here they are visited as text, start, stop,
          ' which gives the same total as BPrint's start, text, stop order.
          For IntVal_No = 0 To IntVal_StringLen + 1
            Select Case IntVal_No
              Case 0 To IntVal_StringLen - 1
                '1文字
                StrVal_BitCode = StrCls_CODE39_BitCode(GetIndexNo(StrSourceBarcode.Substring(IntVal_No, 1)))
              Case IntVal_StringLen
                '開始文字
                StrVal_BitCode = StrCls_CODE39_START_CODE
              Case IntVal_StringLen + 1
                '終了文字
                StrVal_BitCode = StrCls_CODE39_STOP_CODE
            End Select

            Dim IntVal_Width As Integer
            For IntVal_GetNo = 0 To 8
              '1BitごとのBit
              Select Case Cls_BarCode.GetBitPatten(StrVal_BitCode, IntVal_GetNo)
                Case 0
                  IntVal_Width = IntVal_NarrowLineWidth
                Case 1
                  IntVal_Width = IntVal_WideLineWidth
              End Select

              ' Left is fixed at the first element, which sits right after the quiet zone, so it
              ' always equals the quiet-zone width.
              If Bln_Set = False Then
                IntVal_Left = IntVal_XY
                Bln_Set = True
              End If
              IntVal_Right = IntVal_XY + IntVal_Width
              IntVal_XY += (IntVal_Width + Cls_DATAINFO.Int_OneBarLineHoseiX)
            Next

            '文字間隔がある場合(名称用)
            IntVal_XY += IntVal_NarrowLineWidth + Cls_DATAINFO.Int_IntercharacterGap
          Next

          ' Right is the far edge of the last stop element, so the trailing narrow-plus-gap after
          ' the stop symbol is excluded. With HoseiX 0, the width is the sum of all element widths
          ' plus (n+1)×(narrow + Int_IntercharacterGap).
          Dim IntVal_BarCodeWidth As Integer = IntVal_Right - IntVal_Left
          ' Slot width for one printed character across n+2 symbols; CInt rounds to nearest-even,
          ' e.g. 250 / 4 = 62.5 → 62.
          Dim IntVal_SourceOneCharacterWidth As Integer = CInt(IntVal_BarCodeWidth / (IntVal_StringLen + 2))
          ' The rectangle includes a quiet zone on both sides, even though the layout only offset
          ' by one.
          Dim IntVal_RectWidth As Integer = IntVal_BarCodeWidth + IntVal_QuietZoneWidth * 2

          ' Example: 11 mm at 96 DPI is 11 × 3.7795 = 41.57 + 0.9 → 42 px.
          Dim IntVal_BarHeight As Integer = CInt(Fix(Cls_DATAINFO.Sng_Height * Sng_Pixel_per_mmY + 0.9))
          If Cls_DATAINFO.Bln_SourceCodePrint Then

            If Cls_DATAINFO.Cls_Font IsNot Nothing Then
              ' Measures the digit "0" only to get a line height; the width of this measurement is
              ' not used.
              Dim NameSize As SizeF = Cls_g.MeasureString("0", Cls_DATAINFO.Cls_Font)

              Dim FontAuto As Font = Nothing
              Try
                If Cls_DATAINFO.Bln_FontSize_Auto Then

                  'フォントの大きさ
                  Dim Sng_FontSize As Single = Cls_BarCode.GetFontSizeStdWidth(Cls_g, Cls_DATAINFO.Cls_Font.Name, IntVal_SourceOneCharacterWidth, False, 15.0!, 7.7!, Nothing)

                  ' The candidate sizes 15 and 7.7 are passed to the helper, which picks a size
                  ' fitting one character slot; the temporary font is disposed in the Finally.
                  FontAuto = New Font(Cls_DATAINFO.Cls_Font.Name, Sng_FontSize)
                  NameSize = Cls_g.MeasureString("0", FontAuto)
                End If

              Catch ex As Exception
                '
              Finally
                ' Runs even when the auto-size calculation throws, in which case NameSize keeps
                ' the measurement from Cls_Font.
                If FontAuto IsNot Nothing Then
                  FontAuto.Dispose()
                  FontAuto = Nothing
                End If
              End Try


              ' Scales the measured text height from the Graphics DPI to the chosen output
              ' resolution. Example: mmPixel 10 means 254 DPI, so at 96 DPI the height is
              ' multiplied by 2.6458.
              Select Case BarcodeStdInfo.Select_mmPixel
                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                  NameSize.Height *= ((25.4 * BarcodeStdInfo.mmPixel) / Cls_g.DpiY)
                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                  NameSize.Height *= (BarcodeStdInfo.DPIy / Cls_g.DpiY)
                Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                  '
              End Select


              ' Text height is added for both Top and Under styles, since either way it stacks
              ' vertically with the bars.
              IntVal_BarHeight += (NameSize.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY)

            End If

          End If
          ' The origin is always (0,0); callers add their own placement.
          Rtn_Rectf = New RectangleF(0, 0, IntVal_RectWidth, IntVal_BarHeight)

        Catch ex As Exception
          '
        Finally
          If Cls_g IsNot Nothing Then
            ' Runs even after Exit Try, so a Graphics obtained from the helper always returns with
            ' its original page unit.
            Cls_g.PageUnit = Old_GraphicsUnit
          End If
        End Try
      End If
    Catch ex As Exception
      '
    End Try
    Return Rtn_Rectf
  End Function

  ''' <summary>
  ''' CODE39印刷データ
  ''' </summary>
  ''' <param name="SngVal_X">ページ上の開始 X 座標</param>
  ''' <param name="SngVal_Y">ページ上の開始 Y 座標</param>
  ''' <param name="StrVal_Code">バーコードの文字列</param>
  ''' <param name="Ref_Bmp">Bitmapオブジェクト</param>
  ''' <param name="Ref_e">印刷イベント</param>
  ''' <returns>True:成功　False:失敗</returns>
  Private Function BPrint(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, _
                          Optional ByRef Ref_Bmp As Bitmap = Nothing, _
                          Optional ByRef Ref_e As PrintPageEventArgs = Nothing) As Boolean
    ' Becomes True only once all drawing and the PictureBox refresh have completed.
    Dim Rtn_Flg As Boolean = False

    Try
      'データチェック
      Dim StrSourceBarcode As String = ChangeSourceCode(StrVal_Code)
      If String.IsNullOrEmpty(StrSourceBarcode) = False Then   'データフォーマットエラーはないか

        'チェックデジット設定
        'チェックデジットを付与する場合は、元の文字列＋チェックデジットとする。
        Dim IntVal_No As Integer = 0
        Dim StrVal_BitCode As String = Nothing
        If Cls_DATAINFO.Bln_CheckDegit Then
          StrSourceBarcode = SetCheckDegit(StrSourceBarcode)
        End If

        'Graphicsの設定
        Dim Cls_g As Graphics = Nothing
        Try
          ' Same surface selection as GetBarcodeRectF, so measuring and drawing with the same
          ' arguments share one resolution.
          Cls_BarCode.SetGraphics(Cls_g, Ref_Bmp, Ref_e)
          '印刷できか
          If Cls_g Is Nothing Then
            Exit Try
          End If
          ' The unit and transform are saved here and put back in the Finally, so the caller's
          ' page unit survives the switch to pixels and its transform the text placement.
          Dim Old_GraphicsUnit As GraphicsUnit = Cls_g.PageUnit
          Dim Old_Transform As Matrix = Cls_g.Transform
          Try
            'ピクセル単位
            Cls_g.PageUnit = GraphicsUnit.Pixel

            Dim IntVal_Left As Integer = 0
            Dim IntVal_Right As Integer = 0
            ' The DPI mode and UsedDPI updates mirror GetBarcodeRectF, so values left on the
            ' helper match whichever of the two ran last.
            Dim Sng_Pixel_per_mmY As Single = Cls_g.DpiY / 25.4
            Select Case BarcodeStdInfo.Select_mmPixel
              Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                BarcodeStdInfo.UsedDPIx = Cls_g.DpiX
                BarcodeStdInfo.UsedDPIy = Cls_g.DpiY
              Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                Sng_Pixel_per_mmY = BarcodeStdInfo.mmPixel
                BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
                BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel
              Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
                BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
                Sng_Pixel_per_mmY = BarcodeStdInfo.DPIy / 25.4
            End Select

            ' Computed after the check character is appended, which matters in ALL_WIDTH mode
            ' where the width is shared among all symbols.
            Dim IntVal_NarrowLineWidth As Integer = GetNarrowLineWidth(Cls_g.DpiX, StrSourceBarcode)
            Dim IntVal_WideLineWidth As Integer = CInt(Fix(IntVal_NarrowLineWidth * Cls_DATAINFO.Sng_NWRatio + 0.9))


            ' Converts the caller's start Y from GUnit into pixels, passing the DPI and a flag
            ' that says whether a print page is the target.
            Dim IntVal_StartY As Integer = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, Cls_g.DpiY, Ref_e IsNot Nothing, SngVal_Y)
            Dim IntVal_StartX As Integer = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, Cls_g.DpiX, Ref_e IsNot Nothing, SngVal_X)
            Dim IntVal_BaseX As Integer = IntVal_StartX
            Dim Rect_Start_X As Integer = IntVal_StartX      '長方形開始位置
            Dim Rect_Start_Y As Integer = IntVal_StartY
            Dim Rect_End_X As Integer        '長方形終了位置

            ' The quiet zone adds only a left offset here; the right-hand zone appears only in the
            ' frame width Rect_End_X.
            Dim IntVal_QuietZoneWidth As Integer = 0
            Dim IntVal_XY As Integer = 0
            If Cls_DATAINFO.Bln_QuietZone Then
              IntVal_QuietZoneWidth = IntVal_NarrowLineWidth * 10
            End If

            Dim Bln_Set As Boolean = False
            Dim IntVal_StringLen As Integer = StrSourceBarcode.Length
            'チェックデジットの分まで追加
            IntVal_XY += IntVal_QuietZoneWidth
            ' This first pass draws nothing; it only finds the bar span that sets the character
            ' slot width for the text.
            For IntVal_No = 0 To IntVal_StringLen + 1
              Select Case IntVal_No
                Case 0 To IntVal_StringLen - 1
                  '1文字
                  StrVal_BitCode = StrCls_CODE39_BitCode(GetIndexNo(StrSourceBarcode.Substring(IntVal_No, 1)))
                Case IntVal_StringLen
                  '開始文字
                  StrVal_BitCode = StrCls_CODE39_START_CODE
                Case IntVal_StringLen + 1
                  '終了文字
                  StrVal_BitCode = StrCls_CODE39_STOP_CODE
              End Select

              Dim IntVal_Width As Integer
              For IntVal_GetNo = 0 To 8
                '1BitごとのBit
                Select Case Cls_BarCode.GetBitPatten(StrVal_BitCode, IntVal_GetNo)
                  Case 0
                    IntVal_Width = IntVal_NarrowLineWidth
                  Case 1
                    IntVal_Width = IntVal_WideLineWidth
                End Select


                If Bln_Set = False Then
                  IntVal_Left = IntVal_XY
                  Bln_Set = True
                End If
                IntVal_Right = IntVal_XY + IntVal_Width
                IntVal_XY += (IntVal_Width + Cls_DATAINFO.Int_OneBarLineHoseiX)
              Next

              '文字間隔がある場合
              IntVal_XY += IntVal_NarrowLineWidth + Cls_DATAINFO.Int_IntercharacterGap
            Next


            Dim IntVal_BarCodeWidth As Integer = IntVal_Right - IntVal_Left
            ' Each of the n+2 printed characters, the asterisks included, is centred in its own
            ' slot of this width.
            Dim IntVal_SourceOneCharacterWidth As Integer = CInt(IntVal_BarCodeWidth / (IntVal_StringLen + 2))
            Rect_End_X = IntVal_BarCodeWidth + IntVal_QuietZoneWidth * 2


            'バーコードの高さ
            Dim IntVal_BarcodeHeight As Integer = CInt(Fix(Cls_DATAINFO.Sng_Height * Sng_Pixel_per_mmY + 0.9))


            ' One black brush serves every bar; it is disposed after the loop and before the
            ' quiet-zone frame.
            Using Cls_BrI As New SolidBrush(Color.Black)
              If Cls_DATAINFO.Bln_SourceCodePrint Then

                If Cls_DATAINFO.Cls_Font IsNot Nothing Then
                  Dim NameSize As SizeF = Cls_g.MeasureString("0", Cls_DATAINFO.Cls_Font)


                  ' Top style keeps the text at the caller's Y; Under places it below the bars,
                  ' using the height before any shift.
                  Dim IntVal_StartYName As Integer = IntVal_StartY
                  Select Case Cls_DATAINFO.Int_PrintNoStyle
                    Case CYRIBEX_CODE39_PRINT_SOURCECODE_STYLE.Barcode_Top
                      'バーコードの前
                    Case CYRIBEX_CODE39_PRINT_SOURCECODE_STYLE.Barcode_Under
                      'バーコードの後
                      IntVal_StartYName = IntVal_StartY + IntVal_BarcodeHeight + Cls_DATAINFO.Int_SourceCodePrint_HoseiY
                  End Select


                  Dim FontUse As Font = Nothing
                  Try
                    If Cls_DATAINFO.Bln_FontSize_Auto Then

                      'フォントの大きさ
                      Dim Sng_FontSize As Single = Cls_BarCode.GetFontSizeStdWidth(Cls_g, Cls_DATAINFO.Cls_Font.Name, IntVal_SourceOneCharacterWidth, False, 15.0!, 7.7!, Nothing)

                      FontUse = New Font(Cls_DATAINFO.Cls_Font.Name, Sng_FontSize)
                      NameSize = Cls_g.MeasureString("0", FontUse)
                    Else
                      ' A clone is used so the Finally can dispose FontUse in both branches
                      ' without disposing the configured font.
                      FontUse = DirectCast(Cls_DATAINFO.Cls_Font.Clone, Font)
                    End If

                    Dim StrPrintNO As String = Nothing
                    ' Prints "*" in slot 0 and slot n+1 around the text; when a check character
                    ' was appended it shows as the last inner character.
                    For IntVal_No = 0 To IntVal_StringLen + 1
                      Select Case IntVal_No
                        Case 0
                          StrPrintNO = "*"
                        Case 1 To IntVal_StringLen
                          '1文字
                          StrPrintNO = StrSourceBarcode.Substring(IntVal_No - 1, 1)

                        Case Else
                          '後ろの*
                          StrPrintNO = "*"

                      End Select

                      'ポジションを戻す
                      Cls_g.ResetTransform()

                      ' Each character is measured on its own so that narrow and wide glyphs are
                      ' centred separately in equal slots.
                      Dim CharSize As SizeF = Cls_g.MeasureString(StrPrintNO, FontUse)

                      '1文字の中央
                      Dim IntVal_OneNameX1 As Integer = CInt((IntVal_SourceOneCharacterWidth - CharSize.Width) \ 2)
                      ' A glyph wider than its slot is left-aligned in the slot rather than pushed
                      ' left into the previous one.
                      If IntVal_OneNameX1 < 0 Then
                        IntVal_OneNameX1 = 0
                      End If

                      'バーコードの下の場合は左側
                      IntVal_StartX = IntVal_BaseX + IntVal_QuietZoneWidth + IntVal_OneNameX1 + (IntVal_SourceOneCharacterWidth * IntVal_No)

                      'X,Y元に戻す
                      Cls_g.TranslateTransform(IntVal_StartX, IntVal_StartYName)

                      'テキストの描画品質を設定する
                      Cls_g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

                      ' NoWrap keeps a single glyph from breaking even when it is wider than the
                      ' slot.
                      Using stringFormat As New StringFormat
                        stringFormat.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap
                        Using Cls_Br As New SolidBrush(Color.Black)
                          Cls_g.DrawString(StrPrintNO, FontUse, Cls_Br, 0, 0, stringFormat)
                        End Using
                      End Using

                    Next
                  Catch ex As Exception
                    '
                  Finally
                    If FontUse IsNot Nothing Then
                      FontUse.Dispose()
                      FontUse = Nothing
                    End If
                  End Try
                  ' Uses NameSize from before the loop (auto-sized when enabled) to move the bars
                  ' below text drawn at the top.
                  Select Case Cls_DATAINFO.Int_PrintNoStyle
                    Case CYRIBEX_CODE39_PRINT_SOURCECODE_STYLE.Barcode_Top
                      'バーコードの前
                      IntVal_StartY = IntVal_StartY + (NameSize.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY)
                    Case CYRIBEX_CODE39_PRINT_SOURCECODE_STYLE.Barcode_Under
                      'バーコードの後
                  End Select
                End If


              End If

              ' Taken after the Top-style shift, so the quiet-zone frame encloses the bars but not
              ' the text.
              Rect_Start_Y = IntVal_StartY
              'ポジションを戻す
              Cls_g.ResetTransform()

              ' Clears the last per-character translation so the bars are drawn in page pixel
              ' coordinates.
              IntVal_StartX = IntVal_BaseX + IntVal_QuietZoneWidth

              For IntVal_No = 0 To IntVal_StringLen + 1
                Select Case IntVal_No
                  Case 0
                    '開始文字
                    StrVal_BitCode = StrCls_CODE39_START_CODE
                  Case 1 To IntVal_StringLen
                    '1文字
                    StrVal_BitCode = StrCls_CODE39_BitCode(GetIndexNo(StrSourceBarcode.Substring(IntVal_No - 1, 1)))
                  Case Else
                    '終了文字
                    StrVal_BitCode = StrCls_CODE39_STOP_CODE
                End Select


                ' Restarted for each symbol: elements 0, 2, 4, 6 and 8 are filled bars and 1, 3,
                ' 5, 7 are left blank as spaces, so each symbol begins and ends with a bar.
                Dim Bln_OnBar As Boolean = True
                Dim IntVal_Width As Integer

                For IntVal_GetNo = 0 To 8
                  '1BitごとのBit
                  Select Case Cls_BarCode.GetBitPatten(StrVal_BitCode, IntVal_GetNo)
                    Case 0
                      IntVal_Width = IntVal_NarrowLineWidth
                    Case 1
                      IntVal_Width = IntVal_WideLineWidth
                  End Select

                  If Bln_Set = False Then
                    Bln_Set = True
                  End If


                  ' The bar fills the whole bar height from the current Y; the 0/1 from
                  ' GetBitPatten only picks its width.
                  If Bln_OnBar Then
                    'バーを描画
                    Cls_g.FillRectangle(Cls_BrI, IntVal_StartX, IntVal_StartY, IntVal_Width, IntVal_BarcodeHeight)
                  End If

                  IntVal_StartX = IntVal_StartX + (IntVal_Width + Cls_DATAINFO.Int_OneBarLineHoseiX)
                  ' Spaces advance X exactly like bars, including the Int_OneBarLineHoseiX
                  ' adjustment.
                  Bln_OnBar = Not Bln_OnBar
                Next

                '文字間隔がある場合
                IntVal_StartX = IntVal_StartX + IntVal_NarrowLineWidth + Cls_DATAINFO.Int_IntercharacterGap
              Next

            End Using

            ' The frame width is the span from the first bar to the last stop bar plus two quiet
            ' zones, and its height is the bar height, so the text is outside the frame.
            If Cls_DATAINFO.Bln_QuietZonePrint Then
              'パス(実線) 
              Using Cls_Pen As New Pen(Cls_DATAINFO.QuiteZoneColor, 1.0!)
                Cls_Pen.DashStyle = Drawing2D.DashStyle.Solid

                Cls_g.ResetTransform()

                ' The pen is 1 px wide and the rectangle is drawn at page origin after
                ' ResetTransform.
                Cls_g.DrawRectangle(Cls_Pen, Rect_Start_X, Rect_Start_Y, Rect_End_X, IntVal_BarcodeHeight)
              End Using
            End If

            'バーコードをセットする
            Cls_BarCode.RefreshPicBox()
            ' Reached only when drawing completed. An exception above leaves False.
            Rtn_Flg = True
          Catch ex As Exception
            '
          Finally
            ' Restores the caller's unit and transform even after an exception; Old_Transform is
            ' the Matrix copy taken on entry, so disposing it leaves the Graphics intact.
            Cls_g.PageUnit = Old_GraphicsUnit
            Cls_g.Transform = Old_Transform
            Old_Transform.Dispose()
          End Try

        Catch ex As Exception
          '
        End Try
      End If
    Catch ex As Exception
      '
    End Try
    ' False for invalid text, a missing Graphics or any exception while drawing.
    Return Rtn_Flg
  End Function


#End Region

#Region "内部処理"

  ''' <summary>
  ''' 細線の幅を求める
  ''' </summary>
  ''' <param name="IntVal_DpiX">1インチの分解能</param>
  ''' <param name="StrVal_Code">元になる文字列</param>
  ''' <returns>計算値</returns>
  Private Function GetNarrowLineWidth(ByVal IntVal_DpiX As Integer, ByVal StrVal_Code As String) As Integer
    ' Stays 0 if the calculation throws, which produces zero-width bars and a zero-width barcode.
    Dim Rtn_NarrowWidth As Integer = 0
    Try
      ' DRAW_AUTO uses the Graphics DPI; DRAW_SELECT takes mmPixel as pixels per millimetre, and
      ' DRAW_DPI_SELECT converts the helper's DPIx to pixels per millimetre.
      Dim Sng_Pixel_per_mm As Single = IntVal_DpiX / 25.4
      Select Case BarcodeStdInfo.Select_mmPixel
        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
          Sng_Pixel_per_mm = BarcodeStdInfo.mmPixel
        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
          Sng_Pixel_per_mm = BarcodeStdInfo.DPIx / 25.4
        Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
          '
      End Select

      ' Any Int_Standard_Width value other than these two cases leaves the result at 0.
      Select Case Cls_DATAINFO.Int_Standard_Width
        Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
          '細幅
          Rtn_NarrowWidth = CInt(Fix(Cls_DATAINFO.Sng_NarrowLineWidth * Sng_Pixel_per_mm + 0.9))

        Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH
          'バーコード全体の幅(mm)
          Dim IntVal_AllWith As Integer = CInt(Fix(Cls_DATAINFO.Sng_AllWidth * Sng_Pixel_per_mm))
          ' Works in abstract units where one narrow element is 1000, then scales so the whole
          ' symbol with both quiet zones fits the requested pixel width. Example: 100 mm at 96 DPI
          ' is 377 px; if the adjustments total 3 px and the units sum to 60800, the result is 374
          ' / 60.8 = 6.15 → 6 px.
          Dim IntVal_NarrowLineWidth As Integer = 1000
          ' With the default ratio 2.2, a wide element is 2200 units.
          Dim IntVal_WideLineWidth As Integer = CInt(Cls_DATAINFO.Sng_NWRatio * IntVal_NarrowLineWidth)

          Dim IntVal_BarCodeWidth As Integer = 0
          Dim IntVal_OneBarCodeWidth As Integer = 0
          ' The length includes any check character already appended, so the symbol count is n+2
          ' with start and stop.
          Dim IntVal_Width As Integer = StrVal_Code.Length
          Dim IntVal_No As Integer = 0
          Dim StrVal_BitCode As String = Nothing

          Dim IntVal_QuietZoneWidth As Integer = 0
          If Cls_DATAINFO.Bln_QuietZone Then
            IntVal_QuietZoneWidth = IntVal_NarrowLineWidth * 10
          End If

          ' Same n+2 symbols as the layout loops; each symbol adds nine elements plus one narrow
          ' gap, including after the last symbol.
          For IntVal_No = 0 To IntVal_Width + 1
            Select Case IntVal_No
              Case 0 To IntVal_Width - 1
                '1文字
                StrVal_BitCode = StrCls_CODE39_BitCode(GetIndexNo(StrVal_Code.Substring(IntVal_No, 1)))
              Case IntVal_Width
                '開始文字
                StrVal_BitCode = StrCls_CODE39_START_CODE
              Case IntVal_Width + 1
                '終了文字
                StrVal_BitCode = StrCls_CODE39_STOP_CODE
            End Select

            For IntVal_GetNo = 0 To 8
              '1BitごとのBit
              Select Case Cls_BarCode.GetBitPatten(StrVal_BitCode, IntVal_GetNo)
                Case 0
                  IntVal_BarCodeWidth += IntVal_NarrowLineWidth
                Case 1
                  IntVal_BarCodeWidth += IntVal_WideLineWidth
              End Select

              ' Pixel adjustments are kept apart from the unit sum because they do not scale; they
              ' are taken off the available pixel width first.
              IntVal_OneBarCodeWidth += Cls_DATAINFO.Int_OneBarLineHoseiX
            Next

            '文字間隔がある場合(名称用)
            IntVal_OneBarCodeWidth += Cls_DATAINFO.Int_IntercharacterGap
            ' This inter-symbol narrow gap is counted in units so that it scales with the narrow
            ' width, as in the layout loops.
            IntVal_BarCodeWidth += IntVal_NarrowLineWidth
          Next

          '余白の調整(バーコード分だけの幅)
          IntVal_AllWith -= IntVal_OneBarCodeWidth

          'バーコード全体の幅より少ない場化
          Rtn_NarrowWidth = CInt(Fix(IntVal_AllWith / ((IntVal_BarCodeWidth + (IntVal_QuietZoneWidth * 2)) / IntVal_NarrowLineWidth)))
      End Select

    Catch ex As Exception
      '
    End Try
    ' In NARROW_WIDTH mode, e.g. 0.2 mm at 600 DPI is 23.622 × 0.2 = 4.72 + 0.9 → 5 px; at 96 DPI
    ' it is 1.66 → 1 px.
    Return Rtn_NarrowWidth
  End Function

  ''' <summary>
  ''' チェックデジットをセットする。
  ''' </summary>
  ''' <param name="StrVal_Code">元になる文字列</param>
  ''' <returns>チェックデジット入り文字列</returns>
  Private Function SetCheckDegit(ByVal StrVal_Code As String) As String
    ' Empty or Nothing input returns Nothing, which the layout code then treats as a failure
    ' through its exception handling.
    Dim StrRtnstring As String = Nothing

    Try

      ' Callers pass only text validated by ChangeSourceCode, so the check character is computed
      ' over valid symbols.
      If String.IsNullOrEmpty(StrVal_Code) = False Then
        StrRtnstring = StrVal_Code & GetCheckDegit(StrVal_Code)
      End If

    Catch ex As Exception
      '
    End Try
    Return StrRtnstring
  End Function

  ''' <summary>
  ''' アスキーコードの場所を求める
  ''' </summary>
  ''' <param name="StrVal_Code">1文字(バーコードに使用する文字)</param>
  ''' <returns>アスキーコードの場所、異常時0</returns>
  Private Function GetIndexNo(ByVal StrVal_Code As String) As Integer
    ' The default 0 is also the index of "0", so an unknown character would be laid out and summed
    ' as the digit zero.
    Dim Rtn_IntVal As Integer = 0

    Try
      ' The match is exact and case-sensitive: lowercase letters and "*" fall through to 0, which
      ' is why ChangeSourceCode must reject them first.
      Select Case StrVal_Code
        Case "0"
          Rtn_IntVal = 0
        Case "1"
          Rtn_IntVal = 1
        Case "2"
          Rtn_IntVal = 2
        Case "3"
          Rtn_IntVal = 3
        Case "4"
          Rtn_IntVal = 4
        Case "5"
          Rtn_IntVal = 5
        Case "6"
          Rtn_IntVal = 6
        Case "7"
          Rtn_IntVal = 7
        Case "8"
          Rtn_IntVal = 8
        Case "9"
          Rtn_IntVal = 9
        Case "A"
          Rtn_IntVal = 10
        Case "B"
          Rtn_IntVal = 11
        Case "C"
          Rtn_IntVal = 12
        Case "D"
          Rtn_IntVal = 13
        Case "E"
          Rtn_IntVal = 14
        Case "F"
          Rtn_IntVal = 15
        Case "G"
          Rtn_IntVal = 16
        Case "H"
          Rtn_IntVal = 17
        Case "I"
          Rtn_IntVal = 18
        Case "J"
          Rtn_IntVal = 19
        Case "K"
          Rtn_IntVal = 20
        Case "L"
          Rtn_IntVal = 21
        Case "M"
          Rtn_IntVal = 22
        Case "N"
          Rtn_IntVal = 23
        Case "O"
          Rtn_IntVal = 24
        Case "P"
          Rtn_IntVal = 25
        Case "Q"
          Rtn_IntVal = 26
        Case "R"
          Rtn_IntVal = 27
        Case "S"
          Rtn_IntVal = 28
        Case "T"
          Rtn_IntVal = 29
        Case "U"
          Rtn_IntVal = 30
        Case "V"
          Rtn_IntVal = 31
        Case "W"
          Rtn_IntVal = 32
        Case "X"
          Rtn_IntVal = 33
        Case "Y"
          Rtn_IntVal = 34
        Case "Z"
          Rtn_IntVal = 35
        Case "-"
          Rtn_IntVal = 36
        Case "."
          Rtn_IntVal = 37
        Case " "
          Rtn_IntVal = 38
        Case "$"
          Rtn_IntVal = 39
        Case "/"
          Rtn_IntVal = 40
        Case "+"
          Rtn_IntVal = 41
        Case "%"
          Rtn_IntVal = 42
      End Select
    Catch ex As Exception
      '
    End Try
    ' Always between 0 and 42, so it is a valid index into both 43-entry tables.
    Return Rtn_IntVal
  End Function

  ''' <summary>
  ''' 入力された文字列を調整する
  ''' </summary>
  ''' <param name="StrVal_Code">入力された文字列</param>
  ''' <returns>入力された正しいデータ、異常時NOTHING</returns>
  Private Function ChangeSourceCode(ByVal StrVal_Code As String) As String
    ' Nothing or empty input is returned unchanged, and both callers treat either as invalid.
    Dim StrRtnstring As String = StrVal_Code

    Try

      If String.IsNullOrEmpty(StrRtnstring) = False Then
        ' StrConv Narrow turns full-width characters such as "Ａ１" into "A1" before validation;
        ' lowercase is not upper-cased, so "a" is still rejected.
        StrRtnstring = StrConv(StrRtnstring, VbStrConv.Narrow)
        StrRtnstring = StrRtnstring.Trim

        '抽出用のソース作成
        Dim StrVal_ChangedCode As String = StrRtnstring
        Dim IntVal_No As Integer
        Dim StrVal_Find As String = Nothing

        ' Deletes every allowed symbol from a copy; String.Replace compares ordinally, so only
        ' exact table characters are removed. Example: "AB-1" leaves "" and is accepted, while
        ' "A*1" leaves "*" and is rejected.
        For IntVal_No = 0 To 42
          StrVal_Find = StrCls_CODE39_CheckDegit(IntVal_No)

          StrVal_ChangedCode = StrVal_ChangedCode.Replace(StrVal_Find, "")
        Next

        ' Any leftover character rejects the entire string, not just that character.
        If String.IsNullOrEmpty(StrVal_ChangedCode) = False Then
          StrRtnstring = Nothing
        End If

      End If
    Catch ex As Exception
      '
    End Try
    ' On success this is the narrowed, trimmed text, not the emptied copy used for the check.
    Return StrRtnstring
  End Function


#End Region

End Class
