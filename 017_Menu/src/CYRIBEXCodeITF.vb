' Draws a numeric interleaved two-of-five (ITF) barcode onto a Graphics supplied through
' CYRIBEXBarcode.SetGraphics, and reports the pixel size such a drawing would take. Each Print
' overload stores optional display text and hands off to BPrint, which cleans the digits with
' ChangeSourceCode, may append a check digit from GetCheckDegit, rejects odd lengths, gets bar
' widths from GetNarrowLineWidth, then draws text, bars, bearer frame and quiet-zone outline in
' that order. GetBarcodeRectF repeats that layout arithmetic without drawing and reads the display
' text left by the latest Print call. Settings live in CYRIBEX_CODE_ITF_INFO, and resolution mode
' and graphics handling come from a shared CYRIBEXBarcode instance.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

''' <summary>
''' Owns one CYRIBEXBarcode, created in New and released in Dispose, plus one settings object. The
''' Print overloads and GetBarcodeRectF swallow their own exceptions, so a failure reaches the
''' caller only as a False result or an empty RectangleF.
''' </summary>
Public Class CYRIBEXCodeITF
	Implements IDisposable

#Region "定数定義"
	''' <summary>
	''' Barcode_Top draws the text at the start Y and then moves the bars, bearers and quiet-zone
	''' outline down by the text height plus Int_SourceCodePrint_HoseiY. Barcode_Under keeps the
	''' bars at the start Y and draws the text below the bars and both bearer thicknesses.
	''' </summary>
	Public Enum CYRIBEX_CODE_ITF_PRINT_SOURCECODE_STYLE
		''' <summary>バーコード情報の上にバーコードの元の文字列が印字されます。</summary>
		Barcode_Top
		''' <summary>バーコード情報の下にバーコードの元の文字列が印字されます。</summary>
		Barcode_Under
	End Enum

	''' <summary>
	''' ソースコード印字時の幅の指定
	''' </summary>
	Public Enum CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE
		''' <summary>通常幅</summary>
		Normal
		''' <summary>バーコードの横幅に合わせる</summary>
		BarcodeWidth
		''' <summary>バーコードの横幅に合わせ、フォントサイズは自動縮小する。</summary>
		''' <remarks>自動縮小される最小のフォントサイズは６ポイントです。文字列が長い場合には収まりきらない。</remarks>
		BarcodeWidth_FontSizeAuto
	End Enum

#End Region

#Region "Class"
	''' <summary>
	''' Serializable layout settings read by both BPrint and GetBarcodeRectF. Sng_Height,
	''' Sng_AllWidth and Sng_NarrowLineWidth are millimetres converted with the selected pixels per
	''' millimetre, while Int_IntercharacterGap, Int_OneBarLineHoseiX and Int_SourceCodePrint_HoseiY
	''' are added to pixel coordinates as they stand. The wide width is the narrow width times
	''' Sng_NWRatio. Cls_Font and QuiteZoneColor are excluded from XML, and the drawing code here
	''' reads those two rather than Cls_FFont or FileColor_QuiteZoneColor.
	''' </summary>
	<XmlRoot("ITF_INFO")> Public Class CYRIBEX_CODE_ITF_INFO
		Implements ICloneable

		''' <summary>バーコードの高さを指定する [mm]</summary>
		<XmlElement("SH")> _
		Public Sng_Height As Single = 5.0F
		''' <summary>バーコードの高さを再計算する.</summary>
		<XmlElement("BHRC")> _
		Public Bln_HeightReCalculation As Boolean = True

		''' <summary>幅狭規定を選択する</summary>
		<XmlElement("ISW")> _
		Public Int_Standard_Width As CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH = CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH

		''' <summary>全幅指定時のバーコードの幅 [mm]</summary>
		<XmlElement("SAW")> _
		Public Sng_AllWidth As Single = 100.0F
		''' <summary>幅狭規定の幅を指定する.(太幅を基本とし、細の幅を指定する) [mm]</summary>
		<XmlElement("SNWR")> _
		Public Sng_NWRatio As Single = 2.2F
		''' <summary>幅広を細幅をもとに算出する時に細幅が１を切った時の幅広計算用</summary>
		<XmlElement("SNLW")> _
		Public Sng_NarrowLineWidth As Single = 0.2F

		''' <summary>データ間隔を調整する.</summary>
		<XmlElement("IIG")> _
		Public Int_IntercharacterGap As Integer = 0

		''' <summary>クワイエットゾーンを設ける</summary>
		<XmlElement("BQZ")> _
		Public Bln_QuietZone As Boolean = True

		''' <summary>クワイエットゾーンを印字する</summary>
		<XmlElement("BQZP")> _
		Public Bln_QuietZonePrint As Boolean = False
		''' <summary>クワイエットゾーンの色
		''' 古い形
		''' </summary>
		<XmlIgnore> _
		Public QuiteZoneColor As Color = Color.Blue

		''' <summary>上記色の新しい形の設定用</summary>
		<XmlElement("FCQZC")> _
		Public FileColor_QuiteZoneColor As CYRIBEXBarcode.CYRIBEX_BarcodeFileColor

		''' <summary>バーコードの上下に帯を印字する場合はTrue、印字しない場合はFalse。</summary>
		<XmlElement("BBP")> _
		Public Bln_BearerbarPrint As Boolean = False

		''' <summary>バーコードの停止符（0010010000100）の上下にソースコード（Stringデータ）印字する場合はTrue、印字しない場合はFalse。</summary>
		<XmlElement("BSCP")> _
		Public Bln_SourceCodePrint As Boolean = True

		''' <summary>印字するソースコードの印字場所を設定する</summary>
		<XmlElement("IPNS")>
		Public Int_PrintNoStyle As CYRIBEX_CODE_ITF_PRINT_SOURCECODE_STYLE = _
		 CYRIBEX_CODE_ITF_PRINT_SOURCECODE_STYLE.Barcode_Under

		''' <summary>印字するソースコードの印字場所調整量 [mm]</summary>
		<XmlElement("ISCPHY")> _
		Public Int_SourceCodePrint_HoseiY As Integer = 1

		''' <summary>印字に使用するフォントを取得または設定</summary>
		<XmlIgnore> _
		Public Cls_Font As Font = New Font(SystemFonts.DefaultFont.Name, 8.25F)
		''' <summary>印字に使用するフォントを取得または設定
		''' 代わりに変換されるクローン
		''' </summary>
		<XmlElement("CFF")> _
		Public Cls_FFont As CYRIBEXBarcode.CYRIBEX_BCodeFontInfo

		''' <summary>ソースコード印字時の幅の指定</summary>
		 <XmlElement(ElementName:="ISCPWS")> _
		Public Int_SourceCodePrint_WidthStyle As CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE = CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.Normal


		''' <summary>チェックデジットを設定する</summary>
		<XmlElement("BCD")> _
		Public Bln_CheckDegit As Boolean = False

		''' <summary>微調整</summary>
		<XmlElement(ElementName:="IOBLHX")> _
		Public Int_OneBarLineHoseiX As Integer = 0

		''' <summary>
		''' MemberwiseClone copies fields one level deep, so the clone and the original share the
		''' same Font object, and disposing it through one affects the other.
		''' </summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			Return MyBase.MemberwiseClone()
		End Function

	End Class
#End Region

	''' <summary>元のデータ</summary>
	Private StrCls_MsgSourceCode As String

