' Picks printable font sizes by searching in tenths of a point, and declares the enumerations used
' for borders, text placement, pen units, colour tones, backgrounds and picture stretching. Both
' size searches measure through MeasurePageString, which converts GDI+ string sizes into page
' units before they are compared with a limit. Each search first climbs in whole points while the
' text fits, then steps down by a tenth until it fits again. It falls back to a fixed point size
' when nothing fits or an exception is raised. A small display holder for search data follows the
' class.
Partial Public Class NSDPrintOut
    Implements IDisposable

    ''' <summary>
    ''' MeasureString in the page's unit. libgdiplus answers it in 1/96 inch whatever the PageUnit,
    ''' while Font.GetHeight(Gr) follows the unit: a size that is nearer the font's height once scaled
    ''' by GetHeight(Gr) / GetHeight(96) is scaled so; one already in page units is kept.
    ''' </summary>
    Friend Shared Function MeasurePageString(ByVal Gr As Graphics, ByVal StrVal_Text As String, ByVal F As Font) As SizeF
        Dim Size As SizeF = Gr.MeasureString(StrVal_Text, F)
        ' Ritsu is the font height in page units divided by its height at 96 dpi. With PageUnit in
        ' millimetres it is about 25.4 / 96 ≈ 0.2646.
        Dim Ritsu As Single = F.GetHeight(Gr) / F.GetHeight(96)
        ' The one-line height of "0" shows which unit MeasureString answered in. Suppose it reads
        ' about 20 while GetHeight(Gr) is about 5.3. Then 20 × 0.2646 ≈ 5.3 is the closer value,
        ' so the size gets scaled.
        Dim LineHeight As Single = Gr.MeasureString("0", F).Height
        If Math.Abs(LineHeight * Ritsu - F.GetHeight(Gr)) < Math.Abs(LineHeight - F.GetHeight(Gr)) Then Size = New SizeF(Size.Width * Ritsu, Size.Height * Ritsu)
        Return Size
    End Function

    ''' <summary>
    ''' Returns a point size at which StrVal_Text is narrower than SngVal_MaxWidth. For example,
    ''' starting at 15.0, the text might fit at 15 and 16 but not at 17. The search then steps down
    ''' through 16.9, 16.8 and so on until it fits at 16.4. It returns 16.4, or 16.5 (the smallest
    ''' size that failed) when BlnVal_ReturnNearLarge is set.
    ''' </summary>
    Private Function GetFontSizeStdWidth(ByRef Ref_Gr As Graphics, ByVal StrVal_FontName As String,
                                         ByVal SngVal_MaxWidth As Single, ByVal BlnVal_ReturnNearLarge As Boolean,
                                         ByVal StrVal_Text As String,
                                         Optional ByVal SngVal_StartPoint As Single = 15.0#, Optional ByVal SngVal_NothingPoint As Single = 7.7#) As Single
        Dim Int_Result As Integer
        Dim Int_StartPoint As Integer
        Dim Bln_FirstOKCheck As Boolean
        Dim SizeF_FontKbn As SizeF

        ' The function result is assigned before the Try, so any exception inside it leaves
        ' SngVal_NothingPoint as the result.
        GetFontSizeStdWidth = SngVal_NothingPoint

        Try
            ' Sizes are held as integer tenths of a point, so 15.0 becomes 150 and each step of 1
            ' is 0.1 point.
            Int_StartPoint = CType(SngVal_StartPoint * 10, Integer)
            Int_Result = Int_StartPoint
            Bln_FirstOKCheck = True
            SizeF_FontKbn = New SizeF
            Do
                ' Null or empty text exits at once and returns SngVal_StartPoint.
                If String.IsNullOrEmpty(StrVal_Text) Then Exit Do
                Using F As New Font(StrVal_FontName, CType(Int_Result, Single) / 10)
                    SizeF_FontKbn = MeasurePageString(Ref_Gr, StrVal_Text, F)
                    If SizeF_FontKbn.Width < SngVal_MaxWidth Then
                        If Bln_FirstOKCheck Then
                            ' Bln_FirstOKCheck stays True only until the first size that fails to
                            ' fit. Until then the search grows by a whole point from the last
                            ' starting size.
                            Int_StartPoint += 10
                            Int_Result = Int_StartPoint
                            Continue Do
                        Else
                            If BlnVal_ReturnNearLarge = True Then
                                ' After the downward phase the current size fits and the one above
                                ' it did not. Adding one tenth returns that failing neighbour
                                ' instead.
                                Int_Result += 1
                            End If
                            Exit Do
                        End If
                    Else
                        Bln_FirstOKCheck = False
                    End If
                End Using

                ' The loop only reaches this step after a size that failed, so the next pass tries
                ' a size one tenth smaller.
                Int_Result -= 1
                ' This stops the search before a size of zero is passed to the Font constructor.
                If Int_Result <= 0 Then
                    '文字列は判定できない為、データ無しとする
                    Int_Result = CType(SngVal_NothingPoint * 10, Integer)
                    Exit Do
                End If
            Loop

            GetFontSizeStdWidth = CType(Int_Result, Single) / 10
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Works like GetFontSizeStdWidth, but tests the measured height against
    ''' IntVal_CheckSymbolHeight and starts at 9.0 points by default.
    ''' </summary>
    Private Function GetFontSizeStdHeight(ByRef Ref_Gr As Graphics, ByVal StrVal_FontName As String,
                                          ByVal IntVal_CheckSymbolHeight As Integer, ByVal BlnVal_ReturnNearLarge As Boolean,
                                          ByVal StrVal_Text As String,
                                          Optional ByVal IntVal_MaxWidth As Integer = 0,
                                          Optional ByVal SngVal_StartPoint As Single = 9.0#, Optional ByVal SngVal_NothingPoint As Single = 7.7#) As Single
        Dim Int_Result As Integer
        Dim Int_StartPoint As Integer
        Dim Bln_FirstOKCheck As Boolean
        Dim SizeF_FontKbn As SizeF
        Dim Bln_CheckOK As Boolean

        GetFontSizeStdHeight = SngVal_NothingPoint

        Try
            Int_StartPoint = CType(SngVal_StartPoint * 10, Integer)
            Int_Result = Int_StartPoint
            Bln_FirstOKCheck = True
            SizeF_FontKbn = New SizeF
            Bln_CheckOK = False
            Do
                If String.IsNullOrEmpty(StrVal_Text) Then
                    Exit Do
                Else
                    Using F As New Font(StrVal_FontName, CType(Int_Result, Single) / 10)
                        SizeF_FontKbn = MeasurePageString(Ref_Gr, StrVal_Text, F)
                        If SizeF_FontKbn.Height < IntVal_CheckSymbolHeight Then
                            If Bln_FirstOKCheck Then
                                Int_StartPoint += 10
                                Int_Result = Int_StartPoint
                                Continue Do
                            Else
                                Bln_CheckOK = True
                                ' A non-zero IntVal_MaxWidth adds a width test, which only applies
                                ' in the downward phase. If the height fits but the width does
                                ' not, the loop keeps shrinking the size.
                                If IntVal_MaxWidth <> 0 Then
                                    If SizeF_FontKbn.Width > IntVal_MaxWidth Then
                                        Bln_CheckOK = False
                                    End If
                                End If
                                If Bln_CheckOK Then
                                    If BlnVal_ReturnNearLarge = True Then
                                        Int_Result += 1
                                    End If
                                    Exit Do
                                End If
                            End If
                        Else
                            Bln_FirstOKCheck = False
                        End If
                    End Using
                End If

                Int_Result -= 1
                If Int_Result <= 0 Then
                    '文字列は判定できない為、データ無しとする
                    Int_Result = CType(SngVal_NothingPoint * 10, Integer)
                    Exit Do
                End If
            Loop

            GetFontSizeStdHeight = CType(Int_Result, Single) / 10
        Catch ex As Exception
        End Try
    End Function

#Region "定数定義"

    Public Enum NSDBorderKind
        Origin
        Border

        ''' <summary>
        ''' Max is an alias with the same value as Border, the last member.
        ''' </summary>
        Max = NSDBorderKind.Border
    End Enum

    Public Enum NSDTextPositionStyle
        ''' <summary>
        ''' Vertical and horizontal members share the values 0 to 2, so the caller's context decides
        ''' which axis a value means. Justification (3) exists only for the vertical axis.
        ''' </summary>
        Position_V_TOP = 0
        Position_V_CENTER = 1
        Position_V_BOTTOM = 2
        Position_V_Justification = 3
        Position_H_LEFT = 0
        Position_H_CENTER = 1
        Position_H_RIGHT = 2
    End Enum

    Public Enum NSDPenWidthUnit
        Unit_DeviceUnit = 0
        Unit_Pixel = 1
        Unit_Pixel50 = 2
        Unit_Pixel100 = 3
    End Enum

    Public Enum NSDTextHeightStyle
        Style_GetHeight
        Style_MeasureStringHeight
    End Enum

    Public Enum ArrowCapStyle
        NoStyle = 0
        StartOnly = 1
        EndOnly = 2
        ''' <summary>
        ''' StartAndEnd equals StartOnly Or EndOnly numerically.
        ''' </summary>
        StartAndEnd = 3
    End Enum

    Public Enum NSDColorTone
        Normal = 0
        Reversal = 1
        Translucent = 2
        Sepia = 3
        GrayScale = 4
        Red = 5
        Green = 6
        Bule = 7
        WhiteBlack = 8
    End Enum

    Public Enum NSDBackgroundStyle
        Normal
        Gradation
        Gradation_SelectArea
    End Enum

    Public Enum LoadPictureStretch
        SizeNoChange
        BitmapSizeChange
        BitmapAndPicBoxSizeChange
        ImageSizeChange_VH_Ration
        ImageSizeChange_No_Ration
    End Enum

#End Region

End Class

'======================================================================================
'   構造体定義クラス

''' <summary>
''' 検索データの情報構造体
''' </summary>
Public Class NSDSearchDataInfo
    Public Class NSD_HelpSelsectDispInfo
        Public Name As String
        Public Int_Index As Integer
        Public Cls_SearchDataNameInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
        Public Int_TableNo As Integer
        Public Sub New()
            Name = Nothing
            ' Int_Index and Int_TableNo start at -1 as the unset value.
            Int_Index = -1
            Cls_SearchDataNameInfo = Nothing
            Int_TableNo = -1
        End Sub
        Public Overrides Function ToString() As String

            ' Controls that show items through ToString display Name. A Name of Nothing yields
            ' Nothing.
            ToString = Name

        End Function
    End Class
End Class
