' Draws Codabar barcodes, with an optional check character and human-readable text, onto a
' Graphics that an NSDBarcode helper supplies for a PictureBox, Bitmap or print page, and measures
' the rectangle such a barcode would take up. BPrint and GetBarcodeRectF follow the same path:
' ChangeSourceCode validates and narrows the input, an optional digit-only filter runs, the
' start/stop character chosen in DATAINFO wraps the code, SetCheckDegit inserts a check character
' from GetCheckDegit, and GetNarrowLineWidth sizes the narrow element in pixels. Each character is
' then laid out as seven alternating bar and space elements from a fixed pattern table, each one
' narrow or wide as GetBitPatten reports, followed by an inter-character space. Every size comes
' from the NSD_CODARBAR_INFO settings, the GUnit unit and the DPI mode held on the shared
' NSDBarcode instance. GetCheckDegit also leaves its last result in StrCls_CheckDegit, and BPrint
' reads that value when it builds the printed text.
Option Explicit On
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Xml.Serialization
''' <summary>
''' Implements IDisposable because the class creates an NSDBarcode helper in its constructor, and
''' Dispose disposes whichever helper Cls_BarCode holds at that time.
''' </summary>
Public Class NSDCodabar
    Implements IDisposable
    ''' <summary>
    ''' Helper that supplies the Graphics, converts units, reads pattern bits and holds the DPI
    ''' mode. Almost every public member forwards to it, so it must not be Nothing when they are
    ''' called.
    ''' </summary>
    Private Cls_BarCode As NSDBarcode = Nothing
    ''' <summary>
    ''' Layout and text settings read by every drawing and measuring step. DATAINFO exposes this
    ''' same reference, so a caller's changes take effect on the next Print or GetBarcodeRectF
    ''' without further calls.
    ''' </summary>
    Private Cls_DATAINFO As New NSD_CODARBAR_INFO

    ''' <summary>
    ''' バーコードの単位
    ''' </summary>
    Private IntCls_Graphics_Unit As NSDBarcode.CYRIBEX_GRAPHICS_UNIT = NSDBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter
    ''' <summary>
    ''' コードバー（黒線のパターン）
    ''' </summary>
    Private StrCls_NW7_BitCode() As String = Nothing
    ''' <summary>
    ''' CheckDEGITコード
    ''' </summary>
    Private StrCls_NW7_CheckDegit() As String = Nothing
    ''' <summary>
    ''' Check character from the most recent GetCheckDegit call. BPrint clears it first and reads it
    ''' after SetCheckDegit to build the human-readable text, so the two calls must stay in that
    ''' order.
    ''' </summary>
    Private StrCls_CheckDegit As String = Nothing
    ''' <summary>
    ''' NSDCODABAR クラスのインスタンスを初期化します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Try
            StrCls_CheckDegit = Nothing
            ' Seven-character element patterns indexed by GetIndexNo, so entry n must match
            ' NSD_NW7_END_CODE value n. The layout loops treat a GetBitPatten result of 0 as a
            ' narrow element and 1 as a wide element.
            ReDim StrCls_NW7_BitCode(19)        'ｺｰﾄﾞ0～ｺｰﾄﾞ9、ｺｰﾄﾞ-、ｺｰﾄﾞ$、ｺｰﾄﾞ:、ｺｰﾄﾞ/、ｺｰﾄﾞ.、ｺｰﾄﾞ+、a、b、c、d
            StrCls_NW7_BitCode(0) = "0000011"
            StrCls_NW7_BitCode(1) = "0000110"
            StrCls_NW7_BitCode(2) = "0001001"
            StrCls_NW7_BitCode(3) = "1100000"
            StrCls_NW7_BitCode(4) = "0010010"
            StrCls_NW7_BitCode(5) = "1000010"
            StrCls_NW7_BitCode(6) = "0100001"
            StrCls_NW7_BitCode(7) = "0100100"
            StrCls_NW7_BitCode(8) = "0110000"
            StrCls_NW7_BitCode(9) = "1001000"
            StrCls_NW7_BitCode(10) = "0001100"
            StrCls_NW7_BitCode(11) = "0011000"
            StrCls_NW7_BitCode(12) = "1000101"
            StrCls_NW7_BitCode(13) = "1010001"
            StrCls_NW7_BitCode(14) = "1010100"
            StrCls_NW7_BitCode(15) = "0010101"
            StrCls_NW7_BitCode(16) = "0011010"
            StrCls_NW7_BitCode(17) = "0101001"
            StrCls_NW7_BitCode(18) = "0001011"
            StrCls_NW7_BitCode(19) = "0001110"

            ' Sixteen data characters in NSD_NW7_END_CODE order. GetCheckDegit turns a numeric
            ' result from 0 to 15 into a character through this table, and ChangeSourceCode uses
            ' the same entries as its list of allowed data characters.
            ReDim StrCls_NW7_CheckDegit(15)     'ｺｰﾄﾞ0～ｺｰﾄﾞ9、ｺｰﾄﾞ-、ｺｰﾄﾞ$、ｺｰﾄﾞ:、ｺｰﾄﾞ/、ｺｰﾄﾞ.、ｺｰﾄﾞ+
            StrCls_NW7_CheckDegit(0) = "0"
            StrCls_NW7_CheckDegit(1) = "1"
            StrCls_NW7_CheckDegit(2) = "2"
            StrCls_NW7_CheckDegit(3) = "3"
            StrCls_NW7_CheckDegit(4) = "4"
            StrCls_NW7_CheckDegit(5) = "5"
            StrCls_NW7_CheckDegit(6) = "6"
            StrCls_NW7_CheckDegit(7) = "7"
            StrCls_NW7_CheckDegit(8) = "8"
            StrCls_NW7_CheckDegit(9) = "9"
            StrCls_NW7_CheckDegit(10) = "-"
            StrCls_NW7_CheckDegit(11) = "$"
            StrCls_NW7_CheckDegit(12) = ":"
            StrCls_NW7_CheckDegit(13) = "/"
            StrCls_NW7_CheckDegit(14) = "."
            StrCls_NW7_CheckDegit(15) = "+"

            ' The helper is created here, and Dispose later disposes whatever Cls_BarCode holds. A
            ' helper assigned through BarcodeStdInfo therefore becomes owned by this instance.
            If Cls_BarCode Is Nothing Then
                Cls_BarCode = New NSDBarcode
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' オブジェクトを解放します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
        Try
            ' Sets the field to Nothing after disposing it, so a second Dispose does nothing.
            ' After Dispose the properties that forward to Cls_BarCode cannot be used.
            If Cls_BarCode IsNot Nothing Then
                Cls_BarCode.Dispose()
                Cls_BarCode = Nothing
            End If

            ' Dropping the settings reference means a later Print or GetBarcodeRectF fails inside
            ' its Try and returns False or an empty rectangle.
            Cls_DATAINFO = Nothing
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    '''  印刷対照となるPictureBoxコントロールを取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PicBox() As PictureBox
        Get
            ' Pure pass-through: the PictureBox is stored on the NSDBarcode helper, not on this
            ' class.
            Return Cls_BarCode.PicBox
        End Get
        Set(ByVal value As PictureBox)
            Cls_BarCode.PicBox = value
        End Set
    End Property
    ''' <summary>
    ''' バーコードを印字する際のパラメータを取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DATAINFO() As NSD_CODARBAR_INFO
        Get
            Return Cls_DATAINFO
        End Get
        Set(ByVal value As NSD_CODARBAR_INFO)
            ' Stores the caller's instance itself, not a copy. Later edits to that object change
            ' the next barcode, and assigning Nothing makes drawing fail inside the Try blocks.
            Cls_DATAINFO = value
        End Set
    End Property
    ''' <summary>
    ''' バーコードの単位を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GUnit() As NSDBarcode.CYRIBEX_GRAPHICS_UNIT
        Get
            Return IntCls_Graphics_Unit
        End Get
        Set(ByVal value As NSDBarcode.CYRIBEX_GRAPHICS_UNIT)
            ' Only BPrint reads this unit, when it converts the caller's X and Y to pixels. Bar
            ' sizes always come from millimetres in DATAINFO, whatever unit is set here.
            IntCls_Graphics_Unit = value
        End Set
    End Property
    ''' <summary>
    ''' NSDBarcode.NSDBarcode クラスのインスタンスを取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BarcodeStdInfo() As NSDBarcode
        Get
            Return Cls_BarCode
        End Get
        Set(ByVal value As NSDBarcode)
            ' Replaces the helper without disposing the previous one. The new helper is the one
            ' that Dispose will later release.
            Cls_BarCode = value
        End Set
    End Property
    ''' <summary>
    ''' PictureBoxプロパティの値をBitmap化する際のサイズを設定をします。
    ''' </summary>
    ''' <param name="IntVal_Width">PictureBoxプロパティの値をBitmap化する幅を設定をします。</param>
    ''' <param name="IntVal_Height">PictureBoxプロパティの値をBitmap化する高さを設定をします。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Int32 = 0, _
                                    Optional ByVal IntVal_Height As Int32 = 0) As Boolean
        ' Forwards to the helper. Zero for both arguments is the default and is passed through
        ' unchanged.
        Return Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)
    End Function

    ''' <summary>
    ''' Bitmapのサイズで設定をします。
    ''' </summary>
    ''' <param name="Ref_Bitmp">Bitmapのインスタンスを設定します。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As Bitmap) As Boolean
        ' Forwards the caller's Bitmap to the helper, which sets the bitmap size from it.
        Return Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)
    End Function
    ''' <summary>
    ''' スタートまたはストップコードを取得します
    ''' </summary>
    ''' <param name="IntVal_StartStopCodeNo">スタート／ストップコードを設定します。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStartStopCode(ByVal IntVal_StartStopCodeNo As NSD_NW7_START_STOP_CODE) As String
        ' Returns Nothing for NotCode, and for any value outside a to d. Callers concatenate this
        ' result on both sides of the code, so Nothing adds no start or stop character.
        Dim ReturnValue As String = Nothing
        Try
            Select Case IntVal_StartStopCodeNo
                Case NSD_NW7_START_STOP_CODE.Code_a
                    ReturnValue = "a"
                Case NSD_NW7_START_STOP_CODE.Code_b
                    ReturnValue = "b"
                Case NSD_NW7_START_STOP_CODE.Code_c
                    ReturnValue = "c"
                Case NSD_NW7_START_STOP_CODE.Code_d
                    ReturnValue = "d"
                Case Else
                    '//処理なし
            End Select
        Catch ex As Exception

        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' チェックデジットを取得します。
    ''' </summary>
    ''' <param name="StrVal_Code">コードを設定します。</param>
    ''' <param name="IntVal_Style">チェックデジットを取得するスタイル</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCheckDegit(ByVal StrVal_Code As String, ByVal IntVal_Style As NSD_NW7_CHECKDEGIT_STYLE) As String
        ' Returns the check character for StrVal_Code as one of the sixteen data characters, or
        ' Nothing when an exception is caught, for example when a digit-based style gets a Nothing
        ' or empty code. STYLE_NOTHING selects no case, so Int_Result stays 0 and the method
        ' returns "0".
        Dim ReturnValue As String = Nothing
        Try
            Dim Bln_Numeric As Boolean = True
            Dim Int_Total As Int32 = 0
            Dim Int_Result As Int32 = 0
            Dim i As Int32 = 0
            ' Every style except MOD16 first reduces the code to its digits, so start/stop letters
            ' and symbols only count towards the MOD16 sum.
            Select Case IntVal_Style
                Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_7DR, NSD_NW7_CHECKDEGIT_STYLE.STYLE_7DSR
                    Dim Str_CodeTotal As String = Nothing
                    Dim Str_OneStr As String = Nothing
                    ' For a code such as "a12-3a" this loop keeps "123". A code with no digits
                    ' leaves Str_CodeTotal as Nothing, which GetDigitsMod treats as 0, so the
                    ' result is "0".
                    For i = 0 To StrVal_Code.Length - 1
                        Str_OneStr = StrVal_Code.Substring(i, 1)
                        If IsNumeric(Str_OneStr) = True Then
                            Str_CodeTotal &= Str_OneStr
                        End If
                    Next
                    ' Only the digits are kept and reduced one digit at a time, so "a123a" gives
                    ' 123 Mod 7 = 4 and the check character "4".
                    Int_Result = GetDigitsMod(Str_CodeTotal, 7)
                    Select Case IntVal_Style
                        Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_7DSR
                            ' The DSR styles subtract a nonzero remainder from the modulus. For
                            ' "123", 7DR gives 4 and 7DSR gives 7 - 4 = 3; a remainder of 0 stays
                            ' 0.
                            If Int_Result Then
                                Int_Result = 7 - Int_Result
                            End If
                    End Select
                Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_MODULUS16
                    ' Sums the table index of every character, including the start and stop
                    ' letters a to d, which count as 16 to 19. Characters GetIndexNo does not know
                    ' count as 0.
                    For i = 0 To StrVal_Code.Length - 1
                        Int_Total += GetIndexNo(StrVal_Code.Substring(i, 1))
                    Next
                    ' Worked case: for "a123a" the sum is 16 + 1 + 2 + 3 + 16 = 38, and 38 Mod 16
                    ' = 6. The next step turns this into 16 - 6 = 10, which is table entry "-".
                    Int_Result = Int_Total Mod 16
                    If Int_Result Then
                        Int_Result = 16 - Int_Result
                    End If
                Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_9DR, NSD_NW7_CHECKDEGIT_STYLE.STYLE_9DSR
                    Dim Str_CodeTotal As String = Nothing
                    Dim Str_OneStr As String = Nothing
                    For i = 0 To StrVal_Code.Length - 1
                        Str_OneStr = StrVal_Code.Substring(i, 1)
                        If IsNumeric(Str_OneStr) = True Then
                            Str_CodeTotal &= Str_OneStr
                        End If
                    Next
                    ' Example: 123 Mod 9 = 6, so 9DR gives "6" and 9DSR gives 9 - 6 = "3".
                    Int_Result = GetDigitsMod(Str_CodeTotal, 9)
                    Select Case IntVal_Style
                        Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_9DSR
                            If Int_Result Then
                                Int_Result = 9 - Int_Result
                            End If
                    End Select
                Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_MODULUS10W2
                    Dim Bln_Twos As Boolean = True
                    Dim str_OneCode As String = Nothing
                    Dim Int_Value As Int32 = 0
                    Dim Str_OneSuji As String = Nothing
                    Dim Str_Suji As String = Nothing

                    ' If the code has no digits, Str_Suji stays Nothing and reading its Length
                    ' below throws. The Catch then makes the method return Nothing.
                    For i = 0 To StrVal_Code.Length - 1
                        Str_OneSuji = StrVal_Code.Substring(i, 1)
                        If IsNumeric(Str_OneSuji) = True Then
                            Str_Suji &= Str_OneSuji
                        End If
                    Next
                    ' Digits are weighted from the right end, so adding a leading digit never
                    ' changes the weights of the digits after it.
                    For i = Str_Suji.Length - 1 To 0 Step -1
                        str_OneCode = Str_Suji.Substring(i, 1)
                        If IsNumeric(str_OneCode) = False Then
                            Exit Try
                        End If
                        Int_Value = Convert.ToInt32(str_OneCode)
                        ' Bln_Numeric stays True, so this test reduces to Bln_Twos. The rightmost
                        ' digit is doubled, and then every second digit moving left.
                        If Bln_Twos = True And Bln_Twos = Bln_Numeric Then
                            Int_Value *= 2
                            ' A doubled value is split into its two decimal digits and they are
                            ' added. For 7, 7 * 2 = 14 is padded to "14" and counts as 1 + 4 = 5,
                            ' while 3 * 2 = 6 becomes "06" and counts as 6.
                            Str_OneSuji = Int_Value.ToString.PadLeft(2, "0"c)
                            Int_Value = Convert.ToInt32(Str_OneSuji.Substring(0, 1)) + Convert.ToInt32(Str_OneSuji.Substring(1, 1))
                        End If
                        Int_Total += Int_Value
                        Bln_Twos = Not Bln_Twos
                    Next
                    ' Worked case "123": from the right 3 gives 6, 2 gives 2 and 1 gives 2, for a
                    ' total of 10. 10 Mod 10 = 0, so the check character is "0". A lone "7" gives
                    ' 5 and then 10 - 5 = "5".
                    Int_Result = Int_Total Mod 10
                    If Int_Result Then
                        Int_Result = 10 - Int_Result
                    End If
                Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_MODULUS10W3
                    Dim Bln_Twos As Boolean = True
                    Dim str_OneCode As String = Nothing
                    Dim Int_Value As Int32 = 0
                    Dim Str_OneSuji As String = Nothing
                    Dim Str_Suji As String = Nothing

                    For i = 0 To StrVal_Code.Length - 1
                        Str_OneSuji = StrVal_Code.Substring(i, 1)
                        If IsNumeric(Str_OneSuji) = True Then
                            Str_Suji &= Str_OneSuji
                        End If
                    Next
                    ' Same right-to-left walk as weight 2, but weighted digits are multiplied by 3
                    ' and not split into digits.
                    For i = Str_Suji.Length - 1 To 0 Step -1
                        str_OneCode = Str_Suji.Substring(i, 1)
                        If IsNumeric(str_OneCode) = False Then
                            Exit Try
                        End If
                        Int_Value = Convert.ToInt32(str_OneCode)
                        ' Worked case "123": 3 * 3 + 2 + 1 * 3 = 14, 14 Mod 10 = 4, and 10 - 4
                        ' gives "6".
                        If Bln_Twos = True And Bln_Twos = Bln_Numeric Then
                            Int_Value *= 3
                        End If
                        Int_Total += Int_Value
                        Bln_Twos = Not Bln_Twos
                    Next
                    Int_Result = Int_Total Mod 10
                    If Int_Result Then
                        Int_Result = 10 - Int_Result
                    End If
                Case NSD_NW7_CHECKDEGIT_STYLE.STYLE_MODULUS11
                    Dim str_OneCode As String = Nothing
                    Dim Int_Value As Int32 = 0
                    ' Weights start at 2 on the rightmost digit and rise by one for each digit to
                    ' the left.
                    Dim Int_TokuShu As Int32 = &H2
                    Dim Str_Suji As String = Nothing
                    Dim Str_OneSuji As String = Nothing

                    For i = 0 To StrVal_Code.Length - 1
                        Str_OneSuji = StrVal_Code.Substring(i, 1)
                        If IsNumeric(Str_OneSuji) = True Then
                            Str_Suji &= Str_OneSuji
                        End If
                    Next
                    For i = Str_Suji.Length - 1 To 0 Step -1
                        str_OneCode = Str_Suji.Substring(i, 1)
                        If IsNumeric(str_OneCode) = False Then
                            Exit Try
                        End If
                        Int_Value = Convert.ToInt32(str_OneCode) * Int_TokuShu
                        Int_TokuShu += 1
                        ' After weight 7 is used the weight wraps back to 2, so the cycle is 2 to
                        ' 7 repeating leftward.
                        If Int_TokuShu = 8 Then
                            Int_TokuShu = &H2
                        End If
                        Int_Total += Int_Value
                    Next
                    ' Worked case "123": 3 * 2 + 2 * 3 + 1 * 4 = 16, 16 Mod 11 = 5, and 11 - 5
                    ' gives "6". A remainder of 1 gives 10, which the table turns into "-".
                    Int_Result = Int_Total Mod 11
                    If Int_Result Then
                        Int_Result = 11 - Int_Result
                    End If
            End Select
            ' Every style produces a value from 0 to 15 here, so the index stays inside the
            ' sixteen-entry table.
            ReturnValue = StrCls_NW7_CheckDegit(Int_Result)
            ' This side effect is what BPrint later prints. Direct callers of this public method
            ' overwrite it too.
            StrCls_CheckDegit = StrCls_NW7_CheckDegit(Int_Result)
        Catch ex As Exception

        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Returns the remainder of a digit string divided by IntVal_Mod, one digit at a time.
    ''' </summary>
    Private Function GetDigitsMod(ByVal StrVal_Digits As String, ByVal IntVal_Mod As Int32) As Int32
        ' Reduces a long digit string one digit at a time, so codes far longer than Int32 can hold
        ' still work. For "123" Mod 7 the running value is 1, then 12 Mod 7 = 5, then 53 Mod 7 =
        ' 4.
        Dim Int_Mod As Int32 = 0
        ' Nothing gives 0, which the callers treat as a zero remainder.
        If StrVal_Digits IsNot Nothing Then
            For Each Chr_One As Char In StrVal_Digits
                Int_Mod = (Int_Mod * 10 + Convert.ToInt32(Chr_One.ToString)) Mod IntVal_Mod
            Next
        End If
        Return Int_Mod
    End Function
    ''' <summary>
    ''' 標準モード処理
    ''' </summary>
    ''' <param name="StrVal_Code">印字するコードを設定します。</param>
    ''' <param name="Ref_Bmp">ビットマップのインスタンスを設定します。</param>
    ''' <param name="Ref_e">PictureBoxの場合、Noneを設定します。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetBarcodeRectF(ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, _
                                    ByRef Ref_e As PrintPageEventArgs) As RectangleF
        Dim ReturnValue As RectangleF
        Try
            ' Measures the barcode without drawing it. It repeats BPrint's normalisation, wrapping
            ' and layout steps so that the rectangle matches what BPrint would draw for the same
            ' code and settings.
            Dim Str_Code As String = ChangeSourceCode(StrVal_Code)
            If String.IsNullOrEmpty(Str_Code) = False Then
                Dim Int_Idx As Int32 = 0
                Dim Str_OneCode As String = Nothing
                ' Type_Numeric removes symbols and start/stop letters before wrapping. If no
                ' digits remain, Stz_Result is Nothing, the Clone call throws and the method
                ' returns an empty rectangle.
                Select Case Cls_DATAINFO.Int_BarcodeContentsStyle
                    Case NSD_NW7_BARCODE_CONTENTS_STYLE.Type_Numeric
                        '//数値のみでコード化する
                        Dim Stz_Result As String = Nothing
                        Dim Stz_OneCode As String = Nothing
                        For Int_Idx = 0 To Str_Code.Length - 1
                            Stz_OneCode = Str_Code.Substring(Int_Idx, 1)
                            If IsNumeric(Stz_OneCode) = True Then
                                Stz_Result &= Stz_OneCode
                            End If
                        Next
                        Str_Code = Stz_Result.Clone
                End Select
                ' With NotCode this is Nothing, and the concatenation then leaves the code without
                ' start or stop characters.
                Dim Stz_StartCode As String = GetStartStopCode(Cls_DATAINFO.Int_StartStopCodeNo)
                Str_Code = Stz_StartCode & Str_Code & Stz_StartCode
                ' Any style except STYLE_NOTHING, whose value is 0, counts as True here.
                If Cls_DATAINFO.Int_CheckDegit Then
                    Str_Code = SetCheckDegit(Str_Code)
                End If

                Dim Cls_Graphics As Graphics = Nothing
                Try
                    ' SetGraphics fills Cls_Graphics by reference from the Bitmap, the print event
                    ' or the helper's own state. Nothing means there is no surface to measure
                    ' with.
                    Cls_BarCode.SetGraphics(Cls_Graphics, Ref_Bmp, Ref_e)
                    If Cls_Graphics Is Nothing Then Exit Try
                    ' The caller's PageUnit is saved because all sizes below are whole pixels. The
                    ' Finally restores it even after Exit Try.
                    Dim OldUnit As GraphicsUnit = Cls_Graphics.PageUnit
                    Try
                    Cls_Graphics.PageUnit = GraphicsUnit.Pixel
                    Dim Int_Left As Int32 = 0
                    Dim Int_Right As Int32 = 0

                    Dim Int_mmLineRight As Int32
                    ' Vertical pixels per millimetre, used only for the bar height. For example
                    ' 600 dpi gives about 23.62 px/mm. The Select below may replace it.
                    Dim SngBorderWidth As Single = Cls_Graphics.DpiY / 25.4
                    Dim Int_mm_NarrowWidth As Int32
                    Dim Int_mm_WideWidth As Int32
                    Dim Int_LeftPixel As Int32
                    Dim Int_mm_LineWdth As Int32
                    Dim Int_Top As Int32
                    Dim Int_Width As Int32
                    Dim Int_PrintWidth As Int32
                    Dim Bln_First As Boolean
                    Dim Int_BitIdx As Int32
                    Dim Int_Height As Int32
                    Dim Int_One_Pixel_mm_WideWidth As Int32
                    ' The DPI actually used is written back to the shared helper, so other code
                    ' reading UsedDPIx and UsedDPIy sees the resolution of the last layout.
                    Select Case BarcodeStdInfo.Select_mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            '//プリンタのDpiを使用
                            BarcodeStdInfo.UsedDPIx = Cls_Graphics.DpiX
                            BarcodeStdInfo.UsedDPIy = Cls_Graphics.DpiY
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            '//指定値のmm値とする
                            SngBorderWidth = BarcodeStdInfo.mmPixel
                            ' In DRAW_SELECT, mmPixel is taken directly as pixels per millimetre.
                            ' For example 8 px/mm is reported as 25.4 * 8 = 203.2 dpi.
                            BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
                            BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            '//指定されDPI値からmm変換を行う
                            BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
                            BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
                            SngBorderWidth = BarcodeStdInfo.DPIy / 25.4
                    End Select

                    '//幅の狭い線の幅を計算する
                    Int_mm_NarrowWidth = GetNarrowLineWidth(Cls_Graphics.DpiX, Stz_StartCode, Str_Code, False)
                    ' A zero or negative width leaves the Try, and the method returns an empty
                    ' rectangle.
                    If Int_mm_NarrowWidth <= 0 Then Exit Try

                    '単位をピクセルに変換
                    Int_mm_WideWidth = CInt(Fix(Int_mm_NarrowWidth * Cls_DATAINFO.Sng_NWRatio + 0.9))
                    Dim Int_mm_OneBarLineHoseiX As Int32 = 0
                    Int_mmLineRight = 0
                    Int_LeftPixel = Int_mmLineRight
                    Int_mm_LineWdth = Int_mmLineRight
                    Int_Top = Int_mm_OneBarLineHoseiX
                    Int_PrintWidth = 0
                    ' The quiet zone is as wide as the seven elements of the start character,
                    ' without gaps, and it is added on both sides. It stays 0 when the option is
                    ' off or no start character is set.
                    If Cls_DATAINFO.Bln_QuietZone = True Then
                        If String.IsNullOrEmpty(Stz_StartCode) = False Then
                            Str_OneCode = StrCls_NW7_BitCode(GetIndexNo(Stz_StartCode))
                            For Int_Idx = 0 To 6
                                Select Case Cls_BarCode.GetBitPatten(Str_OneCode, Int_Idx)
                                    Case 0
                                        Int_PrintWidth += Int_mm_NarrowWidth
                                    Case 1
                                        Int_PrintWidth += Int_mm_WideWidth
                                End Select
                            Next
                        End If
                    End If
                    Bln_First = False
                    ' Layout starts at the left quiet zone's right edge, using 0 as the origin.
                    Int_mmLineRight = Int_LeftPixel + Int_PrintWidth
                    ' First element position sets Int_Left. Int_Right then ends at the right edge
                    ' of the last element of the last character.
                    For Int_Idx = 0 To Str_Code.Length - 1
                        Str_OneCode = StrCls_NW7_BitCode(GetIndexNo(Str_Code.Substring(Int_Idx, 1)))
                        For Int_BitIdx = 0 To 6
                            Select Case Cls_BarCode.GetBitPatten(Str_OneCode, Int_BitIdx)
                                Case 0
                                    Int_One_Pixel_mm_WideWidth = Int_mm_NarrowWidth
                                Case 1
                                    Int_One_Pixel_mm_WideWidth = Int_mm_WideWidth
                            End Select
                            If Bln_First = False Then
                                Int_Left = Int_mmLineRight
                                Bln_First = True
                            End If
                            Int_Right = Int_mmLineRight + Int_One_Pixel_mm_WideWidth
                            ' The per-element adjustment moves the next element but is not part of
                            ' Int_Right, so the trailing adjustment after the last element does
                            ' not widen the result.
                            Int_mmLineRight = Int_mmLineRight + (Int_One_Pixel_mm_WideWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)
                        Next
                        ' A narrow-width space plus the configured gap follows every character.
                        ' The one after the last character is also left out of Int_Right.
                        Int_mmLineRight = Int_mmLineRight + (Int_mm_NarrowWidth + Cls_DATAINFO.Int_IntercharacterGap)
                    Next

                    ' Width covers the bar line plus both quiet zones. For example a 300 px line
                    ' with a 20 px quiet zone gives 340 px.
                    Int_Width = Int_Right - Int_Left + Int_PrintWidth * 2
                    ' Bar height in pixels, rounded up like the element widths. For example 11 mm
                    ' at 96 dpi is 41.57 + 0.9, so 42 px.
                    Int_Height = CInt(Fix(Cls_DATAINFO.Sng_Height * SngBorderWidth + 0.9))
                    ' Both text modes, full text and data only, add the text height here, whether
                    ' the text goes above or below the bars.
                    Select Case Cls_DATAINFO.Int_SourceCodePrint
                        Case Is <> NSD_NW7_PRINT_SOURCECODE_PRINT_STYLE.PRINT_NO
                            '印字あり
                            If Cls_DATAINFO.Cls_Font IsNot Nothing Then
                                ' The height comes from measuring "0" in the configured font, even
                                ' when BPrint would size the font automatically, so the two can
                                ' differ in auto mode.
                                Dim Cls_size As SizeF = Cls_Graphics.MeasureString("0", Cls_DATAINFO.Cls_Font)
                                Select Case BarcodeStdInfo.Select_mmPixel
                                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                                        ' The measurement is at the Graphics DPI, so it is scaled
                                        ' to the configured resolution. For example mmPixel 10 on
                                        ' a 96 dpi Graphics multiplies the height by 254 / 96,
                                        ' about 2.65.
                                        Cls_size.Height = Cls_size.Height * ((25.4 * BarcodeStdInfo.mmPixel) / Cls_Graphics.DpiY)
                                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                                        Cls_size.Height = Cls_size.Height * (BarcodeStdInfo.DPIy / Cls_Graphics.DpiY)
                                    Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                                        '処理なし
                                End Select
                                ' The text offset counts towards the height only once, between the
                                ' text and the bars.
                                Int_Height = Int_Height + (Cls_size.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY)
                            End If
                        Case Else
                            '処理なし
                    End Select
                    ' Int_mm_LineWdth and Int_Top are both 0 here, so the rectangle sits at the
                    ' origin and only its size is meaningful to callers.
                    ReturnValue = New RectangleF(Int_mm_LineWdth, _
                            Int_Top, _
                            Int_Width, _
                            Int_Height)
                    Finally
                        ' Runs on every path through the inner Try, including the early Exit Try,
                        ' so the caller's Graphics gets its unit back.
                        Cls_Graphics.PageUnit = OldUnit
                    End Try
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' Any failure leaves the default RectangleF, with zero position and size, which callers
        ' can test for.
        Return ReturnValue
    End Function
    ''' <summary>
    ''' バーコードの印刷を行います
    ''' </summary>
    ''' <param name="SngVal_X">領域を表す四角形の左端の x 座標。</param>
    ''' <param name="SngVal_Y">領域を表す四角形の上端の y 座標。</param>
    ''' <param name="StrVal_Code">印字するコードを指定します。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, _
                          ByVal SngVal_Y As Single, _
                          ByVal StrVal_Code As String) As Boolean
        ' Passes neither a Bitmap nor a print event, leaving the choice of surface to SetGraphics.
        Print = BPrint(SngVal_X, SngVal_Y, StrVal_Code, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' バーコードの印刷を行います
    ''' </summary>
    ''' <param name="SngVal_X">領域を表す四角形の左端の x 座標。</param>
    ''' <param name="SngVal_Y">領域を表す四角形の上端の y 座標。</param>
    ''' <param name="StrVal_Code">印字するコードを指定します。</param>
    ''' <param name="Ref_Bmp">Bitmapを印刷対象とする場合、Bitmapのインスタンスを指定します。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, _
                          ByVal SngVal_Y As Single, _
                          ByVal StrVal_Code As String, _
                          ByRef Ref_Bmp As Bitmap) As Boolean
        ' Draws onto the given Bitmap. X and Y are in the GUnit unit.
        Print = BPrint(SngVal_X, SngVal_Y, StrVal_Code, Ref_Bmp, Nothing)
    End Function
    ''' <summary>
    ''' バーコードの印刷を行います
    ''' </summary>
    ''' <param name="SngVal_X">領域を表す四角形の左端の x 座標。</param>
    ''' <param name="SngVal_Y">領域を表す四角形の上端の y 座標。</param>
    ''' <param name="StrVal_Code">印字するコードを指定します。</param>
    ''' <param name="Ref_e">PrintPageEventArgsのインスタンスを設定します。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Print(ByVal SngVal_X As Single, _
                          ByVal SngVal_Y As Single, _
                          ByVal StrVal_Code As String, _
                          ByRef Ref_e As PrintPageEventArgs) As Boolean
        ' Draws onto the print page of the event. The event's presence also changes how
        ' ChangePixel converts X and Y.
        Print = BPrint(SngVal_X, SngVal_Y, StrVal_Code, Nothing, Ref_e)
    End Function

    ''' <summary>
    ''' Shared body of the three Print overloads. It returns True only when all the bars were drawn,
    ''' and every failure is caught and reported as False.
    ''' </summary>
    Private Function BPrint(ByVal SngVal_X As Single, _
                         ByVal SngVal_Y As Single, _
                         ByVal StrVal_Code As String, _
                         ByRef Ref_Bmp As Bitmap, _
                         ByRef Ref_e As PrintPageEventArgs) As Boolean
        Dim ReturnValue As Boolean = False
        Try

            ' Input containing a character outside the Codabar set becomes Nothing here and ends
            ' the call with False.
            Dim Str_Code As String = ChangeSourceCode(StrVal_Code)

            If String.IsNullOrEmpty(Str_Code) = True Then Exit Try
            Dim Int_Idx As Int32 = 0
            Dim Str_OneCode As String = Nothing
            Dim Stz_NotChangeCode As String = Nothing
            ' Cleared so that a check character from an earlier call does not appear in the text
            ' when this call computes none.
            StrCls_CheckDegit = Nothing
            ' Keeps the validated input before the digit filter and wrapping; this becomes the
            ' printed text. With Type_Numeric, input "12-3" encodes bars for "123" but shows
            ' "12-3".
            Stz_NotChangeCode = Str_Code.Clone
            Select Case Cls_DATAINFO.Int_BarcodeContentsStyle
                Case NSD_NW7_BARCODE_CONTENTS_STYLE.Type_Numeric
                    '//数値のみでコード化する
                    Dim Stz_Result As String = Nothing
                    Dim Stz_OneCode As String = Nothing
                    For Int_Idx = 0 To Str_Code.Length - 1
                        Stz_OneCode = Str_Code.Substring(Int_Idx, 1)
                        If IsNumeric(Stz_OneCode) = True Then
                            Stz_Result &= Stz_OneCode
                        End If
                    Next
                    ' An input with no digits leaves Stz_Result as Nothing, so Clone throws and
                    ' BPrint returns False.
                    Str_Code = Stz_Result.Clone
            End Select
            Dim Stz_StartCode As String = GetStartStopCode(Cls_DATAINFO.Int_StartStopCodeNo)
            Str_Code = Stz_StartCode & Str_Code & Stz_StartCode
            ' SetCheckDegit must run after the wrapping, because it places the check character
            ' before the stop character and, for MOD16, counts the start and stop letters.
            If Cls_DATAINFO.Int_CheckDegit Then
                Str_Code = SetCheckDegit(Str_Code)
            End If
            Select Case Cls_DATAINFO.Int_SourceCodePrint
                Case NSD_NW7_PRINT_SOURCECODE_PRINT_STYLE.PRINT_OK
                    '印字あり
                    Stz_NotChangeCode = Stz_StartCode & Stz_NotChangeCode & StrCls_CheckDegit & Stz_StartCode
                ' Data-only text puts spaces where the start and stop characters and a present
                ' check character would be. "a123-a" is shown as " 123  ", so the text has as many
                ' cells as the encoded string.
                Case NSD_NW7_PRINT_SOURCECODE_PRINT_STYLE.PRINT_DATA_ONLY
                    Dim Stz_NSet As String = Nothing
                    If String.IsNullOrEmpty(Stz_StartCode) = False Then
                        '// 印字するスタート・ストップコードがある
                        Stz_NSet = " "
                    End If
                    If String.IsNullOrEmpty(StrCls_CheckDegit) = True Then
                        '// 印字するチェックデジットがない
                        Stz_NotChangeCode = Stz_NSet & Stz_NotChangeCode & StrCls_CheckDegit & Stz_NSet
                    Else
                        Stz_NotChangeCode = Stz_NSet & Stz_NotChangeCode & " " & Stz_NSet
                    End If
            End Select
            Dim Cls_Graphics As Graphics = Nothing

            Try
                ' Cls_Graphics is filled by reference. Nothing means no surface is available, and
                ' the method returns False.
                Cls_BarCode.SetGraphics(Cls_Graphics, Ref_Bmp, Ref_e)
                If Cls_Graphics Is Nothing Then Exit Try
                Dim OldUnit As GraphicsUnit = Cls_Graphics.PageUnit
                ' Saved because text drawing calls ResetTransform. The Finally assigns it back and
                ' disposes this Matrix.
                Dim OldTransform As Matrix = Cls_Graphics.Transform
                Try
                    ' All sizes below are whole pixels. The previous unit and transform are
                    ' restored in the Finally.
                    Cls_Graphics.PageUnit = GraphicsUnit.Pixel


                    Dim Int_Left As Int32 = 0
                    Dim Int_Right As Int32 = 0
                    Dim Int_X As Int32
                    Dim Int_Y As Int32
                    ' Vertical pixels per millimetre for bar height, replaced below when the DPI
                    ' mode is not automatic.
                    Dim SngBorderWidth As Single = Cls_Graphics.DpiY / 25.4
                    Dim Int_mm_NarrowWidth As Int32
                    Dim Int_mm_WideWidth As Int32
                    Dim Int_XPixel As Int32
                    Dim Int_RectX As Int32
                    Dim Int_RectY As Int32
                    Dim Int_Width As Int32
                    Dim Int_PrintWidth As Int32
                    Dim Bln_First As Boolean
                    Dim Bln_text As Boolean
                    Dim Int_BitIdx As Int32
                    Dim Int_mm_LineWdth As Int32
                    Dim Int_OneCharacter_Width As Int32
                    Dim Int_Height As Int32
                    Dim Int_One_Pixel_mm_WideWidth As Int32
                    ' Records the resolution actually used on the shared helper, so code that
                    ' reads UsedDPIx and UsedDPIy after printing sees this call's values.
                    Select Case BarcodeStdInfo.Select_mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                            '//プリンタのDpiを使用
                            BarcodeStdInfo.UsedDPIx = Cls_Graphics.DpiX
                            BarcodeStdInfo.UsedDPIy = Cls_Graphics.DpiY
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            '//指定値のmm値とする
                            SngBorderWidth = BarcodeStdInfo.mmPixel
                            BarcodeStdInfo.UsedDPIx = 25.4 * BarcodeStdInfo.mmPixel
                            BarcodeStdInfo.UsedDPIy = 25.4 * BarcodeStdInfo.mmPixel
                        Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            '//指定されDPI値からmm変換を行う
                            BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
                            BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
                            SngBorderWidth = BarcodeStdInfo.DPIy / 25.4
                    End Select
                    '//幅の狭い線の幅を計算する
                    Int_mm_NarrowWidth = GetNarrowLineWidth(Cls_Graphics.DpiX, Stz_StartCode, Str_Code)
                    ' Returning inside the Try still runs the Finally, which restores the unit and
                    ' transform.
                    If Int_mm_NarrowWidth <= 0 Then Return ReturnValue

                    '単位をピクセルに変換
                    Int_mm_WideWidth = CInt(Fix(Int_mm_NarrowWidth * Cls_DATAINFO.Sng_NWRatio + 0.9))
                    ' Converts the caller's position from GUnit to device pixels. The Boolean
                    ' passed is True only when a print event was given.
                    Int_Y = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, Cls_Graphics.DpiY, Not Ref_e Is Nothing, SngVal_Y)
                    Int_X = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, Cls_Graphics.DpiX, Not Ref_e Is Nothing, SngVal_X)
                    Int_XPixel = Int_X
                    Int_RectX = Int_X
                    Int_RectY = Int_Y
                    Int_PrintWidth = 0
                    ' Left and right quiet zones each get the width of the start character's
                    ' elements. Nothing is reserved when no start character is set.
                    If Cls_DATAINFO.Bln_QuietZone = True Then
                        If String.IsNullOrEmpty(Stz_StartCode) = False Then
                            Str_OneCode = StrCls_NW7_BitCode(GetIndexNo(Stz_StartCode))
                            For Int_Idx = 0 To 6
                                Select Case Cls_BarCode.GetBitPatten(Str_OneCode, Int_Idx)
                                    Case 0
                                        Int_PrintWidth = Int_PrintWidth + Int_mm_NarrowWidth
                                    Case 1
                                        Int_PrintWidth = Int_PrintWidth + Int_mm_WideWidth
                                End Select
                            Next
                        End If
                    End If
                    Bln_First = False
                    ' First pass: measures the bar line without drawing, so the text cells and
                    ' auto font size can be computed before any bar is drawn.
                    Int_X = Int_XPixel + Int_PrintWidth
                    For Int_Idx = 0 To Str_Code.Length - 1
                        Str_OneCode = StrCls_NW7_BitCode(GetIndexNo(Str_Code.Substring(Int_Idx, 1)))
                        Bln_text = True

                        For Int_BitIdx = 0 To 6
                            Select Case Cls_BarCode.GetBitPatten(Str_OneCode, Int_BitIdx)
                                Case 0
                                    Int_One_Pixel_mm_WideWidth = Int_mm_NarrowWidth
                                Case 1
                                    Int_One_Pixel_mm_WideWidth = Int_mm_WideWidth
                            End Select
                            If Bln_First = False Then
                                Int_Left = Int_X
                                Bln_First = True
                            End If
                            Int_Right = Int_X + Int_One_Pixel_mm_WideWidth
                            Int_X = Int_X + _
                                (Int_One_Pixel_mm_WideWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)
                        Next
                        Int_X = Int_X + (Int_mm_NarrowWidth + Cls_DATAINFO.Int_IntercharacterGap)
                    Next
                    ' Bar line width from the left edge of the first element to the right edge of
                    ' the last one.
                    Int_mm_LineWdth = Int_Right - Int_Left
                    ' Per-character width for auto font sizing. CInt rounds, so a 300 px line over
                    ' 6 characters gives 50 px.
                    Int_OneCharacter_Width = CInt(Int_mm_LineWdth / Str_Code.Length)
                    ' Full framed width including both quiet zones, used only for the optional
                    ' frame rectangle.
                    Int_Width = Int_mm_LineWdth + Int_PrintWidth * 2
                    ' Bar height in whole pixels, rounded up like the element widths. For example
                    ' 11 mm at 96 dpi gives 42 px.
                    Int_Height = CInt(Fix(Cls_DATAINFO.Sng_Height * SngBorderWidth + 0.9))

                    ' One brush serves every bar, and the Using block disposes it after the second
                    ' pass.
                    Using Cls_Brush As New SolidBrush(Color.Black)
                        Select Case Cls_DATAINFO.Int_SourceCodePrint
                            Case Is <> NSD_NW7_PRINT_SOURCECODE_PRINT_STYLE.PRINT_NO
                                '印字あり
                                If Cls_DATAINFO.Cls_Font IsNot Nothing Then
                                    Dim Cls_size As SizeF = Cls_Graphics.MeasureString("0", Cls_DATAINFO.Cls_Font)
                                    ' Text starts at the caller's Y. Barcode_Top is 0, so the If
                                    ' below skips it, and the bars move down after the text is
                                    ' drawn.
                                    Dim Int_TextY As Int32 = Int_Y
                                    If Cls_DATAINFO.Int_PrintNoStyle Then
                                        Select Case Cls_DATAINFO.Int_PrintNoStyle
                                            Case NSD_NW7_PRINT_SOURCECODE_STYLE.Barcode_Under
                                                ' Under the bars the text starts one bar height plus
                                                ' the configured offset below Y.
                                                Int_TextY = Int_Y + Int_Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY
                                        End Select
                                    End If

                                    Dim OldFont As Font = Nothing
                                    Try
                                        Dim SngFontSize As Single
                                        If Cls_DATAINFO.Bln_FontSize_Auto = True Then
                                            ' Auto sizing fits a size to one character's share of
                                            ' the bar line. The new Font takes only the configured
                                            ' font's name, and Cls_size is re-measured so the Top
                                            ' shift uses the auto font's height.
                                            SngFontSize = Cls_BarCode.GetFontSizeStdWidth(Cls_Graphics, Cls_DATAINFO.Cls_Font.Name, _
                                                                                      Int_OneCharacter_Width, _
                                                                                      False, 15.0!, 7.7!, Nothing)
                                            OldFont = New Font(Cls_DATAINFO.Cls_Font.Name, SngFontSize)
                                            Cls_size = Cls_Graphics.MeasureString("0", OldFont)
                                        Else
                                            ' A clone is used so that the Finally can dispose this
                                            ' font without disposing the font held in DATAINFO.
                                            OldFont = DirectCast(Cls_DATAINFO.Cls_Font.Clone, Font)
                                        End If
                                        ' Splits the bar line into equal cells, one per text
                                        ' character. For example 300 px over "a123-a" gives 50 px
                                        ' cells.
                                        Dim Int_OneTextWidth As Int32 = CInt(Int_mm_LineWdth / Stz_NotChangeCode.Length)
                                        Dim Str_One As String = Nothing
                                        For Int_Idx = 0 To Stz_NotChangeCode.Length - 1
                                            Str_One = Stz_NotChangeCode.Substring(Int_Idx, 1)
                                            ' Starts from the identity transform each time, so the
                                            ' translations do not add up from one character to the
                                            ' next.
                                            Cls_Graphics.ResetTransform()
                                            Dim Cls_OneSize As SizeF = Cls_Graphics.MeasureString(Str_One, OldFont)
                                            ' Centres the glyph in its cell, with a minimum of 0
                                            ' for glyphs wider than the cell. A 50 px cell and a
                                            ' 12.4 px glyph give an offset of 19.
                                            Dim Int_OneSpace As Int32 = CInt((Int_OneTextWidth - Cls_OneSize.Width) \ 2)
                                            If Int_OneSpace < 0 Then
                                                Int_OneSpace = 0
                                            End If
                                            ' Cells start at the left edge of the bar line, after
                                            ' the quiet zone, so the text lines up with the bars
                                            ' and not with the frame.
                                            Int_X = Int_XPixel + Int_PrintWidth + Int_OneSpace + _
                                                    Int_OneTextWidth * Int_Idx
                                            '文字を描画する位置に原点を変換する
                                            Cls_Graphics.TranslateTransform(Int_X, Int_TextY)
                                            Cls_Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                                            Using Fmt_String As New StringFormat
                                                '幅や高さを無視する
                                                Fmt_String.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap
                                                Using Cls_SolidBrush As New SolidBrush(Color.Black)
                                                    ' Drawn at 0,0 because the translation above has
                                                    ' already moved the origin to the cell.
                                                    Cls_Graphics.DrawString(Str_One, OldFont, Cls_SolidBrush, 0, 0, Fmt_String)
                                                End Using
                                            End Using
                                        Next
                                    Catch ex As Exception
                                    Finally
                                        ' Disposed on every path, so an auto-sized or cloned font
                                        ' never outlives a single call.
                                        If Not OldFont Is Nothing Then
                                            OldFont.Dispose()
                                            OldFont = Nothing
                                        End If
                                    End Try

                                    ' Text drawing errors are swallowed above, and the bars are
                                    ' still drawn below with this adjustment.
                                    Select Case Cls_DATAINFO.Int_PrintNoStyle
                                        Case NSD_NW7_PRINT_SOURCECODE_STYLE.Barcode_Top
                                            ' For text above the bars, the bars move down by the
                                            ' text height plus the offset. Text below the bars
                                            ' needs no shift because it was placed from Int_Height
                                            ' earlier.
                                            Int_Y = Int_Y + (Cls_size.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY)
                                        Case NSD_NW7_PRINT_SOURCECODE_STYLE.Barcode_Under
                                    End Select
                                End If
                            Case Else
                                '処理なし

                        End Select
                        ' Taken after any shift, so the frame surrounds the bars and not the text.
                        Int_RectY = Int_Y
                        ' Clears the last text translation so bars are drawn in plain page pixels.
                        Cls_Graphics.ResetTransform()

                        ' The second pass starts where the first pass measured, so the bars match
                        ' Int_Left, Int_Right and the text cells.
                        Int_X = Int_XPixel + Int_PrintWidth
                        For Int_Idx = 0 To Str_Code.Length - 1
                            Str_OneCode = StrCls_NW7_BitCode(GetIndexNo(Str_Code.Substring(Int_Idx, 1)))
                            ' Every character starts with a bar. Toggling after each element makes
                            ' the seven elements bar, space, bar and so on, so four bars and three
                            ' spaces are filled or skipped.
                            Bln_text = True

                            For Int_BitIdx = 0 To 6
                                Select Case Cls_BarCode.GetBitPatten(Str_OneCode, Int_BitIdx)
                                    Case 0
                                        Int_One_Pixel_mm_WideWidth = Int_mm_NarrowWidth
                                    Case 1
                                        Int_One_Pixel_mm_WideWidth = Int_mm_WideWidth
                                End Select
                                If Bln_First = False Then
                                    Bln_First = True
                                End If
                                If Bln_text = True Then
                                    Cls_Graphics.FillRectangle(Cls_Brush, Int_X, Int_Y, _
                                                Int_One_Pixel_mm_WideWidth, Int_Height)
                                End If
                                ' The per-element adjustment is added after spaces as well as
                                ' bars, matching the first pass.
                                Int_X = Int_X + _
                                    (Int_One_Pixel_mm_WideWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)
                                Bln_text = Not Bln_text
                            Next
                            ' A narrow-width space plus the configured gap separates characters,
                            ' the same as in the measuring pass.
                            Int_X = Int_X + (Int_mm_NarrowWidth + Cls_DATAINFO.Int_IntercharacterGap)
                        Next
                    End Using
                    ' The optional frame shows the quiet zones. It starts at the original X and
                    ' spans both zones and the bars, at bar height only.
                    If Cls_DATAINFO.Bln_QuietZonePrint = True Then
                        Using Pen As New Pen(Cls_DATAINFO.QuiteZoneColor, 1)
                            Pen.DashStyle = DashStyle.Solid
                            Cls_Graphics.ResetTransform()
                            Cls_Graphics.DrawRectangle(Pen, Int_RectX, Int_RectY, Int_Width, Int_Height)
                        End Using
                    End If

                    ' Lets the helper refresh its PictureBox so the drawn barcode becomes visible.
                    Cls_BarCode.RefreshPicBox()
                    ' Reached only when drawing completed. An exception above leaves False.
                    ReturnValue = True
                Catch ex As Exception

                Finally
                    ' Runs even after an early Return or an exception, so the caller's Graphics is
                    ' left with its original unit and transform.
                    Cls_Graphics.PageUnit = OldUnit
                    Cls_Graphics.Transform = OldTransform
                    ' The saved Matrix belongs to this method and is disposed once it has been
                    ' assigned back.
                    OldTransform.Dispose()
                End Try

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        ' False unless the drawing block reached its end.
        Return ReturnValue
    End Function

    ''' <summary>
    ''' 幅の狭い線の幅を取得します。
    ''' </summary>
    ''' <param name="IntVal_DpiX">printGraphics.DpiX</param>
    ''' <param name="StrVal_StartStopCode">スタートコード。</param>
    ''' <param name="StrVal_Code">メインコード</param>
    ''' <param name="BlnVal_NotSelectmmPixel">1mmにおけるドット数を無視してmm単位で小数点以下させる場合、Trueを設定します。</param>
    ''' <returns>幅の狭い線の幅</returns>
    ''' <remarks></remarks>
    Private Function GetNarrowLineWidth(ByVal IntVal_DpiX As Int32, _
                                        ByVal StrVal_StartStopCode As String, _
                                        ByVal StrVal_Code As String, _
                                       Optional ByVal BlnVal_NotSelectmmPixel As Boolean = False) As Int32
        ' Returns the narrow element width in whole pixels, or 0 when an exception is caught. Both
        ' callers stop when the result is 0 or less.
        Dim ReturnValue As Int32 = 0
        Try
            ' Horizontal pixels per millimetre for the automatic mode, replaced below for the
            ' other two modes.
            Dim SngBorderWidth As Single = IntVal_DpiX / 25.4
            Select Case BarcodeStdInfo.Select_mmPixel
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                    '//指定値のmm値とする
                    SngBorderWidth = BarcodeStdInfo.mmPixel
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                    SngBorderWidth = BarcodeStdInfo.DPIx / 25.4
                Case NSDBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
            End Select
            ' Either the narrow width is given in millimetres, or it is solved from a required
            ' total width.
            Select Case Cls_DATAINFO.Int_Standard_Width
                Case NSDBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
                    '//幅の狭い線の幅で指定された場合
                    '//その単位を変換する
                    ReturnValue = CInt(Fix(Cls_DATAINFO.Sng_NarrowLineWidth * SngBorderWidth + 0.9))
                Case NSDBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH
                    '//全体の幅で指定された場合
                    '要求サイズ(ピクセル)
                    Dim Int_RequestSize As Int32 = CInt(Fix(Cls_DATAINFO.Sng_AllWidth * SngBorderWidth))
                    '表の値をUnitOneとする
                    Dim Int_UnitOne As Int32 = 1000

                    ' In units of 1000 per narrow element, a wide element counts as ratio times
                    ' 1000. For example a ratio of 2.2 gives 2200.
                    Dim Int_TotalNarrowUnit As Int32 = CInt(Cls_DATAINFO.Sng_NWRatio * Int_UnitOne)
                    Dim Int_TotalBarUnit As Int32 = 0
                    Dim Int_Right As Int32
                    Dim Int_MarginWidth As Int32 = 0
                    Dim Int_Width_Idx As Int32 = 0
                    Dim Stz_OneCode As String = Nothing
                    Dim Int_TotalMarginUnit As Int32 = 0
                    ' The quiet zone's units are counted once here and doubled later, for the left
                    ' and right zones.
                    If Cls_DATAINFO.Bln_QuietZone = True Then
                        If String.IsNullOrEmpty(StrVal_StartStopCode) = False Then
                            Stz_OneCode = StrCls_NW7_BitCode(GetIndexNo(StrVal_StartStopCode))
                            For Int_Width_Idx = 0 To 6
                                Select Case Cls_BarCode.GetBitPatten(Stz_OneCode, Int_Width_Idx)
                                    Case 0
                                        Int_TotalMarginUnit += Int_UnitOne
                                    Case 1
                                        Int_TotalMarginUnit += Int_TotalNarrowUnit
                                End Select
                            Next
                        End If
                    End If
                    ' Sums each character's seven elements in units, plus one narrow unit for the
                    ' space between characters, but not after the last character.
                    For Int_Width_Idx = 0 To StrVal_Code.Length - 1
                        Stz_OneCode = StrCls_NW7_BitCode(GetIndexNo(StrVal_Code.Substring(Int_Width_Idx, 1)))
                        For Int_Right = 0 To 6
                            Select Case Cls_BarCode.GetBitPatten(Stz_OneCode, Int_Right)
                                Case 0
                                    Int_TotalBarUnit += Int_UnitOne
                                Case 1
                                    Int_TotalBarUnit += Int_TotalNarrowUnit
                            End Select
                            ' Pixel adjustments do not scale with the narrow width, so they are
                            ' collected separately and taken off the requested width.
                            Int_MarginWidth += Cls_DATAINFO.Int_OneBarLineHoseiX
                        Next
                        ' The gap is added after every character, including the last one.
                        Int_MarginWidth += Cls_DATAINFO.Int_IntercharacterGap
                        If Int_Width_Idx < StrVal_Code.Length - 1 Then Int_TotalBarUnit += Int_UnitOne

                    Next
                    ''調整値の加算により全体の幅が広がりすぎているのを調整する
                    Int_RequestSize -= Int_MarginWidth
                    ' Divides the remaining pixels by the total width in narrow units. For example
                    ' 365 px over 60000 bar units plus 2 * 10000 quiet units is 365 / 80 = 4.56,
                    ' so 4 px.
                    ReturnValue = CInt(Fix(Int_RequestSize / ((Int_TotalBarUnit + Int_TotalMarginUnit * 2) / Int_UnitOne)))
            End Select
        Catch ex As Exception

        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' チェックデジットをコードに挿入する
    ''' </summary>
    ''' <param name="StrVal_Code">チェックデジットを挿入するコード</param>
    ''' <returns>コードの全体を返します。</returns>
    ''' <remarks></remarks>
    Private Function SetCheckDegit(ByVal StrVal_Code As String) As String
        ' Returns Nothing for an empty code. The whole wrapped string, including start and stop
        ' characters, is what GetCheckDegit sees.
        Dim ReturnValue As String = Nothing
        Try
            If String.IsNullOrEmpty(StrVal_Code) = False Then
                ' The check character goes in front of the last character, which is the stop
                ' character when one is set. With NotCode it is appended at the end.
                ' Example: "a123a" with MOD16 becomes "a123-a".
                If String.IsNullOrEmpty(GetStartStopCode(Cls_DATAINFO.Int_StartStopCodeNo)) Then
                    ' GetCheckDegit also stores its result in StrCls_CheckDegit, and BPrint reads
                    ' that field after this call to build the text.
                    ReturnValue = StrVal_Code & GetCheckDegit(StrVal_Code, Cls_DATAINFO.Int_CheckDegit)
                Else
                    ReturnValue = StrVal_Code.Substring(0, StrVal_Code.Length - 1) _
                                & GetCheckDegit(StrVal_Code, Cls_DATAINFO.Int_CheckDegit) _
                                & StrVal_Code.Substring(StrVal_Code.Length - 1)
                End If
            End If
        Catch ex As Exception

        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' コードの種類から列挙体を取得する
    ''' </summary>
    ''' <param name="StrVal_Code">コード</param>
    ''' <returns>列挙体の値</returns>
    ''' <remarks></remarks>
    Private Function GetIndexNo(ByVal StrVal_Code As String) As Int32
        ' Maps a character to its position in both pattern tables. Matching is case-sensitive, and
        ' any other string gives 0, the same index as "0".
        Dim ReturnValue As Int32 = 0
        Try
            Select Case StrVal_Code
                Case "0"
                    ReturnValue = NSD_NW7_END_CODE.Code_0
                Case "1"
                    ReturnValue = NSD_NW7_END_CODE.Code_1
                Case "2"
                    ReturnValue = NSD_NW7_END_CODE.Code_2
                Case "3"
                    ReturnValue = NSD_NW7_END_CODE.Code_3
                Case "4"
                    ReturnValue = NSD_NW7_END_CODE.Code_4
                Case "5"
                    ReturnValue = NSD_NW7_END_CODE.Code_5
                Case "6"
                    ReturnValue = NSD_NW7_END_CODE.Code_6
                Case "7"
                    ReturnValue = NSD_NW7_END_CODE.Code_7
                Case "8"
                    ReturnValue = NSD_NW7_END_CODE.Code_8
                Case "9"
                    ReturnValue = NSD_NW7_END_CODE.Code_9
                Case "-"
                    ReturnValue = NSD_NW7_END_CODE.Code_minus
                Case "$"
                    ReturnValue = NSD_NW7_END_CODE.Code_Dorar
                Case ":"
                    ReturnValue = NSD_NW7_END_CODE.Code_colon
                Case "/"
                    ReturnValue = NSD_NW7_END_CODE.Code_Gig
                Case "."
                    ReturnValue = NSD_NW7_END_CODE.Code_Tden
                Case "+"
                    ReturnValue = NSD_NW7_END_CODE.Code_pluh
                Case "a"
                    ReturnValue = NSD_NW7_END_CODE.Code_a
                Case "b"
                    ReturnValue = NSD_NW7_END_CODE.Code_b
                Case "c"
                    ReturnValue = NSD_NW7_END_CODE.Code_c
                Case "d"
                    ReturnValue = NSD_NW7_END_CODE.Code_d
            End Select
        Catch ex As Exception

        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' バーコードとして使用するコード配列に変換する
    ''' </summary>
    ''' <param name="StrVal_Code">変換するコード</param>
    ''' <returns>変換結果のseting</returns>
    ''' <remarks></remarks>
    Private Function ChangeSourceCode(ByVal StrVal_Code As String) As String
        ' Returns the trimmed, half-width code when every character is a Codabar data character or
        ' one of a to d. It returns Nothing when any other character remains, and passes Nothing
        ' or an empty string through unchanged.
        Dim ReturnValue As String = StrVal_Code
        Try
            If String.IsNullOrEmpty(ReturnValue) = False Then
                ' Converts full-width characters to their narrow forms, so "１２３" becomes "123"
                ' before validation.
                ReturnValue = StrConv(ReturnValue, VbStrConv.Narrow)
                ' Only leading and trailing spaces are removed. An inner space is left in place
                ' and causes rejection below.
                ReturnValue = ReturnValue.Trim
                Dim Stz_SourceCode As String = ReturnValue
                Dim Int_Idx As Int32 = 0
                Dim StzOneCode As String = Nothing
                ' Strips every allowed character from a copy, so only invalid characters can be
                ' left when the loop ends.
                For Int_Idx = 0 To 19
                    Select Case Int_Idx
                        Case NSD_NW7_END_CODE.Code_0 To NSD_NW7_END_CODE.Code_pluh
                            StzOneCode = StrCls_NW7_CheckDegit(Int_Idx)
                        Case NSD_NW7_END_CODE.Code_a
                            StzOneCode = "a"
                        Case NSD_NW7_END_CODE.Code_b
                            StzOneCode = "b"
                        Case NSD_NW7_END_CODE.Code_c
                            StzOneCode = "c"
                        Case NSD_NW7_END_CODE.Code_d
                            StzOneCode = "d"
                    End Select
                    Stz_SourceCode = Stz_SourceCode.Replace(StzOneCode, "")
                Next
                ' Any leftover character rejects the whole input, for example "12X3", or "A123"
                ' because the capital letter is not in the list.
                If String.IsNullOrEmpty(Stz_SourceCode) = False Then
                    ReturnValue = Nothing
                End If
            End If
        Catch ex As Exception

        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' コードの種類を示す列挙体
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum NSD_NW7_END_CODE As Int32
        ''' <summary>
        ''' コード０
        ''' </summary>
        ''' <remarks></remarks>
        Code_0
        ''' <summary>
        ''' コード１
        ''' </summary>
        ''' <remarks></remarks>
        Code_1
        ''' <summary>
        ''' コード２
        ''' </summary>
        ''' <remarks></remarks>
        Code_2
        ''' <summary>
        ''' コード３
        ''' </summary>
        ''' <remarks></remarks>
        Code_3
        ''' <summary>
        ''' コード４
        ''' </summary>
        ''' <remarks></remarks>
        Code_4
        ''' <summary>
        ''' コード５
        ''' </summary>
        ''' <remarks></remarks>
        Code_5
        ''' <summary>
        ''' コード６
        ''' </summary>
        ''' <remarks></remarks>
        Code_6
        ''' <summary>
        ''' コード７
        ''' </summary>
        ''' <remarks></remarks>
        Code_7
        ''' <summary>
        ''' コード８
        ''' </summary>
        ''' <remarks></remarks>
        Code_8
        ''' <summary>
        ''' コード９
        ''' </summary>
        ''' <remarks></remarks>
        Code_9
        ''' <summary>
        ''' コード-
        ''' </summary>
        ''' <remarks></remarks>
        Code_minus
        ''' <summary>
        ''' コード$
        ''' </summary>
        ''' <remarks></remarks>
        Code_Dorar
        ''' <summary>
        ''' コード:
        ''' </summary>
        ''' <remarks></remarks>
        Code_colon
        ''' <summary>
        ''' コード/
        ''' </summary>
        ''' <remarks></remarks>
        Code_Gig
        ''' <summary>
        ''' コード.
        ''' </summary>
        ''' <remarks></remarks>
        Code_Tden
        ''' <summary>
        ''' コード+
        ''' </summary>
        ''' <remarks></remarks>
        Code_pluh
        ''' <summary>
        ''' コードa
        ''' </summary>
        ''' <remarks></remarks>
        Code_a
        ''' <summary>
        ''' コードb
        ''' </summary>
        ''' <remarks></remarks>
        Code_b
        ''' <summary>
        ''' コードc
        ''' </summary>
        ''' <remarks></remarks>
        Code_c
        ''' <summary>
        ''' コードd
        ''' </summary>
        ''' <remarks></remarks>
        Code_d
    End Enum
    ''' <summary>
    ''' スタートコード列挙体を表します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_NW7_START_STOP_CODE As Int32
        ''' <summary>
        ''' 指定しない
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("-1")> NotCode = -1
        ''' <summary>
        ''' コードa
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("0")> Code_a
        ''' <summary>
        ''' コードb
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("1")> Code_b
        ''' <summary>
        ''' コードc
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("2")> Code_c
        ''' <summary>
        ''' コードd
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("3")> Code_d
    End Enum
    ''' <summary>
    ''' チェックデジットコードの設定を示す列挙体
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_NW7_CHECKDEGIT_STYLE As Int32
        ''' <summary>
        ''' チェックデジットを行わない
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("0")> STYLE_NOTHING

        ''' <summary>
        ''' MOD16によるもの
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("1")> STYLE_MODULUS16

        ''' <summary>
        ''' 7DRcode
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("2")> STYLE_7DR

        ''' <summary>
        ''' 7DSRcode
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("3")> STYLE_7DSR

        ''' <summary>
        ''' 9DRcode
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("4")> STYLE_9DR

        ''' <summary>
        ''' 9DSRcode
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("5")> STYLE_9DSR

        ''' <summary>
        ''' MODULUS 10 WEIGHT 2
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("6")> STYLE_MODULUS10W2

        ''' <summary>
        ''' MODULUS 10 WEIGHT 3
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("7")> STYLE_MODULUS10W3

        ''' <summary>
        ''' MODULUS 11
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("8")> STYLE_MODULUS11
    End Enum
    ''' <summary>
    ''' ソースコードの印字方法を指定します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_NW7_BARCODE_CONTENTS_STYLE As Int32
        ''' <summary>
        ''' 英数字
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("0")> Type_OutEqual

        ''' <summary>
        ''' 数値のみ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("1")> Type_Numeric
    End Enum
    ''' <summary>
    ''' NSD_NW7_PRINT_SOURCECODE_PRINT_STYLEの列挙体を表します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_NW7_PRINT_SOURCECODE_PRINT_STYLE As Int32
        ''' <summary>
        ''' 印字しない
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("0")> PRINT_NO

        ''' <summary>
        ''' 印字する
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("1")> PRINT_OK

        ''' <summary>
        ''' データのみ印字
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("2")> PRINT_DATA_ONLY
    End Enum
    ''' <summary>
    ''' ソースコードの印字方法を指定します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_NW7_PRINT_SOURCECODE_STYLE As Int32

        ''' <summary>
        ''' バーコードの上部に印字します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("0")> Barcode_Top

        ''' <summary>
        ''' バーコードの下部に印字します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("1")> Barcode_Under
    End Enum
    ''' <summary>
    ''' Codabarバーコード構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("CODARBAR_INFO")> _
   Public Class NSD_CODARBAR_INFO
        Implements ICloneable

        ''' <summary>
        ''' 高さを取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("SH")> Public Sng_Height As Single = 11
        ''' <summary>
        ''' 標準幅指定を設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("ISW")> Public Int_Standard_Width As NSDBarcode.CYRIBEX_STANDARD_WIDTH = NSDBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
        ''' <summary>
        ''' 標準幅指定が、全体の幅(mm)にする場合の値を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("IAW")> Public Sng_AllWidth As Single = 100
        ''' <summary>
        ''' バーコードの幅の比を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("SNWR")> Public Sng_NWRatio As Single = 2.2
        ''' <summary>
        ''' 幅の狭い線の幅を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("SNLW")> Public Sng_NarrowLineWidth As Single = 0.2
        ''' <summary>
        ''' 文字間隔を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("IIG")> Public Int_IntercharacterGap As Int32 = 1
        ''' <summary>
        ''' ソースコードの前後の長さ(QZ)を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BQZ")> Public Bln_QuietZone As Boolean = True
        ''' <summary>
        ''' 指定されたグラフィックスまたは表示コントロールにコードゾーンにコードの長さ(QZ)を印刷する場合、Trueを取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BQZP")> Public Bln_QuietZonePrint As Boolean = False
        ''' <summary>
        ''' コードゾーンのコードの長さ(QZ)を印刷する場合、色を表します
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public QuiteZoneColor As Color = Color.Blue
        ''' <summary>
        ''' 使用する色
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("FCQZC")> Public FileColor_QuiteZoneColor As NSDBarcode.CYRIBEX_BarcodeFileColor

        ''' <summary>
        ''' ソースコードを印刷する場合、Trueを取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BSCP")> Public Bln_SourceCodePrint As Boolean = True
        ''' <summary>
        ''' 印字するかしないか指定を設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BSCP_I")> Public Int_SourceCodePrint As NSD_NW7_PRINT_SOURCECODE_PRINT_STYLE = NSD_NW7_PRINT_SOURCECODE_PRINT_STYLE.PRINT_NO
        ''' <summary>
        ''' ソースコードの文字を描画する場合の指定を設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("IPNS")> Public Int_PrintNoStyle As NSD_NW7_PRINT_SOURCECODE_STYLE = NSD_NW7_PRINT_SOURCECODE_STYLE.Barcode_Under
        ''' <summary>
        ''' ソースコードを描画する場合、Y軸の補正値を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("ISCPHY")> Public Int_SourceCodePrint_HoseiY As Int32 = 1
        ''' <summary>
        ''' 文字列描画時のフォントを表します
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Cls_Font As Font = _
                New Font(Drawing.SystemFonts.DefaultFont.Name, 8.25!)
        ''' <summary>
        ''' バーコードのフォント情報
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("CFF")> Public Cls_FFont As NSDBarcode.CYRIBEX_BCodeFontInfo
        ''' <summary>
        ''' フォントサイズを自動変更する場合、Trueを設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BFSA")> Public Bln_FontSize_Auto As Boolean = False
        ''' <summary>
        ''' スタートコード番号を設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("ISSCN")> Public Int_StartStopCodeNo As NSD_NW7_START_STOP_CODE = NSD_NW7_START_STOP_CODE.Code_a
        ''' <summary>
        ''' チェックデジットの方式を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("ICD")> Public Int_CheckDegit As NSD_NW7_CHECKDEGIT_STYLE = NSD_NW7_CHECKDEGIT_STYLE.STYLE_NOTHING

        ''' <summary>
        ''' バーコードを構成する１ラインを調整する場合の値を取得または設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("IOBLHY")> Public Int_OneBarLineHoseiX As Int32 = 0
        ''' <summary>
        ''' 印字されるコードの設定を調整します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BCS")> Public Int_BarcodeContentsStyle As NSD_NW7_BARCODE_CONTENTS_STYLE = NSD_NW7_BARCODE_CONTENTS_STYLE.Type_OutEqual

        ''' <summary>
        ''' 値のクローンを生成します。
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' MemberwiseClone makes a shallow copy, so the copy shares the same Font object in
            ' Cls_Font with the original.
            Return Me.MemberwiseClone
        End Function
    End Class
End Class
