' Holds printer layout definitions as XML-serializable data. There are two layout kinds: a general
' layout with a flat list of item definitions, and an invoice layout with grouped items, line and
' box drawing entries, and runtime-only fields. Every item and line class sets its defaults in its
' parameterless constructor, which XmlSerializer runs before it fills in the elements found in the
' file, so any element missing from a saved layout keeps that default. Members marked XmlIgnore
' never reach XML: the two-dimensional item grids are saved through their paired 0th/1st arrays
' using SetEntry2DimTo1Dim, and drawing colors through the FileColor fields using SetFileColor.
' Clone is a shallow MemberwiseClone throughout, while the Copy routines build new arrays and copy
' element by element.
Imports System.Xml.Serialization

''' <summary>
''' プリンタ出力情報クラス群
''' </summary>
''' <remarks></remarks>
<XmlRoot("NSDPPI")> Public Class NSDPrinterPrintInfo
    ''' <summary>プリンタ出力定義項目情報(通常用)</summary>
    ''' <remarks></remarks>
    Public Class NSD_P_LayoutInfo
        Implements ICloneable

        ''' <summary>レイアウト名</summary>
        ''' <remarks>レジストリ書き込み時の「レイアウト名」</remarks>
        <XmlElement("PPIN")>
        Public Str_Name As String
        ''' <summary>レイアウト番号</summary>
        ''' <remarks></remarks>
        <XmlElement("LNO")>
        Public Int_LayoutNo As Integer
        ''' <summary>余白(上)</summary>
        ''' <remarks></remarks>
        <XmlElement("MTOP")>
        Public Sng_Margin_Top As Single
        ''' <summary>余白(左)</summary>
        ''' <remarks></remarks>
        <XmlElement("MLEFT")>
        Public Sng_Margin_LEFT As Single
        ''' <summary>初期化時のフォント</summary>
        ''' <remarks></remarks>
        <XmlElement("AFont")>
        Public Cls_AllFont As NSDClass.NSD_FontInfo.NSDFontInfo
        ''' <summary>伝票出力用バーコード情報</summary>
        ''' <remarks></remarks>
        <XmlElement("BInfo")>
        Public Cls_DenpyouBarcodeInfo() As NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO
        ''' <summary>項目情報</summary>
        ''' <remarks></remarks>
        <XmlElement("Item")>
        Public EntryItems() As NSDPPI_ItemInfo

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ''レイアウト名
            Str_Name = Nothing
            ''レイアウト番号
            Int_LayoutNo = -1
            ''余白(上)
            Sng_Margin_Top = 0!
            ''余白(左)
            Sng_Margin_LEFT = 0!
            ''初期化時のフォント
            Cls_AllFont = Nothing
            ''伝票出力用バーコード情報
            Cls_DenpyouBarcodeInfo = Nothing
            ''項目情報
            EntryItems = Nothing

            ' The font default is built inside a Try with an empty Catch, so construction never
            ' fails because of it. If creating the font object throws, Cls_AllFont stays Nothing;
            ' if setting a property throws, the font keeps whatever was assigned before the
            ' failure.
            Try
                ''初期化時のフォント
                If Cls_AllFont Is Nothing Then Cls_AllFont = New NSDClass.NSD_FontInfo.NSDFontInfo
                ' The field was cleared to Nothing a few lines up, so this check is always true in
                ' the constructor, and each new layout gets its own font object instead of sharing
                ' one.
                With Cls_AllFont
                    ' When XmlSerializer loads a layout it runs this constructor first, so this
                    ' face and the size below remain only if the file has no AFont element; an
                    ' AFont element replaces the whole font object.
                    .FontName = "ＭＳ ゴシック"
                    ' Size 11 is the layout-wide fallback. Each item definition carries its own
                    ' Cls_Font, which starts as Nothing in the item constructors.
                    .FontSize = 11
                End With

            Catch ex As Exception

            End Try
        End Sub

