' Saves and loads printer settings and printer layouts as XML files, one file per pattern number,
' each named from a directory, a separator, a fixed prefix and the pattern index. The bulk read
' methods create an array sized by NSD_PG_PatternNo.MaxIndex when none is passed. They then handle
' every index or just one: each existing file is either read into its slot or, on a restart flag,
' deleted. Layout reads also copy non-empty sample data from a supplied initial layout into the
' items they load. Bulk writes pass failures on as exceptions, while the single-file methods catch
' every exception and report only True or False. Nested types hold the serialized setting fields,
' the entries that describe a print run, and the orientation and pattern enums.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Sets the root element name used when an instance of this class is serialized with XmlSerializer.
''' </summary>
<XmlRoot("NSD_PI")> _
Public Class NSDPrinterInfo

#Region "変数定義(クラス定数)"
    ''' <summary>
    ''' Instance fields, not constants; a layout file path is the directory, a separator, this
    ''' prefix and the pattern index, e.g. "&lt;dir&gt;/P_Layout_3" for pattern 3.
    ''' </summary>
    Private CstClsStr_LayoutFileName As String = "P_Layout_"                                    'プリンターレイアウト-ファイル名
    Private CstClsStr_SettingFileName As String = "P_Setting_"                                  'プリンター設定--ファイル名
#End Region

#Region " コンストラクタ・デストラクタ "
    '	機能				:コンストラク
    '	返り値				:なし
    '	機能説明			:本クラスのコンストラクタ 
    Public Sub New()
        '-----------------------------------------------------------------------
        '	処理説明
        '		本クラスのコンストラクタ
        '-----------------------------------------------------------------------

    End Sub
#End Region

#Region "外部公開変数"

#End Region

#Region "アクセサプロパティ"
    ''' <summary>
    ''' Read-only access to the prefixes, so callers can build the same file names as the methods
    ''' below.
    ''' </summary>
    Public ReadOnly Property LayoutFileName() As String
        Get
            LayoutFileName = CstClsStr_LayoutFileName
        End Get
    End Property
    Public ReadOnly Property SettingFileName() As String
        Get
            SettingFileName = CstClsStr_SettingFileName
        End Get
    End Property
#End Region

#Region "プリンター設定　設定ファイル処理"
    ''' <summary>
    ''' Reads one settings file at a full path into the ByRef argument; returns False if
    ''' NSDFile.IsFile reports no file or if anything throws, since the Catch is empty.
    ''' </summary>
    Public Function ReadInfo_OnePrinterSetting(ByVal StrVal_PathName As String, ByRef ClsRef_PrinterSettingList As NSDPrinterInfo.SettingInfo) As Boolean
        ReadInfo_OnePrinterSetting = False
        Dim ClsLoc_File As NSDFile = Nothing
        Try
            If ClsLoc_File Is Nothing Then ClsLoc_File = New NSDFile
            If ClsLoc_File.IsFile(StrVal_PathName) Then
                Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                    ReadInfo_OnePrinterSetting = XmlFile.ReadXmlFile(StrVal_PathName, GetType(NSDPrinterInfo.SettingInfo), ClsRef_PrinterSettingList)
                End Using
            End If
        Catch ex As Exception
        Finally
            ' Runs whether the read succeeded or threw, so the NSDFile helper is always disposed.
            If ClsLoc_File IsNot Nothing Then
                ClsLoc_File.Dispose() : ClsLoc_File = Nothing
            End If
        End Try
    End Function
    '	機能			:読み込み処理
    '	返り値			:無し
    Public Sub ReadInfo_PrinterSetting(ByVal StrVal_PathName As String, ByVal IntVal_PattenNo As Integer, ByRef ClsRef_PrinterSettingList() As NSDPrinterInfo.SettingInfo _
                                  , ByVal BlnVal_RestStarting As Boolean)

        ' An IntVal_PattenNo of -1 processes every slot of the array; any other value processes
        ' only that index.
        Try
            Dim StrLoc_FileName As String = StrVal_PathName
            StrLoc_FileName = StrLoc_FileName & Path.DirectorySeparatorChar & CstClsStr_SettingFileName
            ' With no array passed, ReDim to MaxIndex gives 11 slots (indices 0 to 10), all
            ' Nothing until a file fills them.
            If ClsRef_PrinterSettingList Is Nothing OrElse ClsRef_PrinterSettingList.Length = 0 Then
                ReDim ClsRef_PrinterSettingList(NSDPrinterInfo.NSD_PG_PatternNo.MaxIndex)
            End If
            Dim IntLoc_StartPattenNo As Integer = 0
            Dim IntLoc_EndPattenNo As Integer = ClsRef_PrinterSettingList.Length - 1
            ' Example: pattern 4 runs the loop once with Index 4 and touches only
            ' "<dir>/P_Setting_4"; an index past the array's end throws when the slot is used and
            ' is swallowed below.
            If IntVal_PattenNo <> -1 Then
                IntLoc_StartPattenNo = IntVal_PattenNo
                IntLoc_EndPattenNo = IntVal_PattenNo
            End If
            For Index As Integer = IntLoc_StartPattenNo To IntLoc_EndPattenNo
                Dim StrLoc_ItemFileName As String = StrLoc_FileName & Index.ToString
                ' A missing file is skipped, so its slot keeps whatever it held before (Nothing in
                ' a newly allocated array).
                If System.IO.File.Exists(StrLoc_ItemFileName) Then
                    ' With the restart flag set, the file is deleted and not read, and the
                    ' in-memory slot is left as passed in.
                    If BlnVal_RestStarting = False Then
                        Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                            ' The read's result is ignored; an exception leaves the loop and ends
                            ' processing of all later patterns with no report to the caller.
                            XmlFile.ReadXmlFile(StrLoc_ItemFileName, GetType(NSDPrinterInfo.SettingInfo), ClsRef_PrinterSettingList(Index))
                        End Using
                    Else
                        Using ClsLoc_File As NSDFile = New NSDFile
                            ClsLoc_File.DeleteFile(StrLoc_ItemFileName)
                        End Using
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    '	機能			:書き込み処理
    '	返り値			:処理結果
    Public Function WriteInfo_OnePrinterSetting(ByVal StrVal_PathName As String, ByVal ClsVal_PrinterSettingList As NSDPrinterInfo.SettingInfo) As Boolean
        WriteInfo_OnePrinterSetting = False
        Try
            Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                ' Returns WriteXmlFile's result and turns any exception into False, unlike
                ' WriteInfo_PrinterSetting, which rethrows.
                WriteInfo_OnePrinterSetting = XmlFile.WriteXmlFile(StrVal_PathName, GetType(NSDPrinterInfo.SettingInfo), ClsVal_PrinterSettingList)
            End Using
        Catch ex As Exception
        End Try
    End Function
    '	機能			:書き込み処理
    '	返り値			:無し
    Public Sub WriteInfo_PrinterSetting(ByVal StrVal_PathName As String, ByVal IntVal_PattenNo As Integer, ByVal ClsVal_PrinterSettingList() As NSDPrinterInfo.SettingInfo)
        ' Uses the same name scheme and index range as ReadInfo_PrinterSetting, so files written
        ' here are the ones it reads back; no array is allocated on this side.
        Try
            Dim StrLoc_FileName As String = StrVal_PathName
            StrLoc_FileName = StrLoc_FileName & Path.DirectorySeparatorChar & CstClsStr_SettingFileName
            Dim IntLoc_StartPattenNo As Integer = 0
            ' A null array throws here, the exception is passed on, and nothing is written.
            Dim IntLoc_EndPattenNo As Integer = ClsVal_PrinterSettingList.Length - 1
            If IntVal_PattenNo <> -1 Then
                IntLoc_StartPattenNo = IntVal_PattenNo
                IntLoc_EndPattenNo = IntVal_PattenNo
            End If
            ' A failed write or an exception stops the loop at that pattern and is passed on, so
            ' files for earlier patterns are already written and later ones are not.
            For Index As Integer = IntLoc_StartPattenNo To IntLoc_EndPattenNo
                Dim StrLoc_ItemFileName As String = StrLoc_FileName & Index.ToString
                Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                    If XmlFile.WriteXmlFile(StrLoc_ItemFileName, GetType(NSDPrinterInfo.SettingInfo), ClsVal_PrinterSettingList(Index)) = False Then
                        Throw New IOException("Printer setting file could not be written: " & StrLoc_ItemFileName)
                    End If
                End Using
            Next
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, whether it
            ' is the IOException above or an error from the write itself.
            Throw
        End Try
    End Sub
#End Region

#Region "プリンターレイアウト　設定ファイル処理"
    ''' <summary>
    ''' ClsVal_PPrintInfoInit plays no part in this single-file read; only ReadInfo_PrinterLayOut
    ''' merges sample data from it.
    ''' </summary>
    Public Function ReadInfo_OnePrinterLayOut(ByVal StrVal_PathName As String, ByRef ClsRef_PPrintInfoList As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal ClsVal_PPrintInfoInit As NSDPrinterPrintInfo.NSD_P_LayoutInfo) As Boolean
        ReadInfo_OnePrinterLayOut = False
        Try
            Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                ReadInfo_OnePrinterLayOut = XmlFile.ReadXmlFile(StrVal_PathName, GetType(NSDPrinterPrintInfo.NSD_P_LayoutInfo), ClsRef_PPrintInfoList)
            End Using
        Catch ex As Exception
        End Try
    End Function
    '	機能			:読み込み処理
    '	返り値			:無し
    Public Sub ReadInfo_PrinterLayOut(ByVal StrVal_PathName As String, ByVal IntVal_PattenNo As Integer, ByRef ClsRef_PPrintInfoList() As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal ClsVal_PPrintInfoInit As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal BlnVal_RestStarting As Boolean)

        ' Range selection, array allocation and restart deletion follow ReadInfo_PrinterSetting;
        ' the difference is the sample-data merge after a successful read.
        Try
            Dim StrLoc_FileName As String = StrVal_PathName
            StrLoc_FileName = StrLoc_FileName & Path.DirectorySeparatorChar & CstClsStr_LayoutFileName
            If ClsRef_PPrintInfoList Is Nothing OrElse ClsRef_PPrintInfoList.Length = 0 Then
                ReDim ClsRef_PPrintInfoList(NSDPrinterInfo.NSD_PG_PatternNo.MaxIndex)
            End If
            Dim IntLoc_StartPattenNo As Integer = 0
            Dim IntLoc_EndPattenNo As Integer = ClsRef_PPrintInfoList.Length - 1
            If IntVal_PattenNo <> -1 Then
                IntLoc_StartPattenNo = IntVal_PattenNo
                IntLoc_EndPattenNo = IntVal_PattenNo
            End If
            ' Declared outside the loops and reused as the item counter for each pattern.
            Dim IntLoc_EntryItemIndex As Integer = 0
            For Index As Integer = IntLoc_StartPattenNo To IntLoc_EndPattenNo
                Dim StrLoc_ItemFileName As String = StrLoc_FileName & Index.ToString
                If System.IO.File.Exists(StrLoc_ItemFileName) Then
                    If BlnVal_RestStarting = False Then
                        Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                            ' Sample data is merged only when the read reports success and
                            ' produced a layout with items; otherwise the slot is left exactly as
                            ' the read left it.
                            If XmlFile.ReadXmlFile(StrLoc_ItemFileName, GetType(NSDPrinterPrintInfo.NSD_P_LayoutInfo), ClsRef_PPrintInfoList(Index)) = True Then
                                If ClsRef_PPrintInfoList(Index) IsNot Nothing Then
                                    If ClsRef_PPrintInfoList(Index).EntryItems IsNot Nothing Then
                                        ' Pairs each loaded item with the item at the same
                                        ' position in ClsVal_PPrintInfoInit, so the initial layout
                                        ' needs at least as many items; a file with 5 items
                                        ' against 4 initial items throws at index 4, the Catch
                                        ' swallows it, and later patterns are not processed.
                                        For IntLoc_EntryItemIndex = 0 To ClsRef_PPrintInfoList(Index).EntryItems.Length - 1
                                            ' Only a non-empty initial sample replaces the loaded
                                            ' one; e.g. initial "ABC" with file "X" gives "ABC",
                                            ' while an initial Nothing or "" keeps "X".
                                            If String.IsNullOrEmpty(ClsVal_PPrintInfoInit.EntryItems(IntLoc_EntryItemIndex).Str_SampleData) = False Then
                                                ClsRef_PPrintInfoList(Index).EntryItems(IntLoc_EntryItemIndex).Str_SampleData = CType(ClsVal_PPrintInfoInit.EntryItems(IntLoc_EntryItemIndex).Str_SampleData.Clone, String)
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End Using
                    Else
                        Using ClsLoc_File As NSDFile = New NSDFile
                            ClsLoc_File.DeleteFile(StrLoc_ItemFileName)
                        End Using
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    '	機能			:書き込み処理
    '	返り値			:処理結果
    Public Function WriteInfo_OnePrinterLayOut(ByVal StrVal_PathName As String, ByVal ClsVal_PPrintInfoList As NSDPrinterPrintInfo.NSD_P_LayoutInfo) As Boolean
        WriteInfo_OnePrinterLayOut = False
        Try
            Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                ' Same contract as WriteInfo_OnePrinterSetting: the write's result is returned and
                ' any exception becomes False.
                WriteInfo_OnePrinterLayOut = XmlFile.WriteXmlFile(StrVal_PathName, GetType(NSDPrinterPrintInfo.NSD_P_LayoutInfo), ClsVal_PPrintInfoList)
            End Using
        Catch ex As Exception
        End Try
    End Function
    '	機能			:書き込み処理
    '	返り値			:無し
    Public Sub WriteInfo_PrinterLayOut(ByVal StrVal_PathName As String, ByVal IntVal_PattenNo As Integer, ByVal ClsVal_PPrintInfoList() As NSDPrinterPrintInfo.NSD_P_LayoutInfo)
        ' Mirrors WriteInfo_PrinterSetting with the layout prefix and layout type.
        Try
            Dim StrLoc_FileName As String = StrVal_PathName
            StrLoc_FileName = StrLoc_FileName & Path.DirectorySeparatorChar & CstClsStr_LayoutFileName
            Dim IntLoc_StartPattenNo As Integer = 0
            ' A null array throws here, the exception is passed on, and nothing is written.
            Dim IntLoc_EndPattenNo As Integer = ClsVal_PPrintInfoList.Length - 1
            If IntVal_PattenNo <> -1 Then
                IntLoc_StartPattenNo = IntVal_PattenNo
                IntLoc_EndPattenNo = IntVal_PattenNo
            End If
            ' A failed write or an exception stops the loop at the failing pattern and is passed
            ' on, and files written before it remain on disk.
            For Index As Integer = IntLoc_StartPattenNo To IntLoc_EndPattenNo
                Dim StrLoc_ItemFileName As String = StrLoc_FileName & Index.ToString
                Using XmlFile As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                    If XmlFile.WriteXmlFile(StrLoc_ItemFileName, GetType(NSDPrinterPrintInfo.NSD_P_LayoutInfo), ClsVal_PPrintInfoList(Index)) = False Then
                        Throw New IOException("Printer layout file could not be written: " & StrLoc_ItemFileName)
                    End If
                End Using
            Next
        Catch ex As Exception
            ' Rethrows unchanged so the caller sees which pattern's file failed.
            Throw
        End Try
    End Sub
#End Region

#Region "プリンター設定情報"
    ''' <summary>
    ''' XmlSerializer writes these public fields under the short element names given; renaming an
    ''' element breaks reading files saved earlier.
    ''' </summary>
    <XmlRoot("PI_S")> _
    Public Class SettingInfo
        Implements ICloneable

        <XmlElement("PPIN")> Public Str_Name As String = Nothing
        <XmlElement("PN0")> Public Str_PrinterName As String = Nothing
        <XmlElement("PS1")> Public Bln_PaperSources As Boolean = False
        <XmlElement("PS2")> Public Int_PaperSources As Integer = 0
        <XmlElement("PK1")> Public Bln_PaperKind As Boolean = False
        ''' <summary>
        ''' Defaults to A4 from System.Drawing.Printing.PaperKind, stored as its Integer value.
        ''' </summary>
        <XmlElement("PK2")> Public Int_PaperKind As Integer = PaperKind.A4
        <XmlElement("PNA")> Public Str_PaperName As String = Nothing
        <XmlElement("PR1")> Public Bln_PaperLandscape As Boolean = False
        <XmlElement("PR2")> Public Int_PaperLandscape As NSDPrinterInfo.NSD_PG_PaperLandscape = NSDPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical
        <XmlElement("IPR1")> Public Bln_PrinterResolutions As Boolean = False
        <XmlElement("IPR2")> Public Int_PrinterResolutions As Integer = 0
        <XmlElement("BPUOD")> Public Bln_PrintUnitOneData As Boolean = False
        ''' <summary>
        ''' Print count starts at 1 while the other numeric fields start at 0.
        ''' </summary>
        <XmlElement("BPC")> Public Int_PrintCount As Integer = 1

        ''' <summary>
        ''' MemberwiseClone gives an independent copy, since every field is a String, Boolean,
        ''' Integer or enum.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class