#Region "バーコード関連"
	''' <summary>バー・スペースをBit化するためのクラス</summary>
	Private Cls_BarCode As CYRIBEXBarcode

	''' <summary>バーコード関連の変数クラス</summary>
	Private Cls_DATAINFO As CYRIBEX_CODE_ITF_INFO = New CYRIBEX_CODE_ITF_INFO

	Private Cls_Font As Font
	''' <summary>単位</summary>
	Private IntCls_Graphics_Unit As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT = CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter

#End Region

#Region "バーコード定数"
	''' <summary>0010010000100＝「1111」用（この中に、文字列が入る"1"の部分が太バーになる）</summary>
	Private StrCls_CODEITF_START_CODE As String = "0000"
	''' <summary>0010010000100＝「100」用（この中に、文字列が入る）</summary>
	Private StrCls_CODEITF_STOP_CODE As String = "100"

	''' <summary>ITFコード用文字情報</summary>
	Private StrCls_CODEITF_BitCode() As String = Nothing
#End Region

#Region "インターフェイス"
	''' <summary>
	''' Eink用印字データ保持変数でPictureBoxを使用して印刷を行う場合に使用
	''' </summary>
	Public Property PicBox() As PictureBox
		Get
			' This forwards to the CYRIBEXBarcode instance, so it throws once Dispose has
			' cleared that instance.
			Return Cls_BarCode.PicBox
		End Get
		Set(ByVal Value As PictureBox)
			Cls_BarCode.PicBox = Value
		End Set
	End Property

	''' <summary>バーコード印字用情報</summary>
	 Public Property DATAINFO() As CYRIBEX_CODE_ITF_INFO
		Get
			Return Cls_DATAINFO
		End Get
		Set(ByVal value As CYRIBEX_CODE_ITF_INFO)
			' The object is stored by reference, so later changes made by the caller take effect
			' on the next Print. With Nothing stored, Print returns False and GetBarcodeRectF
			' returns an empty rectangle, because the first settings read throws inside their Try
			' blocks.
			Cls_DATAINFO = value
		End Set
	End Property

	''' <summary>印字数値の単位を設定</summary>
	Public Property GUnit() As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT
		Get
			Return IntCls_Graphics_Unit
		End Get
		Set(ByVal Value As CYRIBEXBarcode.CYRIBEX_GRAPHICS_UNIT)
			' Only BPrint reads this unit, when it converts the caller's start X and Y into
			' pixels. GetBarcodeRectF always reports pixels from origin 0,0.
			IntCls_Graphics_Unit = Value
		End Set
	End Property

	Public Property BarcodeStdInfo() As CYRIBEXBarcode
		Get
			Return Cls_BarCode
		End Get
		Set(ByVal Value As CYRIBEXBarcode)
			' Replacing this object changes the resolution mode, PictureBox and graphics source
			' for all later calls. Both BPrint and GetBarcodeRectF write UsedDPIx and UsedDPIy
			' back into whichever instance is set here. The setter does not dispose the previous
			' instance.
			Cls_BarCode = Value
		End Set
	End Property

	''' <summary>
	''' Both SetPicBoxBitmap overloads forward straight to CYRIBEXBarcode and, unlike Print, do not
	''' catch exceptions.
	''' </summary>
	Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
		Return Cls_BarCode.SetPicBoxBitmap(IntVal_Width, IntVal_Height)
	End Function

	Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As Bitmap) As Boolean
		Return Cls_BarCode.SetPicBoxBitmap(Ref_Bitmp)
	End Function

	''' <summary>
	''' Computes a weighted modulo-10 check digit. Digits are read from the right, with weight 3 on
	''' the rightmost digit and then alternating 1 and 3 leftwards, and the result is what is needed
	''' to reach the next multiple of 10. For 1234: 4×3 + 3 + 2×3 + 1 = 22, 22 mod 10 = 2, so the
	''' digit is 8. An empty string gives 0, and Nothing or any non-digit character gives Nothing.
	''' </summary>
	Public Function GetCheckDegit(ByVal StrVal_Code As String) As String
		Dim bln_STT As Boolean = True 'スタート時

		Dim StrRtn_Check As String = Nothing
		Try
			Dim IntTmp_Total As Integer = 0
			Dim IntTmp_CheckDegit As Integer = 0
			Dim IntTmp_Cnt As Integer = 0
			Dim bln_SttMtp As Boolean = True
			Dim StrTmp_Code As String = Nothing
			Dim IntTmp_Code As Integer = 0

			For IntTmp_Cnt = StrVal_Code.Length - 1 To 0 Step -1
				StrTmp_Code = StrVal_Code.Substring(IntTmp_Cnt, 1)
				' Any character that fails IsNumeric ends the calculation before StrRtn_Check is
				' set, so the caller gets Nothing rather than a partial result.
				If IsNumeric(StrTmp_Code) = False Then
					Exit Try
				End If

				IntTmp_Code = Convert.ToInt32(StrTmp_Code)

				' bln_STT never changes from True, so this test reduces to bln_SttMtp. That flag
				' is true at the rightmost digit and then at every second digit to its left.
				If bln_SttMtp = True AndAlso bln_SttMtp = bln_STT Then
					IntTmp_Code *= 3
				End If
				IntTmp_Total += IntTmp_Code
				bln_SttMtp = Not bln_SttMtp
			Next

			IntTmp_CheckDegit = (IntTmp_Total Mod 10)
			' A total already divisible by 10 keeps 0 instead of becoming 10, so the result is a
			' single digit 0 to 9.
			If IntTmp_CheckDegit <> 0 Then
				IntTmp_CheckDegit = 10 - IntTmp_CheckDegit
			End If
			StrRtn_Check = IntTmp_CheckDegit.ToString
		Catch ex As Exception

		End Try
		Return StrRtn_Check
	End Function

#End Region

	''' <summary>
	''' Fills the digit table that the layout loops index by digit value. Entry n is the
	''' five-element width pattern for digit n, and CYRIBEXBarcode.GetBitPatten reads it one
	''' position at a time, where 0 selects the narrow width and 1 the wide width.
	''' </summary>
	Public Sub New()

		Try
			' An upper bound of 9 gives exactly ten entries, one per decimal digit, so
			' Convert.ToInt32 of a single digit is always a valid index.
			ReDim StrCls_CODEITF_BitCode(9)
			StrCls_CODEITF_BitCode(0) = "00110"
			StrCls_CODEITF_BitCode(1) = "10001"
			StrCls_CODEITF_BitCode(2) = "01001"
			StrCls_CODEITF_BitCode(3) = "11000"
			StrCls_CODEITF_BitCode(4) = "00101"
			StrCls_CODEITF_BitCode(5) = "10100"
			StrCls_CODEITF_BitCode(6) = "01100"
			StrCls_CODEITF_BitCode(7) = "00011"
			StrCls_CODEITF_BitCode(8) = "10010"
			StrCls_CODEITF_BitCode(9) = "01010"

			'バーコード基本情報クラスのインスタンス化
			If Cls_BarCode Is Nothing Then Cls_BarCode = New CYRIBEXBarcode
		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Releases the CYRIBEXBarcode and drops the settings reference. A second call only reassigns
	''' Nothing, because each field is checked first. After this, Print returns False, since
	''' BPrint's first settings read throws inside its Try.
	''' </summary>
	Public Overridable Sub Dispose() Implements IDisposable.Dispose
		Try
			If Cls_BarCode IsNot Nothing Then
				Cls_BarCode.Dispose()
				Cls_BarCode = Nothing
			End If
			Cls_DATAINFO = Nothing
			Dispose_Font()
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Disposes the class-level font only when one is set and clears the field, so repeated calls
	''' do not dispose it twice.
	''' </summary>
	Private Sub Dispose_Font()
		Try
			If Cls_Font IsNot Nothing Then
				Cls_Font.Dispose()
				Cls_Font = Nothing
			End If
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	'''  COMMON 印刷関数
	''' </summary>
	''' <param name="SngVal_X">印字開始X座標</param>
	''' <param name="SngVal_Y">印字開始Y座標</param>
	''' <param name="StrVal_Code">印字データ</param>
	''' <returns>Boolean 正常終了：True 異常終了：False</returns>
	Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean
		' Each overload overwrites the stored display text, with Nothing when the argument is
		' omitted, so text from an earlier Print never carries into the next one. GetBarcodeRectF
		' also reads this field, so a measurement made right after a Print call uses that call's
		' text.
		Try
			StrCls_MsgSourceCode = StrVal_MsgCode
		Catch ex As Exception
		End Try
		' Passing neither a bitmap nor print-page arguments leaves the choice of drawing surface
		' to CYRIBEXBarcode.SetGraphics.
		Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Nothing, Nothing)

	End Function

	''' <summary>
	'''  COMMON 印刷関数
	''' </summary>
	''' <param name="SngVal_X">印字開始X座標</param>
	''' <param name="SngVal_Y">印字開始Y座標</param>
	''' <param name="StrVal_Code">印字データ</param>
	''' <param name="Ref_Bmp">グラフィック用イメージ変数</param>
	''' <returns>Boolean 正常終了：True 異常終了：False</returns>
	Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean
		Try
			StrCls_MsgSourceCode = StrVal_MsgCode
		Catch ex As Exception
		End Try

		' The bitmap travels ByRef down to CYRIBEXBarcode.SetGraphics, so that call is able to
		' replace the caller's variable.
		Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Ref_Bmp, Nothing)

	End Function

	''' <summary>
	'''  COMMON 印刷関数
	''' </summary>
	''' <param name="SngVal_X">印字開始X座標</param>
	''' <param name="SngVal_Y">印字開始Y座標</param>
	''' <param name="StrVal_Code">印字データ</param>
	''' <param name="Ref_e">PrintPageEvents ePrintPageイベントで利用する</param>
	''' <returns>Boolean 正常終了：True 異常終了：False</returns>
	Public Function Print(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal StrVal_MsgCode As String = Nothing) As Boolean
		Try
			StrCls_MsgSourceCode = StrVal_MsgCode
		Catch ex As Exception
		End Try

		' When these print-page arguments are present, BPrint passes True to ChangePixel as it
		' converts the start coordinates.
		Return BPrint(SngVal_X, SngVal_Y, StrVal_Code, Nothing, Ref_e)

	End Function

	''' <summary>
	''' Computes the pixel size, at origin 0,0, that BPrint would draw for the same code and
	''' settings, without drawing anything. It repeats BPrint's measurement arithmetic, so a change
	''' to spacing, quiet zones, bearers or text layout in one must be made in the other too, or the
	''' reported size drifts from what is drawn. Non-digit data, an odd final length, no Graphics or
	''' any exception leave the default empty RectangleF.
	''' </summary>
	Public Function GetBarcodeRectF(ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As RectangleF

		Try
			Dim StrTmp_Code As String = ChangeSourceCode(StrVal_Code)
			If String.IsNullOrEmpty(StrTmp_Code) = False Then

				Dim IntTmp_Cnt As Integer = 0
				Dim StrTmp_Bit As String = Nothing

				If Cls_DATAINFO.Bln_CheckDegit = True Then
					StrTmp_Code = SetCheckDegit(StrTmp_Code)
				End If
				' ITF encodes digits in pairs, so the final code, including any appended check
				' digit, must have even length. With Bln_CheckDegit set, the caller must pass an
				' odd number of digits: 12345 gets check digit 7 and becomes 123457.
				If StrTmp_Code.Length Mod 2 <> 0 Then
					Exit Function
				End If

				Dim Gra As Graphics = Nothing
				Dim GraUnit As GraphicsUnit? = Nothing
				Try
					' SetGraphics fills Gra by reference. When it leaves Nothing, the result stays
					' the empty rectangle.
					Cls_BarCode.SetGraphics(Gra, Ref_Bmp, Ref_e)
					If Gra Is Nothing = True Then
						Exit Try
					End If

					' The original PageUnit is kept in a nullable, so the Finally block restores
					' it only when it was actually read, which also guarantees Gra is not Nothing
					' there.
					GraUnit = Gra.PageUnit
					Gra.PageUnit = GraphicsUnit.Pixel

					Dim IntTmp_Xs, IntTmp_Xe As Integer
					Dim IntTmp_Ye As Integer
					IntTmp_Ye = 0

					' Pixels per millimetre from the device DPI; 300 DPI gives about 11.811. The
					' Select below can replace these with configured values.
					Dim sngTmpDpiX As Single = (Gra.DpiX / 25.4)
					Dim sngTmpDpiY As Single = (Gra.DpiY / 25.4)

					' This also writes UsedDPIx and UsedDPIy on the shared CYRIBEXBarcode,
					' even when only measuring. GetNarrowLineWidth repeats the same three-way
					' choice, so the two must stay in step.
					Select Case BarcodeStdInfo.Select_mmPixel
						Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
							'X軸バーコードライン幅の計算
							BarcodeStdInfo.UsedDPIx = Gra.DpiX
							'Y軸バーコードライン幅の計算
							BarcodeStdInfo.UsedDPIy = Gra.DpiY
						' DRAW_SELECT treats mmPixel as pixels per millimetre directly, so a value
						' of 8 records 203.2 in UsedDPIx and UsedDPIy.
						Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
							'1mmあたりのPIXEL数
							sngTmpDpiY = BarcodeStdInfo.mmPixel
							sngTmpDpiX = BarcodeStdInfo.mmPixel
							'X軸バーコードライン幅の計算
							BarcodeStdInfo.UsedDPIx = (25.4 * BarcodeStdInfo.mmPixel)
							'Y軸バーコードライン幅の計算
							BarcodeStdInfo.UsedDPIy = (25.4 * BarcodeStdInfo.mmPixel)
						Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
							'X軸バーコードライン幅の計算
							BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
							'Y軸バーコードライン幅の計算
							BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
							'1mmあたりのPIXEL数
							sngTmpDpiY = (BarcodeStdInfo.DPIy / 25.4)
							sngTmpDpiX = (BarcodeStdInfo.DPIx / 25.4)
					End Select

					' GetNarrowLineWidth takes an Integer, so the device DpiX is rounded before
					' use. In the DRAW_SELECT and DRAW_DPI_SELECT modes the argument is
					' overwritten by the configured resolution.
					Dim IntTmp_Line As Integer = GetNarrowLineWidth(Gra.DpiX, StrTmp_Code)

					' Adding 0.9 before truncating rounds up any fraction of at least 0.1. A 3 px
					' narrow line with ratio 2.2 gives Fix(7.5) = 7 px.
					Dim IntTmp_WideLine As Integer = CInt(Fix(IntTmp_Line * Cls_DATAINFO.Sng_NWRatio + 0.9))

					IntTmp_Ye = 0
					IntTmp_Xs = 0

					Dim IntTmp_QuietZoneX As Integer = IntTmp_Xs

					'----- バーコード本体（クワイエットゾーン含む） -----
					Dim IntTmp_BarWidth As Integer = 0
					Dim IntTmp_BitCnt As Integer = 0

					Dim IntTmp_xstart As Integer = 0
					Dim IntTmp_BarCodeW As Integer = 0
					Dim IntTmp_BarCodeH As Integer = 0

					Dim IntTmp_QuietZoneWidth As Integer = 0

					If Cls_DATAINFO.Bln_QuietZone = True OrElse Cls_DATAINFO.Bln_BearerbarPrint = True Then
						' Each quiet zone is ten narrow widths on each side, for example 30 px for
						' a 3 px narrow line. It is also reserved whenever bearer bars are
						' printed.
						IntTmp_QuietZoneWidth = (IntTmp_Line * 10)
					End If

					Dim bln_BarWidthLine As Boolean = False

					IntTmp_Xs = IntTmp_QuietZoneX + IntTmp_QuietZoneWidth
					' Walks the start pattern, the digit pairs and the stop pattern. Index 0 is
					' the start. Each odd index builds one ten-element pattern from the digits at
					' Cnt-1 and Cnt by alternating their entries. Even indexes yield nothing, and
					' index Length+1 is the stop. This pass keeps only the first element's left
					' edge and the last element's right edge.
					For IntTmp_Cnt = 0 To StrTmp_Code.Length + 1

						Select Case IntTmp_Cnt
							Case 0
								StrTmp_Bit = StrCls_CODEITF_START_CODE
							Case 1 To StrTmp_Code.Length
								StrTmp_Bit = Nothing
								If IntTmp_Cnt Mod 2 = 1 Then
									Dim IntTmp_Cnt2 As Integer = 0
									Dim StrTmp_TemBefore As String = StrCls_CODEITF_BitCode(Convert.ToInt32(StrTmp_Code.Substring(IntTmp_Cnt - 1, 1)))
									Dim StrTmp_TemAfter As String = StrCls_CODEITF_BitCode(Convert.ToInt32(StrTmp_Code.Substring(IntTmp_Cnt, 1)))
									For IntTmp_Cnt2 = 0 To StrTmp_TemBefore.Length - 1
										StrTmp_Bit = (StrTmp_Bit & StrTmp_TemBefore.Substring(IntTmp_Cnt2, 1))
										StrTmp_Bit = (StrTmp_Bit & StrTmp_TemAfter.Substring(IntTmp_Cnt2, 1))
									Next
								End If
							Case Else
								StrTmp_Bit = StrCls_CODEITF_STOP_CODE
						End Select
						' Continue For also skips the intercharacter gap below, so gaps are added
						' only after the start, after each digit pair and after the stop.
						If String.IsNullOrEmpty(StrTmp_Bit) = True Then
							Continue For
						End If
						For IntTmp_BitCnt = 0 To StrTmp_Bit.Length - 1
							Select Case Cls_BarCode.GetBitPatten(StrTmp_Bit, IntTmp_BitCnt)
								Case 0
									IntTmp_BarWidth = IntTmp_Line
								Case 1
									IntTmp_BarWidth = IntTmp_WideLine
							End Select

							' xstart records the left edge of the first element, which keeps the
							' quiet zone out of the measured bar width.
							If bln_BarWidthLine = False Then
								IntTmp_xstart = IntTmp_Xs
								bln_BarWidthLine = True
							End If

							' Xe is the current element's right edge before the per-element
							' adjustment is added. After the loop it marks the end of the stop
							' pattern, without any trailing adjustment or gap.
							IntTmp_Xe = IntTmp_Xs + IntTmp_BarWidth

							'次の印字開始点
							IntTmp_Xs = IntTmp_Xs + (IntTmp_BarWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)

						Next

						'次の印字開始点
						IntTmp_Xs = IntTmp_Xs + Cls_DATAINFO.Int_IntercharacterGap

					Next


					' Bar width spans from the first element's left edge to the last element's
					' right edge, including every adjustment and gap in between.
					IntTmp_BarCodeW = IntTmp_Xe - IntTmp_xstart

					'----- バーコード帯幅サイズの算出（バーコードの上下にのみ発生する。） -----
					'----- 帯印字処理 -----
					Dim IntTmp_TopBandWidth As Integer = 0
					Dim IntTmp_BarWidth1 As Integer = 0
					'----- 印字Sizeの取得 (クワイエットゾーンを含んだ場合) -----
					Dim IntTmp_FullSizeWidth As Integer = IntTmp_BarCodeW + (IntTmp_QuietZoneWidth * 2)
					If Cls_DATAINFO.Bln_BearerbarPrint = True Then
						' Bearer thickness is a fixed 4.8 mm. It is converted separately for X,
						' which gives the side bands, and for Y, which gives the top and bottom
						' bands. Either comes to about 57 px at 300 DPI.
						IntTmp_TopBandWidth = CInt(Fix((4.8 * sngTmpDpiX) + 0.9))
						IntTmp_BarWidth1 = CInt(Fix((4.8 * sngTmpDpiY) + 0.9))
					End If

					'印字する高さ
					IntTmp_BarCodeH = CInt(Fix((Cls_DATAINFO.Sng_Height * sngTmpDpiY) + 0.9))

					'----- バーコード印字高さ計算 ----
					If True = Cls_DATAINFO.Bln_HeightReCalculation Then
						' When recalculation is on, the bar height is raised to at least 15% of
						' the bar width. 400 px of bars give Fix(60.9) = 60 px, so a 5 mm height,
						' which is 59 px at 300 DPI, becomes 60.
						Dim IntTmp_Height As Integer = CInt(Fix((IntTmp_BarCodeW * 0.15) + 0.9))
						If IntTmp_BarCodeH < IntTmp_Height Then
							IntTmp_BarCodeH = IntTmp_Height
						End If
					End If

					' Text height is added only when source-code printing is on and a font is set.
					' The text is the stored display text, or the encoded digits with any check
					' digit when no display text was given.
					If Cls_DATAINFO.Bln_SourceCodePrint = True AndAlso Cls_DATAINFO.Cls_Font IsNot Nothing Then
						'印字するデータ
						Dim StrTmp_Str As String = StrCls_MsgSourceCode

						If String.IsNullOrEmpty(StrTmp_Str) = True Then
							StrTmp_Str = StrTmp_Code
						End If
						Dim SizTmp_Print As SizeF
						' The height of a single 0 is the starting measurement. Normal replaces it
						' with the height of the whole string and FontSizeAuto with a 0 in the
						' computed font, while plain BarcodeWidth keeps it.
						SizTmp_Print = Gra.MeasureString("0", Cls_DATAINFO.Cls_Font)
						Dim ClsTmp_Font As Font = Nothing
						Try
							Select Case Cls_DATAINFO.Int_SourceCodePrint_WidthStyle
								Case CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.Normal

									SizTmp_Print = Gra.MeasureString(StrTmp_Str, Cls_DATAINFO.Cls_Font)

								Case CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth, CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto
									' Cell width per character. The Double result of / is rounded
									' when stored, so 301 px over 12 characters gives 25 px.
									Dim IntTmp_WStdc As Integer = (IntTmp_BarCodeW / StrTmp_Str.Length)
									If Cls_DATAINFO.Int_SourceCodePrint_WidthStyle = CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto Then
										Dim SngTmp_NewFontSize As Single = Cls_BarCode.GetFontSizeStdWidth(Gra, Cls_DATAINFO.Cls_Font.Name, IntTmp_WStdc, False, 15.0F, 7.7F, Nothing)
										ClsTmp_Font = New Font(Cls_DATAINFO.Cls_Font.Name, SngTmp_NewFontSize)
										SizTmp_Print = Gra.MeasureString("0", ClsTmp_Font)
									End If
							End Select

						Catch fe As Exception
						Finally
							If ClsTmp_Font IsNot Nothing Then
								ClsTmp_Font.Dispose()
								ClsTmp_Font = Nothing
							End If
						End Try

						'----- 文字印字時のY位置の調整 -----
						'----- PIXEL数の補正はmmでもてよいのでmmで補正を行う。 -----
						'　サイズ
						Select Case BarcodeStdInfo.Select_mmPixel
							Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
								' The measured text height is in device pixels. It is rescaled by
								' the configured resolution over the device DpiY, so 8 px/mm
								' (203.2 DPI) on a 96 DPI device multiplies it by about 2.117.
								SizTmp_Print.Height = (SizTmp_Print.Height * (25.4 * BarcodeStdInfo.mmPixel / Gra.DpiY))
							Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
								SizTmp_Print.Height = (SizTmp_Print.Height * (BarcodeStdInfo.DPIy / Gra.DpiY))
							Case Else
								'なにもしない
						End Select

						' The Single sum is rounded when stored in the Integer height.
						IntTmp_BarCodeH = (IntTmp_BarCodeH + (SizTmp_Print.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY))
					End If

					If Cls_DATAINFO.Bln_BearerbarPrint = True Then

						'----- 印字Sizeの取得（クワイエットゾーンを含んだ場合）-----
						IntTmp_FullSizeWidth = IntTmp_FullSizeWidth + (IntTmp_TopBandWidth * 2)
						' The reported height covers both bearer thicknesses plus the bar and
						' text height. The reported width adds both side bands to the bars and
						' quiet zones.
						IntTmp_BarWidth1 = (IntTmp_BarWidth1 * 2) + IntTmp_BarCodeH
					Else
						IntTmp_BarWidth1 = IntTmp_BarCodeH
					End If

					' This is the only assignment of the result. Any earlier exit or exception
					' leaves the default empty RectangleF.
					GetBarcodeRectF = New RectangleF(0.0F, 0.0F, IntTmp_FullSizeWidth, IntTmp_BarWidth1)

				Catch ex As Exception
				Finally
					If GraUnit.HasValue Then Gra.PageUnit = GraUnit.Value
				End Try

			End If

		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' COMMON 印刷関数
	''' </summary>
	''' <param name="SngVal_X">印字開始X座標</param>
	''' <param name="SngVal_Y">印字開始Y座標</param>
	''' <param name="StrVal_Code">印字データ</param>
	''' <param name="Ref_Bmp">グラフィック用イメージ変数</param>
	''' <param name="Ref_e">PrintPageEvents ePrintPageイベントで利用する</param>
	''' <returns>Boolean 正常終了：True 異常終了：False</returns>
	Private Function BPrint(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal StrVal_Code As String, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs) As Boolean
		' Draws the barcode in four steps after validating the data. A measurement pass first
		' finds the total bar width, because the text centring, the height floor and the bar width
		' all depend on it. Then come the optional text, the bars, and finally the bearer bands
		' and quiet-zone outline. Returns True only after the PictureBox refresh is reached.
		Dim BlnRtn As Boolean = False
		Try
			Dim StrTmp_Code As String = ChangeSourceCode(StrVal_Code)
			If String.IsNullOrEmpty(StrTmp_Code) = False Then

				Dim IntTmp_Cnt As Integer = 0
				Dim StrTmp_Bit As String = Nothing

				If Cls_DATAINFO.Bln_CheckDegit = True Then
					StrTmp_Code = SetCheckDegit(StrTmp_Code)
				End If
				' Exit Function returns the function's default False here, without reaching
				' BlnRtn.
				If StrTmp_Code.Length Mod 2 <> 0 Then
					Exit Function
				End If

				Dim Gra As Graphics = Nothing
				Try
					' Gra comes from CYRIBEXBarcode.SetGraphics. This method restores its unit and
					' transform but does not dispose it.
					Cls_BarCode.SetGraphics(Gra, Ref_Bmp, Ref_e)
					Dim GraUnit As GraphicsUnit
					If Gra Is Nothing = True Then
						Exit Try
					End If

					' PageUnit is switched to Pixel for drawing and restored in the Finally
					' block with the transform. That block is entered only after Gra is known not
					' to be Nothing.
					GraUnit = Gra.PageUnit
					Dim GraTransform As Matrix = Gra.Transform
					Try
						Gra.PageUnit = GraphicsUnit.Pixel

						Dim IntTmp_Xs, IntTmp_Xe As Integer
						Dim IntTmp_Ys, IntTmp_Ye As Integer

						Dim sngTmpDpiX As Single = (Gra.DpiX / 25.4)
						Dim sngTmpDpiY As Single = (Gra.DpiY / 25.4)

						Select Case BarcodeStdInfo.Select_mmPixel
							Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_AUTO
								'X軸バーコードライン幅の計算
								BarcodeStdInfo.UsedDPIx = Gra.DpiX
								'Y軸バーコードライン幅の計算
								BarcodeStdInfo.UsedDPIy = Gra.DpiY
							Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
								'1mmあたりのPIXEL数
								sngTmpDpiY = BarcodeStdInfo.mmPixel
								sngTmpDpiX = BarcodeStdInfo.mmPixel
								'X軸バーコードライン幅の計算
								BarcodeStdInfo.UsedDPIx = (25.4 * BarcodeStdInfo.mmPixel)
								'Y軸バーコードライン幅の計算
								BarcodeStdInfo.UsedDPIy = (25.4 * BarcodeStdInfo.mmPixel)
							Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
								'X軸バーコードライン幅の計算
								BarcodeStdInfo.UsedDPIx = BarcodeStdInfo.DPIx
								'Y軸バーコードライン幅の計算
								BarcodeStdInfo.UsedDPIy = BarcodeStdInfo.DPIy
								'1mmあたりのPIXEL数
								sngTmpDpiY = (BarcodeStdInfo.DPIy / 25.4)
								sngTmpDpiX = (BarcodeStdInfo.DPIx / 25.4)
						End Select

						Dim IntTmp_Line As Integer = GetNarrowLineWidth(Gra.DpiX, StrTmp_Code)

						Dim IntTmp_WideLine As Integer = CInt(Fix(IntTmp_Line * Cls_DATAINFO.Sng_NWRatio + 0.9))

						IntTmp_Xe = 0
						' Start coordinates are converted from GUnit to pixels, Y with DpiY and X
						' with DpiX. The last argument tells ChangePixel whether a print page is
						' the target.
						IntTmp_Ye = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, Gra.DpiY, (Ref_e IsNot Nothing), SngVal_Y)
						IntTmp_Xs = Cls_BarCode.ChangePixel(IntCls_Graphics_Unit, Gra.DpiX, (Ref_e IsNot Nothing), SngVal_X)

						' QuietZoneX is the caller's left edge in pixels. The bearer side band,
						' the quiet zone and the bars are laid out rightwards from it, and Ys
						' keeps the bar top for the quiet-zone outline.
						Dim IntTmp_QuietZoneX As Integer = IntTmp_Xs
						IntTmp_Ys = IntTmp_Ye

						Dim bln_wide As Boolean = False

						'----- バーコード本体（クワイエットゾーン含む） -----
						Dim IntTmp_BarWidth As Integer = 0
						Dim IntTmp_BitCnt As Integer = 0

						Dim IntTmp_xstart As Integer = 0
						Dim IntTmp_BarCodeW As Integer = 0
						Dim IntTmp_BarCodeH As Integer = 0

						Dim IntTmp_QuietZoneWidth As Integer = 0

						If Cls_DATAINFO.Bln_QuietZone = True OrElse Cls_DATAINFO.Bln_BearerbarPrint = True Then
							IntTmp_QuietZoneWidth = (IntTmp_Line * 10)
						End If

						Dim bln_BarWidthLine As Boolean = False

						IntTmp_Xs = IntTmp_QuietZoneX + IntTmp_QuietZoneWidth
						' Measurement pass, the same as the one in GetBarcodeRectF. It draws
						' nothing and only finds the bar width used below.
						For IntTmp_Cnt = 0 To StrTmp_Code.Length + 1

							Select Case IntTmp_Cnt
								Case 0
									StrTmp_Bit = StrCls_CODEITF_START_CODE
								Case 1 To StrTmp_Code.Length
									StrTmp_Bit = Nothing
									If IntTmp_Cnt Mod 2 = 1 Then
										Dim IntTmp_Cnt2 As Integer = 0
										Dim StrTmp_TemBefore As String = StrCls_CODEITF_BitCode(Convert.ToInt32(StrTmp_Code.Substring(IntTmp_Cnt - 1, 1)))
										Dim StrTmp_TemAfter As String = StrCls_CODEITF_BitCode(Convert.ToInt32(StrTmp_Code.Substring(IntTmp_Cnt, 1)))
										For IntTmp_Cnt2 = 0 To StrTmp_TemBefore.Length - 1
											StrTmp_Bit = (StrTmp_Bit & StrTmp_TemBefore.Substring(IntTmp_Cnt2, 1))
											StrTmp_Bit = (StrTmp_Bit & StrTmp_TemAfter.Substring(IntTmp_Cnt2, 1))
										Next
									End If
								Case Else
									StrTmp_Bit = StrCls_CODEITF_STOP_CODE
							End Select
							If String.IsNullOrEmpty(StrTmp_Bit) = True Then
								Continue For
							End If
							For IntTmp_BitCnt = 0 To StrTmp_Bit.Length - 1
								Select Case Cls_BarCode.GetBitPatten(StrTmp_Bit, IntTmp_BitCnt)
									Case 0
										IntTmp_BarWidth = IntTmp_Line
									Case 1
										IntTmp_BarWidth = IntTmp_WideLine
								End Select

								If bln_BarWidthLine = False Then
									IntTmp_xstart = IntTmp_Xs
									bln_BarWidthLine = True
								End If

								IntTmp_Xe = IntTmp_Xs + IntTmp_BarWidth

								'次の印字開始点
								IntTmp_Xs = IntTmp_Xs + (IntTmp_BarWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)

							Next

							'次の印字開始点
							IntTmp_Xs = IntTmp_Xs + Cls_DATAINFO.Int_IntercharacterGap

						Next


						IntTmp_BarCodeW = IntTmp_Xe - IntTmp_xstart

						'----- バーコード帯幅サイズの算出（バーコードの上下にのみ発生する。） -----
						'----- 帯印字処理 -----
						Dim IntTmp_TopBandWidth As Integer = 0
						Dim IntTmp_BarWidth1 As Integer = 0
						'----- 印字Sizeの取得 (クワイエットゾーンを含んだ場合) -----
						Dim IntTmp_FullSizeWidth As Integer = IntTmp_BarCodeW + (IntTmp_QuietZoneWidth * 2)
						' BarWidth1 stays 0 without bearers, so every Y offset below that adds it
						' falls back to the plain layout.
						If Cls_DATAINFO.Bln_BearerbarPrint = True Then
							IntTmp_TopBandWidth = CInt(Fix((4.8 * sngTmpDpiX) + 0.9))
							IntTmp_BarWidth1 = CInt(Fix((4.8 * sngTmpDpiY) + 0.9))
						End If

						'印字する高さ
						IntTmp_BarCodeH = CInt(Fix((Cls_DATAINFO.Sng_Height * sngTmpDpiY) + 0.9))

						'----- バーコード印字高さ計算 ----
						If True = Cls_DATAINFO.Bln_HeightReCalculation Then
							Dim IntTmp_Height As Integer = CInt(Fix((IntTmp_BarCodeW * 0.15) + 0.9))
							If IntTmp_BarCodeH < IntTmp_Height Then
								IntTmp_BarCodeH = IntTmp_Height
							End If
						End If

						Using Brs As SolidBrush = New SolidBrush(Color.Black)
							If Cls_DATAINFO.Bln_SourceCodePrint = True AndAlso Cls_DATAINFO.Cls_Font IsNot Nothing Then
								'印字するデータ
								Dim StrTmp_Str As String = StrCls_MsgSourceCode

								If String.IsNullOrEmpty(StrTmp_Str) = True Then
									StrTmp_Str = StrTmp_Code
								End If
								Dim SizTmp_Print As SizeF
								SizTmp_Print = Gra.MeasureString("0", Cls_DATAINFO.Cls_Font)

								' For Barcode_Under, the text top sits below the bars and both
								' bearer thicknesses, plus the Y adjustment. For Barcode_Top it
								' stays at the start Y, and the bars are moved down after the text
								' is drawn.
								Dim IntTmp_Y As Integer = IntTmp_Ye
								'Y軸反転対応
								If Cls_DATAINFO.Int_PrintNoStyle = CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_STYLE.Barcode_Under Then
									'バーコードの下に印字する
									IntTmp_Y = (IntTmp_Ye + IntTmp_BarCodeH + (IntTmp_BarWidth1 * 2) _
											   + Cls_DATAINFO.Int_SourceCodePrint_HoseiY)
								Else
									'バーコードの上に印字する
								End If

								Dim ClsTmp_Font As Font = Nothing
								Try
									Select Case Cls_DATAINFO.Int_SourceCodePrint_WidthStyle
										Case CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.Normal

											SizTmp_Print = Gra.MeasureString(StrTmp_Str, Cls_DATAINFO.Cls_Font)
											' Text wider than the bars starts at the bars' left
											' edge and runs past their right end. Otherwise it is
											' centred: 300 px of bars and 120 px of text give an
											' offset of 90 px.
											If SizTmp_Print.Width > IntTmp_BarCodeW Then
												'バーコード本体幅より文字の幅が大きい場合
												'印字開始をクワイエットゾーン（幅狭10×n）分バーコード開始X座標から移動
												IntTmp_Xs = IntTmp_QuietZoneX + IntTmp_QuietZoneWidth + IntTmp_TopBandWidth

											Else
												'バーコード本体幅より文字の幅が小さいまたは同じ場合
												'センタリング
												'印字開始をクワイエットゾーン（幅狭10×n）分バーコード開始X座標から移動
												'印字開始をバーコード文字列の幅/2を(バーコード本体幅-文字列)から引いた値を加算し移動
												IntTmp_Xs = IntTmp_QuietZoneX + IntTmp_QuietZoneWidth + IntTmp_TopBandWidth + CLng(IntTmp_BarCodeW - SizTmp_Print.Width) \ 2
											End If

											' Text is drawn at 0,0 after translating the
											' transform. Every later drawing step resets the
											' transform first, so no offset carries into the bars
											' or bearers.
											Gra.ResetTransform()
											Gra.TranslateTransform(IntTmp_Xs, IntTmp_Y)
											Gra.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
											Using stf As StringFormat = New StringFormat()
												stf.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap
												Using Brs1 As SolidBrush = New SolidBrush(Color.Black)
													Gra.DrawString(StrTmp_Str, Cls_DATAINFO.Cls_Font, Brs1, 0, 0, stf)
												End Using
											End Using

										Case CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth, CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto
											' Each character is drawn centred in its own
											' equal-width cell, and the cells together span the
											' bar width.
											Dim IntTmp_WStdc As Integer = (IntTmp_BarCodeW / StrTmp_Str.Length)
											If Cls_DATAINFO.Int_SourceCodePrint_WidthStyle = CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_WIDTH_STYLE.BarcodeWidth_FontSizeAuto Then
												Dim SngTmp_NewFontSize As Single = Cls_BarCode.GetFontSizeStdWidth(Gra, Cls_DATAINFO.Cls_Font.Name, IntTmp_WStdc, False, 15.0F, 7.7F, Nothing)
												ClsTmp_Font = New Font(Cls_DATAINFO.Cls_Font.Name, SngTmp_NewFontSize)
												SizTmp_Print = Gra.MeasureString("0", ClsTmp_Font)
											Else
												' A clone is drawn with so that the Finally block
												' can dispose ClsTmp_Font without destroying the
												' font held by DATAINFO.
												ClsTmp_Font = Cls_DATAINFO.Cls_Font.Clone
											End If
											Dim StrTmp_CharacterPrint As String = Nothing
											' Characters are placed by index rather than by
											' measured advance, so the cell for character i starts
											' i cell widths right of the bars' left edge.
											For IntTmp_Cnt = 0 To StrTmp_Str.Length - 1
												StrTmp_CharacterPrint = StrTmp_Str.Substring(IntTmp_Cnt, 1)
												Gra.ResetTransform()
												Dim Siz2 As SizeF = Gra.MeasureString(StrTmp_CharacterPrint, ClsTmp_Font)
												'印字開始
												Dim PrintStart As Integer = (CLng(IntTmp_WStdc - Siz2.Width) \ 2)
												If PrintStart < 0 Then
													PrintStart = 0
												End If
												IntTmp_Xs = IntTmp_QuietZoneX + IntTmp_TopBandWidth + IntTmp_QuietZoneWidth + PrintStart + IntTmp_WStdc * IntTmp_Cnt
												Gra.TranslateTransform(IntTmp_Xs, IntTmp_Y)
												Gra.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
												Using stf1 As StringFormat = New StringFormat()
													stf1.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap
													Using Brs1 As SolidBrush = New SolidBrush(Color.Black)
														'対象文字
														Gra.DrawString(StrTmp_CharacterPrint, ClsTmp_Font, Brs1, 0, 0, stf1)
													End Using
												End Using
											Next

									End Select

								Catch fe As Exception
								Finally
									If ClsTmp_Font IsNot Nothing Then
										ClsTmp_Font.Dispose()
										ClsTmp_Font = Nothing
									End If
								End Try

								'----- 文字印字時のY位置の調整 -----
								'　当初の位置(IntTmp_Ye)から印字するサイズ分をプラス
								'----- PIXEL数の補正はmmでもてよいのでmmで補正を行う。 -----
								'　ただしサイズは印字してみないとわからないので、印字後に行う
								Select Case Cls_DATAINFO.Int_PrintNoStyle
									' Barcode_Top moves the bar top down by the last measured
									' height plus the adjustment. For Normal that is the whole
									' string's height. For FontSizeAuto it is a 0 in the computed
									' font, and for BarcodeWidth a 0 in the settings font.
									Case CYRIBEXCodeITF.CYRIBEX_CODE_ITF_PRINT_SOURCECODE_STYLE.Barcode_Top
										'　サイズ
										IntTmp_Ye = (IntTmp_Ye + (SizTmp_Print.Height + Cls_DATAINFO.Int_SourceCodePrint_HoseiY))
									Case Else
										'なにもしない
								End Select
							End If
							' Ys is refreshed after the shift, so the quiet-zone outline follows
							' the bars.
							IntTmp_Ys = IntTmp_Ye

							Gra.ResetTransform()

							' Bars start after the left bearer band and the quiet zone, matching
							' the x that the text code used as the bars' left edge.
							IntTmp_Xs = IntTmp_QuietZoneX + IntTmp_TopBandWidth + IntTmp_QuietZoneWidth

							' bln_wide starts True and flips after every element across the whole
							' code, and a rectangle is filled only while it is True. Because the
							' start pattern has four elements and each pair has ten, every segment
							' begins on a filled bar, and the three-element stop also ends on one.
							bln_wide = True

							For IntTmp_Cnt = 0 To StrTmp_Code.Length + 1

								Select Case IntTmp_Cnt
									Case 0
										StrTmp_Bit = StrCls_CODEITF_START_CODE
									Case 1 To StrTmp_Code.Length
										StrTmp_Bit = Nothing
										' The first digit's entries land on the even positions and
										' the second digit's on the odd ones. With filled bars on
										' even positions, the first digit of each pair sets bar
										' widths and the second sets space widths.
										If IntTmp_Cnt Mod 2 = 1 Then
											Dim IntTmp_Cnt2 As Integer = 0
											Dim StrTmp_TemBefore As String = StrCls_CODEITF_BitCode(Convert.ToInt32(StrTmp_Code.Substring(IntTmp_Cnt - 1, 1)))
											Dim StrTmp_TemAfter As String = StrCls_CODEITF_BitCode(Convert.ToInt32(StrTmp_Code.Substring(IntTmp_Cnt, 1)))
											For IntTmp_Cnt2 = 0 To StrTmp_TemBefore.Length - 1
												StrTmp_Bit = (StrTmp_Bit & StrTmp_TemBefore.Substring(IntTmp_Cnt2, 1))
												StrTmp_Bit = (StrTmp_Bit & StrTmp_TemAfter.Substring(IntTmp_Cnt2, 1))
											Next
										End If
									Case Else
										StrTmp_Bit = StrCls_CODEITF_STOP_CODE
								End Select
								If String.IsNullOrEmpty(StrTmp_Bit) = True Then
									Continue For
								End If
								For IntTmp_BitCnt = 0 To StrTmp_Bit.Length - 1
									Select Case Cls_BarCode.GetBitPatten(StrTmp_Bit, IntTmp_BitCnt)
										Case 0
											IntTmp_BarWidth = IntTmp_Line
										Case 1
											IntTmp_BarWidth = IntTmp_WideLine
									End Select

									' Only bars are filled; spaces just advance x. Bars start
									' below the top bearer thickness and are BarCodeH tall.
									If bln_wide Then
										'------------------------------------------------------------------------------------
										'----- パターン１	黒バーを実線で描く						    			 -----
										'------------------------------------------------------------------------------------

										'黒
										Gra.FillRectangle(Brs, IntTmp_Xs, IntTmp_Ye + IntTmp_BarWidth1, IntTmp_BarWidth, IntTmp_BarCodeH)

									End If

									'次の印字開始点
									IntTmp_Xs = IntTmp_Xs + (IntTmp_BarWidth + Cls_DATAINFO.Int_OneBarLineHoseiX)
									bln_wide = Not bln_wide
								Next

								'次の印字開始点
								IntTmp_Xs = IntTmp_Xs + Cls_DATAINFO.Int_IntercharacterGap

							Next
						End Using


						'----- 帯印字処理 -----
						If Cls_DATAINFO.Bln_BearerbarPrint = True Then

							Using Brs As SolidBrush = New SolidBrush(Color.Black)
								Gra.ResetTransform()

								'Y軸反転対応
								IntTmp_Xs = IntTmp_QuietZoneX


								' The top bearer starts at the caller's left edge and spans both
								' side bands plus the bars and quiet zones. The bottom bearer
								' below mirrors it directly under the bars.
								Gra.FillRectangle(Brs, IntTmp_Xs, IntTmp_Ye, IntTmp_FullSizeWidth + (IntTmp_TopBandWidth * 2), IntTmp_BarWidth1)


								' The left and right bands run from the top of the top bearer to
								' the bottom of the bottom bearer, closing the frame around the
								' bars and quiet zones.
								Gra.FillRectangle(Brs, IntTmp_Xs, IntTmp_Ye, IntTmp_TopBandWidth, IntTmp_BarCodeH + (IntTmp_BarWidth1 * 2))


								Gra.FillRectangle(Brs, IntTmp_Xs + IntTmp_TopBandWidth + IntTmp_FullSizeWidth, _
												  IntTmp_Ye, IntTmp_TopBandWidth, _
												  IntTmp_BarCodeH + (IntTmp_BarWidth1 * 2))

								Gra.FillRectangle(Brs, IntTmp_Xs, IntTmp_Ye + IntTmp_BarWidth1 + IntTmp_BarCodeH, _
												  IntTmp_FullSizeWidth + (IntTmp_TopBandWidth * 2), IntTmp_BarWidth1)
							End Using
						End If

						'----- クワイエットゾーン印字 -----
						If Cls_DATAINFO.Bln_QuietZonePrint = True Then
							' Draws a 1 px outline in QuiteZoneColor around the quiet zones and
							' bars at bar height, inside any bearer frame.
							Using Pn As Pen = New Pen(Cls_DATAINFO.QuiteZoneColor, 1)

								Pn.DashStyle = Drawing2D.DashStyle.Solid
								Gra.ResetTransform()
								Gra.DrawRectangle(Pn, IntTmp_QuietZoneX + IntTmp_TopBandWidth, IntTmp_Ys + IntTmp_BarWidth1, IntTmp_FullSizeWidth, IntTmp_BarCodeH)
							End Using
						End If

						Cls_BarCode.RefreshPicBox()
						' Reached only when drawing completed. An exception above leaves False.
						BlnRtn = True

					Catch ex As Exception
					Finally
						' Restoring unit and transform returns the Graphics to the state the
						' caller or PrintPage handler had, because the text code above changes the
						' transform.
						Gra.PageUnit = GraUnit
						Gra.Transform = GraTransform
						GraTransform.Dispose()
					End Try

				Catch ex As Exception

				End Try

			End If

		Catch ex As Exception

		End Try
		Return BlnRtn

	End Function

	''' <summary>
	''' 細幅の幅を取得する
	''' </summary>
	''' <param name="IntVal_DpiX">GraphicseClassのDpiX程度を指定する。</param>
	''' <param name="StrVal_Code">データ</param>
	Private Function GetNarrowLineWidth(ByVal IntVal_DpiX As Integer, ByVal StrVal_Code As String) As Integer
		' Returns the narrow element width in pixels, or 0 when the calculation throws.
		' NARROW_WIDTH converts Sng_NarrowLineWidth directly. ALL_WIDTH instead shares a target
		' total width among all elements and both quiet zones.
		Dim IntRtn_NL As Integer = 0
		Try
			Dim sngTmpDpiX As Single = (IntVal_DpiX / 25.4)

			Select Case BarcodeStdInfo.Select_mmPixel
				Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT
					'1mmあたりのPIXEL数
					sngTmpDpiX = BarcodeStdInfo.mmPixel
				Case CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
					sngTmpDpiX = (BarcodeStdInfo.DPIx / 25.4)
			End Select

			Select Case Cls_DATAINFO.Int_Standard_Width
				Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.NARROW_WIDTH
					' For 0.2 mm at 300 DPI: 0.2 × 11.811 + 0.9 = 3.262, giving 3 px.
					IntRtn_NL = CInt(Fix(Cls_DATAINFO.Sng_NarrowLineWidth * sngTmpDpiX + 0.9))
				Case CYRIBEXBarcode.CYRIBEX_STANDARD_WIDTH.ALL_WIDTH

					'ソースコード枠の計算
					Dim IntTmp_AllWidth As Integer = CInt(Fix(Cls_DATAINFO.Sng_AllWidth * sngTmpDpiX))

					' Widths are summed in units where a narrow element counts 1000 and a wide one
					' Sng_NWRatio × 1000 (2200 at the default ratio), so the ratio's fraction
					' survives the integer arithmetic.
					Dim IntTmp_Narrow As Integer = (1000)
					Dim IntTmp_Wide As Integer = CInt(Cls_DATAINFO.Sng_NWRatio * IntTmp_Narrow)
					Dim IntTmp_Width As Integer = 0
					Dim IntTmp_Cnt As Integer = 0
					Dim IntTmp_Pic As Integer = 0

					Dim IntTmp_SourceLength As Integer = StrVal_Code.Length

					Dim IntTmp_QuietZoneWidth As Integer = 0
					Dim StrTmp_Bit As String = Nothing
					Dim IntTmp_MinusTotal As Integer = 0

					' Here the quiet zone is counted when Bln_QuietZone is set or bearer bars
					' are drawn.
					If Cls_DATAINFO.Bln_QuietZone = True OrElse Cls_DATAINFO.Bln_BearerbarPrint = True Then
						' Ten narrow units per side, matching the quiet zone the drawing code
						' reserves.
						IntTmp_QuietZoneWidth = (IntTmp_Narrow * 10)
					End If

					'全コードで幅を計算(スタート・ストップコードを含む）
					For IntTmp_Cnt = 0 To IntTmp_SourceLength + 1

						Select Case IntTmp_Cnt

							' Each digit's own five-element pattern is summed rather than the
							' interleaved pair. The total is the same because interleaving only
							' reorders elements, and placing start and stop after the digits does
							' not change the sum.
							Case 0 To IntTmp_SourceLength - 1
								StrTmp_Bit = StrCls_CODEITF_BitCode(Convert.ToInt32(StrVal_Code.Substring(IntTmp_Cnt, 1)))
							Case IntTmp_SourceLength
								StrTmp_Bit = StrCls_CODEITF_START_CODE
							Case IntTmp_SourceLength + 1
								StrTmp_Bit = StrCls_CODEITF_STOP_CODE
						End Select

						For IntTmp_Pic = 0 To StrTmp_Bit.Length - 1

							If Cls_BarCode.GetBitPatten(StrTmp_Bit, IntTmp_Pic) = 0 Then
								'Narrow Line?
								IntTmp_Width = IntTmp_Width + IntTmp_Narrow
							ElseIf Cls_BarCode.GetBitPatten(StrTmp_Bit, IntTmp_Pic) = 1 Then
								'Wide Line?
								IntTmp_Width = IntTmp_Width + IntTmp_Wide
							End If

							' The per-element adjustment is counted once per element, so the
							' pixels it adds when drawing come off the target width.
							IntTmp_MinusTotal = IntTmp_MinusTotal + Cls_DATAINFO.Int_OneBarLineHoseiX

						Next

						'文字ごとの隙間
						If IntTmp_Cnt Mod 2 = 1 OrElse IntTmp_Cnt = IntTmp_SourceLength Then
							' Odd indexes plus the start index give one gap per digit pair, one
							' for the start and, since Length+1 is odd for even lengths, one for
							' the stop. This matches the gaps the drawing loop adds.
							IntTmp_MinusTotal = IntTmp_MinusTotal + Cls_DATAINFO.Int_IntercharacterGap
						End If

					Next

					IntTmp_AllWidth = IntTmp_AllWidth - IntTmp_MinusTotal

					If Cls_DATAINFO.Bln_BearerbarPrint = True Then
						'下2つは、印字後は変わらない
						Dim IntTmp_TopBandWidth As Integer = CInt(Fix(4.8 * sngTmpDpiX + 0.9))

						' The two side bearer bands are fixed at 4.8 mm each and also come off the
						' target width.
						IntTmp_AllWidth = (IntTmp_AllWidth - (IntTmp_TopBandWidth * 2))

					End If

					' Target pixels are divided by the total in narrow-width units and truncated.
					' If the elements sum to 30000 units and the quiet zones to 20000, a 100 mm
					' target at 300 DPI (1181 px) gives 1181 / 50 = 23.6, so 23 px.
					Dim SngTmp_OneWidth As Double = IntTmp_AllWidth / ((IntTmp_Width + (IntTmp_QuietZoneWidth * 2)) / IntTmp_Narrow)
					IntRtn_NL = CInt(Fix(SngTmp_OneWidth))
			End Select

		Catch ex As Exception

		End Try
		Return IntRtn_NL

	End Function

	''' <summary>
	''' チェックデジットを付加したコードを返す
	''' </summary>
	Private Function SetCheckDegit(ByVal StrVal_Code As String) As String
		' Empty or Nothing input gives Nothing. Otherwise the digit from GetCheckDegit is
		' appended, so 1234 becomes 12348.
		Dim StrRtn_Code As String = Nothing
		Try
			If String.IsNullOrEmpty(StrVal_Code) = False Then
				StrRtn_Code = StrVal_Code & GetCheckDegit(StrVal_Code)
			End If

		Catch ex As Exception

		End Try
		Return StrRtn_Code
	End Function

	''' <summary>
	''' データをチェックし、全角の場合半角へ変換を行う。
	''' 数字以外の場合には空文字を返す。
	''' </summary>
	Private Function ChangeSourceCode(ByVal StrVal_Code As String) As String
		' StrConv with VbStrConv.Narrow turns full-width digits into ordinary ones, and Trim drops
		' surrounding spaces. Then any character failing IsNumeric makes the whole result Nothing.
		' Nothing or an empty string is returned unchanged, and BPrint and GetBarcodeRectF treat
		' both as nothing to draw.
		Dim StrRtn_Code As String = StrVal_Code
		Try
			If String.IsNullOrEmpty(StrRtn_Code) = False Then
				StrRtn_Code = StrConv(StrRtn_Code, VbStrConv.Narrow)
				StrRtn_Code = StrRtn_Code.Trim
				For i As Integer = 0 To StrRtn_Code.Length - 1
					If IsNumeric(StrRtn_Code.Substring(i, 1)) = False Then
						StrRtn_Code = Nothing
						Exit For
					End If
				Next
			End If
		Catch ex As Exception

		End Try
		Return StrRtn_Code
	End Function

End Class