#Region "コピー処理"

        ''' <summary>
        ''' クローン処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ''そのまま返す
            Clone = Me.MemberwiseClone
        End Function
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <param name="LayoutInfo">コピー先変数</param>
        ''' <remarks></remarks>
        Public Sub Copy(ByRef LayoutInfo As NSD_P_LayoutInfo)
            ' LayoutInfo is ByRef. When the caller passes a Nothing variable, it receives the
            ' newly created layout; otherwise the existing target object is overwritten field by
            ' field and keeps its identity.
            If LayoutInfo Is Nothing Then LayoutInfo = New NSD_P_LayoutInfo
            ' Scalars and strings are assigned directly, since strings are immutable and sharing
            ' them cannot let one layout change the other. The reference-type members below each
            ' get their own handling, so the target does not simply alias this layout's arrays.
            With LayoutInfo

                ''レイアウト名
                .Str_Name = Str_Name
                '' レイアウト番号
                .Int_LayoutNo = Int_LayoutNo
                ''余白(上)
                .Sng_Margin_Top = Sng_Margin_Top
                ''余白(左)
                .Sng_Margin_LEFT = Sng_Margin_LEFT
                ''初期化時のフォント
                If Cls_AllFont IsNot Nothing Then
                    ' The font is duplicated through its own Clone, so font changes on the target
                    ' leave this layout's font alone; how deep that clone goes depends on the font
                    ' class.
                    .Cls_AllFont = Cls_AllFont.Clone
                Else
                    ' A Nothing source font is carried over as Nothing. When the target was just
                    ' created above, this replaces the default font its constructor made, so the
                    ' copy ends up with no font.
                    .Cls_AllFont = Nothing
                End If

                ''伝票出力用バーコード情報
                If Cls_DenpyouBarcodeInfo IsNot Nothing Then
                    ' Array.Clone makes a new array of the same length holding the same element
                    ' values. If the barcode info type is a class, source and copy share those
                    ' element objects, and only the array itself is independent.
                    .Cls_DenpyouBarcodeInfo = CType(Cls_DenpyouBarcodeInfo.Clone(), NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO())
                Else
                    ' Carrying Nothing across keeps an unset barcode list distinct from an empty
                    ' one in the copy.
                    .Cls_DenpyouBarcodeInfo = Nothing
                End If
                ''項目情報
                If EntryItems IsNot Nothing Then
                    ' ReDim sizes the target to the source length. For three source items, Length
                    ' - 1 is 2 and ReDim(2) gives indexes 0 to 2. An empty source (Length 0) gives
                    ' ReDim(-1), a valid zero-length array, and the loop below then runs no times.
                    ReDim .EntryItems(EntryItems.Length - 1)
                    ' The loop bound comes from the source, which matches the target's length just
                    ' set, so every source slot has a partner.
                    For lngstart As Integer = 0 To EntryItems.Length - 1
                        ' Empty slots stay Nothing in the target, so a sparse item list keeps the
                        ' same gaps at the same indexes after copying.
                        If EntryItems(lngstart) IsNot Nothing Then
                            ' A new item is placed in the slot first. The slot is passed ByRef to
                            ' the item-level Copy, which writes into this instance instead of
                            ' creating one of its own.
                            .EntryItems(lngstart) = New NSDPPI_ItemInfo
                            ' Delegates to NSDPPI_ItemInfo.Copy, which rebuilds the item's
                            ' print-data and strikethrough arrays element by element, so the two
                            ' layouts share no item objects or item arrays.
                            Call EntryItems(lngstart).Copy(.EntryItems(lngstart))
                        End If
                    Next
                Else
                    ' The target's previous item array, if it had one, is dropped rather than
                    ' merged with the source's.
                    .EntryItems = Nothing
                End If
            End With
        End Sub

#End Region

    End Class

    ''' <summary>プリンタ出力定義項目情報(通常用)</summary>
    ''' <remarks></remarks>
    <XmlRoot("NSDPPI_II")>
    Public Class NSDPPI_ItemInfo
        Implements ICloneable

        ''' <summary>項目名</summary>
        ''' <remarks></remarks>
        <XmlElement("IN")>
        Public Str_ItemName As String
        ''' <summary>項目スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("IS")>
        Public Int_ItemStyle As NSDClass.NSD_PrintOutItem_Style
        ''' <summary>
        ''' 印刷対象フラグ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BP")>
        Public Bln_Print As Boolean
        ''' <summary>印刷座標(X)</summary>
        ''' <remarks></remarks>
        <XmlElement("PX")>
        Public Sng_Print_X As Single
        ''' <summary>印刷座標(Y)</summary>
        ''' <remarks></remarks>
        <XmlElement("PY")>
        Public Sng_Print_Y As Single
        ''' <summary>印刷補正座標(X)</summary>
        ''' <remarks></remarks>
        <XmlElement("PHX")>
        Public Sng_Print_Hosei_X As Single
        ''' <summary>印刷補正座標(Y)</summary>
        ''' <remarks></remarks>
        <XmlElement("PHY")>
        Public Sng_Print_Hosei_Y As Single
        ''' <summary>初期化時のフォント</summary>
        ''' <remarks></remarks>
        <XmlElement("IFont")>
        Public Cls_Font As NSDClass.NSD_FontInfo.NSDFontInfo

        ''' <summary>横位置設定方法</summary>
        ''' <remarks></remarks>
        <XmlElement("IHSS")>
        Public Int_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style
        ''' <summary>印刷幅文字数</summary>
        ''' <remarks></remarks>
        <XmlElement("SPWC")>
        Public Sng_Print_Width_Count As Single
        ''' <summary>印刷幅内の配置</summary>
        ''' <remarks></remarks>
        <XmlElement("IPWA")>
        Public Int_Print_Width_Align As NSDClass.NSD_HorizontalAlignment
        ''' <summary>印刷後空白幅文字数</summary>
        ''' <remarks></remarks>
        <XmlElement("SPWS")>
        Public Sng_Print_Width_Space As Single
        ''' <summary>印刷文字数</summary>
        ''' <remarks></remarks>
        <XmlElement("IPFC")>
        Public Int_Print_FixCount As Integer
        ''' <summary>印刷文字数内の配置</summary>
        ''' <remarks></remarks>
        <XmlElement("IPFCA")>
        Public Int_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment
        ''' <summary>横項目最大数</summary>
        ''' <remarks></remarks>
        <XmlElement("IHMC")>
        Public Int_HorizontalMaxCount As Integer

        ''' <summary>印刷行数</summary>
        ''' <remarks></remarks>
        <XmlElement("SPVC")>
        Public Sng_Print_Row_Count As Single
        ''' <summary>印刷行数内の配置</summary>
        ''' <remarks></remarks>
        <XmlElement("IPVA")>
        Public Int_Print_Row_Align As NSDClass.NSD_VerticalAlignment
        ''' <summary>縦項目最大数</summary>
        ''' <remarks></remarks>
        <XmlElement("IVMC")>
        Public Int_VerticalMaxCount As Integer

        ''' <summary>項目内スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("IS2")>
        Public Int_ItemSubStyle As Integer

        ''' <summary>印刷対象データ数(1st)</summary>
        ''' <remarks></remarks>
        <XmlElement("MPDC")>
        Public Int_MaxPrintDataCount As Integer
        ''' <summary>印刷対象データ(1st)</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Str_PrintData() As String
        ''' <summary>サンプルデータ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Str_SampleData As String
        ''' <summary>サンプルデータスタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("SDS")>
        Public Int_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle
        ''' <summary>追加印字位置(X)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddPX")>
        Public Sng_Print_AddX As Single
        ''' <summary>追加印字位置(Y)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddPY")>
        Public Sng_Print_AddY As Single
        ''' <summary>印字追加データ(前方)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddBStr")>
        Public Str_Add_BeforeString As String
        ''' <summary>印字追加データ(後方)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddAStr")>
        Public Str_Add_AfterString As String
        ''' <summary>日付伝票項目(日付処理)</summary>
        ''' <remarks></remarks>
        <XmlElement("DayChange")>
        Public Bln_DayChange As Boolean
        ''' <summary>日付伝票項目(日付書式)</summary>
        ''' <remarks></remarks>
        <XmlElement("DayChangeF")>
        Public Str_DayChangeFormat As String
        ''' <summary>打消の直線スタイル</summary>
        ''' <remarks>0:単線,1:2重線,2:等号線,'3:アスタリスク(SJIS C2 AA),99:なし</remarks>
        <XmlIgnore()>
        Public Int_StrikethroughLineStyle() As NSD_Strikethrough_LineStyle
        ''' <summary>印字部品へ打消線の有無</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Bln_StrikethroughLine() As Boolean

        ''' <summary>バーコードスタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("BCD_S")>
        Public Int_BarcodeStyle As NSDBarcodeInfo.CYRIBEX_BARCODE_KIND
        ''' <summary>WIN OS バーコード情報レジストリ番号</summary>
        ''' <remarks></remarks>
        <XmlElement("BCD_IN")>
        Public Int_BarcodeInfoNo As Integer
        ''' <summary>WIN OS バーコード情報項目値レジストリ番号</summary>
        ''' <remarks></remarks>
        <XmlElement("BCD_VIN")>
        Public Int_BarcodeValueInfoNo As Integer

        ''' <summary>打消の直線スタイル</summary>
        ''' <remarks>0:単線,1:2重線,2:等号線,'3:アスタリスク(SJIS C2 AA),99:なし</remarks>
        Public Enum NSD_Strikethrough_LineStyle
            ''' <summary>単線</summary>
            ''' <remarks></remarks>
            Style_OneLine = 0
            ''' <summary>2重線</summary>
            ''' <remarks></remarks>
            Style_TwoLine = 1
            ''' <summary>等号線</summary>
            ''' <remarks></remarks>
            Style_EqualString = 2
            ''' <summary>アスタリスク(SJIS C2 AA)</summary>
            ''' <remarks></remarks>
            Style_AstaString = 3
            ''' <summary>なし</summary>
            ''' <remarks></remarks>
            Style_Nothing = 99
        End Enum

        ''' <summary>
        ''' 印刷データ配列制限プロパティ
        ''' </summary>
        ''' <param name="IntVal_Index">印字データインデックス番号</param>
        ''' <returns>印字データ</returns>
        ''' <remarks></remarks>
        Default Public Property PrintData(ByVal IntVal_Index As Integer) As String
            Get
                ' Default indexed property over Str_PrintData, so callers can write item(i). The
                ' local starts as Nothing, and that is what a read returns when the index is above
                ' the top of the array.
                Dim StrVal_Data As String = Nothing

                ' Only the upper end is compared. With the one-slot array the constructor
                ' allocates, Length - 1 is 0, so index 0 reads the stored string and index 5
                ' returns Nothing. Str_PrintData must be allocated, because Length is read before
                ' any other check.
                If Str_PrintData.Length - 1 >= IntVal_Index Then
                    ''該当ソースデータを取得
                    StrVal_Data = Str_PrintData(IntVal_Index)
                End If


                ''関数値返し
                PrintData = StrVal_Data
            End Get
            Set(ByVal Value As String)
                ' A write past the last slot is dropped instead of growing the array, so a caller
                ' that needs more values must ReDim Str_PrintData first. With one slot, setting
                ' index 0 stores the value and setting index 2 leaves the array unchanged.
                If Str_PrintData.Length - 1 >= IntVal_Index Then
                    ''該当ソースデータを設定
                    Str_PrintData(IntVal_Index) = Value
                End If
            End Set
        End Property
        ''' <summary>
        ''' This parameterless constructor is also the one XmlSerializer calls when loading, so the
        ''' values set here become the defaults for any element missing from a saved item. Bln_Print
        ''' starts True, so a new item prints unless switched off. Both barcode registry numbers
        ''' start at -1 and the barcode style at CODE_UnKnown. Sng_Print_Row_Count starts at 1,
        ''' while the other counts start at 0.
        ''' </summary>
        Public Sub New()
            ''項目名
            Str_ItemName = Nothing
            ''項目スタイル
            Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
            ''印刷対象フラグ
            Bln_Print = True
            ''印刷座標(X)
            Sng_Print_X = 0
            ''印刷座標(Y)
            Sng_Print_Y = 0
            ''印刷補正座標(X)
            Sng_Print_Hosei_X = 0
            ''印刷補正座標(Y)
            Sng_Print_Hosei_Y = 0
            ''初期化時のフォント
            Cls_Font = Nothing

            ''横位置設定方法
            Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
            ''印刷幅文字数
            Sng_Print_Width_Count = 0
            ''印刷幅内の配置
            Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Left
            ''印刷後空白幅文字数
            Sng_Print_Width_Space = 0
            ''印刷文字数
            Int_Print_FixCount = 0
            ''印刷文字数内の配置
            Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
            ''横項目最大数
            Int_HorizontalMaxCount = 0

            ''印刷行数
            Sng_Print_Row_Count = 1
            ''印刷行数内の配置
            Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Top
            ''縦項目最大数
            Int_VerticalMaxCount = 0

            ''項目内スタイル
            Int_ItemSubStyle = 0

            ''印刷対象データ数(1st)
            Int_MaxPrintDataCount = 0
            ''印刷対象データ(1st)
            Str_PrintData = Nothing
            ''サンプルデータ
            Str_SampleData = Nothing
            ''サンプルデータスタイル
            Int_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
            ''追加印字位置(X)
            Sng_Print_AddX = 0
            ''追加印字位置(Y)
            Sng_Print_AddY = 0
            ''印字追加データ(前方)
            Str_Add_BeforeString = Nothing
            ''印字追加データ(後方)
            Str_Add_AfterString = Nothing
            ''日付伝票項目(日付処理)
            Bln_DayChange = False
            ''日付伝票項目(日付書式)
            Str_DayChangeFormat = Nothing
            ''打消の直線スタイル
            Int_StrikethroughLineStyle = Nothing
            ''印字部品へ打消線の有無
            Bln_StrikethroughLine = Nothing

            ''バーコードスタイル
            Int_BarcodeStyle = NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_UnKnown
            ''WIN OS バーコード情報レジストリ番号
            Int_BarcodeInfoNo = -1
            ''WIN OS バーコード情報項目値レジストリ番号
            Int_BarcodeValueInfoNo = -1

            ' Str_PrintData is XmlIgnore, so a loaded item starts with this one-slot array, and
            ' the PrintData property can use index 0 at once. With the empty Catch, a failure here
            ' leaves the array Nothing.
            Try
                ''印刷対象データ(1st)
                ReDim Str_PrintData(0)
            Catch ex As Exception
            End Try
        End Sub

#Region "コピー処理"

        ''' <summary>
        ''' クローン処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ''そのまま返す
            Clone = Me.MemberwiseClone
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <param name="ItemInfo">コピー先変数</param>
        ''' <remarks></remarks>
        Public Sub Copy(ByRef ItemInfo As NSDPPI_ItemInfo)
            ' ItemInfo is ByRef. A Nothing argument is replaced by a new item that the caller's
            ' variable then refers to; a non-Nothing target is filled in place.
            If ItemInfo Is Nothing Then ItemInfo = New NSDPPI_ItemInfo
            ' Clone is a MemberwiseClone, so a clone shares this item's arrays and font object.
            ' This routine instead gives the target its own arrays and a cloned font, so per-copy
            ' edits to print data or strikethrough settings stay separate.
            With ItemInfo

                ''項目名
                .Str_ItemName = Str_ItemName
                ''項目スタイル
                .Int_ItemStyle = Int_ItemStyle
                ''印刷対象フラグ
                .Bln_Print = Bln_Print
                ''印刷座標(X)
                .Sng_Print_X = Sng_Print_X
                ''印刷座標(Y)
                .Sng_Print_Y = Sng_Print_Y
                ''印刷補正座標(X)
                .Sng_Print_Hosei_X = Sng_Print_Hosei_X
                ''印刷補正座標(Y)
                .Sng_Print_Hosei_Y = Sng_Print_Hosei_Y
                ''初期化時のフォント
                If Cls_Font Is Nothing Then
                    ' A Nothing font stays Nothing and overwrites any font a reused target already
                    ' held.
                    .Cls_Font = Nothing
                Else
                    ' The font is cloned through its own type, so the target's font can be changed
                    ' on its own.
                    .Cls_Font = Cls_Font.Clone
                End If

                ''横位置設定方法
                .Int_HorizontalSettingStyle = Int_HorizontalSettingStyle
                ''印刷幅文字数
                .Sng_Print_Width_Count = Sng_Print_Width_Count
                ''印刷幅内の配置
                .Int_Print_Width_Align = Int_Print_Width_Align
                ''印刷後空白幅文字数
                .Sng_Print_Width_Space = Sng_Print_Width_Space
                ''印刷文字数
                .Int_Print_FixCount = Int_Print_FixCount
                ''印刷文字数内の配置
                .Int_Print_FixCount_Align = Int_Print_FixCount_Align
                ''横項目最大数
                .Int_HorizontalMaxCount = Int_HorizontalMaxCount

                ''印刷行数
                .Sng_Print_Row_Count = Sng_Print_Row_Count
                ''印刷行数内の配置
                .Int_Print_Row_Align = Int_Print_Row_Align
                ''縦項目最大数
                .Int_VerticalMaxCount = Int_VerticalMaxCount

                ''項目内スタイル
                .Int_ItemSubStyle = Int_ItemSubStyle

                ''印刷対象データ数(1st)
                .Int_MaxPrintDataCount = Int_MaxPrintDataCount
                ''印刷対象データ(1st)
                If Str_PrintData Is Nothing Then
                    ' An unallocated source array leaves the target unallocated too, replacing the
                    ' one-slot array the target's constructor made. The PrintData property then
                    ' needs the array to be ReDimmed before use.
                    .Str_PrintData = Nothing
                Else
                    ' A new array of the same size is made, so the copy's slots can be reassigned
                    ' without affecting this item. A source holding four strings gives ReDim(3)
                    ' and indexes 0 to 3.
                    ReDim .Str_PrintData(Str_PrintData.Length - 1)
                    ' Only the source length is used, so any extra length the target had before is
                    ' lost when ReDim replaces its array.
                    For lngstart As Integer = 0 To Str_PrintData.Length - 1
                        ' Copying string references is enough here: strings are immutable, so each
                        ' slot holds an independent value.
                        .Str_PrintData(lngstart) = Str_PrintData(lngstart)
                    Next
                End If

                ''サンプルデータ
                .Str_SampleData = Str_SampleData
                ''サンプルデータスタイル
                .Int_SampleDataStyle = Int_SampleDataStyle
                ''追加印字位置(X)
                .Sng_Print_AddX = Sng_Print_AddX
                ''追加印字位置(Y)
                .Sng_Print_AddY = Sng_Print_AddY
                ''印字追加データ(前方)
                .Str_Add_BeforeString = Str_Add_BeforeString
                ''印字追加データ(後方)
                .Str_Add_AfterString = Str_Add_AfterString
                ''日付伝票項目(日付処理)
                .Bln_DayChange = Bln_DayChange
                ''日付伝票項目(日付書式)
                .Str_DayChangeFormat = Str_DayChangeFormat
                ''打消の直線スタイル
                If Int_StrikethroughLineStyle Is Nothing Then
                    ' The strikethrough arrays are XmlIgnore and start as Nothing in the
                    ' constructor, so a Nothing source is common and is reproduced as Nothing.
                    .Int_StrikethroughLineStyle = Nothing
                Else
                    ' Enum values are copied one by one into a new array of the same length, so
                    ' the style at each index stays aligned with the flag at the same index in
                    ' Bln_StrikethroughLine.
                    ReDim .Int_StrikethroughLineStyle(Int_StrikethroughLineStyle.Length - 1)
                    For lngstart As Integer = 0 To Int_StrikethroughLineStyle.Length - 1
                        ' Enum elements are values, so this assignment fully separates the two
                        ' arrays.
                        .Int_StrikethroughLineStyle(lngstart) = Int_StrikethroughLineStyle(lngstart)
                    Next
                End If
                ''印字部品へ打消線の有無
                If Bln_StrikethroughLine Is Nothing Then
                    ' A Nothing flag array is carried over as Nothing, independently of whether
                    ' the style array above was set.
                    .Bln_StrikethroughLine = Nothing
                Else
                    ' The flag array is sized from its own length, not from the style array's, so
                    ' two arrays of different lengths keep their own sizes in the copy.
                    ReDim .Bln_StrikethroughLine(Bln_StrikethroughLine.Length - 1)
                    For lngstart As Integer = 0 To Bln_StrikethroughLine.Length - 1
                        ' Booleans are values, so the copied flags can be toggled without touching
                        ' the source item.
                        .Bln_StrikethroughLine(lngstart) = Bln_StrikethroughLine(lngstart)
                    Next
                End If

                ''バーコードスタイル
                .Int_BarcodeStyle = Int_BarcodeStyle
                ''WIN OS バーコード情報レジストリ番号
                .Int_BarcodeInfoNo = Int_BarcodeInfoNo
                ''WIN OS バーコード情報項目値レジストリ番号
                .Int_BarcodeValueInfoNo = Int_BarcodeValueInfoNo
            End With
        End Sub

