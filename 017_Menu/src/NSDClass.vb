' Provides nested helper types for fonts, colors, encodings, printer-information folders, preview
' event data, string-to-value conversion and string splitting. NSDFontInfo is serialized with its
' color in File_FontColor, because FontColor is excluded from XML, and SetFileColor copies between
' the two through NSDColorChange. Call it with True before saving and with False after loading.
' The SetInfomation methods build a folder path under the folder from
' NSD_DataFolderInfo.GetDataFolder and create that folder. The PrinterInfoFile setter joins the
' current InformationFolder with a file name, so the folder must be set first. Most methods trap
' exceptions and return the default they assigned at the start.
Partial Public Class NSDClass
    ''' <summary>
    ''' フォント情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("N_FontI")>
    Public Class NSD_FontInfo
        Implements IDisposable


        ''' <summary>
        ''' インストールフォント一覧のリストを表すテーブル
        ''' </summary>
        Private Str_UseInstalledFontCollection_FontName() As String = Nothing

        ''' <summary>
        ''' インストールされているフォントの一覧を取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' If enumerating the fonts throws, the exception is dropped and the field keeps the
            ' names gathered so far, or stays Nothing if none were gathered.
            Try

                ' The collection is disposed when the block ends, and only each family's Name is
                ' kept beyond it.
                Using FontList As New System.Drawing.Text.InstalledFontCollection

                    Dim SearchFont As System.Drawing.FontFamily
                    Dim SF_Array() As System.Drawing.FontFamily = FontList.Families

                    Dim I As Integer = 0

                    For Each SearchFont In SF_Array

                        ' Only families that offer a regular style are listed, so the array can be
                        ' shorter than Families. For example, with three families where the second
                        ' has only bold and italic, the result holds two names.
                        If SearchFont.IsStyleAvailable(System.Drawing.FontStyle.Regular) = True Then

                            ReDim Preserve Str_UseInstalledFontCollection_FontName(I)

                            Str_UseInstalledFontCollection_FontName(I) = SearchFont.Name

                            I = I + 1

                        End If
                    Next

                End Using

            Catch ex As Exception

            Finally

            End Try
        End Sub


        ''' <summary>
        ''' Dispose only drops the reference to the name array, so UseFontNameList returns Nothing
        ''' afterwards. A second call does nothing.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                If (Str_UseInstalledFontCollection_FontName Is Nothing) = False Then
                    Str_UseInstalledFontCollection_FontName = Nothing
                End If

            Catch ex As Exception
            Finally

            End Try

        End Sub


        ''' <summary>
        ''' Windows にインストールされているフォント名のコレクション
        ''' </summary>
        ReadOnly Property UseFontNameList() As String()
            Get
                ' The internal array reference itself is returned, so a caller that writes into it
                ' changes what every later caller sees.
                Return Str_UseInstalledFontCollection_FontName
            End Get
        End Property


        ''' <summary>
        ''' フォント情報が一致しているか？
        ''' </summary>
        ''' <param name="ClsVal_FontInfo">NSD_Font.GetFontI()の値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEqualFont(ByVal ClsVal_FontInfo1 As NSDFontInfo, ByVal ClsVal_FontInfo2 As NSDFontInfo) As Boolean

            ' The result starts as False, and each mismatching field leaves the Try early. The
            ' result becomes True only when all seven fields match. A Nothing argument raises an
            ' exception inside the With block, which is caught, so the result stays False.
            IsEqualFont = False

            Try

                With ClsVal_FontInfo1
                    If .FontName <> ClsVal_FontInfo2.FontName Then Exit Try
                    ' Sizes are compared exactly as Single values, so 12 and 12.0001 count as
                    ' different fonts.
                    If .FontSize <> ClsVal_FontInfo2.FontSize Then Exit Try
                    If .FontBold <> ClsVal_FontInfo2.FontBold Then Exit Try
                    If .FontItalic <> ClsVal_FontInfo2.FontItalic Then Exit Try
                    If .FontStrikeout <> ClsVal_FontInfo2.FontStrikeout Then Exit Try
                    If .FontUnderline <> ClsVal_FontInfo2.FontUnderline Then Exit Try
                    ' Color equality in System.Drawing also compares the name and known-color
                    ' state. Color.Black therefore does not equal an unnamed ARGB color with the
                    ' same channels, such as one produced by FileColorToColor.
                    If .FontColor <> ClsVal_FontInfo2.FontColor Then Exit Try
                End With

                IsEqualFont = True

            Catch ex As Exception

            End Try

        End Function
        ''' <summary>
        ''' フォント情報が一致しているか？
        ''' </summary>
        ''' <param name="ClsVal_FontInfo">NSD_Font.GetFontI()の値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEqualFont(ByVal ClsVal_FontInfo1 As NSDFontInfo, ByVal ClsVal_FontInfo2 As System.Drawing.Font) As Boolean

            ' This overload compares against a Font, which carries no color, so FontColor takes no
            ' part here.
            IsEqualFont = False

            Try

                ' If exactly one argument is Nothing, the result is False. If both are Nothing,
                ' the With block below throws, and the result is still False.
                If ClsVal_FontInfo1 Is Nothing = True AndAlso ClsVal_FontInfo2 Is Nothing = False Then
                    Exit Try
                End If

                If ClsVal_FontInfo1 Is Nothing = False AndAlso ClsVal_FontInfo2 Is Nothing = True Then
                    Exit Try
                End If

                With ClsVal_FontInfo1
                    If .FontName <> ClsVal_FontInfo2.Name Then Exit Try
                    ' Font.Size is in the font's own unit. A Font built by GetFont uses points, so
                    ' the sizes match, but a Font made in another GraphicsUnit can fail this
                    ' check.
                    If .FontSize <> ClsVal_FontInfo2.Size Then Exit Try
                    If .FontBold <> ClsVal_FontInfo2.Bold Then Exit Try
                    If .FontItalic <> ClsVal_FontInfo2.Italic Then Exit Try
                    If .FontStrikeout <> ClsVal_FontInfo2.Strikeout Then Exit Try
                    If .FontUnderline <> ClsVal_FontInfo2.Underline Then Exit Try
                End With

                IsEqualFont = True

            Catch ex As Exception

            End Try

        End Function


        ''' <summary>
        ''' フォント情報からフォントクラスに変換する
        ''' </summary>
        ''' <param name="ClsVal_FontInfo">NSD_Font.GetFontI()の値</param>
        ''' <returns>フォントクラス</returns>
        ''' <remarks>Font取得</remarks>
        Public Function GetFont(ByVal ClsVal_FontInfo As NSDFontInfo) As System.Drawing.Font

            ' Returns Nothing when the Font cannot be built. Examples are a Nothing argument and a
            ' size of zero or below, which the Font constructor rejects with an exception.
            GetFont = Nothing

            Try

                ' The style starts at Regular (0), and each flag is ORed in. Bold plus Underline
                ' gives 1 Or 4 = 5, and all four flags give 15.
                Dim IntFSty As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

                With ClsVal_FontInfo
                    If .FontBold = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Bold
                    If .FontItalic = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Italic
                    If .FontStrikeout = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Strikeout
                    If .FontUnderline = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Underline
                End With

                ' The three-argument constructor measures the size in points. The caller owns the
                ' returned Font and is responsible for disposing it.
                GetFont = New System.Drawing.Font(ClsVal_FontInfo.FontName, ClsVal_FontInfo.FontSize, IntFSty)

            Catch ex As Exception

            End Try

        End Function


        '*************************************************************************************
        '******NSDFontInfoクラス******************************************************************
        '*************************************************************************************


        ''' <summary>
        ''' フォント情報を保持
        ''' </summary>
        <System.Xml.Serialization.XmlRoot("NFI_NTFI")>
        Public Class NSDFontInfo
            Implements ICloneable

            ''' <summary>
            ''' The default is read from the current menu font each time an instance is created,
            ''' including when XmlSerializer creates one. A file without a FontName element
            ''' therefore loads the menu font name.
            ''' </summary>
            <System.Xml.Serialization.XmlElement("FontName")>
            Public FontName As String = System.Windows.Forms.SystemInformation.MenuFont.Name
            ''' <summary>
            ''' A file that lacks the FontSize element keeps this value of 12 after loading.
            ''' </summary>
            <System.Xml.Serialization.XmlElement("FontSize")>
            Public FontSize As Single = 12
            <System.Xml.Serialization.XmlElement("FontBold")>
            Public FontBold As Boolean = False
            <System.Xml.Serialization.XmlElement("FontItalic")>
            Public FontItalic As Boolean = False
            <System.Xml.Serialization.XmlElement("FontStrikeout")>
            Public FontStrikeout As Boolean = False
            <System.Xml.Serialization.XmlElement("FontUnderline")>
            Public FontUnderline As Boolean = False
            ''' <summary>
            ''' FontColor is never written to XML. The saved color lives in File_FontColor, and
            ''' SetFileColor keeps the two in step.
            ''' </summary>
            <System.Xml.Serialization.XmlIgnore>
            Public FontColor As Color = Color.Black
            ''' <summary>
            ''' This field stays Nothing until SetFileColor(True) or a loaded file fills it. While
            ''' it is Nothing, SetFileColor(False) leaves FontColor at its current value.
            ''' </summary>
            <System.Xml.Serialization.XmlElement("FontColor")>
            Public File_FontColor As NSD_ColorInfo.FileColor


            ''' <summary>
            ''' XmlSerializer needs a parameterless constructor, and every field keeps its declared
            ''' default here.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' フォント情報を保持する
            ''' </summary>
            ''' <param name="Name">Font.Name</param>
            ''' <param name="Size">Font.Size</param>
            ''' <param name="Bold">Font.Bold</param>
            ''' <param name="Italic">Font.Italic</param>
            ''' <param name="Strikeout">Font.Strikeout</param>
            ''' <param name="Underline">Font.Underline</param>
            ''' <remarks></remarks>
            Public Sub New(ByVal Name As String, _
                           ByVal Size As Single, _
                           ByVal Bold As Boolean, _
                           ByVal Italic As Boolean, _
                           ByVal Strikeout As Boolean, _
                           ByVal Underline As Boolean)

                ' FontColor keeps its default of Black and File_FontColor stays Nothing, so a
                ' later SetFileColor(True) is needed before saving.
                Try

                    FontName = Name
                    FontSize = Size
                    FontBold = Bold
                    FontItalic = Italic
                    FontStrikeout = Strikeout
                    FontUnderline = Underline

                Catch ex As Exception

                End Try

            End Sub

            ''' <summary>
            ''' フォント情報を保持する
            ''' </summary>
            ''' <param name="Name">Font.Name</param>
            ''' <param name="Size">Font.Size</param>
            ''' <param name="Bold">Font.Bold</param>
            ''' <param name="Italic">Font.Italic</param>
            ''' <param name="Strikeout">Font.Strikeout</param>
            ''' <param name="Underline">Font.Underline</param>
            ''' <param name="FColor">Font.Color</param>
            ''' <remarks></remarks>
            Public Sub New(ByVal Name As String, _
                           ByVal Size As Single, _
                           ByVal Bold As Boolean, _
                           ByVal Italic As Boolean, _
                           ByVal Strikeout As Boolean, _
                           ByVal Underline As Boolean, _
                           ByVal FColor As Color)

                ' Same as the six-argument constructor, but it also sets FontColor. File_FontColor
                ' is still left Nothing.
                Try

                    FontName = Name
                    FontSize = Size
                    FontBold = Bold
                    FontItalic = Italic
                    FontStrikeout = Strikeout
                    FontUnderline = Underline
                    FontColor = FColor

                Catch ex As Exception

                End Try

            End Sub
            ''' <summary>
            ''' The color is rebuilt from R, G and B only, so the alpha byte in CInfo is ignored.
            ''' RGB packs the channels as R + G*256 + B*65536, which FromOle reads back; R=255, G=0,
            ''' B=0 packs to 255. A Nothing CInfo throws after the name, size and style are already
            ''' set, so only FontColor keeps Black. CInfo itself is not stored in File_FontColor.
            ''' </summary>
            Public Sub New(ByVal Name As String, _
                           ByVal Size As Single, _
                           ByVal Bold As Boolean, _
                           ByVal Italic As Boolean, _
                           ByVal Strikeout As Boolean, _
                           ByVal Underline As Boolean, _
                           ByVal CInfo As NSD_ColorInfo.FileColor)

                Try

                    FontName = Name
                    FontSize = Size
                    FontBold = Bold
                    FontItalic = Italic
                    FontStrikeout = Strikeout
                    FontUnderline = Underline

                    With CInfo
                        FontColor = ColorTranslator.FromOle(RGB(.R, .G, .B))
                    End With

                Catch ex As Exception

                End Try

            End Sub
            ''' <summary>
            ''' FileColor情報とColorを相互に変換する
            ''' </summary>
            ''' <param name="BlnVal_RGB">Falseの場合FileColor⇒Color、Trueの場合Color⇒FileColor</param>
            Public Sub SetFileColor(ByVal BlnVal_RGB As Boolean)

                ' False selects FileColor to Color (after loading, for drawing), and True selects
                ' Color to FileColor (before saving). A Boolean has only these two values, so
                ' exactly one branch runs.
                Const Const_File_To_Color As Boolean = False
                Dim Const_Color_To_File As Boolean = True

                Dim NSD_ColorChangeCls As New NSD_ColorInfo.NSDColorChange

                Try

                    ' File_FontColor is passed ByRef, so when it is Nothing the FileColor created
                    ' by ColorToFileColor is stored back into this field. When reading in the
                    ' other direction, a Nothing File_FontColor leaves FontColor unchanged.
                    If BlnVal_RGB = Const_File_To_Color Then
                        '描画の場合
                        NSD_ColorChangeCls.FileColorToColor(File_FontColor, FontColor)
                    ElseIf BlnVal_RGB = Const_Color_To_File Then
                        '保存の場合
                        NSD_ColorChangeCls.ColorToFileColor(FontColor, File_FontColor)
                    End If

                Catch ex As Exception
                Finally

                    ' This only clears the local reference, since NSDColorChange holds no state.
                    NSD_ColorChangeCls = Nothing

                End Try
            End Sub


            ''' <summary>
            ''' The copy is shallow, so the clone and the original share the same File_FontColor
            ''' object. SetFileColor(True) on either one rewrites the channels both see, as long as
            ''' that object already exists.
            ''' </summary>
            Public Function Clone() As Object Implements ICloneable.Clone
                Clone = Me.MemberwiseClone
            End Function

        End Class
    End Class
    ''' <summary>N_ColorInfo</summary>
    <System.Xml.Serialization.XmlRoot("N_ColorI")>
    Public Class NSD_ColorInfo

        ''' <summary>
        ''' The alpha, red, green and blue channels are stored as separate bytes, so each one
        ''' appears as its own XML element.
        ''' </summary>
        <System.Xml.Serialization.XmlRoot("NPT_FC")>
        Public Class FileColor
            Implements ICloneable
            <System.Xml.Serialization.XmlElement("A")>
            Public [A] As Byte
            <System.Xml.Serialization.XmlElement("B")>
            Public [B] As Byte
            <System.Xml.Serialization.XmlElement("G")>
            Public [G] As Byte
            <System.Xml.Serialization.XmlElement("R")>
            Public [R] As Byte

            ''' <summary>
            ''' All members are bytes, so the memberwise copy is fully independent of the original.
            ''' </summary>
            Public Function Clone() As Object Implements ICloneable.Clone
                Clone = Me.MemberwiseClone
            End Function

        End Class

        ''' <summary>
        ''' A stateless converter between Color and FileColor. It is used by
        ''' NSDFontInfo.SetFileColor, and its results come back to the caller through ByRef
        ''' parameters.
        ''' </summary>
        Public Class NSDColorChange

            ''' <summary>
            ''' Colorを変換する
            ''' </summary>
            ''' <param name="Cls_Color"></param>
            ''' <param name="FColor"></param>
            Public Sub ColorToFileColor(ByVal Cls_Color As Color, ByRef FColor As FileColor)

                ' All four channels, including alpha, are copied, so Color.FromArgb(128, 10, 20,
                ' 30) gives A=128, R=10, G=20, B=30. A Nothing FColor is replaced with a new
                ' instance, and the caller receives it because the parameter is ByRef.
                Try

                    If FColor Is Nothing = True Then FColor = New FileColor

                    With FColor
                        .A = Cls_Color.A
                        .R = Cls_Color.R
                        .G = Cls_Color.G
                        .B = Cls_Color.B
                    End With

                Catch ex As Exception

                End Try


            End Sub
            ''' <summary>
            ''' File_Colorをcolorへ
            ''' </summary>
            ''' <param name="FColor"></param>
            ''' <param name="Cls_Color"></param>
            Public Sub FileColorToColor(ByVal FColor As FileColor, ByRef Cls_Color As System.Drawing.Color)

                Try

                    ' When FColor is Nothing, the caller's Color is left untouched. Otherwise the
                    ' result is an unnamed ARGB color, even when its channels match a named color.
                    If FColor Is Nothing = False Then
                        With FColor
                            Cls_Color = System.Drawing.Color.FromArgb(CInt(.A), CInt(.R), CInt(.G), CInt(.B))
                        End With
                    End If

                Catch ex As Exception

                End Try

            End Sub
        End Class

    End Class

    ''' <summary>
    ''' 文字コード情報
    ''' </summary>
    Public Class NSD_EncodeInfo

        ''' <summary>
        '''  文字コード名
        ''' </summary>
        Private Str_Name As String = Nothing

        ''' <summary>
        ''' The encoding object is paired with a display name for lists of character sets.
        ''' </summary>
        Private Enc As System.Text.Encoding = Nothing
        ''' <summary>
        ''' 文字コード情報を保持する
        ''' </summary>
        ''' <param name="ByVal_Name">文字コード名称</param>
        ''' <param name="ByVal_Enc">コード情報</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal ByVal_Name As String, ByVal ByVal_Enc As System.Text.Encoding)

            ' Both values are stored as given, and neither is checked for Nothing.
            Try

                Str_Name = ByVal_Name
                Enc = ByVal_Enc

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' 文字コード情報
        ''' </summary>
        ReadOnly Property Encode() As System.Text.Encoding
            Get
                ' Returns the stored encoding, which is Nothing if Nothing was passed to the
                ' constructor.
                Return Enc
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' The name is what lists show for this item. A Nothing name makes this call throw, and
            ' the exception is not caught here.
            Return Str_Name.ToString
        End Function
    End Class

    ''' <summary>
    ''' プリンタの設定情報
    ''' </summary>
    Public Class NSD_PrinterInfo


        ''' <summary>情報フォルダパス</summary>
        Private StrCls_InformationFolderPath As String = Nothing
        ''' <summary>
        ''' Full path of the printer information file. It is built by the PrinterInfoFile setter or
        ''' set directly through PrinterInfoFilePath.
        ''' </summary>
        Private StrCls_PrinterInfoFilePath As String = Nothing
        ''' <summary>
        ''' The bare file name last passed to PrinterInfoFile.
        ''' </summary>
        Private StrCls_PrinterInfoFileName As String = Nothing

        ''' <summary>
        ''' 情報フォルダパス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InformationFolder() As String
            Get
                ' InformationFolder is set by SetInfomation or directly through this property, and
                ' it must hold a value before PrinterInfoFile is assigned.
                Return StrCls_InformationFolderPath
            End Get
            Set(value As String)
                StrCls_InformationFolderPath = value
            End Set
        End Property

        ''' <summary>
        ''' The full path is built only at the moment this setter runs. A later change to
        ''' InformationFolder does not update PrinterInfoFilePath until the file name is assigned
        ''' again.
        ''' </summary>
        Public Property PrinterInfoFile() As String
            Get
                Return StrCls_PrinterInfoFileName
            End Get
            Set(value As String)
                StrCls_PrinterInfoFileName = value
                ' NSDFile is created only for this call, which passes the folder through
                ' AddLastDirectorySeparatorChar before the file name is appended. It is disposed
                ' straight after.
                Using NFle As New NSDFile
                    StrCls_PrinterInfoFilePath = NFle.AddLastDirectorySeparatorChar(StrCls_InformationFolderPath) & StrCls_PrinterInfoFileName
                End Using
            End Set
        End Property

        ''' <summary>
        ''' Setting this replaces the full path directly, and the stored folder and file name stay
        ''' as they were.
        ''' </summary>
        Public Property PrinterInfoFilePath() As String
            Get
                Return StrCls_PrinterInfoFilePath
            End Get
            Set(value As String)
                StrCls_PrinterInfoFilePath = value
            End Set
        End Property

        ''' <summary>
        ''' 情報名と情報フォルダの文字列のセットを行う
        ''' </summary>
        ''' <returns>情報フォルダパスに情報名を設定</returns>
        ''' <remarks></remarks>
        '''<param name="BlnVal_CommonApplicationData">CommonApplicationDataを対象とするならTrue。AppDataならFalse</param>
        Public Function SetInfomation(ByVal StrVal_InfomationName As String, Optional ByVal BlnVal_CommonApplicationData As Boolean = True) As Boolean
            ' The result becomes True only if the path is built and CreateFolder returns without
            ' an exception. Otherwise it stays False, and the folder field may already hold the
            ' new path.
            SetInfomation = False
            Try

                'データフォルダの取得
                Using NSDDataFolderCls As New NSD_DataFolderInfo

                    'フォルダパスの設定
                    Me.StrCls_InformationFolderPath = NSDDataFolderCls.GetDataFolder(BlnVal_CommonApplicationData) & System.IO.Path.DirectorySeparatorChar & _
                                                         StrPub_PrinterInfoFolder & System.IO.Path.DirectorySeparatorChar & _
                                                         StrVal_InfomationName

                End Using

                'フォルダが無い場合作る
                CreateFolder(Me.StrCls_InformationFolderPath)
                SetInfomation = True
            Catch ex As Exception

            End Try

        End Function
        ''' <summary>
        ''' 標準レイアウト情報クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Class NSD_PrinterLayoutStdInfo
            Implements IDisposable

            ''' <summary>
            ''' This class holds no state, and its Dispose has nothing to release.
            ''' </summary>
            Public Sub New()

            End Sub
            Public Overridable Sub Dispose() Implements IDisposable.Dispose
                Try

                Catch ex As Exception
                Finally

                End Try
            End Sub

            ''' <summary>
            ''' 標準登録レイアウトの名前取得
            ''' </summary>
            ''' <param name="IntVal_No">レイアウト番号</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetStdPattenName(ByVal IntVal_No As Integer) As String

                ' Layout number 0 is named 標準. Any other number is named パターン followed by its
                ' digits, so 3 gives パターン3 and -1 gives パターン-1.
                GetStdPattenName = "標準"
                Try
                    If (IntVal_No = 0) = False Then
                        GetStdPattenName = "パターン" & IntVal_No.ToString
                    End If
                Catch ex As Exception

                End Try
            End Function

        End Class
        ''' <summary>
        ''' プリントプレビュー用e
        ''' </summary>
        Public Class NSDPrintPreviewEventArgs
            Inherits System.EventArgs

            ''' <summary>
            ''' プレビューの表示部
            ''' </summary>
            Private IntCls_PreviewShowDataStyle As NSDClass.NSD_PrintPreview_ShowDataStyle = NSDClass.NSD_PrintPreview_ShowDataStyle.Data_Sample
            ''' <summary>
            ''' Holds the caller's layout object itself, not a copy, so a change made through the
            ''' event args is seen by the sender.
            ''' </summary>
            Private Cls_PrinterPrintInfo As NSDPrinterPrintInfo.NSD_P_LayoutInfo = Nothing
            ''' <summary>
            ''' No constructor sets this field. It is filled only through PrinterSeikyuLayoutInfo.
            ''' </summary>
            Private Cls_PrinterSeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
            ''' <summary>
            ''' プリンタールレイアウト情報
            ''' </summary>
            ''' <remarks></remarks>
            Private Cls_PrinterSetting As NSDPrinterInfo.SettingInfo = Nothing
            ''' <summary>
            ''' 表示するサンプルデータの伝票数
            ''' </summary>
            ''' <remarks></remarks>
            Private IntCls_PriviewPictureNo As Integer = Nothing
            ''' <summary>
            ''' 設定時におかしな設定がされているか？確認
            ''' </summary>
            ''' <remarks></remarks>
            Private BlnCls_SettingCheckErr As Boolean = False
            ''' <summary>
            ''' The text of the setting item that failed the check, used together with
            ''' SettingCheckErr.
            ''' </summary>
            Private StrCls_SettingCheckErrItem As String = Nothing

            ''' <summary>
            ''' データの件数
            ''' </summary>
            ''' <remarks></remarks>
            Private IntCls_PrintDataNo As Integer = Nothing

            ''' <summary>
            ''' Every field keeps its declared default. That means the Data_Sample style, Nothing
            ''' references, zero counts and no error.
            ''' </summary>
            Public Sub New()
                Try

                Catch ex As Exception

                End Try
            End Sub

            ''' <summary>
            ''' The ByRef parameters are only copied into fields and never reassigned, so the
            ''' caller's variables are not changed by this constructor.
            ''' </summary>
            Public Sub New(ByVal IntVal_PSDS As NSDClass.NSD_PrintPreview_ShowDataStyle, ByVal IntVal_PPNo As Integer, _
                           ByRef ClsRef_PrinterPrintInfo As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                           ByRef ClsRef_PrinterSetting As NSDPrinterInfo.SettingInfo, _
                           ByVal IntVal_PrintDataNo As Integer)

                Try
                    ' The Seikyu layout and the error fields are not set here. Handlers or senders
                    ' set them through their properties.
                    Me.IntCls_PreviewShowDataStyle = IntVal_PSDS
                    Me.IntCls_PriviewPictureNo = IntVal_PPNo
                    Me.Cls_PrinterPrintInfo = ClsRef_PrinterPrintInfo
                    Me.Cls_PrinterSetting = ClsRef_PrinterSetting
                    Me.IntCls_PrintDataNo = IntVal_PrintDataNo
                Catch ex As Exception

                End Try
            End Sub


            ''' <summary>
            ''' プレビューの表示部
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>詳細はNSD_PrintPreview_ShowDataStyle</remarks>
            Public Property PreviewShowDataStyle() As NSDClass.NSD_PrintPreview_ShowDataStyle
                Get
                    ' The default is Data_Sample unless the constructor or the setter changes it.
                    Return IntCls_PreviewShowDataStyle
                End Get
                Set(value As NSDClass.NSD_PrintPreview_ShowDataStyle)
                    IntCls_PreviewShowDataStyle = value
                End Set
            End Property
            ''' <summary>
            ''' 表示するサンプルデータの伝票数
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PriviewPictureNo() As Integer
                Get
                    Return IntCls_PriviewPictureNo
                End Get
                Set(value As Integer)
                    IntCls_PriviewPictureNo = value
                End Set
            End Property
            ''' <summary>
            ''' プリンターの印刷情報
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PrinterPrintInfo() As NSDPrinterPrintInfo.NSD_P_LayoutInfo
                Get
                    ' This returns the same object reference that was stored by the constructor or
                    ' the setter.
                    Return Cls_PrinterPrintInfo
                End Get
                Set(value As NSDPrinterPrintInfo.NSD_P_LayoutInfo)
                    Cls_PrinterPrintInfo = value
                End Set
            End Property
            ''' <summary>
            ''' プリンターの印刷情報
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PrinterSeikyuLayoutInfo() As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                Get
                    Return Cls_PrinterSeikyuLayoutInfo
                End Get
                Set(value As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
                    Cls_PrinterSeikyuLayoutInfo = value
                End Set
            End Property

            Public Property PrinterSetting() As NSDPrinterInfo.SettingInfo
                Get
                    Return Cls_PrinterSetting
                End Get
                Set(value As NSDPrinterInfo.SettingInfo)
                    Cls_PrinterSetting = value
                End Set
            End Property
            ''' <summary>
            ''' 設定時におかしな設定がされているか？確認
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property SettingCheckErr() As Boolean
                Get
                    ' A preview handler can set this to report a bad setting back to the sender,
                    ' since the event args object is shared between them.
                    Return BlnCls_SettingCheckErr
                End Get
                Set(value As Boolean)
                    BlnCls_SettingCheckErr = value
                End Set
            End Property
            Public Property SettingCheckErrItem() As String
                Get
                    Return StrCls_SettingCheckErrItem
                End Get
                Set(value As String)
                    StrCls_SettingCheckErrItem = value
                End Set
            End Property
            ''' <summary>
            ''' データの件数
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PrintDataNo() As Integer
                Get
                    Return IntCls_PrintDataNo
                End Get
                Set(value As Integer)
                    IntCls_PrintDataNo = value
                End Set
            End Property

        End Class
        ''' <summary>
        ''' プリントプレビュー表示デリゲート
        ''' </summary>
        Public Delegate Sub NSDPrintPreviewShow(ByVal sender As Object, ByRef e As NSD_PrinterInfo.NSDPrintPreviewEventArgs)
        ''' <summary>
        ''' Unlike the preview delegate, this one carries only the sender and no event data.
        ''' </summary>
        Public Delegate Sub NSDPrintLayoutSet(ByVal sender As Object)

    End Class

    ''' <summary>
    ''' Holds the standard folder path used for read-structure information, with a fixed subfolder
    ''' name.
    ''' </summary>
    Public Class NSD_DenpyoReadStructureInfo

        ''' <summary>標準情報フォルダパス</summary>
        Private StrCls_Std_InformationFolderPath As String = Nothing

        ''' <summary>
        ''' 標準情報フォルダパス
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property StdInformationFolder() As String
            Get
                Return StrCls_Std_InformationFolderPath
            End Get
            Set(value As String)
                StrCls_Std_InformationFolderPath = value
            End Set
        End Property
        ''' <summary>
        ''' 情報名と標準情報フォルダの文字列のセットを行う
        ''' </summary>
        ''' <returns>情報フォルダパスに情報名を設定</returns>
        ''' <remarks></remarks>
        '''<param name="BlnVal_CommonApplicationData">CommonApplicationDataを対象とするならTrue。AppDataならFalse</param>
        Public Function SetInfomation(ByVal StrVal_InfomationName As String, Optional ByVal BlnVal_CommonApplicationData As Boolean = True) As Boolean
            ' Works like NSD_PrinterInfo.SetInfomation, but uses the fixed subfolder
            ' ReadStructureInfo. For a data folder D and name X the path is D\ReadStructureInfo\X.
            ' The result is True only after CreateFolder returns without an exception.
            SetInfomation = False
            Try

                'データフォルダの取得
                Using NSDDataFolderCls As New NSD_DataFolderInfo

                    'フォルダパスの設定
                    Me.StrCls_Std_InformationFolderPath = NSDDataFolderCls.GetDataFolder(BlnVal_CommonApplicationData) & System.IO.Path.DirectorySeparatorChar & _
                        "ReadStructureInfo" & System.IO.Path.DirectorySeparatorChar & _
                             StrVal_InfomationName

                End Using

                'フォルダが無い場合作る
                CreateFolder(Me.StrCls_Std_InformationFolderPath)
                SetInfomation = True
            Catch ex As Exception

            End Try
        End Function

    End Class
    ''' <summary>
    ''' 計算に使用するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_CalcInfo

        ''' <summary>
        ''' NSD_Apl内で計算等に利用するデータを整数化する
        ''' </summary>
        ''' <param name="StrVal_Data">半角英数字で表される現離散数値を表す文字列</param>
        ''' <returns>現離散数値を表す整数値</returns>
        ''' <remarks>
        ''' ・現離散数値が"12"なら 12を返す
        ''' ・現離散数値が"+12a"なら +12aは数値変換できないため 0を返す
        ''' ・現離散数値が"-"なら -は数値変換できないため 0を返す
        ''' </remarks>
        Public Function CNumberInt(ByVal StrVal_Data As String) As Integer

            ' The result starts at 0 and changes only for numeric text. CInt rounds halves to
            ' even, so "2.5" gives 2 and "3.5" gives 4. Text such as "3000000000" passes IsNumeric
            ' but overflows CInt, and the exception leaves the result at 0. Nothing also gives 0.
            CNumberInt = 0

            Try

                If IsNumeric(StrVal_Data) = True Then
                    CNumberInt = CInt(StrVal_Data)
                End If

            Catch ex As Exception

            End Try

        End Function
        ''' <summary>
        ''' boolへ
        ''' </summary>
        ''' <param name="StrVal_Data"></param>
        ''' <returns></returns>
        Public Function CBoolean(ByVal StrVal_Data As String) As Boolean
            ' The rules are applied in order. Nothing or empty text gives False. "0" or "false" in
            ' any case gives False, and "-1" or "true" gives True. Any other number goes through
            ' CBool, so "2" gives True and "0.0" gives False. Any other text, such as "yes", gives
            ' True.
            CBoolean = False
            Try

                If String.IsNullOrEmpty(StrVal_Data) = True Then
                    'なにもない場合False
                    CBoolean = False
                    Exit Try
                Else
                    ' Upper-casing makes "False", "FALSE" and "false" all match the same case.
                    Select Case StrVal_Data.ToUpper
                        Case "0", "FALSE"
                            CBoolean = False
                        Case "-1", "TRUE"
                            CBoolean = True
                        Case Else

                            If IsNumeric(StrVal_Data) = True Then
                                CBoolean = CBool(StrVal_Data)
                            Else
                                '何かが入っていて、値がわからない場合True
                                CBoolean = True
                            End If

                    End Select
                End If

            Catch ex As Exception

            Finally

            End Try
        End Function
    End Class
    Partial Public Class NSD_StringInfo
        Implements IDisposable

        ''' <summary>
        ''' The constructor holds no state, and Dispose has nothing to release.
        ''' </summary>
        Public Sub New()
            Try

            Catch ex As Exception

            Finally

            End Try
        End Sub
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try

            Catch ex As Exception
            Finally
            End Try
        End Sub
        ''' <summary>
        ''' StringのSplitの簡略版
        ''' </summary>
        ''' <param name="StrVal_Source">対象となる文字列</param>
        ''' <param name="StrVal_Division">分割するのに使う文字列</param>
        ''' <returns>分割された文字列の配列
        ''' 文字列を分割して配列に入れて返す
        ''' 字句解析用</returns>
        ''' <remarks>MSDNから拝借</remarks>
        Public Function NSDSplit(ByVal StrVal_Source As String, ByVal StrVal_Division As String) As String()

            ' Returns Nothing when the source or the divider is Nothing or empty. Otherwise the
            ' result always has at least one element, and empty pieces are kept. With divider ",",
            ' "a,,b" gives "a", "", "b", and "a," gives "a", "".
            NSDSplit = Nothing

            Try

                If String.IsNullOrEmpty(StrVal_Source) = True Then Exit Try
                If String.IsNullOrEmpty(StrVal_Division) = True Then Exit Try

                '見つかった区切り文字の数
                Dim FoundCount As Integer = 0
                '見つかった区切り文字の位置
                Dim SearchInt As Integer
                '分割する文字列の残り
                Dim Rest As String = StrVal_Source
                Do
                    ' String.IndexOf with a String argument compares using the current culture,
                    ' not ordinally.
                    SearchInt = Rest.IndexOf(StrVal_Division)
                    ReDim Preserve NSDSplit(FoundCount)
                    If (SearchInt = -1) Then
                        '見つかった区切り文字がない場合
                        NSDSplit.SetValue(Rest, FoundCount)
                        Exit Do
                    Else
                        '見つかった区切り文字がある場合、指定件数取り出し
                        ReDim Preserve NSDSplit(FoundCount)
                        NSDSplit.SetValue(Rest.Substring(0, SearchInt), FoundCount)
                        ' The divider's full length is removed, so with divider "::" the text
                        ' "a::b" gives "a" and "b".
                        Rest = Rest.Substring(SearchInt + StrVal_Division.Length)
                        FoundCount += 1
                    End If
                Loop

            Catch ex As Exception

            Finally

            End Try

        End Function
        ''' <summary>
        ''' StringのSplitの簡略版
        ''' </summary>
        ''' <param name="StrVal_Source">対象となる文字列</param>
        ''' <param name="StrVal_Division">分割するのに使う文字列</param>
        ''' <returns>分割された文字列の配列
        ''' 文字列を分割して配列に入れて返す
        ''' 3番目の引数にスキップする可変長の配列を入れる
        ''' 字句解析用</returns>
        ''' <remarks>MSDNから拝借</remarks>
        ''' <param name="StrVal_SkipSelect">"StartBlock,EndBlock"</param>
        Public Function NSDSplit(ByVal StrVal_Source As String, ByVal StrVal_Division As String, ByVal StrVal_SkipSelect As String()) As String()

            ' Same output as the two-argument overload when there are no skip pairs. Otherwise a
            ' divider inside a start/end block does not cut. Empty source or divider returns
            ' Nothing.
            NSDSplit = Nothing

            Try

                If String.IsNullOrEmpty(StrVal_Source) = True Then Exit Try
                If String.IsNullOrEmpty(StrVal_Division) = True Then Exit Try

                'スキップするところを特定する
                Dim BlockStart() As String = Nothing
                Dim BlockEnd() As String = Nothing
                ' Each entry must be "start,end" and split into exactly two non-empty parts, or it
                ' is ignored. "(,)" gives start "(" and end ")", and ",,x" is ignored. A comma
                ' itself can never be a block marker.
                If StrVal_SkipSelect Is Nothing = False Then

                    Dim S_Index As Integer = 0

                    For i As Integer = 0 To StrVal_SkipSelect.Length - 1

                        If String.IsNullOrEmpty(StrVal_SkipSelect(i)) = True Then Continue For

                        Dim BlockPair() As String = StrVal_SkipSelect(i).Split(CType(",", Char))

                        If BlockPair.Length = 2 Then

                            If String.IsNullOrEmpty(BlockPair(0)) = False AndAlso String.IsNullOrEmpty(BlockPair(1)) = False Then
                                'スキップする部分のスタート部
                                ReDim Preserve BlockStart(S_Index)
                                ReDim Preserve BlockEnd(S_Index)
                                BlockStart(S_Index) = CType(BlockPair(0).Clone(), String)
                                BlockEnd(S_Index) = CType(BlockPair(1).Clone(), String)
                                S_Index += 1
                            End If

                        End If

                    Next
                End If

                '見つかった区切り文字の数
                Dim FoundCount As Integer = 0
                ' The offset in Rest where the next divider search begins. It is moved past
                ' skipped blocks and reset to 0 after each cut, because Rest is then shortened.
                Dim Hit_End As Integer = 0
                '見つかった区切り文字の位置
                Dim SearchInt As Integer
                '分割する文字列の残り
                Dim Rest As String = StrVal_Source
                ' Example with skip pair "\",\"" (a double quote as both start and end) and
                ' divider ",". For the text a"b,c"d,e, the first pass finds the quoted block
                ' around the first comma and moves Hit_End past the closing quote. The next pass
                ' finds the second comma with no block before it, so the result is a"b,c"d and e.
                Do
                    SearchInt = Rest.IndexOf(StrVal_Division, Hit_End)

                    If SearchInt = -1 Then
                        '見つかった区切り文字がない場合
                        ReDim Preserve NSDSplit(FoundCount)
                        NSDSplit.SetValue(Rest, FoundCount)
                        Exit Do
                    Else

                        ' Blocks are looked for on every divider search, so each block before
                        ' the real divider is skipped in turn. Example with skip "(,)" and
                        ' divider ",": "a(b,c)(d,e)f,g" gives "a(b,c)(d,e)f" and "g".
                        If BlockStart Is Nothing = False Then

                            'あらかじめスキップ先は調査
                            Dim N_SearchInt As Integer = SearchInt
                            ' Last_End records Hit_End before the pairs are tried. It is compared
                            ' afterwards to tell whether any block moved the search point.
                            Dim Last_End As Integer = Hit_End

                            ' Each pair is tried in turn against the current cut point. A block
                            ' that starts before the cut and ends after it moves N_SearchInt to its
                            ' end marker and Hit_End past it, so later pairs compare against the
                            ' extended point and search from it.
                            For C_Skip As Integer = 0 To BlockStart.Length - 1

                                ' Start markers are searched from Hit_End, so a block already
                                ' skipped is not found again on the next pass.
                                Dim Start_Hit_Block As Integer = Rest.IndexOf(BlockStart(C_Skip), Hit_End)

                                If Start_Hit_Block = -1 Then
                                    Continue For
                                End If

                                ' Only a block that starts before the current cut point matters. A
                                ' block whose end marker is missing (-1) changes nothing, so an
                                ' unclosed block does not protect the divider. With skip "(,)",
                                ' "a(b,c" gives "a(b" and "c".
                                If Start_Hit_Block < N_SearchInt Then
                                    'スキップするブロックにヒットした
                                    Dim E_Hit_Block As Integer = Rest.IndexOf(BlockEnd(C_Skip), Start_Hit_Block + 1)

                                    ' Only a block that runs past the divider moves the cut. A block
                                    ' that closes before the divider leaves the cut where it was, and
                                    ' the next search starts after it.
                                    If E_Hit_Block > N_SearchInt Then
                                        '一旦それっぽいところでは切れ目を入れる
                                        N_SearchInt = E_Hit_Block
                                        'スキップブロックの途中での切断を無効とするためEndの位置を記し、切断点をスキップする
                                        Hit_End = E_Hit_Block + BlockEnd(C_Skip).Length
                                    ElseIf E_Hit_Block <> -1 Then
                                        Hit_End = E_Hit_Block + BlockEnd(C_Skip).Length
                                    End If

                                End If

                            Next

                            ' Hit_End unchanged means no block stands before the divider, so the
                            ' piece is cut here. Otherwise the loop searches again after the block.
                            If Hit_End = Last_End Then
                                '違う場合とりあえず切断
                                ReDim Preserve NSDSplit(FoundCount)
                                ' The piece ends at SearchInt, the divider found on this pass.
                                ' Because Hit_End did not move, no block starts before that
                                ' divider.
                                NSDSplit.SetValue(Rest.Substring(0, SearchInt), FoundCount)
                                Rest = Rest.Substring(SearchInt + StrVal_Division.Length)
                                Hit_End = 0
                                FoundCount += 1
                            End If

                        Else
                            'スキップ目次がないか、スキップされなかったもの
                            '見つかった区切り文字がある場合、指定件数取り出し
                            ReDim Preserve NSDSplit(FoundCount)
                            ' Without skip pairs, Hit_End stays 0, so this behaves exactly like
                            ' the two-argument NSDSplit.
                            NSDSplit.SetValue(Rest.Substring(0, SearchInt), FoundCount)
                            Rest = Rest.Substring(SearchInt + StrVal_Division.Length)
                            ' Reset because Rest has just been shortened.
                            Hit_End = 0
                            FoundCount += 1

                        End If

                    End If
                Loop
            Catch ex As Exception

            Finally

            End Try
        End Function

    End Class

End Class
