' Draws Code 93 barcodes onto a bitmap, a print page or a picture box through a shared
' CYRIBEXBarcode helper, and can also report the size a barcode will take. The constructor builds
' two lookup tables once: the 47 symbol characters with their bar patterns, and a 128-entry map
' from each ASCII code to one or two of those characters. Each Print overload only records the
' data (string or bytes) and optional display text in instance fields, then calls BPrint. BPrint
' expands the data through the ASCII map, appends two check characters from GetCheckDegit, sizes
' the bars with GetMinLineWidth and draws each pattern with PrintBarCode. GetBarcodeRectF repeats
' the same sizing arithmetic without drawing, and every layout option comes from the
' CYRIBEX_CODE93_INFO object held in DATAINFO.
Option Explicit On
Imports System

''' <summary>
''' code93クラス
''' </summary>
''' <remarks></remarks>
Public Class CYRIBEXCode93
    Implements IDisposable

  '--------------------------------------
  ' クラス内定数
  '--------------------------------------
  '* CODE93(code93)
  'パリティ：MOD47

  '--------------------------------------
  ' クラス内変数
  '--------------------------------------
  Private Cls_BarCode As CYRIBEXBarcode = Nothing         'バーコードクラス
  ''' <summary>
  ''' Layout settings read on every draw and every size query. Replacing the object through DATAINFO
  ''' takes effect on the next Print or GetBarcodeRectF, and Dispose sets it to Nothing.
  ''' </summary>
  Private Cls_DATAINFO As CYRIBEX_CODE93_INFO = New CYRIBEX_CODE93_INFO  'Code93データ
  ''' <summary>
  ''' Unit in which the X and Y passed to Print are given. BPrint hands it to
  ''' Cls_BarCode.ChangePixel to turn them into device pixels, so it does not affect bar or
  ''' quiet-zone sizes. Defaults to millimetres.
  ''' </summary>
  Private IntCls_Graphics_Unit As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT = CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter
  ''' <summary>
  ''' Bar pattern of each symbol value 0 to 46. The slot number equals the character's position in
  ''' Cls_CODE93_Encoding, so IndexOf on that list selects the pattern here.
  ''' </summary>
  Private StrCls_CODE93_BitCode As String() = Nothing
  ''' <summary>
  ''' Indexed by ASCII code 0 to 127. Each entry holds the one or two symbol characters that
  ''' represent that code, and SetASCIITable fills it.
  ''' </summary>
  Private StrCls_CODE93_ASCII As String() = Nothing
  '--------------------------------------------------------------------------

  Private Cls_CODE93_Encoding As ArrayList = Nothing
  Private Cls_CODE93_ASCII As ArrayList = Nothing
  ''' <summary>
  ''' Input recorded by the Print overloads and read by BPrint. StrCls_SourceCode holds string data,
  ''' ByteCls_SourceCode holds byte data, and StrCls_MsgSourceCode holds optional text to print in
  ''' place of the data. All three stay set after a call, and BPrint fills ByteCls_SourceCode from
  ''' the string when only a string was given.
  ''' </summary>
  Private StrCls_SourceCode As String = Nothing
  Private ByteCls_SourceCode As Byte() = Nothing
  ''' <summary>
  ''' When this is not Nothing, it is drawn as the human-readable line while the bars still encode
  ''' the data fields.
  ''' </summary>
  Private StrCls_MsgSourceCode As String = Nothing
  '--------------------------------------------------------------------------

  'CODE93
  'スタートコード、ストップコードBit列
  Private StrCls_CODE93_START_CODE As String = "101011110"
  '--------------------------------------
  'CODE93
  Private StrCls_CODE93_STOP_CODE As String = "1010111101"
  'カーリー用
  '&～)
  '~(&)
  Private StrCls_Parenthesis_Dollar As String = "&"
  ''' <summary>
  ''' These four characters stand for symbol values 43 to 46 in Cls_CODE93_Encoding and prefix the
  ''' two-character entries of the ASCII map. None of them is among the 43 characters at values 0 to
  ''' 42, which keeps IndexOf lookups unambiguous. Changing one to such a character would make
  ''' IndexOf return the lower value and draw the wrong pattern.
  ''' </summary>
  Private StrCls_Parenthesis_Percent As String = "'"
  Private StrCls_Parenthesis_Slash As String = "("
  Private StrCls_Parenthesis_Plus As String = ")"
  '--------------------------------------------------------------------------

  ''' <summary>
  ''' コンストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New()

    ' All steps run under one Try with an empty Catch. A failure part way leaves the later tables
    ' or the helper unbuilt, and no exception reaches the caller.
    Try

      ' Cls_CODE93_Encoding lists the symbol characters in value order. A character's IndexOf
      ' position is its Code 93 value, which BPrint uses to pick patterns and GetCheckDegit uses
      ' as the weight base.
      If (Me.Cls_CODE93_Encoding Is Nothing) Then
        Me.Cls_CODE93_Encoding = New ArrayList
      End If
      ' New String(46) {} gives 47 slots, indexes 0 to 46, one per symbol value.
      Me.StrCls_CODE93_BitCode = New String(46) {}   'Code93

      Dim intIDX As Integer = 0
      Dim strData As String = Nothing
      Dim strBitPatten As String = Nothing

      ' Symbols are registered in ascending value order, one per pass. SetEncoding appends to the
      ' list, so a list position equals intIDX only because of this order.
      For intIDX = 0 To Me.StrCls_CODE93_BitCode.Length - 1

        ' Values 0 to 9 are the digits, 10 to 35 the letters A to Z, and 36 to 42 the seven
        ' punctuation symbols. Values 43 to 46 are the four characters held in the
        ' StrCls_Parenthesis fields.
        Select Case intIDX
          '文字 Bit Patter
          Case 0
            strData = "0"
            strBitPatten = "100010100"
          Case 1
            strData = "1"
            strBitPatten = "101001000"
          Case 2
            strData = "2"
            strBitPatten = "101000100"
          Case 3
            strData = "3"
            strBitPatten = "101000010"
          Case 4
            strData = "4"
            strBitPatten = "100101000"
          Case 5
            strData = "5"
            strBitPatten = "100100100"
          Case 6
            strData = "6"
            strBitPatten = "100100010"
          Case 7
            strData = "7"
            strBitPatten = "101010000"
          Case 8
            strData = "8"
            strBitPatten = "100010010"
          Case 9
            strData = "9"
            strBitPatten = "100001010"
          Case 10
            strData = "A"
            strBitPatten = "110101000"
          Case 11
            strData = "B"
            strBitPatten = "110100100"
          Case 12
            strData = "C"
            strBitPatten = "110100010"
          Case 13
            strData = "D"
            strBitPatten = "110010100"
          Case 14
            strData = "E"
            strBitPatten = "110010010"
          Case 15
            strData = "F"
            strBitPatten = "110001010"
          Case 16
            strData = "G"
            strBitPatten = "101101000"
          Case 17
            strData = "H"
            strBitPatten = "101100100"
          Case 18
            strData = "I"
            strBitPatten = "101100010"
          Case 19
            strData = "J"
            strBitPatten = "100110100"
          Case 20
            strData = "K"
            strBitPatten = "100011010"
          Case 21
            strData = "L"
            strBitPatten = "101011000"
          Case 22
            strData = "M"
            strBitPatten = "101001100"
          Case 23
            strData = "N"
            strBitPatten = "101000110"
          Case 24
            strData = "O"
            strBitPatten = "100101100"
          Case 25
            strData = "P"
            strBitPatten = "100010110"
          Case 26
            strData = "Q"
            strBitPatten = "110110100"
          Case 27
            strData = "R"
            strBitPatten = "110110010"
          Case 28
            strData = "S"
            strBitPatten = "110101100"
          Case 29
            strData = "T"
            strBitPatten = "110100110"
          Case 30
            strData = "U"
            strBitPatten = "110010110"
          Case 31
            strData = "V"
            strBitPatten = "110011010"
          Case 32
            strData = "W"
            strBitPatten = "101101100"
          Case 33
            strData = "X"
            strBitPatten = "101100110"
          Case 34
            strData = "Y"
            strBitPatten = "100110110"
          Case 35
            strData = "Z"
            strBitPatten = "100111010"
          Case 36
            strData = "-"
            strBitPatten = "100101110"
          Case 37
            strData = "."
            strBitPatten = "111010100"
          Case 38
            strData = " "
            strBitPatten = "111010010"
          Case 39
            strData = "$"
            strBitPatten = "111001010"
          Case 40
            strData = "/"
            strBitPatten = "101101110"
          Case 41
            strData = "+"
            strBitPatten = "101110110"
          Case 42
            strData = "%"
            strBitPatten = "110101110"
          Case 43
            ' Values 43 to 46 take their character from the fields rather than from literals, so
            ' the encoding list and SetASCIITable use the same four characters.
            strData = Me.StrCls_Parenthesis_Dollar
            strBitPatten = "100100110"
          Case 44
            strData = Me.StrCls_Parenthesis_Percent
            strBitPatten = "111011010"
          Case 45
            strData = Me.StrCls_Parenthesis_Slash
            strBitPatten = "111010110"
          Case 46
            strData = Me.StrCls_Parenthesis_Plus
            strBitPatten = "100110010"

        End Select

        ' Appends the character to the list and stores the pattern in slot intIDX.
        Me.SetEncoding(strData, intIDX, strBitPatten)

      Next

      'Code93 ASCIIテーブル
      SetASCIITable()

      '-------------------------------------
      '本稼働用エラーの際は下を戻す
      '-------------------------------------
      If (Me.Cls_BarCode Is Nothing) Then
        ' Created last, after both tables are built. Every drawing and sizing method reaches DPI
        ' settings, fonts and the drawing surface through this helper.
        Me.Cls_BarCode = New CYRIBEXBarcode
      End If

    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' BitPattern
  ''' </summary>
  ''' <param name="StrVal_Charcter">文字</param>
  ''' <param name="IntVal_Index">インデックス</param>
  ''' <param name="StrVal_BitPatten">バーコード</param>
  ''' <remarks></remarks>
  Private Sub SetEncoding(ByVal StrVal_Charcter As String, _
                          ByVal IntVal_Index As Integer, _
                          ByVal StrVal_BitPatten As String)

    Try
      ' Add appends. Calling this out of order, or twice for one value, would shift every later
      ' list position away from its BitCode slot.
      Me.Cls_CODE93_Encoding.Add(StrVal_Charcter)
      Me.StrCls_CODE93_BitCode(IntVal_Index) = StrVal_BitPatten
    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' ASCMテーブルをセット
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub SetASCIITable()

    Try
      ' The 128 entries cover ASCII 0x00 to 0x7F. Codes with their own symbol map to one
      ' character, and every other code maps to one of the four shift characters followed by a
      ' letter, so it costs two symbols in the barcode. Example: 'a' (0x61) becomes the Plus-field
      ' character followed by 'A'.
      Me.StrCls_CODE93_ASCII = New String(127) {}

      '--------------------------------------
      '* Code93
      Me.StrCls_CODE93_ASCII(&H0) = Me.StrCls_Parenthesis_Percent & "U"         '%U
      Me.StrCls_CODE93_ASCII(&H1) = Me.StrCls_Parenthesis_Dollar & "A"         '$A
      Me.StrCls_CODE93_ASCII(&H2) = Me.StrCls_Parenthesis_Dollar & "B"
      Me.StrCls_CODE93_ASCII(&H3) = Me.StrCls_Parenthesis_Dollar & "C"
      Me.StrCls_CODE93_ASCII(&H4) = Me.StrCls_Parenthesis_Dollar & "D"
      Me.StrCls_CODE93_ASCII(&H5) = Me.StrCls_Parenthesis_Dollar & "E"
      Me.StrCls_CODE93_ASCII(&H6) = Me.StrCls_Parenthesis_Dollar & "F"
      Me.StrCls_CODE93_ASCII(&H7) = Me.StrCls_Parenthesis_Dollar & "G"
      Me.StrCls_CODE93_ASCII(&H8) = Me.StrCls_Parenthesis_Dollar & "H"
      Me.StrCls_CODE93_ASCII(&H9) = Me.StrCls_Parenthesis_Dollar & "I"
      Me.StrCls_CODE93_ASCII(&HA) = Me.StrCls_Parenthesis_Dollar & "J"
      Me.StrCls_CODE93_ASCII(&HB) = Me.StrCls_Parenthesis_Dollar & "K"
      Me.StrCls_CODE93_ASCII(&HC) = Me.StrCls_Parenthesis_Dollar & "L"
      Me.StrCls_CODE93_ASCII(&HD) = Me.StrCls_Parenthesis_Dollar & "M"
      Me.StrCls_CODE93_ASCII(&HE) = Me.StrCls_Parenthesis_Dollar & "N"
      Me.StrCls_CODE93_ASCII(&HF) = Me.StrCls_Parenthesis_Dollar & "O"
      Me.StrCls_CODE93_ASCII(&H10) = Me.StrCls_Parenthesis_Dollar & "P"
      Me.StrCls_CODE93_ASCII(&H11) = Me.StrCls_Parenthesis_Dollar & "Q"
      Me.StrCls_CODE93_ASCII(&H12) = Me.StrCls_Parenthesis_Dollar & "R"
      Me.StrCls_CODE93_ASCII(&H13) = Me.StrCls_Parenthesis_Dollar & "S"
      Me.StrCls_CODE93_ASCII(&H14) = Me.StrCls_Parenthesis_Dollar & "T"
      Me.StrCls_CODE93_ASCII(&H15) = Me.StrCls_Parenthesis_Dollar & "U"
      Me.StrCls_CODE93_ASCII(&H16) = Me.StrCls_Parenthesis_Dollar & "V"
      Me.StrCls_CODE93_ASCII(&H17) = Me.StrCls_Parenthesis_Dollar & "W"
      Me.StrCls_CODE93_ASCII(&H18) = Me.StrCls_Parenthesis_Dollar & "X"
      Me.StrCls_CODE93_ASCII(&H19) = Me.StrCls_Parenthesis_Dollar & "Y"
      Me.StrCls_CODE93_ASCII(&H1A) = Me.StrCls_Parenthesis_Dollar & "Z"         '$Z
      Me.StrCls_CODE93_ASCII(&H1B) = Me.StrCls_Parenthesis_Percent & "A"         '%A
      Me.StrCls_CODE93_ASCII(&H1C) = Me.StrCls_Parenthesis_Percent & "B"
      Me.StrCls_CODE93_ASCII(&H1D) = Me.StrCls_Parenthesis_Percent & "C"
      Me.StrCls_CODE93_ASCII(&H1E) = Me.StrCls_Parenthesis_Percent & "D"
      Me.StrCls_CODE93_ASCII(&H1F) = Me.StrCls_Parenthesis_Percent & "E"         '%E
      ' Only space, '-', '.', the digits and the capital letters map to a single symbol.
      ' Characters such as '$', '/', '+' and '%' are written with a shift character even though
      ' single symbols of the same shape exist at values 39 to 42.
      Me.StrCls_CODE93_ASCII(&H20) = " "         '(空白）
      Me.StrCls_CODE93_ASCII(&H21) = Me.StrCls_Parenthesis_Slash & "A"         '/A
      Me.StrCls_CODE93_ASCII(&H22) = Me.StrCls_Parenthesis_Slash & "B"
      Me.StrCls_CODE93_ASCII(&H23) = Me.StrCls_Parenthesis_Slash & "C"
      Me.StrCls_CODE93_ASCII(&H24) = Me.StrCls_Parenthesis_Slash & "D"
      Me.StrCls_CODE93_ASCII(&H25) = Me.StrCls_Parenthesis_Slash & "E"
      Me.StrCls_CODE93_ASCII(&H26) = Me.StrCls_Parenthesis_Slash & "F"
      Me.StrCls_CODE93_ASCII(&H27) = Me.StrCls_Parenthesis_Slash & "G"
      Me.StrCls_CODE93_ASCII(&H28) = Me.StrCls_Parenthesis_Slash & "H"
      Me.StrCls_CODE93_ASCII(&H29) = Me.StrCls_Parenthesis_Slash & "I"
      Me.StrCls_CODE93_ASCII(&H2A) = Me.StrCls_Parenthesis_Slash & "J"
      Me.StrCls_CODE93_ASCII(&H2B) = Me.StrCls_Parenthesis_Slash & "K"
      Me.StrCls_CODE93_ASCII(&H2C) = Me.StrCls_Parenthesis_Slash & "L"         '/L
      Me.StrCls_CODE93_ASCII(&H2D) = "-"         '-
      Me.StrCls_CODE93_ASCII(&H2E) = "."         '.
      Me.StrCls_CODE93_ASCII(&H2F) = Me.StrCls_Parenthesis_Slash & "O"         '/O
      Me.StrCls_CODE93_ASCII(&H30) = "0"
      Me.StrCls_CODE93_ASCII(&H31) = "1"
      Me.StrCls_CODE93_ASCII(&H32) = "2"
      Me.StrCls_CODE93_ASCII(&H33) = "3"
      Me.StrCls_CODE93_ASCII(&H34) = "4"
      Me.StrCls_CODE93_ASCII(&H35) = "5"
      Me.StrCls_CODE93_ASCII(&H36) = "6"
      Me.StrCls_CODE93_ASCII(&H37) = "7"
      Me.StrCls_CODE93_ASCII(&H38) = "8"
      Me.StrCls_CODE93_ASCII(&H39) = "9"
      Me.StrCls_CODE93_ASCII(&H3A) = Me.StrCls_Parenthesis_Slash & "Z"         '/Z
      Me.StrCls_CODE93_ASCII(&H3B) = Me.StrCls_Parenthesis_Percent & "F"         '%F
      Me.StrCls_CODE93_ASCII(&H3C) = Me.StrCls_Parenthesis_Percent & "G"
      Me.StrCls_CODE93_ASCII(&H3D) = Me.StrCls_Parenthesis_Percent & "H"
      Me.StrCls_CODE93_ASCII(&H3E) = Me.StrCls_Parenthesis_Percent & "I"
      Me.StrCls_CODE93_ASCII(&H3F) = Me.StrCls_Parenthesis_Percent & "J"         '%J
      Me.StrCls_CODE93_ASCII(&H40) = Me.StrCls_Parenthesis_Percent & "V"         '%V
      Me.StrCls_CODE93_ASCII(&H41) = "A"         'A
      Me.StrCls_CODE93_ASCII(&H42) = "B"
      Me.StrCls_CODE93_ASCII(&H43) = "C"
      Me.StrCls_CODE93_ASCII(&H44) = "D"
      Me.StrCls_CODE93_ASCII(&H45) = "E"
      Me.StrCls_CODE93_ASCII(&H46) = "F"
      Me.StrCls_CODE93_ASCII(&H47) = "G"
      Me.StrCls_CODE93_ASCII(&H48) = "H"
      Me.StrCls_CODE93_ASCII(&H49) = "I"
      Me.StrCls_CODE93_ASCII(&H4A) = "J"
      Me.StrCls_CODE93_ASCII(&H4B) = "K"
      Me.StrCls_CODE93_ASCII(&H4C) = "L"
      Me.StrCls_CODE93_ASCII(&H4D) = "M"
      Me.StrCls_CODE93_ASCII(&H4E) = "N"
      Me.StrCls_CODE93_ASCII(&H4F) = "O"
      Me.StrCls_CODE93_ASCII(&H50) = "P"
      Me.StrCls_CODE93_ASCII(&H51) = "Q"
      Me.StrCls_CODE93_ASCII(&H52) = "R"
      Me.StrCls_CODE93_ASCII(&H53) = "S"
      Me.StrCls_CODE93_ASCII(&H54) = "T"
      Me.StrCls_CODE93_ASCII(&H55) = "U"
      Me.StrCls_CODE93_ASCII(&H56) = "V"
      Me.StrCls_CODE93_ASCII(&H57) = "W"
      Me.StrCls_CODE93_ASCII(&H58) = "X"
      Me.StrCls_CODE93_ASCII(&H59) = "Y"
      Me.StrCls_CODE93_ASCII(&H5A) = "Z"         'Z
      Me.StrCls_CODE93_ASCII(&H5B) = Me.StrCls_Parenthesis_Percent & "K"         '%K
      Me.StrCls_CODE93_ASCII(&H5C) = Me.StrCls_Parenthesis_Percent & "L"
      Me.StrCls_CODE93_ASCII(&H5D) = Me.StrCls_Parenthesis_Percent & "M"
      Me.StrCls_CODE93_ASCII(&H5E) = Me.StrCls_Parenthesis_Percent & "N"
      Me.StrCls_CODE93_ASCII(&H5F) = Me.StrCls_Parenthesis_Percent & "O"         '%O
      Me.StrCls_CODE93_ASCII(&H60) = Me.StrCls_Parenthesis_Percent & "W"         '%W
      Me.StrCls_CODE93_ASCII(&H61) = Me.StrCls_Parenthesis_Plus & "A"         '+A
      Me.StrCls_CODE93_ASCII(&H62) = Me.StrCls_Parenthesis_Plus & "B"
      Me.StrCls_CODE93_ASCII(&H63) = Me.StrCls_Parenthesis_Plus & "C"
      Me.StrCls_CODE93_ASCII(&H64) = Me.StrCls_Parenthesis_Plus & "D"
      Me.StrCls_CODE93_ASCII(&H65) = Me.StrCls_Parenthesis_Plus & "E"
      Me.StrCls_CODE93_ASCII(&H66) = Me.StrCls_Parenthesis_Plus & "F"
      Me.StrCls_CODE93_ASCII(&H67) = Me.StrCls_Parenthesis_Plus & "G"
      Me.StrCls_CODE93_ASCII(&H68) = Me.StrCls_Parenthesis_Plus & "H"
      Me.StrCls_CODE93_ASCII(&H69) = Me.StrCls_Parenthesis_Plus & "I"
      Me.StrCls_CODE93_ASCII(&H6A) = Me.StrCls_Parenthesis_Plus & "J"
      Me.StrCls_CODE93_ASCII(&H6B) = Me.StrCls_Parenthesis_Plus & "K"
      Me.StrCls_CODE93_ASCII(&H6C) = Me.StrCls_Parenthesis_Plus & "L"
      Me.StrCls_CODE93_ASCII(&H6D) = Me.StrCls_Parenthesis_Plus & "M"
      Me.StrCls_CODE93_ASCII(&H6E) = Me.StrCls_Parenthesis_Plus & "N"
      Me.StrCls_CODE93_ASCII(&H6F) = Me.StrCls_Parenthesis_Plus & "O"
      Me.StrCls_CODE93_ASCII(&H70) = Me.StrCls_Parenthesis_Plus & "P"
      Me.StrCls_CODE93_ASCII(&H71) = Me.StrCls_Parenthesis_Plus & "Q"
      Me.StrCls_CODE93_ASCII(&H72) = Me.StrCls_Parenthesis_Plus & "R"
      Me.StrCls_CODE93_ASCII(&H73) = Me.StrCls_Parenthesis_Plus & "S"
      Me.StrCls_CODE93_ASCII(&H74) = Me.StrCls_Parenthesis_Plus & "T"
      Me.StrCls_CODE93_ASCII(&H75) = Me.StrCls_Parenthesis_Plus & "U"
      Me.StrCls_CODE93_ASCII(&H76) = Me.StrCls_Parenthesis_Plus & "V"
      Me.StrCls_CODE93_ASCII(&H77) = Me.StrCls_Parenthesis_Plus & "W"
      Me.StrCls_CODE93_ASCII(&H78) = Me.StrCls_Parenthesis_Plus & "X"
      Me.StrCls_CODE93_ASCII(&H79) = Me.StrCls_Parenthesis_Plus & "Y"
      Me.StrCls_CODE93_ASCII(&H7A) = Me.StrCls_Parenthesis_Plus & "Z"         '+Z
      Me.StrCls_CODE93_ASCII(&H7B) = Me.StrCls_Parenthesis_Percent & "P"         '%P
      Me.StrCls_CODE93_ASCII(&H7C) = Me.StrCls_Parenthesis_Percent & "Q"
      Me.StrCls_CODE93_ASCII(&H7D) = Me.StrCls_Parenthesis_Percent & "R"
      Me.StrCls_CODE93_ASCII(&H7E) = Me.StrCls_Parenthesis_Percent & "S"
      ' '?' (0x3F) maps to the Percent-field character and 'J'. This matters because
      ' ASCII.GetBytes in BPrint turns non-ASCII characters into '?'.
      Me.StrCls_CODE93_ASCII(&H7F) = Me.StrCls_Parenthesis_Percent & "T"         '%T 

    Catch ex As Exception
    End Try

  End Sub


  ''' <summary>
  ''' デストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  Public Overridable Sub Dispose() Implements IDisposable.Dispose

    ' Releases the helper and drops the settings object. Afterwards PicBox and SetPicBoxBitmap
    ' throw on the missing helper, while Print and GetBarcodeRectF catch the failure and return
    ' False or an empty rectangle.
    Try
      '-------------------------------------
      '本稼働用エラーの際は下を戻す
      '-------------------------------------
      If (Me.Cls_BarCode IsNot Nothing) Then
        Me.Cls_BarCode.Dispose()
        Me.Cls_BarCode = Nothing
      End If

      Me.Cls_DATAINFO = Nothing
    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' 描画するPictureBoxの取得・設定
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property PicBox() As Windows.Forms.PictureBox
    Get
      ' Forwards to the helper, so it throws if Cls_BarCode is Nothing, as after Dispose.
      Return Me.Cls_BarCode.PicBox
    End Get
    Set(ByVal value As Windows.Forms.PictureBox)
      Me.Cls_BarCode.PicBox = value
    End Set
  End Property

  ''' <summary>
  '''バーコードデータを取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property DATAINFO() As CYRIBEX_CODE93_INFO
    Get
      Return Me.Cls_DATAINFO
    End Get
    Set(ByVal value As CYRIBEX_CODE93_INFO)
      ' Assigning Nothing makes later draws fail inside their Try blocks. Print then returns False
      ' and GetBarcodeRectF returns an empty rectangle.
      Me.Cls_DATAINFO = value
    End Set
  End Property

  ''' <summary>
  '''バーコードデータの単位を取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property GUnit() As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT
    Get
      Return MyClass.IntCls_Graphics_Unit
    End Get
    Set(ByVal value As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT)
      ' Only changes how Print's X and Y are converted. Bar widths, heights and quiet zones come
      ' from DPI and DATAINFO instead.
      MyClass.IntCls_Graphics_Unit = value
    End Set
  End Property

  ''' <summary>
  '''バーコード基本情報
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property BarcodeStdInfo() As CYRIBEXBarcode
    Get
      Return Me.Cls_BarCode
    End Get
    Set(ByVal value As CYRIBEXBarcode)
      ' Replacing the helper also replaces the DPI mode, mmPixel and DPI values that BPrint,
      ' GetBarcodeRectF and GetMinLineWidth read through this property. It also replaces the
      ' surface that SetGraphics returns.
      Me.Cls_BarCode = value
    End Set
  End Property