#End Region
    End Class

    ''' <summary>プリンタ出力定義項目情報(請求書用)</summary>
    ''' <remarks></remarks>
    Public Class NSD_Seikyu_LayoutInfo
        Implements ICloneable

        ''' <summary>レイアウト名</summary>
        ''' <remarks>レジストリ書き込み時の「レイアウト名」</remarks>
        <XmlElement("PPIN")>
        Public Str_Name As String
        ''' <summary>スタイル番号</summary>
        ''' <remarks></remarks>
        <XmlElement("STNO")>
        Public Int_StyleNo As Integer
        ''' <summary>レイアウト番号</summary>
        ''' <remarks></remarks>
        <XmlElement("LNO")>
        Public Int_LayoutNo As Integer
        ''' <summary>余白(上)</summary>
        ''' <remarks></remarks>
        <XmlElement("MTOP")>
        Public Sng_Margin_Top As Single
        ''' <summary>余白(左)</summary>
        ''' <remarks></remarks>
        <XmlElement("MLEFT")>
        Public Sng_Margin_LEFT As Single
        ''' <summary>明細の１ページ内の行数</summary>
        ''' <remarks></remarks>
        <XmlElement("OneMLCount")>
        Public Int_OneMeisaiCount As Integer
        ''' <summary>全行数</summary>
        ''' <remarks></remarks>
        <XmlElement("AllGCount")>
        Public Int_AllGyouCount As Integer
        ''' <summary>初期化時のフォント</summary>
        ''' <remarks></remarks>
        <XmlElement("AFont")>
        Public Cls_AllFont As NSDClass.NSD_FontInfo.NSDFontInfo
        ''' <summary>伝票出力用バーコード情報</summary>
        ''' <remarks></remarks>
        <XmlElement("BInfo")>
        Public Cls_DenpyouBarcodeInfo() As NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO
        ''' <summary>項目情報</summary>
        ''' <remarks></remarks>
        <XmlElement("Item")>
        Public EntryItems() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>自社情報項目の使用スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("MyItemUsed")>
        Public Int_MyCompanyItemsStyle() As NSD_ItemUsed_Style
        ''' <summary>自社項目情報(0th)</summary>
        ''' <remarks></remarks>
        <XmlElement("MyItem0")>
        Public MyCompany_EntryItems0() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>自社項目情報(1st)</summary>
        ''' <remarks></remarks>
        <XmlElement("MyItem1")>
        Public MyCompany_EntryItems1() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>自社項目情報</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public MyCompany_EntryItems(,) As NSDPPI_Seikyu_ItemInfo
        ''' <summary>住所項目の使用スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("CAItemUsed")>
        Public Int_CustomerAddressItemsStyle() As NSD_ItemUsed_Style
        ''' <summary>住所項目情報(0th)</summary>
        ''' <remarks></remarks>
        <XmlElement("CAItem0")>
        Public CustomerAddress_EntryItems0() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>住所項目情報(1st)</summary>
        ''' <remarks></remarks>
        <XmlElement("CAItem1")>
        Public CustomerAddress_EntryItems1() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>住所項目情報</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public CustomerAddress_EntryItems(,) As NSDPPI_Seikyu_ItemInfo
        ''' <summary>顧客情報</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Cls_CustomerInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo
        ''' <summary>請求額項目の使用スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("SKItemUsed")>
        Public Int_SeikyuMoneyItemsStyle() As NSD_ItemUsed_Style
        ''' <summary>請求額項目情報(0th)</summary>
        ''' <remarks></remarks>
        <XmlElement("SKItem0")>
        Public SeikyuMoney_EntryItems0() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>請求額項目情報(1st)</summary>
        ''' <remarks></remarks>
        <XmlElement("SKItem1")>
        Public SeikyuMoney_EntryItems1() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>請求額項目情報</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public SeikyuMoney_EntryItems(,) As NSDPPI_Seikyu_ItemInfo
        ''' <summary>請求額項目情報</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public SeikyuMoney_EntryItems_Tmp(,) As NSDPPI_Seikyu_ItemInfo
        ''' <summary>明細項目の使用スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("MItemUsed")>
        Public Int_MeisaiItemsStyle() As NSD_ItemUsed_Style
        ''' <summary>明細項目情報(0th)</summary>
        ''' <remarks></remarks>
        <XmlElement("MItem0")>
        Public Meisai_EntryItems0() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>明細項目情報(1st)</summary>
        ''' <remarks></remarks>
        <XmlElement("MItem1")>
        Public Meisai_EntryItems1() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>明細項目情報</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Meisai_EntryItems(,) As NSDPPI_Seikyu_ItemInfo
        ''' <summary>ページ合計項目の使用スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("PTItemUsed")>
        Public Int_PageTotalItemsStyle() As NSD_ItemUsed_Style
        ''' <summary>ページ合計項目情報(0th)</summary>
        ''' <remarks></remarks>
        <XmlElement("PTItem0")>
        Public PageTotal_EntryItems0() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>ページ合計項目情報(1st)</summary>
        ''' <remarks></remarks>
        <XmlElement("PTItem1")>
        Public PageTotal_EntryItems1() As NSDPPI_Seikyu_ItemInfo
        ''' <summary>ページ合計項目情報</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public PageTotal_EntryItems(,) As NSDPPI_Seikyu_ItemInfo

        ''' <summary>Line項目情報</summary>
        ''' <remarks></remarks>
        <XmlElement("LItem")>
        Public LineEntryItems() As NSDPPI_Seikyu_LineInfo
        ''' <summary>Line項目情報(伝票区分独自)</summary>
        ''' <remarks></remarks>
        <XmlElement("DCLItem")>
        Public LineEntryDCItems() As NSDPPI_Seikyu_LineInfo

        ''' <summary>ファイル名(XML書式)</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Str_FileName As String

        ''' <summary>初期化済フラグ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Cls_RunInfo As NSDPrinterInfo.RunInfoEntry

        ''' <summary>印字イベントハンドラ(インスタンス)</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Int_Instance_Event_PrintPage As System.Drawing.Printing.PrintPageEventHandler
        ''' <summary>印刷プレビューイベントハンドラ(インスタンス)</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Int_Instance_Event_PrintPreviewShow As NSDClass.NSD_PrinterInfo.NSDPrintPreviewShow

        ''' <summary>項目内使用スタイル</summary>
        ''' <remarks>0:未使用,1:項目名のみ,2:データのみ,3:項目名とデータ</remarks>
        Public Enum NSD_ItemUsed_Style
            ''' <summary>未使用</summary>
            ''' <remarks></remarks>
            Style_Nothing = 0
            ''' <summary>項目名のみ</summary>
            ''' <remarks></remarks>
            Style_TitleOnly = 1
            ''' <summary>データのみ</summary>
            ''' <remarks></remarks>
            Style_DataOnly = 2
            ''' <summary>項目名とデータ</summary>
            ''' <remarks></remarks>
            Style_TitleAndData = 3
        End Enum

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ''レイアウト名
            Str_Name = Nothing
            ''スタイル番号
            Int_StyleNo = -1
            ''レイアウト番号
            Int_LayoutNo = -1
            ''余白(上)
            Sng_Margin_Top = 0!
            ''余白(左)
            Sng_Margin_LEFT = 0!
            ''明細の１ページ内の行数
            Int_OneMeisaiCount = 2
            ''全行数
            Int_AllGyouCount = 38
            ''初期化時のフォント
            Cls_AllFont = Nothing
            ''伝票出力用バーコード情報
            Cls_DenpyouBarcodeInfo = Nothing
            ''項目情報
            EntryItems = Nothing
            ''自社項目
            Int_MyCompanyItemsStyle = Nothing
            ' The 0th and 1st arrays are the serialized halves of MyCompany_EntryItems. The
            ' two-dimensional grid is XmlIgnore because XmlSerializer does not handle
            ' multidimensional arrays, and SetEntry2DimTo1Dim moves data between the two forms.
            MyCompany_EntryItems0 = Nothing
            MyCompany_EntryItems1 = Nothing
            ' After a load from XML, this grid stays Nothing until SetEntry2DimTo1Dim is called
            ' with True on the two arrays above.
            MyCompany_EntryItems = Nothing
            ''住所項目
            Int_CustomerAddressItemsStyle = Nothing
            ' Same pairing as the company items: CAItem0 and CAItem1 are stored in XML, and
            ' CustomerAddress_EntryItems is the in-memory grid built from them.
            CustomerAddress_EntryItems0 = Nothing
            CustomerAddress_EntryItems1 = Nothing
            ' This grid is rebuilt from the two flat arrays, so it stays Nothing until that
            ' conversion runs.
            CustomerAddress_EntryItems = Nothing
            ''顧客情報
            Cls_CustomerInfo = Nothing
            ''請求額項目
            Int_SeikyuMoneyItemsStyle = Nothing
            ' Billing-amount items follow the same flat-pair and grid pattern, with SKItem0 and
            ' SKItem1 as the stored halves.
            SeikyuMoney_EntryItems0 = Nothing
            SeikyuMoney_EntryItems1 = Nothing
            SeikyuMoney_EntryItems = Nothing
            ' SeikyuMoney_EntryItems_Tmp has no serialized counterpart.
            ' Copy_SeikyuMoney_EntryItems_Tmp fills it as a snapshot of the billing-amount grid,
            ' and Copy carries that snapshot along.
            SeikyuMoney_EntryItems_Tmp = Nothing
            ''明細項目
            Int_MeisaiItemsStyle = Nothing
            ' Detail-line items are stored as MItem0 and MItem1, and Meisai_EntryItems is their
            ' in-memory grid.
            Meisai_EntryItems0 = Nothing
            Meisai_EntryItems1 = Nothing
            Meisai_EntryItems = Nothing
            ''ページ合計項目
            Int_PageTotalItemsStyle = Nothing
            ' Page-total items are stored as PTItem0 and PTItem1, with PageTotal_EntryItems as
            ' their grid.
            PageTotal_EntryItems0 = Nothing
            PageTotal_EntryItems1 = Nothing
            PageTotal_EntryItems = Nothing
            ''Line項目
            LineEntryItems = Nothing
            ' LineEntryItems and LineEntryDCItems are one-dimensional, so they serialize directly
            ' as LItem and DCLItem elements and need no conversion step.
            LineEntryDCItems = Nothing
            ''ファイル名(XML書式)
            Str_FileName = Nothing
            ''初期化済フラグ
            Cls_RunInfo = Nothing
            ''印字イベントハンドラ(インスタンス)
            Int_Instance_Event_PrintPage = Nothing
            ''印刷プレビューイベントハンドラ(インスタンス)
            Int_Instance_Event_PrintPreviewShow = Nothing

            ' Same font default as the general layout. Because the Catch is empty, a failure
            ' leaves the font as it stands and construction continues.
            Try
                ''初期化時のフォント
                If Cls_AllFont Is Nothing Then Cls_AllFont = New NSDClass.NSD_FontInfo.NSDFontInfo
                With Cls_AllFont
                    ' The face and size match the general layout's, so both layout kinds start
                    ' from the same font when no AFont element is loaded.
                    .FontName = "ＭＳ ゴシック"
                    .FontSize = 11
                End With

            Catch ex As Exception

            End Try
        End Sub