#End Region

#Region "印刷実行情報"
    ''' <summary>
    ''' Holds the entries of one print run; Dispose only drops the references.
    ''' </summary>
    Public Class RunInfo
        Implements IDisposable

        Public Cls_RunInfo() As NSDPrinterInfo.RunInfoEntry = Nothing

        ''' <summary>
        ''' Clears each slot and then the array; a second call does nothing because the array is
        ''' already Nothing.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                If Cls_RunInfo IsNot Nothing Then
                    For Index As Integer = 0 To Cls_RunInfo.Length - 1
                        Cls_RunInfo(Index) = Nothing
                    Next
                    Cls_RunInfo = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Plain data carrier with public fields; the enum below sets which kind of run an entry
    ''' describes.
    ''' </summary>
    Public Class RunInfoEntry
        Public Int_Mode As NSD_PrintRun_Mode = NSD_PrintRun_Mode.Run_PrinterPrint
        Public Str_DenpyouPaperName As String = Nothing
        Public Str_DenpyouPictureFileName() As String = Nothing
        Public Int_DenpyouPictureNo As Integer = 0
        Public Sng_PaperSize_Inch_Width As Single = 0
        Public Sng_PaperSize_Inch_Height As Single = 0
        Public Sng_Picture_PaperSize_Inch_Width As Single = 0
        Public Sng_Picture_PaperSize_Inch_Height As Single = 0
        Public Bln_Sample_Horizontal_Line As Boolean = False
        Public Bln_Sample_Vertical_Line As Boolean = False
        Public Bln_Sample_Out_KetaNo As Boolean = False
        Public Sng_ImageRotate As Single = 0
        Public Sng_ImageX As Single = 0
        Public Sng_ImageY As Single = 0
        Public Bln_PrintPreviewDataSample As Boolean = False
        Public Int_PrintPageCount As Integer = 0
        ''' <summary>
        ''' Defaults to -1 while Int_PrintPageCount defaults to 0.
        ''' </summary>
        Public Int_PrintMaxPageCount As Integer = -1
        Public Bln_SettingCheckResultErr As Boolean = False
        Public Sng_PaperSize_Height As Single = 0
        Public Sng_PaperSize_Width As Single = 0
        Public Str_SettingErrItem As String = Nothing
        Public Int_PatternNo As Integer = 0
        Public Obj_Info As Object = Nothing

        ''' <summary>
        ''' Explicit values 0 to 2 keep the numbers stable if members are reordered.
        ''' </summary>
        Public Enum NSD_PrintRun_Mode As Integer
            Run_PrinterPrint = 0
            Run_PrintPreview = 1
            Run_SettingCheck = 2
        End Enum
    End Class
#End Region

#Region "列挙型"
    Public Enum NSD_PG_PaperLandscape As Integer
        Paper_Vertical = 0
        Paper_Horizontal = 1
    End Enum

    ''' <summary>
    ''' StartIndex and MaxIndex share values with Pattern_0 and Pattern_10; MaxIndex sizes the
    ''' default arrays in the read methods, so adding a pattern also needs MaxIndex raised.
    ''' </summary>
    Public Enum NSD_PG_PatternNo As Integer
        Pattern_0 = 0
        Pattern_1 = 1
        Pattern_2 = 2
        Pattern_3 = 3
        Pattern_4 = 4
        Pattern_5 = 5
        Pattern_6 = 6
        Pattern_7 = 7
        Pattern_8 = 8
        Pattern_9 = 9
        Pattern_10 = 10
        StartIndex = 0
        MaxIndex = 10
    End Enum
#End Region

End Class