#Region "ビットマップ生成処理"
  ''' <summary>
  ''' PictureBoxにビットマップを生成
  ''' </summary>
  ''' <param name="IntVal_Width">画像の幅</param>
  ''' <param name="IntVal_Height">画像の高さ</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, _
                                  Optional ByVal IntVal_Height As Integer = 0) As Boolean

    ' Both sizes default to 0 and are passed to the helper unchanged, and the helper decides what
    ' 0 means.
    Return Me.Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)

  End Function

  ''' <summary>
  ''' 指定されたBitmap上にPictureBoxのサイズ分生成
  ''' </summary>
  ''' <param name="Ref_Bitmp">Bitmap(参照渡し)</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As Drawing.Bitmap) As Boolean

    Return Me.Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)

  End Function
#End Region

#Region "プリントPrint"

  ''' <summary>
  ''' 印刷処理(バーコード描画)
  ''' </summary>
  ''' <param name="SngVal_X">左上X座標</param>
  ''' <param name="SngVal_Y">左上Y座標</param>
  ''' <param name="StrVal_Code">バーコードデータ</param>
  ''' <param name="StrVal_MsgCode">メッセージデータ</param>
  ''' <returns>TRUE=成功、FALSE=失敗</returns>
  ''' <remarks></remarks>
  Public Function [Print](ByVal SngVal_X As Single, _
                          ByVal SngVal_Y As Single, _
                          ByVal StrVal_Code As String, _
                          Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean

    ' Records the input for BPrint. String data replaces any earlier byte data, which is set to
    ' Nothing so that BPrint takes its string branch.
    Try
      Me.StrCls_SourceCode = StrVal_Code
      Me.ByteCls_SourceCode = Nothing
      Me.StrCls_MsgSourceCode = StrVal_MsgCode

    Catch ex As Exception
    End Try

    ' Neither a bitmap nor print-event arguments are given, so the surface is whatever
    ' Cls_BarCode.SetGraphics yields for Nothing inputs. If it yields no Graphics, BPrint returns
    ' False.
    Dim Bmp As Drawing.Bitmap = Nothing
    Dim e As Printing.PrintPageEventArgs = Nothing
    Return Me.BPrint(SngVal_X, SngVal_Y, Bmp, e)

  End Function

  ''' <summary>
  ''' 印刷処理(バーコード描画)
  ''' </summary>
  ''' <param name="SngVal_X">左上X座標</param>
  ''' <param name="SngVal_Y">左上Y座標</param>
  ''' <param name="ByteVal_Code">バーコードデータ</param>
  ''' <param name="StrVal_MsgCode">メッセージデータ</param>
  ''' <returns>TRUE=成功、FALSE=失敗</returns>
  ''' <remarks></remarks>
  Public Function [Print](ByVal SngVal_X As Single, _
                          ByVal SngVal_Y As Single, _
                          ByVal ByteVal_Code() As Byte, _
                          Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean

    ' A copy of the array is kept, so later changes by the caller do not reach the stored data.
    ' String data is cleared first so that BPrint takes its byte branch.
    Try
      Me.StrCls_SourceCode = Nothing
      Me.ByteCls_SourceCode = CType(ByteVal_Code.Clone, Byte())
      Me.StrCls_MsgSourceCode = StrVal_MsgCode

    Catch ex As Exception
    End Try

    Dim Bmp As Drawing.Bitmap = Nothing
    Dim e As Printing.PrintPageEventArgs = Nothing
    Return Me.BPrint(SngVal_X, SngVal_Y, Bmp, e)

  End Function

  ''' <summary>
  ''' 印刷処理(バーコード描画)
  ''' </summary>
  ''' <param name="SngVal_X">左上X座標</param>
  ''' <param name="SngVal_Y">左上Y座標</param>
  ''' <param name="StrVal_Code">バーコードデータ</param>
  ''' <param name="Ref_Bmp">印刷場所</param>
  ''' <param name="StrVal_MsgCode">メッセージデータ</param>
  ''' <returns>TRUE=成功、FALSE=失敗</returns>
  ''' <remarks></remarks>
    Public Function [Print](ByVal SngVal_X As Single, _
                            ByVal SngVal_Y As Single, _
                            ByVal StrVal_Code As String, _
                            ByRef Ref_Bmp As Drawing.Bitmap, _
                            Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean

        ' Records the input the same way as the two-argument string overload. The caller's bitmap
        ' goes by reference to BPrint, and from there to SetGraphics.
        Try
            Me.StrCls_SourceCode = StrVal_Code
            Me.ByteCls_SourceCode = Nothing
            Me.StrCls_MsgSourceCode = StrVal_MsgCode

        Catch ex As Exception
        End Try

        Dim e As Printing.PrintPageEventArgs = Nothing
        Return Me.BPrint(SngVal_X, SngVal_Y, Ref_Bmp, e)

    End Function

  ''' <summary>
  ''' 印刷処理(バーコード描画)
  ''' </summary>
  ''' <param name="SngVal_X">左上X座標</param>
  ''' <param name="SngVal_Y">左上Y座標</param>
  ''' <param name="ByteVal_Code">バーコードデータ</param>
  ''' <param name="Ref_Bmp">印刷場所</param>
  ''' <param name="StrVal_MsgCode">メッセージデータ</param>
  ''' <returns>TRUE=成功、FALSE=失敗</returns>
  ''' <remarks></remarks>
    Public Function [Print](ByVal SngVal_X As Single, _
                            ByVal SngVal_Y As Single, _
                            ByVal ByteVal_Code() As Byte, _
                            ByRef Ref_Bmp As Drawing.Bitmap, _
                            Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean

        Try
            Me.StrCls_SourceCode = Nothing
            Me.ByteCls_SourceCode = CType(ByteVal_Code.Clone, Byte())
            Me.StrCls_MsgSourceCode = StrVal_MsgCode

        Catch ex As Exception
        End Try

        Dim e As Printing.PrintPageEventArgs = Nothing
        Return Me.BPrint(SngVal_X, SngVal_Y, Ref_Bmp, e)

    End Function

  ''' <summary>
  ''' 印刷処理(バーコード描画)
  ''' </summary>
  ''' <param name="SngVal_X">左上X座標</param>
  ''' <param name="SngVal_Y">左上Y座標</param>
  ''' <param name="StrVal_Code">バーコードデータ</param>
  ''' <param name="Ref_e">印刷場所</param>
  ''' <param name="StrVal_MsgCode">メッセージデータ</param>
  ''' <returns>TRUE=成功、FALSE=失敗</returns>
  ''' <remarks></remarks>
    Public Function [Print](ByVal SngVal_X As Single, _
                            ByVal SngVal_Y As Single, _
                            ByVal StrVal_Code As String, _
                            ByRef Ref_e As Printing.PrintPageEventArgs, _
                            Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean

        ' Passing Ref_e also changes the flag that BPrint gives ChangePixel when it converts X and
        ' Y, because that flag is whether Ref_e is Nothing.
        Try
            Me.StrCls_SourceCode = StrVal_Code
            Me.ByteCls_SourceCode = Nothing
            Me.StrCls_MsgSourceCode = StrVal_MsgCode

        Catch ex As Exception
        End Try

        Dim Bmp As Drawing.Bitmap = Nothing
        Return Me.BPrint(SngVal_X, SngVal_Y, Bmp, Ref_e)

    End Function

  ''' <summary>
  ''' 印刷処理(バーコード描画)
  ''' </summary>
  ''' <param name="SngVal_X">左上X座標</param>
  ''' <param name="SngVal_Y">左上Y座標</param>
  ''' <param name="ByteVal_Code">バーコードデータ</param>
  ''' <param name="Ref_e">印刷場所</param>
  ''' <param name="StrVal_MsgCode">メッセージデータ</param>
  ''' <returns>TRUE=成功、FALSE=失敗</returns>
  ''' <remarks></remarks>
    Public Function [Print](ByVal SngVal_X As Single, _
                            ByVal SngVal_Y As Single, _
                            ByVal ByteVal_Code() As Byte, _
                            ByRef Ref_e As Printing.PrintPageEventArgs, _
                            Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean

        ' Unlike the other byte overloads, this stores the caller's array itself rather than a
        ' copy. BPrint only reads it, and it stays held in ByteCls_SourceCode until the next call
        ' replaces it.
        Try
            Me.StrCls_SourceCode = Nothing
            Me.ByteCls_SourceCode = ByteVal_Code
            Me.StrCls_MsgSourceCode = StrVal_MsgCode

        Catch ex As Exception
        End Try

        Dim Bmp As Drawing.Bitmap = Nothing
        Return Me.BPrint(SngVal_X, SngVal_Y, Bmp, Ref_e)

  End Function
#End Region

#Region "関数名:GetBarcodeRectF"
  ''' <summary>
  ''' バーコードの領域を取得
  ''' </summary>
  ''' <param name="StrVal_Code"></param>
  ''' <param name="Ref_Bmp"></param>
  ''' <param name="Ref_e"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
    Public Function GetBarcodeRectF(ByVal StrVal_Code As String, _
                                    ByRef Ref_Bmp As Drawing.Bitmap, _
                                    ByRef Ref_e As Printing.PrintPageEventArgs) As System.Drawing.RectangleF

        ' Stays the default RectangleF, all zero, when the code is Nothing or empty, when no
        ' Graphics is available, or when any step throws.
        Dim rectRtv As System.Drawing.RectangleF = Nothing

        Try
            'Get Source Code
            Dim strSrcCode As String = Nothing   'メッセージコード
            Dim strTarget As String = Nothing

            ' Overwrites the input fields left by any earlier Print. Because bytes and display
            ' text are set to Nothing, only the string branch below can run, and the measured text
            ' is StrVal_Code itself.
            Me.StrCls_SourceCode = StrVal_Code
            Me.ByteCls_SourceCode = Nothing
            Me.StrCls_MsgSourceCode = Nothing

            If (Me.ByteCls_SourceCode IsNot Nothing) Then
                'Byte
                If (Me.StrCls_MsgSourceCode Is Nothing) Then
                    strSrcCode = System.Text.Encoding.ASCII.GetString(Me.ByteCls_SourceCode)
                Else
                    strSrcCode = CType(Me.StrCls_MsgSourceCode.Clone, String)
                End If

            ElseIf (Not String.IsNullOrEmpty(Me.StrCls_SourceCode)) Then
                'String
                Me.ByteCls_SourceCode = System.Text.Encoding.ASCII.GetBytes(Me.StrCls_SourceCode)

                If (Me.StrCls_MsgSourceCode Is Nothing) Then
                    strSrcCode = Me.StrCls_SourceCode
                Else
                    strSrcCode = CType(Me.StrCls_MsgSourceCode.Clone, String)
                End If

            Else
                'End process
                Exit Try
            End If

            Dim IntIDX As Integer = 0
            Dim strCoded As String = Nothing
            Dim strASCII_Data As String = Nothing
            ' Each byte indexes the 128-entry ASCII map, and the symbol strings are concatenated
            ' into strCoded. ASCII.GetBytes has already turned characters above 0x7F into '?',
            ' which the map writes as two symbols.
            For IntIDX = 0 To Me.ByteCls_SourceCode.Length - 1
                strASCII_Data = Me.StrCls_CODE93_ASCII(Me.ByteCls_SourceCode(IntIDX))
                strCoded = strCoded & strASCII_Data
            Next

            ' Two check characters are added to the symbol count used for sizing, matching what
            ' BPrint draws.
            Dim strCHKDegit As String = Me.GetCheckDegit(strCoded)

            Dim gr As Drawing.Graphics = Nothing
            Dim gu_Org_U As Drawing.GraphicsUnit = Drawing.GraphicsUnit.Pixel

            Try

                '------------------------------------
                'Graphics取得
                '------------------------------------
                Me.Cls_BarCode.SetGraphics(gr, Ref_Bmp, Ref_e)
                ' SetGraphics fills gr through its ByRef parameter from the bitmap or print-event
                ' arguments. Without a Graphics the method ends with the empty rectangle.
                If (gr Is Nothing) Then
                    Exit Try
                End If

                ' PageUnit is switched to Pixel so that every integer size below is in device
                ' pixels. The original unit is put back in the Finally block.
                gu_Org_U = gr.PageUnit
                gr.PageUnit = Drawing.GraphicsUnit.Pixel

                ' Gives pixels per millimetre for the height; 96 dpi gives about 3.78. DRAW_SELECT
                ' replaces it with mmPixel as given, and DRAW_DPI_SELECT with DPIy / 25.4. Each
                ' branch also records the resolution in use as UsedDPIx and UsedDPIy on the shared
                ' helper.
                Dim sngStdDpi_mm As Single = CType((gr.DpiY / 25.4), Single)
                Select Case BarcodeStdInfo.Select_mmPixel
                    Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                        BarcodeStdInfo.UsedDPIx = CType(gr.DpiX, Integer)
                        BarcodeStdInfo.UsedDPIy = CType(gr.DpiY, Integer)
                    Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                        sngStdDpi_mm = BarcodeStdInfo.mmPixel
                        BarcodeStdInfo.UsedDPIx = CType((25.4 * BarcodeStdInfo.mmPixel), Integer)
                        BarcodeStdInfo.UsedDPIy = CType((25.4 * BarcodeStdInfo.mmPixel), Integer)
                    Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                        sngStdDpi_mm = CType((BarcodeStdInfo.DPIy / 25.4), Single)
                        BarcodeStdInfo.UsedDPIx = CType(BarcodeStdInfo.DPIx, Integer)
                        BarcodeStdInfo.UsedDPIy = CType(BarcodeStdInfo.DPIy, Integer)
                End Select

                'バーコード幅取得
                Dim IntMinimumW As Integer = Me.GetMinLineWidth(CType(gr.DpiX, Integer), (strCoded & strCHKDegit))

                'クワイエットM
                '静止域
                Dim intStartPointX As Integer = 0
                Dim intStartPointY As Integer = 0
                Dim intWidth As Integer
                Dim intQuiteZoneValue As Integer = 0
                Dim intBarCodeWidth As Integer
                Dim intBarhightValue As Integer

                If (Me.DATAINFO.Bln_QuietZone = True) Then
                    'based DPI
                    intQuiteZoneValue = (intMinimumW * 10)
                    ' The quiet zone on each side is ten module widths but at least 6.35 mm
                    ' converted with UsedDPIx. Adding 0.9 before Fix rounds up unless the fraction
                    ' is under 0.1. Example: a 1-pixel module at 96 dpi gives 10, against Fix(24 +
                    ' 0.9) = 24, so each side gets 24 pixels.
                    Dim intQuietZone As Integer = CType(Fix((6.35 * (BarcodeStdInfo.UsedDPIx / 25.4)) + 0.9), Integer)
                    If (intQuiteZoneValue < intQuietZone) Then
                        intQuiteZoneValue = intQuietZone
                    End If

                End If

                Dim intCodeLen As Integer = strCoded.Length

                ' Every symbol is nine modules, and the start and stop patterns add 19 (nine plus
                ' ten). Example: "AB" plus check characters "V-" is four symbols, so (4 * 9 + 19)
                ' * 1 = 55 pixels at a 1-pixel module.
                intBarCodeWidth = CType((((((strCoded & strCHKDegit).Length * 9) + 19) * intMinimumW)), Integer)
                ' The total adds a quiet zone on both sides. In the example, 55 + 2 * 24 = 103
                ' pixels.
                intWidth = CType((intBarCodeWidth + (intQuiteZoneValue * 2)), Integer)    'BarcodePosition

                ' Bar height in pixels from Sng_Height in millimetres, rounded the same way. With
                ' Bln_HeightReCalculation the bars are at least 15% of the bar width. Example:
                ' 6.35 mm at 96 dpi is 24 pixels, and 55 * 0.15 gives Fix(9.15) = 9, so 24 stays.
                intBarhightValue = CType(Fix((Me.DATAINFO.Sng_Height * sngStdDpi_mm) + 0.9), Integer)
                If (Me.DATAINFO.Bln_HeightReCalculation = True) Then
                    'based DPI
                    Dim intHRC_Value As Integer = CType(Fix((intBarCodeWidth * 0.15) + 0.9), Integer)
                    If (intBarhightValue < intHRC_Value) Then
                        intBarhightValue = intHRC_Value
                    End If
                End If

                intStartPointX = (intStartPointX + intQuiteZoneValue)

                '---------------------------------- -------------------------------
                'バーコード下にソースコードを印刷する場合(上のみ加算) 
                '----------------------------------------------------------------
                If (Me.DATAINFO.Bln_SourceCodePrint = True) _
                            AndAlso (Me.DATAINFO.Cls_Font IsNot Nothing) Then

                    ' Text height is added whether the text sits above or below the bars, because
                    ' both positions take the same room. It is added only when Bln_SourceCodePrint
                    ' is True and a font is set.
                    Dim sngMS As System.Drawing.SizeF = gr.MeasureString(strSrcCode, Me.DATAINFO.Cls_Font)
                    Select Case Me.DATAINFO.Int_SourceCodePrint_WidthStyle

                        ' For the two bar-width styles, the text is remeasured with the font that
                        ' will actually be drawn. That font is either a size fitted by
                        ' GetFontSizeStdWidth to one cell (bar width divided by character count)
                        ' or a clone of Cls_Font. Normal keeps the Cls_Font measurement above.
                        Case Is = CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto _
                                    , Is = CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth

                            ' strSrcCode here is always the non-empty StrVal_Code, so the division
                            ' has a non-zero divisor.
                            Dim sngOneFontW As Single = CType((intBarCodeWidth / strSrcCode.Length), Single)

                            Dim expF_NameFont As Drawing.Font = Nothing
                            Try
                                Try

                                    If (Me.DATAINFO.Int_SourceCodePrint_WidthStyle = CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto) Then
                                        Dim sngFontSize As Single = Me.Cls_BarCode.GetFontSizeStdWidth(gr, Me.DATAINFO.Cls_Font.Name, sngOneFontW, False, 15.0F, 7.7F, Nothing)
                                        expF_NameFont = New Drawing.Font(Me.DATAINFO.Cls_Font.Name, sngFontSize)
                                        sngMS = gr.MeasureString(strSrcCode, expF_NameFont)
                                    Else
                                        expF_NameFont = CType(Me.DATAINFO.Cls_Font.Clone, Drawing.Font)
                                    End If

                                    sngMS = gr.MeasureString(strSrcCode, expF_NameFont)

                                Catch ex As Exception
                                End Try
                            Finally
                                ' The temporary font is disposed even if measuring fails. Only its
                                ' measurement in sngMS is kept.
                                If (expF_NameFont IsNot Nothing) Then
                                    expF_NameFont.Dispose()
                                    expF_NameFont = Nothing
                                End If
                            End Try

                    End Select

                    ' Text was measured on the device Graphics. Under DRAW_SELECT and
                    ' DRAW_DPI_SELECT its height is scaled by the chosen resolution over DpiY,
                    ' while DRAW_AUTO already matches the device. Example: DPIy 300 on a 96 dpi
                    ' device multiplies the height by 3.125.
                    Select Case BarcodeStdInfo.Select_mmPixel
                        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            sngMS.Height = CType((CType(sngMS.Height, Single) * (25.4 * BarcodeStdInfo.mmPixel / gr.DpiY)), Single)
                        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            sngMS.Height = CType((CType(sngMS.Height, Single) * (BarcodeStdInfo.DPIy / gr.DpiY)), Single)
                        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            'NOP
                    End Select

                    ' Text height plus Int_SourceCodePrint_HoseiY is added to the bar height, and
                    ' the Integer conversion rounds the sum to whole pixels.
                    intBarhightValue = CType((intBarhightValue + (sngMS.Height + Me.DATAINFO.Int_SourceCodePrint_HoseiY)), Integer)

                End If

                ' The origin is always (0,0). The rectangle gives only the size, with both quiet
                ' zones and the text included.
                rectRtv = New System.Drawing.RectangleF(0, 0, intWidth, intBarhightValue)

            Catch ex As Exception
            Finally
                If (gr IsNot Nothing) Then
                    ' Restores the caller's PageUnit even after an exception. This method never
                    ' changes the transform, so only the unit needs restoring.
                    gr.PageUnit = gu_Org_U
                End If
            End Try

        Catch ex As Exception
        End Try

        Return rectRtv

    End Function

#End Region

#Region "関数名:BPrint"
  ''' <summary>
  ''' [Core]描画処理(バーコード描画)
  ''' </summary>
  ''' <param name="SngVal_X">左上X座標</param>
  ''' <param name="SngVal_Y">左上Y座標</param>
  ''' <param name="Ref_e">[参照渡し]描画準備処理で渡されたパラメータ</param>
  ''' <returns>TRUE=成功 FALSE=失敗</returns>
    Private Function BPrint(ByVal SngVal_X As Single, _
                            ByVal SngVal_Y As Single, _
                            ByRef Ref_Bmp As Drawing.Bitmap, _
                            ByRef Ref_e As Printing.PrintPageEventArgs) As Boolean

        Dim blnRtv As Boolean = False

        Try
            'Get Source Code
            Dim strSrcCode As String = Nothing   'メッセージコード
            Dim strTarget As String = Nothing

            ' Byte data takes precedence over string data. The readable text is
            ' StrCls_MsgSourceCode when given, otherwise the bytes decoded as ASCII, or the string
            ' as passed. Nothing or empty string data with no bytes ends with False.
            If (Me.ByteCls_SourceCode IsNot Nothing) Then
                'Byte
                If (Me.StrCls_MsgSourceCode Is Nothing) Then
                    strSrcCode = System.Text.Encoding.ASCII.GetString(Me.ByteCls_SourceCode)
                Else
                    strSrcCode = CType(Me.StrCls_MsgSourceCode.Clone, String)
                End If

            ElseIf (Not String.IsNullOrEmpty(Me.StrCls_SourceCode)) Then
                'String
                Me.ByteCls_SourceCode = System.Text.Encoding.ASCII.GetBytes(Me.StrCls_SourceCode)

                If (Me.StrCls_MsgSourceCode Is Nothing) Then
                    strSrcCode = Me.StrCls_SourceCode
                Else
                    strSrcCode = CType(Me.StrCls_MsgSourceCode.Clone, String)
                End If

            Else
                'End process
                Exit Try
            End If

            Dim IntIDX As Integer = 0
            Dim strCoded As String = Nothing
            Dim strASCII_Data As String = Nothing
            Dim strBitData As String = Nothing
            ' Example: "Ab" gives "A" followed by the Plus-field character and "B", three symbols
            ' in strCoded. A byte above 127 from byte data indexes past the 128-entry map, and the
            ' resulting exception ends the method with False.
            For IntIDX = 0 To Me.ByteCls_SourceCode.Length - 1
                strASCII_Data = Me.StrCls_CODE93_ASCII(Me.ByteCls_SourceCode(IntIDX))
                strCoded = strCoded & strASCII_Data
            Next

            ' For an empty byte array strCoded stays Nothing and the check result is Nothing. The
            ' later strCoded.Length then throws, so nothing is drawn and False is returned.
            Dim strCHKDegit As String = Me.GetCheckDegit(strCoded)

            Dim gr As Drawing.Graphics = Nothing

            Try

                '------------------------------------
                'Graphics取得
                '------------------------------------
                gr = Nothing
                ' gr comes back through the ByRef parameter, and the helper chooses the surface
                ' from Ref_Bmp and Ref_e. This method restores gr's unit and transform but never
                ' disposes it.
                Me.Cls_BarCode.SetGraphics(gr, Ref_Bmp, Ref_e)
                If (gr Is Nothing) Then
                    Exit Try
                End If

                'Get unit
                Dim gu_Org_U As Drawing.GraphicsUnit = gr.PageUnit
                Dim mx_Org_T As Drawing.Drawing2D.Matrix = gr.Transform

                Try

                    ' All sizes below are in device pixels. The Finally block puts the caller's
                    ' original unit and transform back even if drawing throws.
                    gr.PageUnit = Drawing.GraphicsUnit.Pixel

                    ' Holds a symbol's position in Cls_CODE93_Encoding, which picks its bar
                    ' pattern.
                    Dim Value As Integer = 0

                    '-------------------------------------
                    '印字Ｙ座標
                    '-------------------------------------
                    Dim bcY As Integer = 0
                    Dim bcX As Integer = 0
                    '-------------------------------------

                    Dim sngStdDpi_mm As Single = CType((gr.DpiY / 25.4), Single)
                    ' Same mode selection as in GetBarcodeRectF. UsedDPIx is written to the shared
                    ' helper here, before the quiet-zone step reads it.
                    Select Case BarcodeStdInfo.Select_mmPixel
                        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            BarcodeStdInfo.UsedDPIx = CType(gr.DpiX, Integer)
                            BarcodeStdInfo.UsedDPIy = CType(gr.DpiY, Integer)
                        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            sngStdDpi_mm = BarcodeStdInfo.mmPixel
                            BarcodeStdInfo.UsedDPIx = CType((25.4 * BarcodeStdInfo.mmPixel), Integer)
                            BarcodeStdInfo.UsedDPIy = CType((25.4 * BarcodeStdInfo.mmPixel), Integer)
                        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            BarcodeStdInfo.UsedDPIx = CType(BarcodeStdInfo.DPIx, Integer)
                            BarcodeStdInfo.UsedDPIy = CType(BarcodeStdInfo.DPIy, Integer)
                            sngStdDpi_mm = CType((BarcodeStdInfo.DPIy / 25.4), Single)
                    End Select

                    'バーコード幅取得
                    Dim IntMinimumW As Integer = Me.GetMinLineWidth(CType(gr.DpiX, Integer), (strCoded & strCHKDegit))

                    'Y座標 ※Calc
                    bcY = Me.Cls_BarCode.ChangePixel(Me.IntCls_Graphics_Unit, CType(gr.DpiY, Integer), (Ref_e IsNot Nothing), SngVal_Y)
                    ' X and Y are converted from the GUnit unit to device pixels. The last
                    ' argument tells ChangePixel whether print-event arguments were supplied.
                    bcX = Me.Cls_BarCode.ChangePixel(Me.IntCls_Graphics_Unit, CType(gr.DpiX, Integer), (Ref_e IsNot Nothing), SngVal_X)

                    Dim intStartPointX As Integer = bcX
                    ' intStartPointY takes bcX, not bcY. It is read only as the left edge of the
                    ' quiet-zone outline.
                    Dim intStartPointY As Integer = bcX
                    Dim intPositionY As Integer = bcY
                    Dim intWidth As Integer
                    ' Will hold the top of the bars, taken after any text placed above them, for
                    ' the outline.
                    Dim intQuiteZoneDrawHight As Integer
                    Dim intQuiteZoneValue As Integer = 0
                    Dim intBarCodeWidth As Integer
                    Dim intBarhightValue As Integer

                    ' Uses the same rule and rounding as GetBarcodeRectF, so the drawn bars and
                    ' quiet zones match the size reported there.
                    If (Me.DATAINFO.Bln_QuietZone = True) Then
                        'based DPI
                        intQuiteZoneValue = (intMinimumW * 10)
                        ' The 6.35 mm minimum here is converted with UsedDPIx, as in GetBarcodeRectF.
                        Dim intQuietZone As Integer = CType(Fix((6.35 * (BarcodeStdInfo.UsedDPIx / 25.4)) + 0.9), Integer)
                        If (intQuiteZoneValue < intQuietZone) Then
                            intQuiteZoneValue = intQuietZone
                        End If

                    End If

                    ' Number of data symbols after ASCII expansion, without the check characters.
                    ' It bounds the symbol loop below.
                    Dim intCodeLen As Integer = strCoded.Length

                    intBarCodeWidth = CType((((((strCoded & strCHKDegit).Length * 9) + 19) * intMinimumW)), Integer)
                    intWidth = CType((intBarCodeWidth + (intQuiteZoneValue * 2)), Integer)    'BarcodePosition

                    intBarhightValue = CType(Fix((Me.DATAINFO.Sng_Height * sngStdDpi_mm) + 0.9), Integer)
                    If (Me.DATAINFO.Bln_HeightReCalculation = True) Then
                        'based DPI
                        Dim intHRC_Value As Integer = CType(Fix((intBarCodeWidth * 0.15) + 0.9), Integer)
                        If (intBarhightValue < intHRC_Value) Then
                            intBarhightValue = intHRC_Value
                        End If
                    End If

                    ' X now sits at the left edge of the bars, just past the quiet zone.
                    intStartPointX = (intStartPointX + intQuiteZoneValue)

                    ' One black brush is shared by every bar rectangle and released when the block
                    ' ends.
                    Using sb As New System.Drawing.SolidBrush(Drawing.Color.Black)

                        '------------------------------
                        'バーコード下にソースコードを印刷する場合(上のみ加算) 
                        '------------------------------
                        If (Me.DATAINFO.Bln_SourceCodePrint = True) _
                                        AndAlso (Me.DATAINFO.Cls_Font IsNot Nothing) Then

                            ' Under Normal style, this Cls_Font measurement decides the centring
                            ' and the Barcode_Top shift.
                            Dim sngMS As System.Drawing.SizeF = gr.MeasureString(strSrcCode, Me.DATAINFO.Cls_Font)
                            Select Case Me.DATAINFO.Int_PrintNoStyle

                                ' Barcode_Top leaves the text at bcY and moves the bars down
                                ' afterwards. Barcode_Under places the text at bcY plus bar height
                                ' plus Int_SourceCodePrint_HoseiY.
                                Case CYRIBEX_CODE93_PRINT_SOURCECODE_STYLE.Barcode_Top
                                    'バーコードの上

                                Case CYRIBEX_CODE93_PRINT_SOURCECODE_STYLE.Barcode_Under
                                    'バーコードの下
                                    intPositionY = (bcY + intBarhightValue + Me.DATAINFO.Int_SourceCodePrint_HoseiY)

                            End Select

                            Select Case Me.DATAINFO.Int_SourceCodePrint_WidthStyle
                                ' The text is centred over the bars when it is narrower, otherwise
                                ' it starts at the bars' left edge. Example: 55-pixel bars and
                                ' 30-pixel text give (55 - 30) \ 2 = 12 pixels of indent.
                                Case Is = CYRIBEXCode93.CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.Normal

                                    '----------------------
                                    '通常
                                    '----------------------
                                    If (sngMS.Width > intBarCodeWidth) Then
                                        intStartPointX = (intStartPointX)
                                    Else
                                        intStartPointX = CType((intStartPointX + ((intBarCodeWidth - sngMS.Width) \ 2)), Integer)
                                    End If

                                    'ポストデータ
                                    gr.ResetTransform()
                                    ' The text is drawn at (0,0) after translating, so the
                                    ' transform carries the position. The bar drawing resets the
                                    ' transform first.
                                    gr.TranslateTransform(CType(intStartPointX, Single), CType(intPositionY, Single))

                                    gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

                                    '----------------------
                                    '描画
                                    '----------------------
                                    Using asTID_SC As New Drawing.StringFormat

                                        '(*1)----------------------
                                        asTID_SC.FormatFlags = (Drawing.StringFormatFlags.FitBlackBox Or _
                                                                Drawing.StringFormatFlags.NoWrap)

                                        Using sb_ID As New System.Drawing.SolidBrush(Drawing.Color.Black)
                                            gr.DrawString(strSrcCode, Me.DATAINFO.Cls_Font, sb_ID, 0, 0, asTID_SC)
                                        End Using

                                    End Using


                                ' The bar width is split into one equal cell per character, and
                                ' each character is centred in its own cell. Example: 110-pixel
                                ' bars and two characters give 55-pixel cells, so an 11-pixel
                                ' glyph at index 1 starts at bcX plus the quiet zone plus 55 + 22.
                                Case Is = CYRIBEXCode93.CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto _
                                      , Is = CYRIBEXCode93.CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth

                                    '--------------------------
                                    'バーコードの幅に合わせる
                                    'フォントサイズ自動の場合
                                    '--------------------------

                                    Dim sngOneFontW As Single = CType((intBarCodeWidth / strSrcCode.Length), Single)

                                    Dim expF_NameFont As Drawing.Font = Nothing
                                    Try
                                        Try

                                            Dim sz As Drawing.SizeF = Nothing

                                            ' FontSizeAuto draws with a size fitted to one cell.
                                            ' BarcodeWidth draws with a clone of Cls_Font, so
                                            ' disposing expF_NameFont in Finally leaves the
                                            ' settings font intact.
                                            If (Me.DATAINFO.Int_SourceCodePrint_WidthStyle = CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto) Then
                                                Dim sngFontSize As Single = Me.Cls_BarCode.GetFontSizeStdWidth(gr, Me.DATAINFO.Cls_Font.Name, sngOneFontW, False, 15.0F, 7.7F, Nothing)
                                                expF_NameFont = New Drawing.Font(Me.DATAINFO.Cls_Font.Name, sngFontSize)
                                                sngMS = gr.MeasureString(strSrcCode, expF_NameFont)
                                            Else
                                                expF_NameFont = CType(Me.DATAINFO.Cls_Font.Clone, Drawing.Font)
                                            End If

                                            ' sngMS keeps this last measurement, which the
                                            ' Barcode_Top step below uses to move the bars down.
                                            sngMS = gr.MeasureString(strSrcCode, expF_NameFont)

                                            Using _asPc_1 As New Drawing.StringFormat
                                                _asPc_1.FormatFlags = (Drawing.StringFormatFlags.FitBlackBox Or _
                                                                        Drawing.StringFormatFlags.NoWrap)

                                                Using sb_PC As New System.Drawing.SolidBrush(Drawing.Color.Black)

                                                    Dim strTarget_PC As String = Nothing
                                                    For IntIDX = 0 To strSrcCode.Length - 1

                                                        strTarget_PC = strSrcCode.Substring(IntIDX, 1)
                                                        sz = gr.MeasureString(strTarget_PC, expF_NameFont)

                                                        'ポストデータ
                                                        gr.ResetTransform()

                                                        ' The position is recomputed from bcX for each
                                                        ' character, not carried over from the previous
                                                        ' glyph. The Integer conversion rounds it to whole
                                                        ' pixels.
                                                        intStartPointX = CType((bcX + intQuiteZoneValue + (IntIDX * sngOneFontW) + ((sngOneFontW - sz.Width) \ 2)), Integer)
                                                        gr.TranslateTransform(CType(intStartPointX, Single), CType(intPositionY, Single))
                                                        gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

                                                        '描画
                                                        gr.DrawString(strTarget_PC, expF_NameFont, sb_PC, 0, 0, _asPc_1)

                                                    Next IntIDX
                                                End Using
                                            End Using

                                        Catch ex As Exception
                                        End Try
                                    Finally
                                        If (expF_NameFont IsNot Nothing) Then
                                            expF_NameFont.Dispose()
                                            expF_NameFont = Nothing
                                        End If
                                    End Try
                            End Select

                            ' Barcode_Top moves the bars below the text by the measured height
                            ' plus Int_SourceCodePrint_HoseiY. When the text is under the bars,
                            ' bcY stays where it is.
                            Select Case Me.DATAINFO.Int_PrintNoStyle
                                Case Is = CYRIBEX_CODE93_PRINT_SOURCECODE_STYLE.Barcode_Top
                                    bcY = CType((bcY + (sngMS.Height + Me.DATAINFO.Int_SourceCodePrint_HoseiY)), Integer)

                                Case Is = CYRIBEX_CODE93_PRINT_SOURCECODE_STYLE.Barcode_Under
                            End Select

                        End If

                        ' Recorded after the shift above, so the outline starts at the top of the
                        ' bars and not at the top of the text.
                        intQuiteZoneDrawHight = bcY
                        'BarCode描画 ※BarCodeの大きさ　intBarCodeWidth

                        ''**座標リセット
                        gr.ResetTransform()

                        '-------------------------------------------------------------------------------------
                        '各種処理(QUIET ZONE)
                        '-------------------------------------------------------------------------------------

                        'バーコードの出力処理
                        intStartPointX = (bcX + intQuiteZoneValue)

                        ' The loop runs intCodeLen + 1 times: pass 0 draws the start pattern and
                        ' passes 1 to intCodeLen draw the data symbols. Each pattern advances X
                        ' through PrintBarCode's ByRef parameter, and then
                        ' Int_BetweenCharctersWidth pixels are added as a gap.
                        For intIDX = 0 To intCodeLen
                            Select Case intIDX
                                Case 0
                                    'Start
                                    strBitData = Me.StrCls_CODE93_START_CODE

                                ' intIDX - 1 turns a pass number into a character position in
                                ' strCoded. Every character there comes from the ASCII map, so
                                ' IndexOf finds it.
                                Case 1 To intCodeLen
                                    '本文
                                    Value = Me.Cls_CODE93_Encoding.IndexOf(strCoded.Substring(intIDX - 1, 1))
                                    strBitData = Me.StrCls_CODE93_BitCode(Value)
                            End Select

                            Me.PrintBarCode(gr, sb, strBitData, intStartPointX, bcY, intMinimumW, intBarhightValue)

                            'インターセプトキャラクターズ
                            intStartPointX = (intStartPointX + Me.Cls_DATAINFO.Int_BetweenCharctersWidth)
                        Next intIDX

                        'CDとストップコード出力
                        '--------------------------
                        'チェックデジット
                        For IntIDX = 0 To strCHKDegit.Length - 1
                            ' Both check characters follow the data with the same gap rule. The
                            ' stop pattern after this loop ends the barcode with no gap after it.
                            Value = Me.Cls_CODE93_Encoding.IndexOf(strCHKDegit.Substring(IntIDX, 1))
                            strBitData = Me.StrCls_CODE93_BitCode(Value)
                            Me.PrintBarCode(gr, sb, strBitData, intStartPointX, bcY, intMinimumW, intBarhightValue)

                            'インターセプトキャラクターズ
                            intStartPointX = (intStartPointX + Me.Cls_DATAINFO.Int_BetweenCharctersWidth)
                        Next IntIDX

                        'Stop
                        Me.PrintBarCode(gr, sb, Me.StrCls_CODE93_STOP_CODE, intStartPointX, bcY, intMinimumW, intBarhightValue)

                    End Using

                    'バーコードの出力処理
                    If (Me.DATAINFO.Bln_QuietZonePrint = True) Then

                        'クワイエットゾーンを描画
                        Using pen As New Drawing.Pen(Me.DATAINFO.QuiteZoneColor, CType(1, Single))
                            ' Draws a 1-pixel outline in QuiteZoneColor from bcX across intWidth,
                            ' at the bars' top and height. It spans both quiet zones and the bars,
                            ' and the text stays outside it.
                            pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid

                            gr.ResetTransform()
                            gr.DrawRectangle(pen, intStartPointY, intQuiteZoneDrawHight, intWidth, intBarhightValue)
                        End Using

                    End If

                    Me.Cls_BarCode.RefreshPicBox()

                    ' Reached only when drawing completed. An exception above leaves False.
                    blnRtv = True

                Catch ex As Exception
                Finally

                    '------------------------------------------------------------------
                    'Graphicsの数値を戻す
                    '------------------------------------------------------------------
                    gr.PageUnit = gu_Org_U
                    gr.Transform = mx_Org_T
                    ' The saved matrix is disposed only after it has been assigned back to
                    ' gr.Transform.
                    mx_Org_T.Dispose()
                End Try

            Catch ex As Exception
            Finally

            End Try

        Catch ex As Exception
        End Try

        Return blnRtv

    End Function
#End Region

#Region "最小値"
  ''' <summary>
  ''' 最小線幅を取得
  ''' </summary>
  ''' <param name="IntVal_DpiX">DpiX</param>
  ''' <param name="StrVal_Code"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetMinLineWidth(ByVal IntVal_DpiX As Integer, ByVal StrVal_Code As String) As Integer

    ' Returns 0 when the mode is neither NARROW_WIDTH nor ALL_WIDTH, or when any step throws. Bars
    ' are then drawn zero pixels wide.
    Dim intMinimumW As Integer = 0

    Try
      ' Pixels per millimetre horizontally: DpiX / 25.4 under DRAW_AUTO, mmPixel under
      ' DRAW_SELECT, and DPIx / 25.4 under DRAW_DPI_SELECT.
      Dim sngStdDpi_mm As Single = CType((IntVal_DpiX / 25.4), Single)
      Select Case BarcodeStdInfo.Select_mmPixel
        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
          sngStdDpi_mm = BarcodeStdInfo.mmPixel
        Case Is = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
          sngStdDpi_mm = CType((BarcodeStdInfo.DPIx / 25.4), Single)
      End Select

      ' NARROW_WIDTH converts Sng_MinimumLineWidth from millimetres to pixels and adds 0.9 before
      ' Fix, so any fraction of 0.1 or more rounds up. Examples: 0.1 mm at 96 dpi gives Fix(0.378
      ' + 0.9) = 1, and 0.5 mm at 300 dpi gives Fix(5.905 + 0.9) = 6.
      Select Case Me.Cls_DATAINFO.Int_Standard_Width

        '----------------------------
        '狭幅 0.1mm
        '----------------------------
        Case Is = CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
          'dot=(MM指定 * 1インチ時のDOT数) / 25.4
          intMinimumW = CType(Fix((Me.Cls_DATAINFO.Sng_MinimumLineWidth * sngStdDpi_mm) + 0.9), Integer)

          '----------------------------
          '全幅
          '----------------------------
        Case Is = (CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH)

          ' Target overall width in whole pixels, truncated by Fix.
          Dim intAllWidth As Integer = CType(Fix(Me.Cls_DATAINFO.Sng_AllWidth * sngStdDpi_mm), Integer)
          Dim iThousandths As Integer = 1000
          ' Modules for the symbols plus the start and stop patterns, using the same count as
          ' BPrint. StrVal_Code already includes the two check characters.
          Dim intBaseLength As Integer = ((StrVal_Code.Length * 9) + 19)
          Dim intQZValue As Integer = 0
          If (Me.DATAINFO.Bln_QuietZone = True) Then
            intQZValue = (iThousandths * 10)
          End If

          ' Modules are counted in thousandths (iThousandths = 1000), and the quiet zone adds 10
          ' modules on each side. Example: Sng_AllWidth 100 mm at 96 dpi is 377 px; 4 symbols give
          ' 55 modules plus 20 = 75; 377 / 75 = 5.03, giving 5 px.
          Dim iTL As Integer = (intBaseLength * iThousandths)
          ' One Int_BetweenCharctersWidth is added for each gap between symbols, which is one
          ' fewer than the symbol count.
          iTL = (iTL + ((StrVal_Code.Length - 1) * (Me.Cls_DATAINFO.Int_BetweenCharctersWidth)))
          intMinimumW = CType(Fix(intAllWidth / ((iTL + (intQZValue * 2)) / iThousandths)), Integer)

      End Select

    Catch ex As Exception
    End Try

    GetMinLineWidth = intMinimumW

  End Function
#End Region

#Region "各種関数(常に内部でコールされるか外部からコールされる可能性あり)"

  ''' <summary>
  ''' バーコードを描画
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
    Private Function PrintBarCode(ByRef Ref_Gr As Drawing.Graphics, _
                                  ByRef ClsRef_B As System.Drawing.SolidBrush, _
                                  ByVal StrVal_BitPatten As String, _
                                  ByRef IntRef_X As Integer, _
                                  ByVal IntVal_Y As Integer, _
                                  ByVal IntVal_Width As Integer, _
                                  ByVal IntVal_Height As Integer) As Boolean

        ' Draws one pattern from left to right, one module per character. A '1' fills a rectangle
        ' IntVal_Width wide and IntVal_Height tall at the current X, and X advances by the module
        ' width for every character. Example: a nine-character pattern at 2-pixel modules moves X
        ' by 18. An empty or Nothing pattern draws nothing, leaves X unchanged and returns False.
        Dim blnRtv As Boolean = False

        Try
            If (String.IsNullOrEmpty(StrVal_BitPatten) = False) Then
                Dim intIDX As Integer = 0
                For intIDX = 0 To StrVal_BitPatten.Length - 1
                    Dim strTarget As String = StrVal_BitPatten.Substring(intIDX, 1)
                    ' Any character other than '1', including '0', leaves a gap but still advances
                    ' X.
                    Select Case strTarget
                        Case Is = "0"
                        Case Is = "1"
                            Ref_Gr.FillRectangle(ClsRef_B, IntRef_X, IntVal_Y, IntVal_Width, IntVal_Height)
                    End Select
                    IntRef_X = IntRef_X + IntVal_Width
                Next intIDX

                blnRtv = True
            End If

        Catch ex As Exception
        End Try
        PrintBarCode = blnRtv

    End Function

#End Region

#Region "関数名:GetCheckDegit"
    ''' <summary>
    ''' チェックデジット
    ''' </summary>
    ''' <param name="StrVal_Code">バーコードデータ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
  Private Function GetCheckDegit(ByVal StrVal_Code As String) As String
    ' Returns Nothing for Nothing or empty input. Otherwise it returns two characters: C computed
    ' over the input, then K computed over the input plus C.
    Dim strRtv As String = Nothing

    Try

      If (Not String.IsNullOrEmpty(StrVal_Code)) Then

        Dim strCHKCD1 As String = Nothing
        Dim intIDX As Integer = 0
        Dim IntITMP As Integer = 0
        Dim intUnit As Integer = 1
        Dim IntS As Integer = 0

        '------------------
        'チェックデジット
        '------------------
        For intIDX = (StrVal_Code.Length - 1) To 0 Step -1
          ' Weights count from the rightmost character as 1, 2 and so on up to 20, then start
          ' again at 1. A character's value is its position in Cls_CODE93_Encoding. Example "AB":
          ' B = 11 with weight 1 and A = 10 with weight 2, so the sum is 11 + 20 = 31.
          IntITMP = Me.Cls_CODE93_Encoding.IndexOf(StrVal_Code.Substring(intIDX, 1))
          IntS = IntS + (IntITMP * intUnit)

          intUnit = intUnit + 1
          If (intUnit >= 21) Then
            intUnit = 1
          End If

        Next intIDX

        ' Mod 47 keeps the result within values 0 to 46. In the example, 31 Mod 47 = 31, which is
        ' the value of "V".
        IntS = IntS Mod 47      'パターン 0～46
        strCHKCD1 = CType(Me.Cls_CODE93_Encoding(IntS), String)

        ' K is computed with C at the right end, using weights that cycle from 1 to 15. Example
        ' "ABV": 31 * 1 + 11 * 2 + 10 * 3 = 83, and 83 Mod 47 = 36, which is "-", so the result is
        ' "V-".
        Dim strCHKCD2 As String = StrVal_Code & strCHKCD1
        intUnit = 1
        IntS = 0
        For intIDX = (strCHKCD2.Length - 1) To 0 Step -1
          IntITMP = Me.Cls_CODE93_Encoding.IndexOf(strCHKCD2.Substring(intIDX, 1))
          IntS = (IntS + (IntITMP * intUnit))

          intUnit = (intUnit + 1)
          If (intUnit >= 16) Then
            intUnit = 1
          End If
        Next intIDX

        IntS = (IntS Mod 47)      'パターン 0～46
        strRtv = (strCHKCD1 & CType(Me.Cls_CODE93_Encoding(IntS), String))

      End If

    Catch ex As Exception
    End Try

    GetCheckDegit = strRtv

  End Function

#End Region

#Region "クラス名:CYRIBEX_CODE93_INFO"
  ''' <summary>
  ''' CODE93情報
  ''' </summary>
  ''' <remarks></remarks>
  <System.Xml.Serialization.XmlRoot("CODE93_INFO")> _
  Public Class CYRIBEX_CODE93_INFO
    Implements ICloneable


    'バーコードの高さ
    <System.Xml.Serialization.XmlElement("SH")> _
    Public Sng_Height As Single

    'バーコードの高さの自動計算(* True=バーコードの高さを計算 False=自動計算しない)
    '※YはCodeによって高さが変わる。
    'バーコードの高さは横幅を基準にして推奨される計算方式を採用する。
    'Y＝バーコード幅*０．１５(15/100)(推奨)
    <System.Xml.Serialization.XmlElement("BHRC")> _
    Public Bln_HeightReCalculation As Boolean


    '基準幅
    <System.Xml.Serialization.XmlElement("ISW")> _
    Public Int_Standard_Width As CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH

    '全幅(mm)
    <System.Xml.Serialization.XmlElement("SAW")> _
    Public Sng_AllWidth As Single
    '狭幅(mm)
    <System.Xml.Serialization.XmlElement("SMLW")> _
    Public Sng_MinimumLineWidth As Single

    'バーとバーの間隔
    <System.Xml.Serialization.XmlElement("IBCW")> _
    Public Int_BetweenCharctersWidth As Integer

    'QUIET ZONE
    <System.Xml.Serialization.XmlElement("BQZ")> _
        Public Bln_QuietZone As Boolean

    'QUIET ZONE PRINT
    <System.Xml.Serialization.XmlElement("BQZP")> _
        Public Bln_QuietZonePrint As Boolean

    'QUIET ZONE(Color)
    <System.Xml.Serialization.XmlIgnore()>
    Public QuiteZoneColor As Drawing.Color
    'QUIET ZONE(FileColor)
    <System.Xml.Serialization.XmlElement("FCQZC")> _
    Public FileColor_QuiteZoneColor As CYRIBEXBarcode.CYRIBEX_BarcodeFileColor

    'ソース コードを印刷する
    <System.Xml.Serialization.XmlElement("BSCP")> _
        Public Bln_SourceCodePrint As Boolean


    'バーコードの下に印字するコードの種類
    <System.Xml.Serialization.XmlElement("IPNS")> _
    Public Int_PrintNoStyle As CYRIBEX_CODE93_PRINT_SOURCECODE_STYLE
    'バーコードのY座標を調整
    <System.Xml.Serialization.XmlElement("ISCPHY")> _
    Public Int_SourceCodePrint_HoseiY As Integer
    'ソースコードフォント
    <System.Xml.Serialization.XmlIgnore()> _
    Public Cls_Font As Drawing.Font

    'ソースコードフォントをファイルから読み込む対応するこの変数を実体にXMLFont情報を格納しXML化する
    <System.Xml.Serialization.XmlElement("CFF")> _
    Public Cls_FFont As CYRIBEXBarcode.CYRIBEX_BCodeFontInfo

    '印字するバーコードソースコードの印字幅
    '(小)バーコードソースコードの文字の全体の幅がバーコードの幅を超える場合バーコードの幅に合わせる。
    <System.Xml.Serialization.XmlElement("ISCPWS")> _
    Public Int_SourceCodePrint_WidthStyle As CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE

#Region "独自Method"
    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements System.ICloneable.Clone
      ' MemberwiseClone makes a shallow copy. The clone shares the same Cls_Font and Cls_FFont
      ' objects, so disposing the font through one copy affects the other.
      Return Me.MemberwiseClone
    End Function
#End Region

    ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
      'バーコード情報初期化

      '*****************************
      '* バーコード 高さ(mm) 初期化
      '*****************************
      Me.Sng_Height = 6.35F
      ' By default the bars are 6.35 mm tall and grow to 15% of the bar width when that is taller,
      ' with NARROW_WIDTH 0.1 mm modules. Sng_AllWidth of 100 mm applies only under ALL_WIDTH.
      Me.Bln_HeightReCalculation = True

      '*****************
      '* 幅 初期化 
      '*****************
      '* 基準幅 初期化 (0=狭幅 1=全幅 2=倍幅)
      Me.Int_Standard_Width = (CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH)
      '* 全幅(mm) 初期化
      Me.Sng_AllWidth = 100.0!
      '* 狭幅(mm) 初期化
      Me.Sng_MinimumLineWidth = 0.1!

      '* バーとバーの間隔 初期化
      Me.Int_BetweenCharctersWidth = 0

            '******************************
            '* QUIET ZONE 初期化
            '******************************
            'QUIET ZONE
            Me.Bln_QuietZone = True
      'QUIET ZONE PRINT
      Me.Bln_QuietZonePrint = False
      ' QuiteZoneColor is used only when Bln_QuietZonePrint is True, which it is not by default.
      ' By default the readable text is printed under the bars in an 8.25-point font with the
      ' system default font's name, in Normal width style.
      Me.QuiteZoneColor = Drawing.Color.Blue

            '******************************
            '* 印字ソースコード 初期化
            '******************************
            'ソース コードを印刷する
            Me.Bln_SourceCodePrint = True

            'バーコードの下に印字するコードの種類
            Me.Int_PrintNoStyle = CYRIBEXCode93.CYRIBEX_CODE93_PRINT_SOURCECODE_STYLE.Barcode_Under


            'バーコードのY座標を調整
            Me.Int_SourceCodePrint_HoseiY = 1

            'ソースコードフォント
            Me.Cls_Font = New System.Drawing.Font(System.Drawing.SystemFonts.DefaultFont.Name, 8.25F)

            'ソースコード印刷幅
            Me.Int_SourceCodePrint_WidthStyle = CYRIBEXCode93.CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE.Normal


        End Sub

    End Class

#End Region

#Region "定数定義"
  ''' <summary>
    ''' バーコードのソースコード印字のタイプ
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CYRIBEX_CODE93_PRINT_SOURCECODE_STYLE As Integer

        'バーコードの上
        Barcode_Top = 0
        'バーコードの下
        Barcode_Under = 1

    End Enum

  ''' <summary>
  ''' バーコードソースコードの印字幅
  ''' </summary>
  ''' <remarks></remarks>
  Public Enum CYRIBEX_CODE93_PRINT_SOURCECODE_WIDTH_STYLE As Integer
    '通常
    Normal = 0
    'バーコードの幅に印字幅を合わせる
    'ただし文字数が上限(7.7pt)を下回る場合文字の間隔を広げる
    BarcodeWidth = 1
    'バーコードの幅に印字幅を合わせる
    'ただし文字数が上限(7.7pt)を下回る場合文字の間隔を広げ上限(7.7pt)を超える場合フォントサイズを小さくし以下に文字の高さを合わせる
    BarcodeWidth_FontSizeAuto = 2
  End Enum
#End Region



End Class