#Region "コピー処理"
        ''' <summary>
        ''' 項目情報用 ２次元配列エントリ数修正 ( 1次元配列↓ ⇒ ２次元配列↓済 )
        ''' </summary>
        ''' <param name="BlnVal_2DimSet">[IN]1次元から2次元にコピーフラグ(1次元配列 ⇒ 2次元配列):True 2次元配列⇒1次元配列:False</param>
        ''' <param name="EntryItem2">[I/O]2次元配列</param>
        ''' <param name="EntryItem0">[I/O]1次元配列(1st)</param>
        ''' <param name="EntryItem1">[I/O]1次元配列(2nd)</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function SetEntry2DimTo1Dim(ByVal BlnVal_2DimSet As Boolean, _
                                           ByRef EntryItem2(,) As NSDPPI_Seikyu_ItemInfo, _
                                           ByRef EntryItem0() As NSDPPI_Seikyu_ItemInfo, _
                                           ByRef EntryItem1() As NSDPPI_Seikyu_ItemInfo) As Boolean

            ' lngmax holds the highest first-dimension index of whichever side is the source, and
            ' it decides the size of the side being rebuilt.
            Dim lngmax As Integer

            ' The result stays False unless the chosen direction finishes. Any exception goes to
            ' the empty Catch, so False is the only sign of failure, and the ByRef arrays may be
            ' left partly rebuilt.
            SetEntry2DimTo1Dim = False
            Try
                ' True builds the grid from the two flat arrays; any other value splits the grid
                ' back into them. Only the flat arrays are serialized, so the grid must be split
                ' before saving and rebuilt after loading for the two forms to match.
                Select Case BlnVal_2DimSet
                    ' Each non-Nothing entry is copied with Clone, a MemberwiseClone. Grid cells
                    ' and flat entries are therefore distinct objects, but they still share their
                    ' print-data arrays, document-type arrays and font. Nothing entries leave the
                    ' target cell Nothing.
                    Case True
                        ''上限値取得
                        lngmax = UBound(EntryItem0)
                        ' The grid gets lngmax + 1 rows and exactly two columns: column 0 from
                        ' EntryItem0 and column 1 from EntryItem1. With three items in EntryItem0,
                        ' UBound is 2 and ReDim(2, 1) yields 6 cells. EntryItem1 is read over the
                        ' same range, so if it is shorter the index throws and the function
                        ' returns False; a Nothing EntryItem0 makes UBound throw in the same way.
                        ReDim EntryItem2(lngmax, 1)
                        ''2次元に１次元記憶内容を反映(TRUNC)
                        For lngstart As Integer = 0 To lngmax
                            '' 0th
                            If EntryItem0(lngstart) IsNot Nothing Then EntryItem2(lngstart, 0) = CType(EntryItem0(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                            '' 1st
                            If EntryItem1(lngstart) IsNot Nothing Then EntryItem2(lngstart, 1) = CType(EntryItem1(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next

                    ' In the reverse direction, UBound on the grid reads its first dimension, so a
                    ' grid with rows 0 to 3 (UBound 3) gives two flat arrays of four slots each.
                    ' Only columns 0 and 1 are read; a grid with a single column throws on the
                    ' column-1 access and the function returns False.
                    Case Else
                        ''上限値取得
                        lngmax = UBound(EntryItem2)
                        ' Both flat arrays are replaced outright by ReDim without Preserve.
                        ' Entries they held before are discarded, and slots whose grid cell is
                        ' Nothing end up Nothing.
                        ReDim EntryItem0(lngmax)
                        ReDim EntryItem1(lngmax)
                        ''１次元に２次元記憶内容を反映(TRUNC)
                        For lngstart As Integer = 0 To lngmax
                            ''0th
                            If EntryItem2(lngstart, 0) IsNot Nothing Then EntryItem0(lngstart) = CType(EntryItem2(lngstart, 0).Clone, NSDPPI_Seikyu_ItemInfo)
                            '' 1st
                            If EntryItem2(lngstart, 1) IsNot Nothing Then EntryItem1(lngstart) = CType(EntryItem2(lngstart, 1).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                End Select

                ' Reached only after the chosen direction has copied every row, so True means both
                ' sides now hold the same number of rows.
                SetEntry2DimTo1Dim = True

            Catch ex As Exception
            End Try
        End Function
        ''' <summary>
        ''' クローン処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ''そのまま返す
            Clone = Me.MemberwiseClone
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As NSD_Seikyu_LayoutInfo
            ''オブジェクト作成
            Dim LayoutInfo As New NSD_Seikyu_LayoutInfo
            ' This function always builds a new layout, so, unlike NSD_P_LayoutInfo.Copy, it never
            ' writes into an existing object; the new instance's constructor defaults are
            ' overwritten member by member. Clone on this class is a MemberwiseClone that shares
            ' every array, and this function is what gives the copy its own arrays.
            With LayoutInfo

                ''レイアウト名
                .Str_Name = Str_Name
                ''スタイル番号
                .Int_StyleNo = Int_StyleNo
                ''レイアウト番号
                .Int_LayoutNo = Int_LayoutNo
                ''余白(上)
                .Sng_Margin_Top = Sng_Margin_Top
                ''余白(左)
                .Sng_Margin_LEFT = Sng_Margin_LEFT
                ''明細の１ページ内の行数
                .Int_OneMeisaiCount = Int_OneMeisaiCount
                ''全行数
                .Int_AllGyouCount = Int_AllGyouCount
                ''初期化時のフォント
                .Cls_AllFont = Cls_AllFont.Clone
                ''伝票出力用バーコード情報
                If Cls_DenpyouBarcodeInfo IsNot Nothing Then
                    ' Array.Clone gives a new array with the same element values, so the barcode
                    ' entries themselves may still be shared objects between the two layouts.
                    .Cls_DenpyouBarcodeInfo = CType(Cls_DenpyouBarcodeInfo.Clone(), NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO())
                Else
                    .Cls_DenpyouBarcodeInfo = Nothing
                End If

                ''項目情報
                If EntryItems IsNot Nothing Then
                    ' The new array matches the source length. Each slot first receives a new
                    ' item, which is then replaced by the source item's Clone, so the copy holds
                    ' MemberwiseClone items that still share their own print-data arrays and font
                    ' with the source items.
                    ReDim .EntryItems(EntryItems.Length - 1)
                    For lngstart As Integer = 0 To .EntryItems.Length - 1
                        .EntryItems(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .EntryItems(lngstart) = CType(EntryItems(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    ' A Nothing item list stays Nothing in the copy rather than becoming an empty
                    ' array.
                    .EntryItems = Nothing
                End If

                ''自社項目の使用スタイル
                If Int_MyCompanyItemsStyle IsNot Nothing Then
                    ' Enum arrays hold values, so Array.Clone yields a fully independent array of
                    ' usage styles here.
                    .Int_MyCompanyItemsStyle = CType(Int_MyCompanyItemsStyle.Clone(), NSD_ItemUsed_Style())
                Else
                    .Int_MyCompanyItemsStyle = Nothing
                End If

                ''自社項目(0th)
                If MyCompany_EntryItems0 IsNot Nothing Then
                    ' The 0th half of the company items is copied with the same clone-per-slot
                    ' pattern as EntryItems: the array is new, but each element is a shallow
                    ' clone.
                    ReDim .MyCompany_EntryItems0(MyCompany_EntryItems0.Length - 1)
                    For lngstart As Integer = 0 To .MyCompany_EntryItems0.Length - 1
                        .MyCompany_EntryItems0(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .MyCompany_EntryItems0(lngstart) = CType(MyCompany_EntryItems0(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .MyCompany_EntryItems0 = Nothing
                End If

                ''自社項目(1st)
                If MyCompany_EntryItems1 IsNot Nothing Then
                    ' The 1st half is copied on its own, so if the two halves differ in length in
                    ' the source, they differ in the copy too.
                    ReDim .MyCompany_EntryItems1(MyCompany_EntryItems1.Length - 1)
                    For lngstart As Integer = 0 To .MyCompany_EntryItems1.Length - 1
                        .MyCompany_EntryItems1(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .MyCompany_EntryItems1(lngstart) = CType(MyCompany_EntryItems1(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .MyCompany_EntryItems1 = Nothing
                End If

                ''自社項目
                If MyCompany_EntryItems IsNot Nothing Then
                    ' UBound with dimension 1 and dimension 2 gives the highest row and column. A
                    ' grid declared (5, 1) gives lngCnt1 = 5 and lngCnt2 = 1, so ReDim recreates 6
                    ' rows by 2 columns and the nested loops visit all 12 cells.
                    Dim lngCnt1 As Integer = UBound(MyCompany_EntryItems, 1)
                    Dim lngCnt2 As Integer = UBound(MyCompany_EntryItems, 2)
                    ReDim .MyCompany_EntryItems(lngCnt1, lngCnt2)
                    For lngstart As Integer = 0 To lngCnt1
                        For lngstart1 As Integer = 0 To lngCnt2
                            ' Each cell is copied independently of the flat 0th and 1st arrays. If
                            ' the grid and its serialized halves differed in the source, they
                            ' differ in the same way in the copy.
                            .MyCompany_EntryItems(lngstart, lngstart1) = New NSDPPI_Seikyu_ItemInfo
                            .MyCompany_EntryItems(lngstart, lngstart1) = CType(MyCompany_EntryItems(lngstart, lngstart1).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next
                Else
                    .MyCompany_EntryItems = Nothing
                End If


                ''住所項目の使用スタイル
                If Int_CustomerAddressItemsStyle IsNot Nothing Then
                    ' The address usage styles are value arrays, so the clone is independent, as
                    ' with the company styles.
                    .Int_CustomerAddressItemsStyle = CType(Int_CustomerAddressItemsStyle.Clone(), NSD_ItemUsed_Style())
                Else
                    .Int_CustomerAddressItemsStyle = Nothing
                End If

                ''住所項目(0th)
                If CustomerAddress_EntryItems0 IsNot Nothing Then
                    ' The customer address halves follow the same clone-per-slot pattern, with
                    ' lengths taken from each source array.
                    ReDim .CustomerAddress_EntryItems0(CustomerAddress_EntryItems0.Length - 1)
                    For lngstart As Integer = 0 To .CustomerAddress_EntryItems0.Length - 1
                        .CustomerAddress_EntryItems0(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .CustomerAddress_EntryItems0(lngstart) = CType(CustomerAddress_EntryItems0(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .CustomerAddress_EntryItems0 = Nothing
                End If

                ''住所項目(1st)
                If CustomerAddress_EntryItems1 IsNot Nothing Then
                    ReDim .CustomerAddress_EntryItems1(CustomerAddress_EntryItems1.Length - 1)
                    For lngstart As Integer = 0 To .CustomerAddress_EntryItems1.Length - 1
                        .CustomerAddress_EntryItems1(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .CustomerAddress_EntryItems1(lngstart) = CType(CustomerAddress_EntryItems1(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .CustomerAddress_EntryItems1 = Nothing
                End If

                ''住所項目
                If CustomerAddress_EntryItems IsNot Nothing Then
                    ' The customer address grid is copied cell by cell, using the same row and
                    ' column bounds as the source.
                    Dim lngCnt1 As Integer = UBound(CustomerAddress_EntryItems, 1)
                    Dim lngCnt2 As Integer = UBound(CustomerAddress_EntryItems, 2)
                    ReDim .CustomerAddress_EntryItems(lngCnt1, lngCnt2)
                    For lngstart As Integer = 0 To lngCnt1
                        For lngstart1 As Integer = 0 To lngCnt2
                            .CustomerAddress_EntryItems(lngstart, lngstart1) = New NSDPPI_Seikyu_ItemInfo
                            .CustomerAddress_EntryItems(lngstart, lngstart1) = CType(CustomerAddress_EntryItems(lngstart, lngstart1).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next
                Else
                    .CustomerAddress_EntryItems = Nothing
                End If

                ''顧客情報
                If Cls_CustomerInfo IsNot Nothing Then
                    ' The customer info object is duplicated through its own Clone, so the copy
                    ' does not hold the source's reference; how deep that clone goes depends on
                    ' the table class.
                    .Cls_CustomerInfo = Cls_CustomerInfo.Clone

                Else
                    .Cls_CustomerInfo = Nothing
                End If

                ''請求額項目の使用スタイル
                If Int_SeikyuMoneyItemsStyle IsNot Nothing Then
                    ' The billing-amount usage styles are copied as an independent value array.
                    .Int_SeikyuMoneyItemsStyle = CType(Int_SeikyuMoneyItemsStyle.Clone(), NSD_ItemUsed_Style())
                Else
                    .Int_SeikyuMoneyItemsStyle = Nothing
                End If

                ''請求額項目(0th)
                If SeikyuMoney_EntryItems0 IsNot Nothing Then
                    ' The billing-amount 0th half is copied with the same pattern as the other
                    ' groups.
                    ReDim .SeikyuMoney_EntryItems0(SeikyuMoney_EntryItems0.Length - 1)
                    For lngstart As Integer = 0 To .SeikyuMoney_EntryItems0.Length - 1
                        .SeikyuMoney_EntryItems0(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .SeikyuMoney_EntryItems0(lngstart) = CType(SeikyuMoney_EntryItems0(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .SeikyuMoney_EntryItems0 = Nothing
                End If

                ''請求額項目(1st)
                If SeikyuMoney_EntryItems1 IsNot Nothing Then
                    ' The billing-amount 1st half is copied separately, keeping its own length.
                    ReDim .SeikyuMoney_EntryItems1(SeikyuMoney_EntryItems1.Length - 1)
                    For lngstart As Integer = 0 To .SeikyuMoney_EntryItems1.Length - 1
                        .SeikyuMoney_EntryItems1(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .SeikyuMoney_EntryItems1(lngstart) = CType(SeikyuMoney_EntryItems1(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .SeikyuMoney_EntryItems1 = Nothing
                End If

                ''請求額項目
                If SeikyuMoney_EntryItems IsNot Nothing Then
                    ' The live billing-amount grid is copied cell by cell with the source's
                    ' bounds.
                    Dim lngCnt1 As Integer = UBound(SeikyuMoney_EntryItems, 1)
                    Dim lngCnt2 As Integer = UBound(SeikyuMoney_EntryItems, 2)
                    ReDim .SeikyuMoney_EntryItems(lngCnt1, lngCnt2)
                    For lngstart As Integer = 0 To lngCnt1
                        For lngstart1 As Integer = 0 To lngCnt2
                            .SeikyuMoney_EntryItems(lngstart, lngstart1) = New NSDPPI_Seikyu_ItemInfo
                            .SeikyuMoney_EntryItems(lngstart, lngstart1) = CType(SeikyuMoney_EntryItems(lngstart, lngstart1).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next
                Else
                    .SeikyuMoney_EntryItems = Nothing
                End If

                ''請求額項目
                If SeikyuMoney_EntryItems_Tmp IsNot Nothing Then
                    ' The snapshot grid is copied separately from SeikyuMoney_EntryItems. A copy
                    ' made after Copy_SeikyuMoney_EntryItems_Tmp carries that snapshot; a copy
                    ' made while the snapshot is Nothing gets Nothing.
                    Dim lngCnt1 As Integer = UBound(SeikyuMoney_EntryItems_Tmp, 1)
                    Dim lngCnt2 As Integer = UBound(SeikyuMoney_EntryItems_Tmp, 2)
                    ReDim .SeikyuMoney_EntryItems_Tmp(lngCnt1, lngCnt2)
                    For lngstart As Integer = 0 To lngCnt1
                        For lngstart1 As Integer = 0 To lngCnt2
                            .SeikyuMoney_EntryItems_Tmp(lngstart, lngstart1) = New NSDPPI_Seikyu_ItemInfo
                            .SeikyuMoney_EntryItems_Tmp(lngstart, lngstart1) = CType(SeikyuMoney_EntryItems_Tmp(lngstart, lngstart1).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next
                Else
                    .SeikyuMoney_EntryItems_Tmp = Nothing
                End If

                ''明細項目の使用スタイル
                If Int_MeisaiItemsStyle IsNot Nothing Then
                    ' The detail-line usage styles are copied as an independent value array.
                    .Int_MeisaiItemsStyle = CType(Int_MeisaiItemsStyle.Clone(), NSD_ItemUsed_Style())
                Else
                    .Int_MeisaiItemsStyle = Nothing
                End If

                ''明細項目(0th)
                If Meisai_EntryItems0 IsNot Nothing Then
                    ReDim .Meisai_EntryItems0(Meisai_EntryItems0.Length - 1)
                    For lngstart As Integer = 0 To .Meisai_EntryItems0.Length - 1
                        .Meisai_EntryItems0(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .Meisai_EntryItems0(lngstart) = CType(Meisai_EntryItems0(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .Meisai_EntryItems0 = Nothing
                End If

                ''明細項目(1st)
                If Meisai_EntryItems1 IsNot Nothing Then
                    ReDim .Meisai_EntryItems1(Meisai_EntryItems1.Length - 1)
                    For lngstart As Integer = 0 To .Meisai_EntryItems1.Length - 1
                        .Meisai_EntryItems1(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .Meisai_EntryItems1(lngstart) = CType(Meisai_EntryItems1(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .Meisai_EntryItems1 = Nothing
                End If

                ''明細項目
                If Meisai_EntryItems IsNot Nothing Then
                    ' The detail-line grid is copied cell by cell with the source's row and column
                    ' bounds.
                    Dim lngCnt1 As Integer = UBound(Meisai_EntryItems, 1)
                    Dim lngCnt2 As Integer = UBound(Meisai_EntryItems, 2)
                    ReDim .Meisai_EntryItems(lngCnt1, lngCnt2)
                    For lngstart As Integer = 0 To lngCnt1
                        For lngstart1 As Integer = 0 To lngCnt2
                            .Meisai_EntryItems(lngstart, lngstart1) = New NSDPPI_Seikyu_ItemInfo
                            .Meisai_EntryItems(lngstart, lngstart1) = CType(Meisai_EntryItems(lngstart, lngstart1).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next
                Else
                    .Meisai_EntryItems = Nothing
                End If

                ''ページ合計項目の使用スタイル
                If Int_PageTotalItemsStyle IsNot Nothing Then
                    ' The page-total usage styles are copied as an independent value array.
                    .Int_PageTotalItemsStyle = CType(Int_PageTotalItemsStyle.Clone(), NSD_ItemUsed_Style())
                Else
                    .Int_PageTotalItemsStyle = Nothing
                End If

                ''ページ合計項目(0th)
                If PageTotal_EntryItems0 IsNot Nothing Then
                    ' The page-total 0th half is copied with the clone-per-slot pattern.
                    ReDim .PageTotal_EntryItems0(PageTotal_EntryItems0.Length - 1)
                    For lngstart As Integer = 0 To .PageTotal_EntryItems0.Length - 1
                        .PageTotal_EntryItems0(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .PageTotal_EntryItems0(lngstart) = CType(PageTotal_EntryItems0(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .PageTotal_EntryItems0 = Nothing
                End If

                ''ページ合計項目(1st)
                If PageTotal_EntryItems1 IsNot Nothing Then
                    ' The page-total 1st half is copied on its own.
                    ReDim .PageTotal_EntryItems1(PageTotal_EntryItems1.Length - 1)
                    For lngstart As Integer = 0 To .PageTotal_EntryItems1.Length - 1
                        .PageTotal_EntryItems1(lngstart) = New NSDPPI_Seikyu_ItemInfo
                        .PageTotal_EntryItems1(lngstart) = CType(PageTotal_EntryItems1(lngstart).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next
                Else
                    .PageTotal_EntryItems1 = Nothing
                End If

                ''ページ合計項目
                If PageTotal_EntryItems IsNot Nothing Then
                    ' The page-total grid is copied cell by cell, using the source's bounds.
                    Dim lngCnt1 As Integer = UBound(PageTotal_EntryItems, 1)
                    Dim lngCnt2 As Integer = UBound(PageTotal_EntryItems, 2)
                    ReDim .PageTotal_EntryItems(lngCnt1, lngCnt2)
                    For lngstart As Integer = 0 To lngCnt1
                        For lngstart1 As Integer = 0 To lngCnt2
                            .PageTotal_EntryItems(lngstart, lngstart1) = New NSDPPI_Seikyu_ItemInfo
                            .PageTotal_EntryItems(lngstart, lngstart1) = CType(PageTotal_EntryItems(lngstart, lngstart1).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next
                Else
                    .PageTotal_EntryItems = Nothing
                End If

                ''Line項目
                If LineEntryItems IsNot Nothing Then
                    ' Line entries are cloned with MemberwiseClone. The System.Drawing.Color
                    ' fields are structures and are copied, while the FileColor objects are shared
                    ' between source and copy until SetFileColor(True) creates or refills them.
                    ReDim .LineEntryItems(LineEntryItems.Length - 1)
                    For lngstart As Integer = 0 To .LineEntryItems.Length - 1
                        .LineEntryItems(lngstart) = New NSDPPI_Seikyu_LineInfo
                        .LineEntryItems(lngstart) = CType(LineEntryItems(lngstart).Clone, NSDPPI_Seikyu_LineInfo)
                    Next
                Else
                    .LineEntryItems = Nothing
                End If
                ''Line項目(伝票区分独自)
                If LineEntryDCItems IsNot Nothing Then
                    ' Document-type-specific line entries are copied the same way, separately from
                    ' the common ones. After the line arrays, the file name, run info and both
                    ' handler delegates are assigned by reference, so the copy shares the same run
                    ' info object and calls the same handlers as the source.
                    ReDim .LineEntryDCItems(LineEntryDCItems.Length - 1)
                    For lngstart As Integer = 0 To .LineEntryDCItems.Length - 1
                        .LineEntryDCItems(lngstart) = New NSDPPI_Seikyu_LineInfo
                        .LineEntryDCItems(lngstart) = CType(LineEntryDCItems(lngstart).Clone, NSDPPI_Seikyu_LineInfo)
                    Next
                Else
                    .LineEntryDCItems = Nothing
                End If

                ''ファイル名(XML書式)
                .Str_FileName = Str_FileName

                ''初期化済フラグ
                .Cls_RunInfo = Cls_RunInfo

                ''印字イベントハンドラ(インスタンス)
                .Int_Instance_Event_PrintPage = Int_Instance_Event_PrintPage

                ''印刷プレビューイベントハンドラ(インスタンス)
                .Int_Instance_Event_PrintPreviewShow = Int_Instance_Event_PrintPreviewShow
            End With

            ''関数値返し
            Copy = LayoutInfo
        End Function

        ''' <summary>
        ''' 請求額項目をコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Copy_SeikyuMoney_EntryItems_Tmp()

            ''請求額項目
            Dim lngCnt1 As Integer = UBound(SeikyuMoney_EntryItems, 1)
            ' SeikyuMoney_EntryItems must be allocated, and every cell set, before this is called.
            ' There is no Try here, so a Nothing grid or an empty cell throws out to the caller.
            ' The snapshot gets the same row and column bounds as the live grid.
            Dim lngCnt2 As Integer = UBound(SeikyuMoney_EntryItems, 2)
            ' ReDim without Preserve drops any earlier snapshot, so each call replaces it rather
            ' than adding to it.
            ReDim SeikyuMoney_EntryItems_Tmp(lngCnt1, lngCnt2)
            For lngstart As Integer = 0 To lngCnt1
                For lngstart1 As Integer = 0 To lngCnt2
                    ' Each cell is a MemberwiseClone of the live item. Later changes to scalar
                    ' fields of the live grid do not alter the snapshot, but changes made inside
                    ' shared arrays such as Str_PrintData show up in both.
                    SeikyuMoney_EntryItems_Tmp(lngstart, lngstart1) = New NSDPPI_Seikyu_ItemInfo
                    SeikyuMoney_EntryItems_Tmp(lngstart, lngstart1) = CType(SeikyuMoney_EntryItems(lngstart, lngstart1).Clone, NSDPPI_Seikyu_ItemInfo)
                Next
            Next
        End Sub
#End Region
    End Class

    ''' <summary>プリンタ出力定義項目情報(請求書用)</summary>
    ''' <remarks></remarks>
    <XmlRoot("NSDPPI_S_II")>
    Public Class NSDPPI_Seikyu_ItemInfo
        Implements ICloneable

        ''' <summary>項目名</summary>
        ''' <remarks></remarks>
        <XmlElement("IN")>
        Public Str_ItemName As String
        ''' <summary>項目スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("IS")>
        Public Int_ItemStyle As NSDClass.NSD_PrintOutItem_Style
        ''' <summary>
        ''' 印刷対象フラグ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("BP")>
        Public Bln_Print As Boolean
        ''' <summary>印刷座標(X)</summary>
        ''' <remarks></remarks>
        <XmlElement("PX")>
        Public Sng_Print_X As Single
        ''' <summary>印刷座標(Y)</summary>
        ''' <remarks></remarks>
        <XmlElement("PY")>
        Public Sng_Print_Y As Single
        ''' <summary>印刷座標(段落)</summary>
        ''' <remarks></remarks>
        <XmlElement("PPX")>
        Public Sng_Print_Paragraph_X As Single
        ''' <summary>印刷補正座標(X)</summary>
        ''' <remarks></remarks>
        <XmlElement("PHX")>
        Public Sng_Print_Hosei_X As Single
        ''' <summary>印刷補正座標(Y)</summary>
        ''' <remarks></remarks>
        <XmlElement("PHY")>
        Public Sng_Print_Hosei_Y As Single
        ''' <summary>初期化時のフォント</summary>
        ''' <remarks></remarks>
        <XmlElement("IFont")>
        Public Cls_Font As NSDClass.NSD_FontInfo.NSDFontInfo

        ''' <summary>横位置設定方法</summary>
        ''' <remarks></remarks>
        <XmlElement("IHSS")>
        Public Int_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style
        ''' <summary>印刷幅文字数</summary>
        ''' <remarks></remarks>
        <XmlElement("SPWC")>
        Public Sng_Print_Width_Count As Single
        ''' <summary>印刷幅内の配置</summary>
        ''' <remarks></remarks>
        <XmlElement("IPWA")>
        Public Int_Print_Width_Align As NSDClass.NSD_HorizontalAlignment
        ''' <summary>印刷後空白幅文字数</summary>
        ''' <remarks></remarks>
        <XmlElement("SPWS")>
        Public Sng_Print_Width_Space As Single
        ''' <summary>印刷文字数</summary>
        ''' <remarks></remarks>
        <XmlElement("IPFC")>
        Public Int_Print_FixCount As Integer
        ''' <summary>印刷文字数内の配置</summary>
        ''' <remarks></remarks>
        <XmlElement("IPFCA")>
        Public Int_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment
        ''' <summary>横項目最大数</summary>
        ''' <remarks></remarks>
        <XmlElement("IHMC")>
        Public Int_HorizontalMaxCount As Integer

        ''' <summary>印刷行数</summary>
        ''' <remarks></remarks>
        <XmlElement("SPVC")>
        Public Sng_Print_Row_Count As Single
        ''' <summary>印刷行数内の配置</summary>
        ''' <remarks></remarks>
        <XmlElement("IPVA")>
        Public Int_Print_Row_Align As NSDClass.NSD_VerticalAlignment
        ''' <summary>縦項目最大数</summary>
        ''' <remarks></remarks>
        <XmlElement("IVMC")>
        Public Int_VerticalMaxCount As Integer

        ''' <summary>項目内スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("IS2")>
        Public Int_ItemSubStyle As Integer

        ''' <summary>印刷対象データ数(1st)</summary>
        ''' <remarks></remarks>
        <XmlElement("MPDC")>
        Public Int_MaxPrintDataCount As Integer
        ''' <summary>印刷データスタイル</summary>
        ''' <remarks>0:通常,1:固定文字使用,2:ページ制御</remarks>
        <XmlElement("PStyle")>
        Public Int_PrintDataStyle As NSD_PrintDataStyle
        ''' <summary>印刷対象データ固定文字</summary>
        ''' <remarks></remarks>
        <XmlElement("SFix")>
        Public Str_FixData As String
        ''' <summary>印刷対象データ(1st)</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Str_PrintData() As String
        ''' <summary>印刷対象データ(1st)伝票区分</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Int_PrintDataKbn() As NSD_PrintDataDenpyouKbn
        ''' <summary>サンプルデータ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Str_SampleData As String
        ''' <summary>サンプルデータスタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("SDS")>
        Public Int_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle
        ''' <summary>伝票区分チェックの使用</summary>
        ''' <remarks></remarks>
        <XmlElement("BCDK")>
        Public Bln_CheckDenpyouKbn As Boolean
        ''' <summary>印字元データ部位スタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("SDSTLE")>
        Public Int_SourceDataStyle As NSD_PrintData_SouceDataStyle
        ''' <summary>連結するライン№(レイアウト番号)</summary>
        ''' <remarks></remarks>
        <XmlElement("DCKNO")>
        Public Int_DataConnectedKeisenNo As Integer
        ''' <summary>追加印字位置(X)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddPX")>
        Public Sng_Print_AddX As Single
        ''' <summary>追加印字位置(Y)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddPY")>
        Public Sng_Print_AddY As Single
        ''' <summary>印字追加データ(前方)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddBStr")>
        Public Str_Add_BeforeString As String
        ''' <summary>印字追加データ(後方)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddAStr")>
        Public Str_Add_AfterString As String
        ''' <summary>印字追加データ(後方"「末日当日」"作成用)</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Str_Add_OneAfterString As String
        ''' <summary>日付伝票項目(日付処理)</summary>
        ''' <remarks></remarks>
        <XmlElement("DayChange")>
        Public Bln_DayChange As Boolean
        ''' <summary>日付伝票項目(日付書式)</summary>
        ''' <remarks></remarks>
        <XmlElement("DayChangeF")>
        Public Str_DayChangeFormat As String
        ''' <summary>日付伝票項目(引数１０項目対象, ''の場合ｺﾝﾏ区切りに置き換える)</summary>
        ''' <remarks></remarks>
        <XmlElement("ChangeF")>
        Public Str_ChangeFormat As String
        ''' <summary>打消の直線スタイル</summary>
        ''' <remarks>0:単線,1:2重線,2:等号線,'3:アスタリスク(SJIS C2 AA),99:なし</remarks>
        <XmlIgnore()>
        Public Int_StrikethroughLineStyle() As NSD_Strikethrough_LineStyle
        ''' <summary>印字部品へ打消線の有無</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Bln_StrikethroughLine() As Boolean

        ''' <summary>バーコードスタイル</summary>
        ''' <remarks></remarks>
        <XmlElement("BCD_S")>
        Public Int_BarcodeStyle As NSDBarcodeInfo.CYRIBEX_BARCODE_KIND
        ''' <summary>WIN OS バーコード情報レジストリ番号</summary>
        ''' <remarks></remarks>
        <XmlElement("BCD_IN")>
        Public Int_BarcodeInfoNo As Integer
        ''' <summary>サンプル値(データチェック 1)</summary>
        ''' <remarks></remarks>
        <XmlElement("SCheckD1")>
        Public Str_SampleCheckData1 As String
        ''' <summary>サンプル値(データチェック 2)</summary>
        ''' <remarks></remarks>
        <XmlElement("SCheckD2")>
        Public Str_SampleCheckData2 As String
        ''' <summary>
        ''' データが0の時出力しないフラグ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("DZNOut")>
        Public Bln_DataZeroNotOut As Boolean


        ''' <summary>伝票区分</summary>
        ''' <remarks></remarks>
        Public Enum NSD_PrintDataDenpyouKbn
            ''' <summary>伝票区分不明</summary>
            ''' <remarks></remarks>
            Kbn_Unknown = -1
            ''' <summary>伝票区分処理なし</summary>
            ''' <remarks></remarks>
            Kbn_NoDenpyou = 0
            ''' <summary>入金処理中</summary>
            ''' <remarks></remarks>
            Kbn_Nyuukin = 1
            ''' <summary>売上処理中</summary>
            ''' <remarks></remarks>
            Kbn_Uriage = 2
        End Enum

        ''' <summary>印刷データスタイル</summary>
        ''' <remarks>0:通常,1:固定文字使用,2:ページ制御</remarks>
        Public Enum NSD_PrintDataStyle
            ''' <summary>通常</summary>
            ''' <remarks></remarks>
            Style_Normal = 0
            ''' <summary>固定文字使用</summary>
            ''' <remarks></remarks>
            Style_Fix = 1
            ''' <summary>ページ制御</summary>
            ''' <remarks></remarks>
            Style_PageNo = 2
        End Enum

        ''' <summary>印字元データ部位スタイル</summary>
        ''' <remarks>0:ヘッダー部/データ部 共用, 1:明細</remarks>
        Public Enum NSD_PrintData_SouceDataStyle
            ''' <summary>Unknown</summary>
            ''' <remarks></remarks>
            Style_UnKnown = -1
            ''' <summary>ヘッダー部/データ部 共用</summary>
            ''' <remarks></remarks>
            Style_Header = 0
            ''' <summary>明細</summary>
            ''' <remarks></remarks>
            Style_Meisai = 1
        End Enum

        ''' <summary>打消の直線スタイル</summary>
        ''' <remarks>0:単線,1:2重線,2:等号線,'3:アスタリスク(SJIS C2 AA),99:なし</remarks>
        Public Enum NSD_Strikethrough_LineStyle
            ''' <summary>単線</summary>
            ''' <remarks></remarks>
            Style_OneLine = 0
            ''' <summary>2重線</summary>
            ''' <remarks></remarks>
            Style_TwoLine = 1
            ''' <summary>等号線</summary>
            ''' <remarks></remarks>
            Style_EqualString = 2
            ''' <summary>アスタリスク(SJIS C2 AA)</summary>
            ''' <remarks></remarks>
            Style_AstaString = 3
            ''' <summary>なし</summary>
            ''' <remarks></remarks>
            Style_Nothing = 99
        End Enum

        ''' <summary>
        ''' 印刷データ配列制限プロパティ
        ''' </summary>
        ''' <param name="IntVal_Index">印字データインデックス番号</param>
        ''' <returns>印字データ</returns>
        ''' <remarks></remarks>
        Default Public Property PrintData(ByVal IntVal_Index As Integer) As String
            Get
                ' Same bounds rule as the general item's indexer: a read above the top index
                ' returns Nothing instead of throwing.
                Dim StrVal_Data As String = Nothing

                ' Str_PrintData must be allocated. Int_PrintDataKbn is a separate array that this
                ' property neither reads nor resizes, so callers that grow one array must keep the
                ' other in step themselves.
                If Str_PrintData.Length - 1 >= IntVal_Index Then
                    ''該当ソースデータを取得
                    StrVal_Data = Str_PrintData(IntVal_Index)
                End If


                ''関数値返し
                PrintData = StrVal_Data
            End Get
            Set(ByVal Value As String)
                ' A write above the top index leaves the array unchanged; with the constructor's
                ' single slot, only index 0 is writable.
                If Str_PrintData.Length - 1 >= IntVal_Index Then
                    ''該当ソースデータを設定
                    Str_PrintData(IntVal_Index) = Value
                End If
            End Set
        End Property
        ''' <summary>
        ''' These defaults for invoice items also apply before XmlSerializer fills a loaded item.
        ''' The source data style starts as Style_UnKnown (-1), the print data style as
        ''' Style_Normal, zero suppression off and document-type checking off. The two sample check
        ''' strings are the only string fields given a non-Nothing default.
        ''' </summary>
        Public Sub New()
            ''項目名
            Str_ItemName = Nothing
            ''項目スタイル
            Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
            ''印刷対象フラグ
            Bln_Print = True
            ''印刷座標(X)
            Sng_Print_X = 0
            ''印刷座標(Y)
            Sng_Print_Y = 0
            ''印刷座標(段落)
            Sng_Print_Paragraph_X = 0
            ''印刷補正座標(X)
            Sng_Print_Hosei_X = 0
            ''印刷補正座標(Y)
            Sng_Print_Hosei_Y = 0
            ''初期化時のフォント
            Cls_Font = Nothing

            ''横位置設定方法
            Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
            ''印刷幅文字数
            Sng_Print_Width_Count = 0
            ''印刷幅内の配置
            Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Left
            ''印刷後空白幅文字数
            Sng_Print_Width_Space = 0
            ''印刷文字数
            Int_Print_FixCount = 0
            ''印刷文字数内の配置
            Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
            ''横項目最大数
            Int_HorizontalMaxCount = 0

            ''印刷行数
            Sng_Print_Row_Count = 1
            ''印刷行数内の配置
            Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Top
            ''縦項目最大数
            Int_VerticalMaxCount = 0

            ''項目内スタイル
            Int_ItemSubStyle = 0

            ''印刷対象データ数(1st)
            Int_MaxPrintDataCount = 0
            ''印刷データスタイル
            Int_PrintDataStyle = NSD_PrintDataStyle.Style_Normal
            ''印刷対象データ固定文字
            Str_FixData = Nothing
            ''印刷対象データ(1st)
            Str_PrintData = Nothing
            ''印刷対象データ(1st)伝票区分
            Int_PrintDataKbn = Nothing
            ''サンプルデータ
            Str_SampleData = Nothing
            ''サンプルデータスタイル
            Int_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
            ''伝票区分チェックの使用
            Bln_CheckDenpyouKbn = False
            '' 印字元データ部位スタイル
            Int_SourceDataStyle = NSD_PrintData_SouceDataStyle.Style_UnKnown
            ''連結するライン№(レイアウト番号)
            Int_DataConnectedKeisenNo = 0
            ''追加印字位置(X)
            Sng_Print_AddX = 0
            ''追加印字位置(Y)
            Sng_Print_AddY = 0
            ''印字追加データ(前方)
            Str_Add_BeforeString = Nothing
            ''印字追加データ(後方)
            Str_Add_AfterString = Nothing
            ''印字追加データ(後方"「末日当日」"作成用)
            Str_Add_OneAfterString = Nothing
            ''日付伝票項目(日付処理)
            Bln_DayChange = False
            ''日付伝票項目(日付書式)
            Str_DayChangeFormat = Nothing
            ''日付伝票項目(引数１０項目対象, ''の場合ｺﾝﾏ区切りに置き換える)
            Str_ChangeFormat = Nothing
            ''打消の直線スタイル
            Int_StrikethroughLineStyle = Nothing
            ''印字部品へ打消線の有無
            Bln_StrikethroughLine = Nothing

            ''バーコードスタイル
            Int_BarcodeStyle = NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_UnKnown
            ''WIN OS バーコード情報レジストリ番号
            Int_BarcodeInfoNo = -1

            ''サンプル値(データチェック 1)
            Str_SampleCheckData1 = "999999999"
            ''サンプル値(データチェック 2)
            Str_SampleCheckData2 = "123"
            ''データが0の時出力しないフラグ
            Bln_DataZeroNotOut = False

            ' Both per-index arrays are XmlIgnore, so a loaded item keeps these one-slot arrays.
            ' They are sized together so that index 0 has both a value slot and a document type,
            ' which starts as Kbn_NoDenpyou. This class offers only the shallow Clone, so clones
            ' share both arrays; code that needs separate arrays must ReDim them on the clone.
            Try
                ''印刷対象データ(1st)
                ReDim Str_PrintData(0)
                ' The array must be ReDimmed before its first element is assigned. Without this
                ' step, the assignment below would hit a Nothing array and the empty Catch would
                ' leave the document type unset.
                ReDim Int_PrintDataKbn(0)
                ''印刷対象データ(1st)伝票区分
                Int_PrintDataKbn(0) = NSD_PrintDataDenpyouKbn.Kbn_NoDenpyou

            Catch ex As Exception
            End Try
        End Sub

#Region "コピー処理"

        ''' <summary>
        ''' クローン処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ''そのまま返す
            Clone = Me.MemberwiseClone
        End Function

#End Region

    End Class

    ''' <summary>プリンタ出力定義項目情報(Line用)</summary>
    ''' <remarks></remarks>
    <XmlRoot("NSDPPI_S_LI")>
    Public Class NSDPPI_Seikyu_LineInfo
        Implements ICloneable

        ''' <summary>描画種類</summary>
        ''' <remarks></remarks>
        Public Enum NSD_ImageKind
            ''' <summary>開始点から終了点までの線を書く</summary>
            ''' <remarks></remarks>
            Kind_Line = 0
            ''' <summary>開始点から終了点までの四角を書く</summary>
            ''' <remarks></remarks>
            Kind_Box = 1
            ''' <summary>開始点から終了点までの四角を書いて塗り潰す</summary>
            ''' <remarks></remarks>
            Kind_BoxFull = 2
            ''' <summary>開始点から終了点を囲む最も小さな橍円を外接 (circumscribe) する円を書く</summary>
            ''' <remarks></remarks>
            Kind_Circle = 3
            ''' <summary>イメージ</summary>
            ''' <remarks></remarks>
            Kind_Image = 9
        End Enum

        ''' <summary>
        ''' データ設定インデックス
        ''' </summary>
        ''' <remarks>Obj_Dataに設定すべきデータのセット順に記載</remarks>
        Public Enum NSD_SetIndex
            ''' <summary>種類</summary>
            ''' <remarks></remarks>
            Index_Kind = 0
            ''' <summary>連結項目番号</summary>
            ''' <remarks></remarks>
            Index_DataConnectedNo
            ''' <summary>開始ポイントｘ</summary>
            ''' <remarks></remarks>
            Index_X1
            ''' <summary>開始ポイントｙ</summary>
            ''' <remarks></remarks>
            Index_Y1
            ''' <summary>終了ポイントｘ</summary>
            ''' <remarks></remarks>
            Index_X2
            ''' <summary>終了ポイントｙ</summary>
            ''' <remarks></remarks>
            Index_Y2
            ''' <summary>ペンの太さ</summary>
            ''' <remarks></remarks>
            Index_Width
            ''' <summary>ペンの点線種類</summary>
            ''' <remarks></remarks>
            Index_DashStyle
            ''' <summary>ラインの端の形状</summary>
            ''' <remarks></remarks>
            Index_ArrowCapStyle
            ''' <summary>色１</summary>
            ''' <remarks></remarks>
            Index_Color1
        End Enum

        ''' <summary>印刷対象</summary>
        ''' <remarks></remarks>
        <XmlElement("BP")>
        Public Bln_Print As Boolean
        ''' <summary>種類</summary>
        ''' <remarks></remarks>
        <XmlElement("Kind")>
        Public Int_Kind As NSD_ImageKind
        ''' <summary>座標X1</summary>
        ''' <remarks></remarks>
        <XmlElement("PX1")>
        Public Sng_Print_X1 As Single
        ''' <summary>座標Y1</summary>
        ''' <remarks></remarks>
        <XmlElement("PY1")>
        Public Sng_Print_Y1 As Single
        ''' <summary>座標X2</summary>
        ''' <remarks></remarks>
        <XmlElement("PX2")>
        Public Sng_Print_X2 As Single
        ''' <summary>座標Y2</summary>
        ''' <remarks></remarks>
        <XmlElement("PY2")>
        Public Sng_Print_Y2 As Single
        ''' <summary>座標Ｘ補正印刷位置</summary>
        ''' <remarks></remarks>
        <XmlElement("PHX")>
        Public Sng_Print_Hosei_X As Single
        ''' <summary>座標Ｙ補正印刷位置</summary>
        ''' <remarks></remarks>
        <XmlElement("PHY")>
        Public Sng_Print_Hosei_Y As Single
        ''' <summary>線種類(Kind = Line, Box, BoxFull IF)</summary>
        ''' <remarks>Kind_X = Kind_Line, Kind_Box, Kind_BoxFullは線の太さ</remarks>
        <XmlElement("PWIDTH")>
        Public Sng_Print_Width As Single
        ''' <summary>線の点線種類(Kind = Line, Box, BoxFull IF)</summary>
        ''' <remarks>Kind_X = Kind_Line, Kind_Box, Kind_BoxFullは線の点線種類</remarks>
        <XmlElement("PDSTYLE")>
        Public Int_DashStyle As System.Drawing.Drawing2D.DashStyle
        ''' <summary>ラインの端の形状</summary>
        ''' <remarks><para>Kind_X = Kind_Line, Kind_Box, Kind_BoxFull局所対象(通常照応："")</para></remarks>
        <XmlElement("PARROW")>
        Public Int_ArrowCapStyle As NSDPrintOut.ArrowCapStyle
        ''' <summary>色１(Kind = Line, Box, BoxFull IF)</summary>
        ''' <remarks>Kind_X = Kind_Line, Kind_Box, Kind_BoxFullは線の色</remarks>
        <XmlIgnore()>
        Public Cls_Color1 As System.Drawing.Color
        ''' <summary>色２(Kind = Line, Box, BoxFull IF)</summary>
        ''' <remarks>Kind_X = Kind_Line, Kind_Box, Kind_BoxFullは局所未使用</remarks>
        <XmlIgnore()>
        Public Cls_Color2 As System.Drawing.Color

        ''' <summary>色１(Kind = Line, Box, BoxFull IF)</summary>
        ''' <remarks>Kind_X = Kind_Line, Kind_Box, Kind_BoxFullは線の色</remarks>
        <XmlElement("Color1")>
        Public Cls_FColor1 As NSDClass.NSD_ColorInfo.FileColor
        ''' <summary>色２(Kind = Line, Box, BoxFull IF)</summary>
        ''' <remarks>Kind_X = Kind_Line, Kind_Box, Kind_BoxFullは局所未使用</remarks>
        <XmlElement("Color2")>
        Public Cls_FColor2 As NSDClass.NSD_ColorInfo.FileColor
        ''' <summary>印字追加ポイント(X)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddPX")>
        Public Sng_Print_AddX As Single
        ''' <summary>印字追加ポイント(Y)</summary>
        ''' <remarks></remarks>
        <XmlElement("AddPY")>
        Public Sng_Print_AddY As Single
        ''' <summary>連結する項目番号</summary>
        ''' <remarks></remarks>
        <XmlElement("DCNO")>
        Public Int_DataConnectedNo As Integer

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ''印刷対象
            Bln_Print = True
            ''種類
            Int_Kind = NSD_ImageKind.Kind_Line
            ''座標X1
            Sng_Print_X1 = 0
            ''座標Y1
            Sng_Print_Y1 = 0
            ''座標X2
            Sng_Print_X2 = 0
            ''座標Y2
            Sng_Print_Y2 = 0
            ''座標Ｘ補正印刷位置
            Sng_Print_Hosei_X = 0
            ''座標Ｙ補正印刷位置
            Sng_Print_Hosei_Y = 0
            ''線の太さ(IF, Img)
            Sng_Print_Width = 1
            ''線の点線種類(IF, Img)
            Int_DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            ''ラインの端の形状
            Int_ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
            ''色１(IF, Img)
            Cls_Color1 = System.Drawing.Color.Black
            ''色２(IF)
            Cls_Color2 = System.Drawing.Color.Black
            ''色(ファイル保存用)
            Cls_FColor1 = Nothing
            ' Cls_FColor1 and Cls_FColor2 are the serialized forms of the two colors and start as
            ' Nothing. They are filled by SetFileColor(True) or by loading from XML.
            Cls_FColor2 = Nothing

            ''印字追加ポイント(X)
            Sng_Print_AddX = 0
            ''印字追加ポイント(Y)
            Sng_Print_AddY = 0
            ''連結する項目番号
            Int_DataConnectedNo = 0
        End Sub

        ''' <summary>
        ''' Builds a line entry from an ordered object array whose positions follow NSD_SetIndex:
        ''' kind, connected item number, X1, Y1, X2, Y2, width, dash style, arrow cap and color.
        ''' Fields first get the same defaults as the parameterless constructor, and the array may
        ''' be shorter than the full list; missing trailing entries keep those defaults.
        ''' </summary>
        Public Sub New(ByVal Obj_Data() As Object)
            ''印刷対象
            Bln_Print = True
            ''種類
            Int_Kind = NSD_ImageKind.Kind_Line
            ''座標X1
            Sng_Print_X1 = 0
            ''座標Y1
            Sng_Print_Y1 = 0
            ''座標X2
            Sng_Print_X2 = 0
            ''座標Y2
            Sng_Print_Y2 = 0
            ''座標Ｘ補正印刷位置
            Sng_Print_Hosei_X = 0
            ''座標Ｙ補正印刷位置
            Sng_Print_Hosei_Y = 0
            ''線の太さ(IF, Img)
            Sng_Print_Width = 1
            ''線の点線種類(IF, Img)
            Int_DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            ''ラインの端の形状
            Int_ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
            ''色１(IF, Img)
            Cls_Color1 = System.Drawing.Color.Black
            ''色２(IF)
            Cls_Color2 = System.Drawing.Color.Black
            ''色(ファイル保存用)
            Cls_FColor1 = Nothing
            ' The defaults are repeated here rather than taken from New(), so a change to one
            ' constructor's defaults has to be mirrored in the other.
            Cls_FColor2 = Nothing

            ''印字追加ポイント(X)
            Sng_Print_AddX = 0
            ''印字追加ポイント(Y)
            Sng_Print_AddY = 0
            ''連結する項目番号
            Int_DataConnectedNo = 0

            ' The loop variable is typed as NSD_SetIndex, so each array position maps directly to
            ' a Case; positions after Index_Color1 match no Case and are ignored. A conversion
            ' failure ends the whole loop through the empty Catch: entries after it keep their
            ' defaults while earlier ones stay set. A Nothing array throws on Length and leaves
            ' every default in place.
            Try
                ''引数・オブジェクト内容をチェック
                For lngstart As NSD_SetIndex = NSD_SetIndex.Index_Kind To Obj_Data.Length - 1
                    ''SW
                    Select Case lngstart
                        ' Kind is position 0 and is handled first, and the dash style, arrow cap
                        ' and color cases test Int_Kind, so they see the converted kind. For
                        ' example, {1, 3, 10, 20, 110, 20, 2, 1, 0, Color.Red} gives a Box linked
                        ' to item 3, from (10, 20) to (110, 20), width 2, dash style 1 (Dash),
                        ' arrow cap value 0 and a red line.
                        Case NSD_SetIndex.Index_Kind
                            ''種類
                            Me.Int_Kind = ConvertInt32(Obj_Data(lngstart))
                            Select Case Me.Int_Kind
                                ' All five defined kinds are kept as given.
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull, NSD_ImageKind.Kind_Circle, NSD_ImageKind.Kind_Image
                                ' Any other number, such as 5, falls through here and becomes
                                ' Kind_Line, so later cases never see an undefined kind.
                                Case Else
                                    ''不正な場合デフォルト線
                                    Me.Int_Kind = NSD_ImageKind.Kind_Line
                            End Select

                        ' Non-numeric values are skipped, which leaves the connected item number
                        ' at 0 instead of raising an exception that would stop the rest of the
                        ' loop.
                        Case NSD_SetIndex.Index_DataConnectedNo
                            ''連結する項目番号
                            If IsNumeric(Obj_Data(lngstart)) = True Then
                                Me.Int_DataConnectedNo = ConvertInt32(Obj_Data(lngstart))
                            End If

                        ' Coordinates go through CStr before ConvertSing, so boxed numbers and
                        ' numeric strings are both accepted.
                        Case NSD_SetIndex.Index_X1
                            ''座標X1
                            Sng_Print_X1 = ConvertSing(CStr(Obj_Data(lngstart)))
                        ' Y1 uses the same conversion, so start points can be given in either
                        ' form.
                        Case NSD_SetIndex.Index_Y1
                            ''座標Y1
                            Sng_Print_Y1 = ConvertSing(CStr(Obj_Data(lngstart)))
                        Case NSD_SetIndex.Index_X2
                            ''座標X2
                            Sng_Print_X2 = ConvertSing(CStr(Obj_Data(lngstart)))
                        ' End point Y2. For a Line kind, equal Y1 and Y2 give a horizontal line
                        ' from X1 to X2.
                        Case NSD_SetIndex.Index_Y2
                            ''座標Y2
                            Sng_Print_Y2 = ConvertSing(CStr(Obj_Data(lngstart)))

                        ' Width is applied for every kind, including circles and images, unlike
                        ' the three settings that follow.
                        Case NSD_SetIndex.Index_Width
                            Sng_Print_Width = ConvertSing(CStr(Obj_Data(lngstart)))

                        ' Dash style is taken only for Line, Box and BoxFull; for Circle and Image
                        ' the value is ignored and Solid stays.
                        Case NSD_SetIndex.Index_DashStyle
                            Select Case Int_Kind
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull
                                    ''線の点線種類(IF, Img)
                                    Int_DashStyle = ConvertInt32(Obj_Data(lngstart))
                            End Select

                        ' Arrow cap follows the same kind filter, so Circle and Image entries keep
                        ' NoStyle.
                        Case NSD_SetIndex.Index_ArrowCapStyle
                            Select Case Int_Kind
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull
                                    ''線の両端の矢印の種類(IF, Img)
                                    Int_ArrowCapStyle = ConvertInt32(Obj_Data(lngstart))
                            End Select

                        ' The color must already be a System.Drawing.Color. CType unboxes it, so a
                        ' string or an integer here throws, and because this is the last position
                        ' only this field stays Black. Cls_FColor1 is not updated, so
                        ' SetFileColor(True) must be called before the entry is saved.
                        Case NSD_SetIndex.Index_Color1
                            ''色１(IF, Img)
                            Select Case Int_Kind
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull
                                    ''線の色(IF)
                                    Cls_Color1 = CType(Obj_Data(lngstart), System.Drawing.Color)
                            End Select
                    End Select
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Colorオブジェクト/FileColorオブジェクト間でデータコピー
        ''' </summary>
        ''' <param name="BlnVal_RGB">True:Color ⇒ FileColor/False:Color ⇐ FileColor</param>
        ''' <remarks></remarks>
        Public Sub SetFileColor(ByVal BlnVal_RGB As Boolean)

            ' Copies both colors in one direction between the XmlIgnore Color fields and the
            ' serialized FileColor fields. Call it with True before serializing, so Color1 and
            ' Color2 are written, and with False after loading, so drawing code sees the stored
            ' colors.
            Dim Cls_NSDColorChange As NSDClass.NSD_ColorInfo.NSDColorChange

            ' The converter is created for each call and released in the Finally; the outer empty
            ' Catch covers a failure while creating it.
            Try
                ''領域確保
                Cls_NSDColorChange = New NSDClass.NSD_ColorInfo.NSDColorChange

                ''データ編集
                Try
                    ' Both colors are converted in the same branch, so a failure on Color1 skips
                    ' Color2 through the inner Catch.
                    Select Case BlnVal_RGB

                        ' True means Color to FileColor: the two drawing colors are written into
                        ' the serialized fields.
                        Case True
                            ''色1更新
                            Cls_NSDColorChange.ColorToFileColor(Cls_Color1, _
                                                                Cls_FColor1)
                            ''色2更新
                            Cls_NSDColorChange.ColorToFileColor(Cls_Color2, _
                                                                Cls_FColor2)

                        ' Any other value converts FileColor back to Color; what happens when a
                        ' FileColor field is Nothing is decided by the converter.
                        Case Else
                            ''色1更新
                            Cls_NSDColorChange.FileColorToColor(Cls_FColor1, _
                                                                Cls_Color1)
                            ''色2更新
                            Cls_NSDColorChange.FileColorToColor(Cls_FColor2, _
                                                                Cls_Color2)
                    End Select

                Catch ex As Exception

                Finally
                    ''領域破棄
                    Cls_NSDColorChange = Nothing
                End Try

            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Colorオブジェクト/FileColorオブジェクト間でデータコピー
        ''' </summary>
        ''' <param name="BlnVal_RGB">True:Color ⇒ FileColor/False:Color ⇐ FileColor</param>
        ''' <param name="Cls_Color">Color情報</param>
        ''' <param name="Cls_FColor">FileColor情報</param>
        ''' <remarks></remarks>
        Private Sub ChageColor(ByVal BlnVal_RGB As Boolean, _
                               ByRef Cls_Color As System.Drawing.Color, _
                               ByRef Cls_FColor As NSDClass.NSD_ColorInfo.FileColor)

            ' This private helper does the same per-color conversion inline. True writes the
            ' alpha, red, green and blue components of the Color into the FileColor, creating one
            ' when the argument is Nothing; any other value rebuilds the Color from the stored
            ' components.
            Try
                Select Case BlnVal_RGB

                    ' Cls_FColor is ByRef, so a FileColor created here for a Nothing argument is
                    ' handed back to the caller's field.
                    Case True
                        ''Defaultの場合NEW
                        If Cls_FColor Is Nothing Then Cls_FColor = New NSDClass.NSD_ColorInfo.FileColor
                        ' Alpha is copied along with red, green and blue, so transparency survives
                        ' the round trip; opaque black is stored as A 255, R 0, G 0, B 0.
                        With Cls_FColor
                            '' Color ⇒ FileColor
                            .A = Cls_Color.A
                            .R = Cls_Color.R
                            .G = Cls_Color.G
                            .B = Cls_Color.B
                        End With

                    ' A Nothing FileColor leaves Cls_Color unchanged, so a line loaded without
                    ' that color element keeps its Black default.
                    Case Else
                        If Cls_FColor IsNot Nothing Then
                            ' Color.FromArgb takes alpha first. If a stored component is outside 0
                            ' to 255, it throws and the empty Catch leaves Cls_Color unchanged.
                            With Cls_FColor
                                '' Color ⇐ FileColor
                                Cls_Color = System.Drawing.Color.FromArgb(.A, _
                                                                          .R, _
                                                                          .G, _
                                                                          .B)
                            End With

                        End If

                End Select

            Catch ex As Exception

            End Try
        End Sub

#Region "コピー処理"
        ''' <summary>
        ''' クローン処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ''そのまま返す
            Clone = Me.MemberwiseClone
        End Function

#End Region

    End Class


End Class
