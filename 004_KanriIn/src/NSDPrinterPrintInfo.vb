' Holds the settings objects for print layouts, all nested in a root type that XML serialization
' writes under the element NSDPPI. NSD_P_LayoutInfo is a layout with a flat list of
' NSDPPI_ItemInfo entries. NSD_Seikyu_LayoutInfo is a layout that groups NSDPPI_Seikyu_ItemInfo
' entries into two-column grids and adds NSDPPI_Seikyu_LineInfo line and shape entries. Each class
' is a set of public fields, and XmlElement tags fix the short names used in saved XML; XmlIgnore
' fields carry runtime-only data such as print strings, colors, grids and event handlers. Each
' nested Clone is a shallow MemberwiseClone, while the Copy methods build new arrays. Grid
' contents reach XML only through the column arrays filled by SetEntry2DimTo1Dim, and line colors
' reach XML only through SetFileColor.
Option Explicit On

Imports System.Xml.Serialization

'-- ３.０. 白紙印刷情報クラス
<System.Xml.Serialization.XmlRootAttribute("NSDPPI")> _
Public Class NSDPrinterPrintInfo

    '-- ３.１. 白紙印刷・レイアウト情報クラス
    Public Class NSD_P_LayoutInfo
        Implements System.ICloneable

        ''' <summary>
        ''' The XmlElement tag, not the field name, is what appears in saved XML. Renaming a field
        ''' keeps existing files loadable. Changing a tag string leaves that field at its
        ''' constructor default when an older file is read.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PPIN")> Public Str_Name As String                         '-- 名称
        ''' <summary>
        ''' The constructor sets -1, which is outside the 1–99 range noted here, so a new layout has
        ''' no usable number until a caller sets one.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("LNO")> Public Int_LayoutNo As Integer                     '-- レイアウト№(1〜99)

        ''' <summary>
        ''' The margins default to 0 and are copied as plain values by Copy.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("MTOP")> Public Sng_Margin_Top As Single                   '-- マージン上
        <System.Xml.Serialization.XmlElement("MLEFT")> Public Sng_Margin_LEFT As Single                 '-- マージン左

        ''' <summary>
        ''' After construction this field holds a default font. Copy gives the target a clone of it,
        ''' or Nothing when the source has none.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("AFont")> Public Cls_AllFont As NSDClass.NSD_FontInfo.NSDFontInfo   '-- 全体フォント

        ''' <summary>
        ''' Copy duplicates this array with Array.Clone. The target gets a new array of the same
        ''' length whose elements are the same barcode objects as the source's.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("BInfo")> Public Cls_DenpyouBarcodeInfo() As NSDBarcodeInfo.NSD_BARCODE_DATAINFO  '-- 伝票情報バーコード情報

        ''' <summary>
        ''' Because XmlElement is applied to an array, each entry is written as a repeated "Item"
        ''' element with no wrapping element. A missing list loads as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("Item")> Public EntryItems() As NSDPPI_ItemInfo           '-- 入力項目

        ''' <summary>
        ''' The font is cleared and then tested straight away, so the If always runs and a new
        ''' default font (size 11, with the name shown) is created. Any exception while building it
        ''' is caught, so a failure there still returns a layout whose other fields are already set.
        ''' </summary>
        Public Sub New()
            Str_Name = Nothing
            Int_LayoutNo = -1

            Sng_Margin_Top = 0
            Sng_Margin_LEFT = 0

            Cls_AllFont = Nothing

            Cls_DenpyouBarcodeInfo = Nothing

            EntryItems = Nothing

            Try
                If (Cls_AllFont Is Nothing) Then
                    Cls_AllFont = New NSDClass.NSD_FontInfo.NSDFontInfo
                End If
                With Me.Cls_AllFont
                    .FontName = "ＭＳ ゴシック"
                    .FontSize = 11
                End With

            Catch ex As Exception

            End Try

        End Sub

        '-------------------------------------------------------------------------------
        '   クローン関数
        '-------------------------------------------------------------------------------
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' MemberwiseClone copies only references. The clone shares Cls_AllFont, the barcode
            ' array and the EntryItems array with this object, so changing an item through one is
            ' seen through the other. Use Copy for separate arrays and items.
            Return MemberwiseClone()
        End Function

        '-------------------------------------------------------------------------------
        '   値コピー関数
        '-------------------------------------------------------------------------------
        Public Sub Copy(ByRef LayoutInfo As NSD_P_LayoutInfo)
            ' Copy writes every field of this layout into the target passed ByRef. When the caller
            ' passes Nothing, a new layout is created and the caller's variable is left pointing
            ' at it. Scalars are assigned, the font is cloned, the barcode array is cloned, and
            ' EntryItems is rebuilt item by item through NSDPPI_ItemInfo.Copy.
            Dim Int_Loop1 As Integer

            ' A newly created target first gets its own default font from the constructor; the
            ' font step below then overwrites it.
            If (LayoutInfo Is Nothing) Then
                LayoutInfo = New NSD_P_LayoutInfo
            End If

            With LayoutInfo
                .Str_Name = Me.Str_Name                                 '-- 名称
                .Int_LayoutNo = Me.Int_LayoutNo                         '-- レイアウト№(1〜99)

                .Sng_Margin_Top = Me.Sng_Margin_Top                     '-- マージン上
                .Sng_Margin_LEFT = Me.Sng_Margin_LEFT                   '-- マージン左

                If (Me.Cls_AllFont IsNot Nothing) Then
                    .Cls_AllFont = CType(Me.Cls_AllFont.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)              '-- 全体フォント
                Else
                    ' A source without a font clears the target's font, including the default a
                    ' new target got from its constructor.
                    .Cls_AllFont = Nothing
                End If

                If (Me.Cls_DenpyouBarcodeInfo IsNot Nothing) Then
                    .Cls_DenpyouBarcodeInfo = Me.Cls_DenpyouBarcodeInfo.Clone
                Else
                    .Cls_DenpyouBarcodeInfo = Nothing
                End If

                '-- 入力項目
                If (Me.EntryItems IsNot Nothing) Then
                    ' The target array is resized to the source's length. For a source of length
                    ' 0, ReDim with upper bound -1 gives an empty array rather than Nothing.
                    ReDim .EntryItems(Me.EntryItems.Length - 1)

                    For Int_Loop1 = 0 To Me.EntryItems.Length - 1
                        ' Empty source slots are skipped, so the target keeps the same length and
                        ' positions with Nothing in the matching slots. For example, source {A,
                        ' Nothing, C} gives target {copy of A, Nothing, copy of C}.
                        If (Me.EntryItems(Int_Loop1) IsNot Nothing) Then
                            ' The slot is filled with a new item before the source item's Copy is
                            ' called, so Copy finds a non-null target and fills that object in
                            ' place instead of making its own.
                            .EntryItems(Int_Loop1) = New NSDPPI_ItemInfo
                            EntryItems(Int_Loop1).Copy(.EntryItems(Int_Loop1))
                        End If
                    Next

                Else
                    .EntryItems = Nothing
                End If

            End With
        End Sub

    End Class

    '-- ３.２. 白紙印刷・入力項目情報クラス
    <System.Xml.Serialization.XmlRootAttribute("NSDPPI_II")> Public Class NSDPPI_ItemInfo
        Implements System.ICloneable

        '-- 列挙体
        Public Enum NSD_Strikethrough_LineStyle As Integer
            ''' <summary>
            ''' Values 0 to 3 are the drawable strike styles, and 99 sits apart as the "none" value.
            ''' The numbers are the stored values of the strikethrough style array.
            ''' </summary>
            Style_OneLine = 0                                               '-- 1本線
            Style_TwoLine = 1                                               '-- 2本線
            Style_EqualString = 2                                           '-- =線
            Style_AstaString = 3                                            '-- *線

            Style_Nothing = 99
        End Enum

        ''' <summary>
        ''' The tags used here (IN, IS, BP, PX and so on) are the same strings
        ''' NSDPPI_Seikyu_ItemInfo uses for its matching fields.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("IN")> Public Str_ItemName As String                       '-- 項目名称
        <System.Xml.Serialization.XmlElement("IS")> Public Int_ItemStyle As NSDClass.NSD_PrintOutItem_Style     '-- 項目スタイル

        ''' <summary>
        ''' This defaults to True in the constructor, so a new item prints unless it is switched
        ''' off.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("BP")> Public Bln_Print As Boolean                         '-- 印刷するフラグ
        <System.Xml.Serialization.XmlElement("PX")> Public Sng_Print_X As Single                        '-- 印刷位置Ｘ
        <System.Xml.Serialization.XmlElement("PY")> Public Sng_Print_Y As Single                        '-- 印刷位置Ｙ

        ''' <summary>
        ''' These correction offsets are separate from Sng_Print_X and Sng_Print_Y. Both pairs are
        ''' saved and both are copied by Copy.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PHX")> Public Sng_Print_Hosei_X As Single                 '-- 印刷位置補正Ｘ
        <System.Xml.Serialization.XmlElement("PHY")> Public Sng_Print_Hosei_Y As Single                 '-- 印刷位置補正Ｙ

        <System.Xml.Serialization.XmlElement("IFont")> Public Cls_Font As NSDClass.NSD_FontInfo.NSDFontInfo     '-- フォント

        ''' <summary>
        ''' The constructor starts with the width style: character count 0, left alignment and no
        ''' side spacing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("IHSS")> Public Int_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style '-- 水平印刷設定スタイル
        <System.Xml.Serialization.XmlElement("SPWC")> Public Sng_Print_Width_Count As Single            '-- 印刷幅文字数
        <System.Xml.Serialization.XmlElement("IPWA")> Public Int_Print_Width_Align As NSDClass.NSD_HorizontalAlignment    '-- 印刷幅文字数内の水平位置
        <System.Xml.Serialization.XmlElement("SPWS")> Public Sng_Print_Width_Space As Single            '-- 印刷幅文字数の左右スペース

        ''' <summary>
        ''' The fixed half-width count and its alignment default to 0 and Left. The horizontal
        ''' maximum also defaults to 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("IPFC")> Public Int_Print_FixCount As Integer              '-- 印刷半角文字数
        <System.Xml.Serialization.XmlElement("IPFCA")> Public Int_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment  '-- 印刷半角文字数内の水平位置
        <System.Xml.Serialization.XmlElement("IHMC")> Public Int_HorizontalMaxCount As Integer         '-- 水平最大文字数

        ''' <summary>
        ''' The row count defaults to 1, not 0, with top alignment inside those rows.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("SPVC")> Public Sng_Print_Row_Count As Single             '-- 印刷行数
        <System.Xml.Serialization.XmlElement("IPVA")> Public Int_Print_Row_Align As NSDClass.NSD_VerticalAlignment  '-- 印刷行数内の垂直位置
        <System.Xml.Serialization.XmlElement("IVMC")> Public Int_VerticalMaxCount As Integer            '-- 垂直最大文字数

        <System.Xml.Serialization.XmlElement("IS2")> Public Int_ItemSubStyle As Integer                '-- 項目サブスタイル

        ''' <summary>
        ''' Only this count is saved; the strings it describes are not. After loading, Str_PrintData
        ''' holds the one empty slot made by the parameterless constructor, whatever this count
        ''' says.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("MPDC")> Public Int_MaxPrintDataCount As Integer                     '-- 印刷データ数
        ''' <summary>
        ''' XmlIgnore keeps print strings out of the file. XmlSerializer builds objects through the
        ''' parameterless constructor, so a loaded item always starts with the one-slot array
        ''' created there.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Str_PrintData() As String                         '-- 印刷データ

        ''' <summary>
        ''' The sample text is runtime-only, but Int_SampleDataStyle beside it is saved under the
        ''' tag SDS.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Str_SampleData As String                          '-- サンプルデータ
        <System.Xml.Serialization.XmlElement("SDS")> Public Int_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle '-- サンプルデータスタイル

        <System.Xml.Serialization.XmlElement("AddPX")> Public Sng_Print_AddX As Single                 '-- 追加印刷位置Ｘ
        <System.Xml.Serialization.XmlElement("AddPY")> Public Sng_Print_AddY As Single                 '-- 追加印刷位置Ｙ
        <System.Xml.Serialization.XmlElement("AddBStr")> Public Str_Add_BeforeString As String          '-- 追加文字列前
        <System.Xml.Serialization.XmlElement("AddAStr")> Public Str_Add_AfterString As String           '-- 追加文字列後

        <System.Xml.Serialization.XmlElement("DayChange")> Public Bln_DayChange As Boolean              '-- 日付変換するかしないか
        <System.Xml.Serialization.XmlElement("DayChangeF")> Public Str_DayChangeFormat As String        '-- 日付変換フォーマット

        ''' <summary>
        ''' Both strikethrough arrays are runtime-only and start as Nothing. Copy duplicates each
        ''' one separately, using each array's own length.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Int_StrikethroughLineStyle() As NSD_Strikethrough_LineStyle             '-- 取消線の種類
        <System.Xml.Serialization.XmlIgnore()> Public Bln_StrikethroughLine() As Boolean                '-- 取消線を引くか引かないか

        <System.Xml.Serialization.XmlElement("BCD_S")> Public Int_BarcodeStyle As NSDBarcodeInfo.NSD_BARCODE_KIND  '-- バーコードスタイル
        ''' <summary>
        ''' Both barcode numbers default to -1 and the barcode kind defaults to CODE_UnKnown.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("BCD_IN")> Public Int_BarcodeInfoNo As Integer                             '-- バーコード情報№
        <System.Xml.Serialization.XmlElement("BCD_VIN")> Public Int_BarcodeValueInfoNo As Integer                      '-- バーコード値情報№

        ''' <summary>
        ''' This is the class's default property, so item(i) reads or writes Str_PrintData(i). An
        ''' index above the upper bound returns Nothing on read and drops the value on write. With
        ''' the constructor's one-slot array, item(0) = "A" stores "A", while item(3) = "B" is
        ''' discarded and item(3) returns Nothing.
        ''' </summary>
        Default Public Property PrintData(ByVal IntVal_Index As Integer) As String
            Get
                ' The result is preset to Nothing so that an out-of-range index returns Nothing
                ' without a separate Else branch.
                PrintData = Nothing
                If (Me.Str_PrintData.Length - 1 >= IntVal_Index) Then
                    PrintData = Me.Str_PrintData(IntVal_Index)
                End If
            End Get
            Set(ByVal value As String)
                If (Me.Str_PrintData.Length - 1 >= IntVal_Index) Then
                    Me.Str_PrintData(IntVal_Index) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Sets each field to a neutral default: printing on, data style, width-based horizontal
        ''' layout, left and top alignment, a single row, no font, no strikethrough arrays, and
        ''' barcode kind unknown with numbers -1. Str_PrintData ends with one slot, so the indexer
        ''' has an array to check.
        ''' </summary>
        Public Sub New()
            Str_ItemName = Nothing
            Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data                          '-- 項目スタイル

            Bln_Print = True                            '-- 印刷するフラグ
            Sng_Print_X = 0                             '-- 印刷位置Ｘ
            Sng_Print_Y = 0                             '-- 印刷位置Ｙ

            Sng_Print_Hosei_X = 0                       '-- 印刷位置補正Ｘ
            Sng_Print_Hosei_Y = 0                       '-- 印刷位置補正Ｙ

            Cls_Font = Nothing                          '-- フォント

            Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width                '-- 水平印刷設定スタイル
            Sng_Print_Width_Count = 0                   '-- 印刷幅文字数
            Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Left               '-- 印刷幅文字数内の水平位置(左揃え)
            Sng_Print_Width_Space = 0                   '-- 印刷幅文字数の左右スペース

            Int_Print_FixCount = 0                      '-- 印刷半角文字数
            Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left            '-- 印刷半角文字数内の水平位置(左揃え)
            Int_HorizontalMaxCount = 0                  '-- 水平最大文字数

            Sng_Print_Row_Count = 1                     '-- 印刷行数
            Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Top                    '-- 印刷行数内の垂直位置(上揃え)
            Int_VerticalMaxCount = 0                    '-- 垂直最大文字数

            Int_ItemSubStyle = 0                        '-- 項目サブスタイル

            Int_MaxPrintDataCount = 0                   '-- 印刷データ数
            Str_PrintData = Nothing                     '-- 印刷データ

            Str_SampleData = Nothing                    '-- サンプルデータ
            Int_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal        '-- サンプルデータスタイル

            Sng_Print_AddX = 0                          '-- 追加印刷位置Ｘ
            Sng_Print_AddY = 0                          '-- 追加印刷位置Ｙ
            Str_Add_BeforeString = Nothing              '-- 追加文字列前
            Str_Add_AfterString = Nothing               '-- 追加文字列後

            Bln_DayChange = False                       '-- 日付変換するかしないか
            Str_DayChangeFormat = Nothing               '-- 日付変換フォーマット

            Int_StrikethroughLineStyle = Nothing        '-- 取消線のタイプ
            Bln_StrikethroughLine = Nothing             '-- 取消線を引くか引かないか

            Int_BarcodeStyle = NSDBarcodeInfo.NSD_BARCODE_KIND.CODE_UnKnown         '-- バーコードスタイル
            Int_BarcodeInfoNo = -1                      '-- バーコード情報№
            Int_BarcodeValueInfoNo = -1                 '-- バーコード値情報№

            Try
                ' ReDim with upper bound 0 creates one element holding Nothing. The Try keeps the
                ' constructor from throwing here.
                ReDim Me.Str_PrintData(0)

            Catch ex As Exception

            End Try
        End Sub

        '-------------------------------------------------------------------------------
        '   クローン関数
        '-------------------------------------------------------------------------------
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The shallow clone shares Cls_Font, Str_PrintData and both strikethrough arrays with
            ' this item, so a write through the indexer of either copy is seen by both.
            Return MemberwiseClone()
        End Function

        '-------------------------------------------------------------------------------
        '   値コピー関数
        '-------------------------------------------------------------------------------
        Public Sub Copy(ByRef ItemInfo As NSDPPI_ItemInfo)
            ' Copies every field into the target passed ByRef, creating the target when the caller
            ' passes Nothing. Arrays are rebuilt element by element so the target owns its own
            ' arrays. Strings are assigned directly, which is enough because .NET strings cannot
            ' be changed in place.
            Dim Int_Loop1 As Integer
            Dim Int_Loop2 As Integer
            Dim Int_Loop3 As Integer

            If (ItemInfo Is Nothing) Then
                ItemInfo = New NSDPPI_ItemInfo
            End If

            With ItemInfo
                .Str_ItemName = Me.Str_ItemName

                .Int_ItemStyle = Me.Int_ItemStyle

                .Bln_Print = Me.Bln_Print
                .Sng_Print_X = Me.Sng_Print_X
                .Sng_Print_Y = Me.Sng_Print_Y

                .Sng_Print_Hosei_X = Me.Sng_Print_Hosei_X
                .Sng_Print_Hosei_Y = Me.Sng_Print_Hosei_Y

                ' A null font here also clears any font the target already had, so the target ends
                ' up matching the source exactly.
                If (Me.Cls_Font Is Nothing) Then
                    .Cls_Font = Nothing
                Else
                    .Cls_Font = CType(Me.Cls_Font.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                End If

                .Int_HorizontalSettingStyle = Me.Int_HorizontalSettingStyle
                .Sng_Print_Width_Count = Me.Sng_Print_Width_Count
                .Int_Print_Width_Align = Me.Int_Print_Width_Align
                .Sng_Print_Width_Space = Me.Sng_Print_Width_Space

                .Int_Print_FixCount = Me.Int_Print_FixCount
                .Int_Print_FixCount_Align = Me.Int_Print_FixCount_Align
                .Int_HorizontalMaxCount = Me.Int_HorizontalMaxCount

                .Sng_Print_Row_Count = Me.Sng_Print_Row_Count
                .Int_Print_Row_Align = Me.Int_Print_Row_Align
                .Int_VerticalMaxCount = Me.Int_VerticalMaxCount

                .Int_ItemSubStyle = Me.Int_ItemSubStyle

                .Int_MaxPrintDataCount = Me.Int_MaxPrintDataCount
                ' A source with no print data sets the target's array to Nothing. This replaces
                ' the one-slot array that a newly created target got from its constructor.
                If (Me.Str_PrintData Is Nothing) Then
                    .Str_PrintData = Nothing
                Else
                    ' The target gets the same length as the source, for example 3 slots for
                    ' indexes 0 to 2, and each string is then copied across.
                    ReDim .Str_PrintData(Me.Str_PrintData.Length - 1)

                    For Int_Loop1 = 0 To Me.Str_PrintData.Length - 1
                        .Str_PrintData(Int_Loop1) = Me.Str_PrintData(Int_Loop1)
                    Next
                End If

                .Str_SampleData = Me.Str_SampleData
                .Int_SampleDataStyle = Me.Int_SampleDataStyle

                .Sng_Print_AddX = Me.Sng_Print_AddX
                .Sng_Print_AddY = Me.Sng_Print_AddY
                .Str_Add_BeforeString = Me.Str_Add_BeforeString
                .Str_Add_AfterString = Me.Str_Add_AfterString

                .Bln_DayChange = Me.Bln_DayChange
                .Str_DayChangeFormat = Me.Str_DayChangeFormat

                ' Enum values are copied one by one into a new array, so later edits to either
                ' item's style list stay separate.
                If (Me.Int_StrikethroughLineStyle Is Nothing) Then
                    .Int_StrikethroughLineStyle = Nothing
                Else
                    ReDim .Int_StrikethroughLineStyle(Me.Int_StrikethroughLineStyle.Length - 1)

                    For Int_Loop2 = 0 To Me.Int_StrikethroughLineStyle.Length - 1
                        .Int_StrikethroughLineStyle(Int_Loop2) = Me.Int_StrikethroughLineStyle(Int_Loop2)
                    Next
                End If

                ' This flag array is sized from its own length, not from the style array above, so
                ' the two can differ in length after a copy, just as they can in the source.
                If (Me.Bln_StrikethroughLine Is Nothing) Then
                    .Bln_StrikethroughLine = Nothing
                Else
                    ReDim .Bln_StrikethroughLine(Me.Bln_StrikethroughLine.Length - 1)

                    For Int_Loop3 = 0 To Me.Bln_StrikethroughLine.Length - 1
                        .Bln_StrikethroughLine(Int_Loop3) = Me.Bln_StrikethroughLine(Int_Loop3)
                    Next
                End If

                ' The barcode kind and both barcode numbers are plain values and are copied
                ' directly.
                .Int_BarcodeStyle = Me.Int_BarcodeStyle
                .Int_BarcodeInfoNo = Me.Int_BarcodeInfoNo
                .Int_BarcodeValueInfoNo = Me.Int_BarcodeValueInfoNo

            End With
        End Sub

    End Class

    '-- ３.４. 売上入力伝票入力位置情報クラス
    Public Class NSD_Seikyu_LayoutInfo
        Implements System.ICloneable

        ''' <summary>
        ''' These values, 0 to 3, are stored in the four ...ItemsStyle arrays below. The value 3
        ''' combines values 1 and 2.
        ''' </summary>
        Public Enum NSD_ItemUsed_Style As Integer               '-- 入力項目・使用スタイル
            Style_Nothing = 0                                       '-- 何もしない
            Style_TitleOnly = 1                                     '-- タイトル印刷
            Style_DataOnly = 2                                      '-- データ印刷
            Style_TitleAndData = 3                                  '-- タイトル・データ印刷
        End Enum

        ''' <summary>
        ''' This class reuses the tags of NSD_P_LayoutInfo (PPIN, LNO, MTOP, MLEFT, AFont, BInfo,
        ''' Item) for the fields the two layouts share.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PPIN")> Public Str_Name As String                         '-- 名称
        ''' <summary>
        ''' The style number defaults to -1, outside the 1–6 range noted here, just as the layout
        ''' number defaults to -1.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("STNO")> Public Int_StyleNo As Integer                     '-- スタイル№(1〜6)
        <System.Xml.Serialization.XmlElement("LNO")> Public Int_LayoutNo As Integer                     '-- レイアウト№(1〜99)

        <System.Xml.Serialization.XmlElement("MTOP")> Public Sng_Margin_Top As Single                   '-- マージン上
        <System.Xml.Serialization.XmlElement("MLEFT")> Public Sng_Margin_LEFT As Single                 '-- マージン左

        ''' <summary>
        ''' These counts default to 2 and 38, set in the constructor, and Copy passes them across
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("OneMLCount")> Public Int_OneMeisaiCount As Integer        '-- １明細
        <System.Xml.Serialization.XmlElement("AllGCount")> Public Int_AllGyouCount As Integer           '-- 全体行数

        <System.Xml.Serialization.XmlElement("AFont")> Public Cls_AllFont As NSDClass.NSD_FontInfo.NSDFontInfo   '-- 全体フォント

        <System.Xml.Serialization.XmlElement("BInfo")> Public Cls_DenpyouBarcodeInfo() As NSDBarcodeInfo.NSD_BARCODE_DATAINFO  '-- 伝票情報バーコード情報
        <System.Xml.Serialization.XmlElement("Item")> Public EntryItems() As NSDPPI_Seikyu_ItemInfo     '-- 入力項目

        '-- 自社情報項目
        <System.Xml.Serialization.XmlElement("MyItemUsed")> Public Int_MyCompanyItemsStyle() As NSD_ItemUsed_Style                    '-- 入力項目・使用スタイル
        ''' <summary>
        ''' XmlSerializer cannot write two-dimensional arrays, so the grid below is XmlIgnore. Its
        ''' column 0 and column 1 are saved through this pair instead, filled and read back by
        ''' SetEntry2DimTo1Dim.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("MyItem0")> Public MyCompany_EntryItems0() As NSDPPI_Seikyu_ItemInfo      '-- 入力項目
        <System.Xml.Serialization.XmlElement("MyItem1")> Public MyCompany_EntryItems1() As NSDPPI_Seikyu_ItemInfo      '-- 入力項目
        ''' <summary>
        ''' This is the runtime grid. Its second dimension runs 0 to 1 whenever it was built by
        ''' SetEntry2DimTo1Dim from the column pair.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public MyCompany_EntryItems(,) As NSDPPI_Seikyu_ItemInfo '-- 入力項目

        '-- 得意先住所項目
        <System.Xml.Serialization.XmlElement("CAItemUsed")> Public Int_CustomerAddressItemsStyle() As NSD_ItemUsed_Style                '-- 入力項目・使用スタイル
        ''' <summary>
        ''' These are the saved column 0 and column 1 of CustomerAddress_EntryItems, handled the
        ''' same way as the MyCompany pair.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("CAItem0")> Public CustomerAddress_EntryItems0() As NSDPPI_Seikyu_ItemInfo  '-- 入力項目
        <System.Xml.Serialization.XmlElement("CAItem1")> Public CustomerAddress_EntryItems1() As NSDPPI_Seikyu_ItemInfo  '-- 入力項目
        <System.Xml.Serialization.XmlIgnore()> Public CustomerAddress_EntryItems(,) As NSDPPI_Seikyu_ItemInfo '-- 入力項目
        ''' <summary>
        ''' This field is runtime-only and is not saved. Copy passes it through its own Clone when
        ''' it is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Cls_CustomerInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo
        '-- 請求金額項目
        <System.Xml.Serialization.XmlElement("SKItemUsed")> Public Int_SeikyuMoneyItemsStyle() As NSD_ItemUsed_Style                    '-- 入力項目・使用スタイル
        ''' <summary>
        ''' These are the saved columns of SeikyuMoney_EntryItems. The _Tmp grid beside it has no
        ''' saved columns.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("SKItem0")> Public SeikyuMoney_EntryItems0() As NSDPPI_Seikyu_ItemInfo    '-- 入力項目
        <System.Xml.Serialization.XmlElement("SKItem1")> Public SeikyuMoney_EntryItems1() As NSDPPI_Seikyu_ItemInfo    '-- 入力項目
        <System.Xml.Serialization.XmlIgnore()> Public SeikyuMoney_EntryItems(,) As NSDPPI_Seikyu_ItemInfo   '-- 入力項目
        ''' <summary>
        ''' Copy_SeikyuMoney_EntryItems_Tmp refills this grid as a snapshot of
        ''' SeikyuMoney_EntryItems with the same bounds. It is never written to XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public SeikyuMoney_EntryItems_Tmp(,) As NSDPPI_Seikyu_ItemInfo   '-- 入力項目
        '-- 明細項目
        <System.Xml.Serialization.XmlElement("MItemUsed")> Public Int_MeisaiItemsStyle() As NSD_ItemUsed_Style                         '-- 入力項目・使用スタイル
        ''' <summary>
        ''' These are the saved columns of Meisai_EntryItems, converted through SetEntry2DimTo1Dim
        ''' like the other groups.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("MItem0")> Public Meisai_EntryItems0() As NSDPPI_Seikyu_ItemInfo           '-- 入力項目
        <System.Xml.Serialization.XmlElement("MItem1")> Public Meisai_EntryItems1() As NSDPPI_Seikyu_ItemInfo           '-- 入力項目
        <System.Xml.Serialization.XmlIgnore()> Public Meisai_EntryItems(,) As NSDPPI_Seikyu_ItemInfo   '-- 入力項目
        '-- ページ計項目
        <System.Xml.Serialization.XmlElement("PTItemUsed")> Public Int_PageTotalItemsStyle() As NSD_ItemUsed_Style                      '-- 入力項目・使用スタイル
        ''' <summary>
        ''' These are the saved columns of PageTotal_EntryItems, the last of the five item groups
        ''' that share this column-pair layout.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PTItem0")> Public PageTotal_EntryItems0() As NSDPPI_Seikyu_ItemInfo       '-- 入力項目
        <System.Xml.Serialization.XmlElement("PTItem1")> Public PageTotal_EntryItems1() As NSDPPI_Seikyu_ItemInfo       '-- 入力項目
        <System.Xml.Serialization.XmlIgnore()> Public PageTotal_EntryItems(,) As NSDPPI_Seikyu_ItemInfo '-- 入力項目

        ''' <summary>
        ''' Line and shape entries are saved as repeated LItem elements. Their colors reach the file
        ''' only through the FileColor fields that SetFileColor fills.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("LItem")> Public LineEntryItems() As NSDPPI_Seikyu_LineInfo

        ''' <summary>
        ''' These line entries are saved separately as repeated DCLItem elements, and Copy clones
        ''' them in their own pass.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("DCLItem")> Public LineEntryDCItems() As NSDPPI_Seikyu_LineInfo

        '-- ファイル名
        <XmlIgnore()> Public Str_FileName As String
        '-- 実行設定ファイル情報
        <XmlIgnore()> Public Cls_RunInfo As NSDPrinterInfo.RunInfoEntry

        '-- 画面関数用 Event
        <XmlIgnore()> Public Int_Instance_Event_PrintPage As Printing.PrintPageEventHandler
        '-- プレビュー画面事前表示用イベントインスタンス(画面データの更新前に表示する為)
        <XmlIgnore()> Public Int_Instance_Event_PrintPreviewShow As NSDClass.NSD_PrinterInfo.NSDPrintPreviewShow

        ''' <summary>
        ''' Every array, grid, file name, run-info reference and handler starts as Nothing, and the
        ''' counts start at 2 and 38. The same default-font step as NSD_P_LayoutInfo then always
        ''' runs, because the font was cleared a few lines earlier.
        ''' </summary>
        Public Sub New()
            Str_Name = Nothing
            Int_StyleNo = -1
            Int_LayoutNo = -1

            Sng_Margin_Top = 0
            Sng_Margin_LEFT = 0

            Int_OneMeisaiCount = 2
            ' 37 + 1 evaluates to 38 total rows by default.
            Int_AllGyouCount = 37 + 1

            Cls_AllFont = Nothing

            Cls_DenpyouBarcodeInfo = Nothing

            EntryItems = Nothing

            '-- 自社情報項目
            Int_MyCompanyItemsStyle = Nothing               '-- 入力項目・使用スタイル
            MyCompany_EntryItems0 = Nothing     '-- 入力項目
            MyCompany_EntryItems1 = Nothing     '-- 入力項目
            MyCompany_EntryItems = Nothing      '-- 入力項目
            '-- 請求先住所項目
            Int_CustomerAddressItemsStyle = Nothing         '-- 入力項目・使用スタイル
            CustomerAddress_EntryItems0 = Nothing         '-- 入力項目
            CustomerAddress_EntryItems1 = Nothing         '-- 入力項目
            CustomerAddress_EntryItems = Nothing         '-- 入力項目
            Cls_CustomerInfo = Nothing
            '-- 請求金額項目
            Int_SeikyuMoneyItemsStyle = Nothing               '-- 入力項目・使用スタイル
            SeikyuMoney_EntryItems0 = Nothing     '-- 入力項目
            SeikyuMoney_EntryItems1 = Nothing     '-- 入力項目
            SeikyuMoney_EntryItems = Nothing
            SeikyuMoney_EntryItems_Tmp = Nothing
            '-- 明細項目
            Int_MeisaiItemsStyle = Nothing          '-- 入力項目・使用スタイル
            Meisai_EntryItems0 = Nothing     '-- 入力項目
            Meisai_EntryItems1 = Nothing     '-- 入力項目
            Meisai_EntryItems = Nothing      '-- 入力項目
            '-- ページ計
            Int_PageTotalItemsStyle = Nothing           '-- 入力項目・使用スタイル
            PageTotal_EntryItems0 = Nothing         '-- 入力項目
            PageTotal_EntryItems1 = Nothing         '-- 入力項目
            PageTotal_EntryItems = Nothing          '-- 入力項目

            LineEntryItems = Nothing

            LineEntryDCItems = Nothing

            '-- ファイル名
            Str_FileName = Nothing
            '-- 実行設定ファイル情報
            Cls_RunInfo = Nothing

            '-- 画面関数用 Event
            Int_Instance_Event_PrintPage = Nothing
            '-- プレビュー画面事前表示用イベントインスタンス(画面データの更新前に表示する為)
            Int_Instance_Event_PrintPreviewShow = Nothing

            ' Errors while creating the default font are swallowed, so the constructor returns
            ' even if the font step fails.
            Try
                If (Cls_AllFont Is Nothing) Then
                    Cls_AllFont = New NSDClass.NSD_FontInfo.NSDFontInfo
                End If
                With Me.Cls_AllFont
                    .FontName = "ＭＳ ゴシック"
                    .FontSize = 11
                End With

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Converts a grid between its two-dimensional form and its pair of column arrays. False
        ''' reads EntryItem2 and replaces EntryItem0 and EntryItem1; True reads the pair and
        ''' replaces EntryItem2. All three parameters are ByRef, so a call such as
        ''' SetEntry2DimTo1Dim(False, Meisai_EntryItems, Meisai_EntryItems0, Meisai_EntryItems1)
        ''' overwrites those fields of the layout itself.
        ''' </summary>
        Public Function SetEntry2DimTo1Dim(ByVal BlnVal_2DimSet As Boolean, ByRef EntryItem2(,) As NSDPPI_Seikyu_ItemInfo, ByRef EntryItem0() As NSDPPI_Seikyu_ItemInfo, ByRef EntryItem1() As NSDPPI_Seikyu_ItemInfo) As Boolean
            Const CstBln_2Dim_To_1Dim As Boolean = True

            Dim Int_Loop1 As Integer
            Dim Int_Loop2 As Integer
            Dim Int_UBound1 As Integer
            Dim Int_UBound2 As Integer

            ' The result starts as False and becomes True only when the conversion completes, so
            ' an exception dropped by the Catch returns False.
            SetEntry2DimTo1Dim = False

            Try

                If (BlnVal_2DimSet = False) Then
                    ' UBound with no dimension argument gives the first dimension's bound. A grid
                    ' dimensioned (4, 1) gives 4, so each column array receives 5 slots, from 0 to
                    ' 4.
                    Int_UBound1 = UBound(EntryItem2)
                    ReDim EntryItem0(Int_UBound1)
                    ReDim EntryItem1(Int_UBound1)

                    ' Only columns 0 and 1 are read, so any further columns in a wider grid are
                    ' not carried into the pair. Empty cells leave the matching array slot as
                    ' Nothing.
                    For Int_Loop2 = 0 To Int_UBound1
                        If (EntryItem2(Int_Loop2, 0) IsNot Nothing) Then
                            ' Clone is MemberwiseClone, so the column arrays get new item objects
                            ' that still share their font and print-data arrays with the grid's
                            ' items.
                            EntryItem0(Int_Loop2) = CType(EntryItem2(Int_Loop2, 0).Clone, NSDPPI_Seikyu_ItemInfo)
                        End If
                        If (EntryItem2(Int_Loop2, 1) IsNot Nothing) Then
                            EntryItem1(Int_Loop2) = CType(EntryItem2(Int_Loop2, 1).Clone, NSDPPI_Seikyu_ItemInfo)
                        End If
                    Next

                ElseIf (BlnVal_2DimSet = CstBln_2Dim_To_1Dim) Then
                    ' The row count comes from EntryItem0 alone, and EntryItem1 is read at the
                    ' same row indexes.
                    Int_UBound1 = UBound(EntryItem0)
                    ' An EntryItem0 of length 3 gives bound 2, so the grid is rebuilt as 3 rows by
                    ' 2 columns and any grid the caller held before is replaced.
                    ReDim EntryItem2(Int_UBound1, 1)

                    For Int_Loop1 = 0 To Int_UBound1
                        If (EntryItem0(Int_Loop1) IsNot Nothing) Then
                            EntryItem2(Int_Loop1, 0) = CType(EntryItem0(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                        End If
                        If (EntryItem1(Int_Loop1) IsNot Nothing) Then
                            EntryItem2(Int_Loop1, 1) = CType(EntryItem1(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                        End If
                    Next

                End If

                ' This step is reached only when every row was copied without an exception, so
                ' True means both sides now hold the same rows.
                SetEntry2DimTo1Dim = True

            Catch ex As Exception

            End Try
        End Function

        '-------------------------------------------------------------------------------
        '   クローン関数
        '-------------------------------------------------------------------------------
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The shallow clone shares every array and grid, the customer info, the font, the run
            ' info and the handlers with this layout. Copy builds separate arrays and separate
            ' item objects.
            Return MemberwiseClone()
        End Function

        '-------------------------------------------------------------------------------
        '   値コピー関数
        '-------------------------------------------------------------------------------
        Public Function Copy() As NSD_Seikyu_LayoutInfo
            ' Returns a new layout instead of filling a target passed in. Item arrays and grids
            ' are rebuilt with each element replaced by that item's Clone, and the style arrays
            ' are cloned whole. The file name, run info and both handler fields are passed as the
            ' same references, so the copy prints through the same handlers.
            Dim Int_Loop1 As Integer
            Dim Int_Loop2 As Integer
            Dim Int_Loop3 As Integer
            Dim Int_Loop4 As Integer
            Dim Int_IntBound1 As Integer
            Dim Int_IntBound2 As Integer
            Dim LayoutInfo As NSD_Seikyu_LayoutInfo
            ' The new layout starts with its own default font and Nothing in every array. The
            ' steps below overwrite those defaults.
            LayoutInfo = New NSD_Seikyu_LayoutInfo

            With LayoutInfo
                .Str_Name = Me.Str_Name                                 '-- 名称
                .Int_StyleNo = Me.Int_StyleNo                               '-- スタイル№
                .Int_LayoutNo = Me.Int_LayoutNo                             '-- レイアウト№(1〜99)

                .Sng_Margin_Top = Me.Sng_Margin_Top                         '-- マージン上
                .Sng_Margin_LEFT = Me.Sng_Margin_LEFT                           '-- マージン左

                .Int_OneMeisaiCount = Me.Int_OneMeisaiCount                         '-- １明細
                .Int_AllGyouCount = Me.Int_AllGyouCount                         '-- 全体行数

                ' Cls_AllFont must be non-null at this point, which the constructor provides.
                ' Unlike the other fields, it is cloned here without a Nothing check.
                .Cls_AllFont = CType(Me.Cls_AllFont.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                If (Me.Cls_DenpyouBarcodeInfo IsNot Nothing) Then
                    .Cls_DenpyouBarcodeInfo = Me.Cls_DenpyouBarcodeInfo.Clone
                Else
                    .Cls_DenpyouBarcodeInfo = Nothing
                End If

                '-- 入力項目
                If (Me.EntryItems IsNot Nothing) Then
                    ' The array keeps the source's length, so positions match the source one to
                    ' one.
                    ReDim .EntryItems(Me.EntryItems.Length - 1)

                    For Int_Loop1 = 0 To .EntryItems.Length - 1
                        .EntryItems(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        ' Each slot gets the source item's MemberwiseClone, a new item object that
                        ' still shares its inner arrays and font with the source item.
                        .EntryItems(Int_Loop1) = CType(Me.EntryItems(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .EntryItems = Nothing
                End If

                '-- 自社情報項目
                '-- 入力項目・使用スタイル
                If (Me.Int_MyCompanyItemsStyle IsNot Nothing) Then
                    ' Array.Clone on an enum array copies the values themselves, so the target's
                    ' style list is fully separate from the source's.
                    .Int_MyCompanyItemsStyle = CType(Me.Int_MyCompanyItemsStyle.Clone, NSD_ItemUsed_Style())
                Else
                    .Int_MyCompanyItemsStyle = Nothing
                End If
                '-- 入力項目
                If (Me.MyCompany_EntryItems0 IsNot Nothing) Then
                    ReDim .MyCompany_EntryItems0(Me.MyCompany_EntryItems0.Length - 1)

                    For Int_Loop1 = 0 To .MyCompany_EntryItems0.Length - 1
                        .MyCompany_EntryItems0(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .MyCompany_EntryItems0(Int_Loop1) = CType(Me.MyCompany_EntryItems0(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .MyCompany_EntryItems0 = Nothing
                End If
                If (Me.MyCompany_EntryItems1 IsNot Nothing) Then
                    ReDim .MyCompany_EntryItems1(Me.MyCompany_EntryItems1.Length - 1)

                    For Int_Loop1 = 0 To .MyCompany_EntryItems1.Length - 1
                        .MyCompany_EntryItems1(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .MyCompany_EntryItems1(Int_Loop1) = CType(Me.MyCompany_EntryItems1(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .MyCompany_EntryItems1 = Nothing
                End If
                If (Me.MyCompany_EntryItems IsNot Nothing) Then
                    ' Both bounds are read from the source grid. A source dimensioned (5, 1) is
                    ' rebuilt as a 6 by 2 grid and filled cell by cell.
                    Int_IntBound1 = UBound(Me.MyCompany_EntryItems, 1)
                    Int_IntBound2 = UBound(Me.MyCompany_EntryItems, 2)

                    ReDim .MyCompany_EntryItems(Int_IntBound1, Int_IntBound2)

                    For Int_Loop1 = 0 To Int_IntBound1
                        For Int_Loop2 = 0 To Int_IntBound2
                            .MyCompany_EntryItems(Int_Loop1, Int_Loop2) = New NSDPPI_Seikyu_ItemInfo
                            .MyCompany_EntryItems(Int_Loop1, Int_Loop2) = CType(Me.MyCompany_EntryItems(Int_Loop1, Int_Loop2).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next

                Else
                    .MyCompany_EntryItems = Nothing
                End If

                '-- 得意先住所項目
                '-- 入力項目・使用スタイル
                If (Me.Int_CustomerAddressItemsStyle IsNot Nothing) Then
                    .Int_CustomerAddressItemsStyle = CType(Me.Int_CustomerAddressItemsStyle.Clone, NSD_ItemUsed_Style())
                Else
                    .Int_CustomerAddressItemsStyle = Nothing
                End If
                '-- 入力項目
                If (Me.CustomerAddress_EntryItems0 IsNot Nothing) Then
                    ReDim .CustomerAddress_EntryItems0(Me.CustomerAddress_EntryItems0.Length - 1)

                    For Int_Loop1 = 0 To .CustomerAddress_EntryItems0.Length - 1
                        .CustomerAddress_EntryItems0(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .CustomerAddress_EntryItems0(Int_Loop1) = CType(Me.CustomerAddress_EntryItems0(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .CustomerAddress_EntryItems0 = Nothing
                End If
                If (Me.CustomerAddress_EntryItems1 IsNot Nothing) Then
                    ReDim .CustomerAddress_EntryItems1(Me.CustomerAddress_EntryItems1.Length - 1)

                    For Int_Loop1 = 0 To .CustomerAddress_EntryItems1.Length - 1
                        .CustomerAddress_EntryItems1(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .CustomerAddress_EntryItems1(Int_Loop1) = CType(Me.CustomerAddress_EntryItems1(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .CustomerAddress_EntryItems1 = Nothing
                End If
                If (Me.CustomerAddress_EntryItems IsNot Nothing) Then
                    Int_IntBound1 = UBound(Me.CustomerAddress_EntryItems, 1)
                    Int_IntBound2 = UBound(Me.CustomerAddress_EntryItems, 2)

                    ReDim .CustomerAddress_EntryItems(Int_IntBound1, Int_IntBound2)

                    For Int_Loop1 = 0 To Int_IntBound1
                        For Int_Loop2 = 0 To Int_IntBound2
                            .CustomerAddress_EntryItems(Int_Loop1, Int_Loop2) = New NSDPPI_Seikyu_ItemInfo
                            .CustomerAddress_EntryItems(Int_Loop1, Int_Loop2) = CType(Me.CustomerAddress_EntryItems(Int_Loop1, Int_Loop2).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next

                Else
                    .CustomerAddress_EntryItems = Nothing
                End If

                ' The customer info is copied with its own Clone when present and stays Nothing
                ' otherwise.
                If (Me.Cls_CustomerInfo IsNot Nothing) Then
                    .Cls_CustomerInfo = Me.Cls_CustomerInfo.Clone
                Else
                    .Cls_CustomerInfo = Nothing
                End If

                '-- 請求金額項目
                '-- 入力項目・使用スタイル
                If (Me.Int_SeikyuMoneyItemsStyle IsNot Nothing) Then
                    .Int_SeikyuMoneyItemsStyle = CType(Me.Int_SeikyuMoneyItemsStyle.Clone, NSD_ItemUsed_Style())
                Else
                    .Int_SeikyuMoneyItemsStyle = Nothing
                End If
                '-- 入力項目
                If (Me.SeikyuMoney_EntryItems0 IsNot Nothing) Then
                    ReDim .SeikyuMoney_EntryItems0(Me.SeikyuMoney_EntryItems0.Length - 1)

                    For Int_Loop1 = 0 To .SeikyuMoney_EntryItems0.Length - 1
                        .SeikyuMoney_EntryItems0(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .SeikyuMoney_EntryItems0(Int_Loop1) = CType(Me.SeikyuMoney_EntryItems0(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .SeikyuMoney_EntryItems0 = Nothing
                End If
                If (Me.SeikyuMoney_EntryItems1 IsNot Nothing) Then
                    ReDim .SeikyuMoney_EntryItems1(Me.SeikyuMoney_EntryItems1.Length - 1)

                    For Int_Loop1 = 0 To .SeikyuMoney_EntryItems1.Length - 1
                        .SeikyuMoney_EntryItems1(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .SeikyuMoney_EntryItems1(Int_Loop1) = CType(Me.SeikyuMoney_EntryItems1(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .SeikyuMoney_EntryItems1 = Nothing
                End If
                ' The working grid and its _Tmp snapshot are copied separately, so the new layout
                ' keeps both states as they were.
                If (Me.SeikyuMoney_EntryItems IsNot Nothing) Then
                    Int_IntBound1 = UBound(Me.SeikyuMoney_EntryItems, 1)
                    Int_IntBound2 = UBound(Me.SeikyuMoney_EntryItems, 2)

                    ReDim .SeikyuMoney_EntryItems(Int_IntBound1, Int_IntBound2)

                    For Int_Loop1 = 0 To Int_IntBound1
                        For Int_Loop2 = 0 To Int_IntBound2
                            .SeikyuMoney_EntryItems(Int_Loop1, Int_Loop2) = New NSDPPI_Seikyu_ItemInfo
                            .SeikyuMoney_EntryItems(Int_Loop1, Int_Loop2) = CType(Me.SeikyuMoney_EntryItems(Int_Loop1, Int_Loop2).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next

                Else
                    .SeikyuMoney_EntryItems = Nothing
                End If
                If (Me.SeikyuMoney_EntryItems_Tmp IsNot Nothing) Then
                    Int_IntBound1 = UBound(Me.SeikyuMoney_EntryItems_Tmp, 1)
                    Int_IntBound2 = UBound(Me.SeikyuMoney_EntryItems_Tmp, 2)

                    ReDim .SeikyuMoney_EntryItems_Tmp(Int_IntBound1, Int_IntBound2)

                    ' This pass uses separate loop counters from the other grids, with the same
                    ' row-by-column traversal.
                    For Int_Loop3 = 0 To Int_IntBound1
                        For Int_Loop4 = 0 To Int_IntBound2
                            .SeikyuMoney_EntryItems_Tmp(Int_Loop3, Int_Loop4) = New NSDPPI_Seikyu_ItemInfo
                            .SeikyuMoney_EntryItems_Tmp(Int_Loop3, Int_Loop4) = CType(Me.SeikyuMoney_EntryItems_Tmp(Int_Loop3, Int_Loop4).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next

                Else
                    .SeikyuMoney_EntryItems_Tmp = Nothing
                End If

                '-- 明細項目
                '-- 入力項目・使用スタイル
                If (Me.Int_MeisaiItemsStyle IsNot Nothing) Then
                    .Int_MeisaiItemsStyle = CType(Me.Int_MeisaiItemsStyle.Clone, NSD_ItemUsed_Style())
                Else
                    .Int_MeisaiItemsStyle = Nothing
                End If
                '-- 入力項目
                If (Me.Meisai_EntryItems0 IsNot Nothing) Then
                    ReDim .Meisai_EntryItems0(Me.Meisai_EntryItems0.Length - 1)

                    For Int_Loop1 = 0 To .Meisai_EntryItems0.Length - 1
                        .Meisai_EntryItems0(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .Meisai_EntryItems0(Int_Loop1) = CType(Me.Meisai_EntryItems0(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .Meisai_EntryItems0 = Nothing
                End If
                If (Me.Meisai_EntryItems1 IsNot Nothing) Then
                    ReDim .Meisai_EntryItems1(Me.Meisai_EntryItems1.Length - 1)

                    For Int_Loop1 = 0 To .Meisai_EntryItems1.Length - 1
                        .Meisai_EntryItems1(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .Meisai_EntryItems1(Int_Loop1) = CType(Me.Meisai_EntryItems1(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .Meisai_EntryItems1 = Nothing
                End If
                If (Me.Meisai_EntryItems IsNot Nothing) Then
                    Int_IntBound1 = UBound(Me.Meisai_EntryItems, 1)
                    Int_IntBound2 = UBound(Me.Meisai_EntryItems, 2)

                    ReDim .Meisai_EntryItems(Int_IntBound1, Int_IntBound2)

                    For Int_Loop1 = 0 To Int_IntBound1
                        For Int_Loop2 = 0 To Int_IntBound2
                            .Meisai_EntryItems(Int_Loop1, Int_Loop2) = New NSDPPI_Seikyu_ItemInfo
                            .Meisai_EntryItems(Int_Loop1, Int_Loop2) = CType(Me.Meisai_EntryItems(Int_Loop1, Int_Loop2).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next

                Else
                    .Meisai_EntryItems = Nothing
                End If

                '-- ページ計項目
                '-- 入力項目・使用スタイル
                If (Me.Int_PageTotalItemsStyle IsNot Nothing) Then
                    .Int_PageTotalItemsStyle = CType(Me.Int_PageTotalItemsStyle.Clone, NSD_ItemUsed_Style())
                Else
                    .Int_PageTotalItemsStyle = Nothing
                End If
                '-- 入力項目
                If (Me.PageTotal_EntryItems0 IsNot Nothing) Then
                    ReDim .PageTotal_EntryItems0(Me.PageTotal_EntryItems0.Length - 1)

                    For Int_Loop1 = 0 To .PageTotal_EntryItems0.Length - 1
                        .PageTotal_EntryItems0(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .PageTotal_EntryItems0(Int_Loop1) = CType(Me.PageTotal_EntryItems0(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .PageTotal_EntryItems0 = Nothing
                End If
                If (Me.PageTotal_EntryItems1 IsNot Nothing) Then
                    ReDim .PageTotal_EntryItems1(Me.PageTotal_EntryItems1.Length - 1)

                    For Int_Loop1 = 0 To .PageTotal_EntryItems1.Length - 1
                        .PageTotal_EntryItems1(Int_Loop1) = New NSDPPI_Seikyu_ItemInfo
                        .PageTotal_EntryItems1(Int_Loop1) = CType(Me.PageTotal_EntryItems1(Int_Loop1).Clone, NSDPPI_Seikyu_ItemInfo)
                    Next

                Else
                    .PageTotal_EntryItems1 = Nothing
                End If
                If (Me.PageTotal_EntryItems IsNot Nothing) Then
                    Int_IntBound1 = UBound(Me.PageTotal_EntryItems, 1)
                    Int_IntBound2 = UBound(Me.PageTotal_EntryItems, 2)

                    ReDim .PageTotal_EntryItems(Int_IntBound1, Int_IntBound2)

                    For Int_Loop1 = 0 To Int_IntBound1
                        For Int_Loop2 = 0 To Int_IntBound2
                            .PageTotal_EntryItems(Int_Loop1, Int_Loop2) = New NSDPPI_Seikyu_ItemInfo
                            .PageTotal_EntryItems(Int_Loop1, Int_Loop2) = CType(Me.PageTotal_EntryItems(Int_Loop1, Int_Loop2).Clone, NSDPPI_Seikyu_ItemInfo)
                        Next
                    Next

                Else
                    .PageTotal_EntryItems = Nothing
                End If

                '-- 線
                If (Me.LineEntryItems IsNot Nothing) Then
                    ReDim .LineEntryItems(Me.LineEntryItems.Length - 1)

                    For Int_Loop1 = 0 To .LineEntryItems.Length - 1
                        .LineEntryItems(Int_Loop1) = New NSDPPI_Seikyu_LineInfo
                        .LineEntryItems(Int_Loop1) = CType(Me.LineEntryItems(Int_Loop1).Clone, NSDPPI_Seikyu_LineInfo)
                    Next

                Else
                    .LineEntryItems = Nothing
                End If
                '-- データコネクト線
                If (Me.LineEntryDCItems IsNot Nothing) Then
                    ReDim .LineEntryDCItems(Me.LineEntryDCItems.Length - 1)

                    For Int_Loop1 = 0 To .LineEntryDCItems.Length - 1
                        .LineEntryDCItems(Int_Loop1) = New NSDPPI_Seikyu_LineInfo
                        .LineEntryDCItems(Int_Loop1) = CType(Me.LineEntryDCItems(Int_Loop1).Clone, NSDPPI_Seikyu_LineInfo)
                    Next

                Else
                    .LineEntryDCItems = Nothing
                End If


                '-- ファイル名
                .Str_FileName = Me.Str_FileName
                '-- 実行設定ファイル情報
                .Cls_RunInfo = Me.Cls_RunInfo

                '-- 画面関数用 Event
                .Int_Instance_Event_PrintPage = Me.Int_Instance_Event_PrintPage
                '-- プレビュー画面事前表示用イベントインスタンス(画面データの更新前に表示する為)
                .Int_Instance_Event_PrintPreviewShow = Me.Int_Instance_Event_PrintPreviewShow

            End With

            ' The caller gets the only reference to the new layout object. The handlers and run
            ' info it holds are still the same objects this layout uses.
            Return LayoutInfo
        End Function

        '-------------------------------------------------------------------------------
        '   値コピー関数 - SeikyuMoney_EntryItems/SeikyuMoney_EntryItems_Tmp
        '-------------------------------------------------------------------------------
        Public Sub Copy_SeikyuMoney_EntryItems_Tmp()
            ' Replaces SeikyuMoney_EntryItems_Tmp with a snapshot of SeikyuMoney_EntryItems of the
            ' same bounds. A grid of (3, 1) gives a 4 by 2 snapshot. SeikyuMoney_EntryItems must
            ' be non-null, because UBound is called on it directly and this method has no Try, so
            ' an error reaches the caller.
            Dim Int_Loop3 As Integer
            Dim Int_Loop4 As Integer
            Dim Int_IntBound1 As Integer
            Dim Int_IntBound2 As Integer

            Int_IntBound1 = UBound(Me.SeikyuMoney_EntryItems, 1)
            Int_IntBound2 = UBound(Me.SeikyuMoney_EntryItems, 2)

            ReDim Me.SeikyuMoney_EntryItems_Tmp(Int_IntBound1, Int_IntBound2)

            For Int_Loop3 = 0 To Int_IntBound1
                For Int_Loop4 = 0 To Int_IntBound2
                    Me.SeikyuMoney_EntryItems_Tmp(Int_Loop3, Int_Loop4) = New NSDPPI_Seikyu_ItemInfo
                    ' Each cell is a MemberwiseClone. Later scalar edits to the working grid's
                    ' items leave the snapshot alone, but edits made inside shared arrays such as
                    ' Str_PrintData appear in both.
                    Me.SeikyuMoney_EntryItems_Tmp(Int_Loop3, Int_Loop4) = CType(Me.SeikyuMoney_EntryItems(Int_Loop3, Int_Loop4).Clone, NSDPPI_Seikyu_ItemInfo)
                Next
            Next
        End Sub

    End Class

    '-- ３.５. 売上入力伝票入力項目情報クラス
    <System.Xml.Serialization.XmlRootAttribute("NSDPPI_S_II")> Public Class NSDPPI_Seikyu_ItemInfo
        Implements System.ICloneable

        ''' <summary>
        ''' Style_UnKnown is fixed at -1. Style_Header and Style_Meisai follow implicitly as 0 and
        ''' 1.
        ''' </summary>
        Public Enum NSD_PrintData_SouceDataStyle As Integer
            Style_UnKnown = -1
            Style_Header                                    '-- ヘッダー
            Style_Meisai                                    '-- 明細
        End Enum
        ''' <summary>
        ''' These values match NSDPPI_ItemInfo's enum of the same name, but the two are separate
        ''' types, so a value moves between them only through a cast.
        ''' </summary>
        Public Enum NSD_Strikethrough_LineStyle As Integer            '-- 取消線指定値
            Style_OneLine = 0                               '-- 一本線
            Style_TwoLine = 1                               '-- 二本線
            Style_EqualString = 2                           '-- ＝   NanameSenDan
            Style_AstaString = 3                            '-- ＊   NanameSenDan
            Style_Nothing = 99
        End Enum

        ''' <summary>
        ''' The values run from -1 (unknown) to 2. The constructor stores Kbn_NoDenpyou, 0, in the
        ''' single Int_PrintDataKbn slot.
        ''' </summary>
        Public Enum NSD_PrintDataDenpyouKbn As Integer
            Kbn_Unknown = -1
            Kbn_NoDenpyou = 0
            Kbn_Nyuukin = 1
            Kbn_Uriage = 2
        End Enum

        ''' <summary>
        ''' Style_Normal is fixed at 0, so Style_Fix is 1 and Style_PageNo is 2. These are the
        ''' numbers saved under the PStyle tag.
        ''' </summary>
        Public Enum NSD_PrintDataStyle As Integer
            Style_Normal = 0                                 '-- データーのみ
            Style_Fix                                       '-- データー＋固定文字のみ
            Style_PageNo                                    '-- ページデータ
        End Enum
        ''' <summary>
        ''' The shared tags match NSDPPI_ItemInfo. This class adds tags such as PPX, PStyle, SFix,
        ''' BCDK, SDSTLE, DCKNO, ChangeF, SCheckD1, SCheckD2 and DZNOut.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("IN")> Public Str_ItemName As String                   '-- 項目名称
        <System.Xml.Serialization.XmlElement("IS")> Public Int_ItemStyle As NSDClass.NSD_PrintOutItem_Style   '-- 項目スタイル

        <System.Xml.Serialization.XmlElement("BP")> Public Bln_Print As Boolean                     '-- 印刷するフラグ
        <System.Xml.Serialization.XmlElement("PX")> Public Sng_Print_X As Single                    '-- 印刷位置Ｘ
        <System.Xml.Serialization.XmlElement("PY")> Public Sng_Print_Y As Single                    '-- 印刷位置Ｙ

        ''' <summary>
        ''' This X value is stored alongside the print position and correction fields, and defaults
        ''' to 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PPX")> Public Sng_Print_Paragraph_X As Single         '-- 印刷位置段落Ｘ
        <System.Xml.Serialization.XmlElement("PHX")> Public Sng_Print_Hosei_X As Single             '-- 印刷位置補正Ｘ
        <System.Xml.Serialization.XmlElement("PHY")> Public Sng_Print_Hosei_Y As Single             '-- 印刷位置補正Ｙ

        <System.Xml.Serialization.XmlElement("IFont")> Public Cls_Font As NSDClass.NSD_FontInfo.NSDFontInfo '-- フォント

        <System.Xml.Serialization.XmlElement("IHSS")> Public Int_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style '-- 水平印刷設定スタイル
        <System.Xml.Serialization.XmlElement("SPWC")> Public Sng_Print_Width_Count As Single        '-- 印刷幅文字数
        <System.Xml.Serialization.XmlElement("IPWA")> Public Int_Print_Width_Align As NSDClass.NSD_HorizontalAlignment '-- 印刷幅文字数内の水平位置
        <System.Xml.Serialization.XmlElement("SPWS")> Public Sng_Print_Width_Space As Single        '-- 印刷幅文字数の左右スペース

        <System.Xml.Serialization.XmlElement("IPFC")> Public Int_Print_FixCount As Integer          '-- 印刷半角文字数
        <System.Xml.Serialization.XmlElement("IPFCA")> Public Int_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment  '-- 印刷半角文字数内の水平位置
        <System.Xml.Serialization.XmlElement("IHMC")> Public Int_HorizontalMaxCount As Integer     '-- 水平最大文字数

        <System.Xml.Serialization.XmlElement("SPVC")> Public Sng_Print_Row_Count As Single         '-- 印刷行数
        <System.Xml.Serialization.XmlElement("IPVA")> Public Int_Print_Row_Align As NSDClass.NSD_VerticalAlignment  '-- 印刷行数内の垂直位置
        <System.Xml.Serialization.XmlElement("IVMC")> Public Int_VerticalMaxCount As Integer        '-- 垂直最大文字数

        <System.Xml.Serialization.XmlElement("IS2")> Public Int_ItemSubStyle As Integer            '-- 項目サブスタイル

        <System.Xml.Serialization.XmlElement("MPDC")> Public Int_MaxPrintDataCount As Integer               '-- 印刷データ数
        ''' <summary>
        ''' This style is saved, while the print strings it applies to are not. It defaults to
        ''' Style_Normal (0).
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PStyle")> Public Int_PrintDataStyle As NSD_PrintDataStyle     '-- 印刷データーのスタイル

        ''' <summary>
        ''' The fixed string is saved under SFix. The print strings and document-type array beside
        ''' it are runtime-only.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("SFix")> Public Str_FixData As String                  '-- 固定文字列
        <System.Xml.Serialization.XmlIgnore()> Public Str_PrintData() As String                     '-- 印刷データ
        ''' <summary>
        ''' This runtime-only array starts with one slot set to Kbn_NoDenpyou, so a loaded item also
        ''' has that single entry.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Int_PrintDataKbn() As NSD_PrintDataDenpyouKbn     '-- 印刷データー対象伝票区分(伝票区分指定)

        <System.Xml.Serialization.XmlIgnore()> Public Str_SampleData As String                             '-- サンプルデータ
        <System.Xml.Serialization.XmlElement("SDS")> Public Int_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle    '-- サンプルデータスタイル

        ''' <summary>
        ''' The check flag defaults to False, the source style to Style_UnKnown (-1) and the
        ''' connected number to 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("BCDK")> Public Bln_CheckDenpyouKbn As Boolean             '-- 入力データー対象伝票区分(伝票区分指定を行うか行わないか)
        <System.Xml.Serialization.XmlElement("SDSTLE")> Public Int_SourceDataStyle As NSD_PrintData_SouceDataStyle    '-- ソースデータの種類
        <System.Xml.Serialization.XmlElement("DCKNO")> Public Int_DataConnectedKeisenNo As Integer                    ' '-- データコネクト罫線№(No)

        <System.Xml.Serialization.XmlElement("AddPX")> Public Sng_Print_AddX As Single              '-- 追加印刷位置Ｘ
        <System.Xml.Serialization.XmlElement("AddPY")> Public Sng_Print_AddY As Single              '-- 追加印刷位置Ｙ
        <System.Xml.Serialization.XmlElement("AddBStr")> Public Str_Add_BeforeString As String       '-- 追加文字列前
        <System.Xml.Serialization.XmlElement("AddAStr")> Public Str_Add_AfterString As String        '-- 追加文字列後
        ''' <summary>
        ''' This string has no XML tag of its own and is marked XmlIgnore, so it exists only while
        ''' the program runs.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Str_Add_OneAfterString As String

        <System.Xml.Serialization.XmlElement("DayChange")> Public Bln_DayChange As Boolean          '-- 日付変換するかしないか
        <System.Xml.Serialization.XmlElement("DayChangeF")> Public Str_DayChangeFormat As String    '-- 日付変換フォーマット
        ''' <summary>
        ''' This format is saved under ChangeF and defaults to Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("ChangeF")> Public Str_ChangeFormat As String    '-- 取得データを特定の文字列に置き換える文字列フォーマット

        <System.Xml.Serialization.XmlIgnore()> Public Int_StrikethroughLineStyle() As NSD_Strikethrough_LineStyle          '-- 取消線の種類
        <System.Xml.Serialization.XmlIgnore()> Public Bln_StrikethroughLine() As Boolean            '-- 取消線を引くか引かない

        <System.Xml.Serialization.XmlElement("BCD_S")> Public Int_BarcodeStyle As NSDBarcodeInfo.NSD_BARCODE_KIND    '-- バーコードスタイル
        <System.Xml.Serialization.XmlElement("BCD_IN")> Public Int_BarcodeInfoNo As Integer                         '-- バーコード情報№
        ''' <summary>
        ''' The two sample check strings are saved and default to the literal values set in the
        ''' constructor.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("SCheckD1")> Public Str_SampleCheckData1 As String            '-- サンプルチェックデータ１
        <System.Xml.Serialization.XmlElement("SCheckD2")> Public Str_SampleCheckData2 As String            '-- サンプルチェックデータ２
        ''' <summary>
        ''' This flag is saved under DZNOut and defaults to False.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("DZNOut")> Public Bln_DataZeroNotOut As Boolean           '-- ０を印字しない

        ''' <summary>
        ''' This default indexer works like the one in NSDPPI_ItemInfo: a read past the last slot
        ''' returns Nothing, and a write past it is dropped. With the constructor's single slot,
        ''' only index 0 stores anything.
        ''' </summary>
        Default Public Property PrintData(ByVal IntVal_Index As Integer) As String
            Get
                PrintData = Nothing
                If (Me.Str_PrintData.Length - 1 >= IntVal_Index) Then
                    PrintData = Me.Str_PrintData(IntVal_Index)
                End If
            End Get
            Set(ByVal value As String)
                If (Me.Str_PrintData.Length - 1 >= IntVal_Index) Then
                    Me.Str_PrintData(IntVal_Index) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Sets the same neutral defaults as NSDPPI_ItemInfo and also initializes the extra fields:
        ''' paragraph X 0, normal data style, unknown source style, connected number 0,
        ''' zero-suppression off. Both runtime arrays end with one slot each.
        ''' </summary>
        Public Sub New()
            Str_ItemName = Nothing
            Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data                          '-- 項目スタイル

            Bln_Print = True                            '-- 印刷するフラグ
            Sng_Print_X = 0                             '-- 印刷位置Ｘ
            Sng_Print_Y = 0                             '-- 印刷位置Ｙ
            Sng_Print_Paragraph_X = 0                   '-- 印刷位置段落Ｘ
            Sng_Print_Hosei_X = 0                       '-- 印刷位置補正Ｘ
            Sng_Print_Hosei_Y = 0                       '-- 印刷位置補正Ｙ

            Cls_Font = Nothing                          '-- フォント

            Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width                '-- 水平印刷設定スタイル
            Sng_Print_Width_Count = 0                   '-- 印刷幅文字数
            Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Left               '-- 印刷幅文字数内の水平位置(左揃え)
            Sng_Print_Width_Space = 0                   '-- 印刷幅文字数の左右スペース

            Int_Print_FixCount = 0                      '-- 印刷半角文字数
            Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left            '-- 印刷半角文字数内の水平位置(左揃え)
            Int_HorizontalMaxCount = 0                  '-- 水平最大文字数

            Sng_Print_Row_Count = 1                     '-- 印刷行数
            Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Top                    '-- 印刷行数内の垂直位置(上揃え)
            Int_VerticalMaxCount = 0                    '-- 垂直最大文字数

            Int_ItemSubStyle = 0                        '-- 項目サブスタイル

            Int_MaxPrintDataCount = 0                   '-- 印刷データ数
            Int_PrintDataStyle = NSD_PrintDataStyle.Style_Normal                        '-- 印刷データーのスタイル

            Str_FixData = Nothing                       '-- 固定文字列
            Str_PrintData = Nothing                     '-- 印刷データ
            Int_PrintDataKbn = Nothing                  '-- 印刷データー対象伝票区分(伝票区分指定)

            Str_SampleData = Nothing                    '-- サンプルデータ
            Int_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal        '-- サンプルデータスタイル

            Bln_CheckDenpyouKbn = False                 '-- 入力データー対象伝票区分(伝票区分指定を行うか行わないか)
            Int_SourceDataStyle = NSD_PrintData_SouceDataStyle.Style_UnKnown            '-- ソースデータの種類
            Int_DataConnectedKeisenNo = 0               ' '-- データコネクト罫線№(No)

            Sng_Print_AddX = 0                          '-- 追加印刷位置Ｘ
            Sng_Print_AddY = 0                          '-- 追加印刷位置Ｙ
            Str_Add_BeforeString = Nothing              '-- 追加文字列前
            Str_Add_AfterString = Nothing               '-- 追加文字列後
            Str_Add_OneAfterString = Nothing

            Bln_DayChange = False                       '-- 日付変換するかしないか
            Str_DayChangeFormat = Nothing               '-- 日付変換フォーマット
            Str_ChangeFormat = Nothing               '-- 取得データを特定の文字列に置き換える文字列フォーマット

            Int_StrikethroughLineStyle = Nothing        '-- 取消線のタイプ
            Bln_StrikethroughLine = Nothing             '-- 取消線を引くか引かないか

            Int_BarcodeStyle = NSDBarcodeInfo.NSD_BARCODE_KIND.CODE_UnKnown         '-- バーコードスタイル
            Int_BarcodeInfoNo = -1                      '-- バーコード情報№
            Str_SampleCheckData1 = "999999999"          '-- サンプルチェックデータ１
            Str_SampleCheckData2 = "123"                '-- サンプルチェックデータ２
            Bln_DataZeroNotOut = False                  '-- ０を印字しない

            Try
                '-- メモリー配列確保
                ReDim Me.Str_PrintData(0)
                ' The document-type array mirrors Str_PrintData with a single slot, and that slot
                ' is given the "no document" value 0 rather than Kbn_Unknown.
                ReDim Me.Int_PrintDataKbn(0)
                Me.Int_PrintDataKbn(0) = NSD_PrintDataDenpyouKbn.Kbn_NoDenpyou
            Catch ex As Exception
            End Try
        End Sub

        '-------------------------------------------------------------------------------
        '   クローン関数
        '-------------------------------------------------------------------------------
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' This class has no Copy method, so layout Copy and SetEntry2DimTo1Dim duplicate items
            ' through this shallow clone. Cls_Font, Str_PrintData, Int_PrintDataKbn and the
            ' strikethrough arrays stay shared between original and copy.
            Return MemberwiseClone()
        End Function

    End Class

    '-- ３.５. 売上入力伝票入力項目情報クラス
    <System.Xml.Serialization.XmlRootAttribute("NSDPPI_S_LI")> Public Class NSDPPI_Seikyu_LineInfo
        Implements System.ICloneable

        ''' <summary>
        ''' Maps positions in the CSV constructor's array to fields: 0 kind, 1 connected number, 2
        ''' to 5 the two points X1, Y1, X2, Y2, 6 width, 7 dash style, 8 arrow cap, 9 color.
        ''' Positions of 10 or more match no case and are ignored.
        ''' </summary>
        Public Enum NSD_SetIndex As Integer
            Index_Kind
            Index_DataConnectedNo
            Index_X1
            Index_Y1

            Index_X2
            Index_Y2
            Index_Width
            Index_DashStyle

            Index_ArrowCapStyle
            Index_Color1
        End Enum
        ''' <summary>
        ''' The kind values are 0 to 3 and 9; the numbers 4 to 8 are not defined. The CSV
        ''' constructor turns any value outside this set into Kind_Line.
        ''' </summary>
        Public Enum NSD_ImageKind As Integer

            Kind_Line = 0
            Kind_Box = 1
            Kind_BoxFull = 2
            Kind_Circle = 3
            Kind_Image = 9

        End Enum
        ''' <summary>
        ''' Printing is on by default in both constructors, and this flag is saved under BP.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("BP")> Public Bln_Print As Boolean                     '-- 印刷するフラグ

        '-- 種別
        <System.Xml.Serialization.XmlElement("Kind")> Public Int_Kind As NSD_ImageKind             '-- 種別

        ''' <summary>
        ''' The two points are saved as PX1/PY1 and PX2/PY2. The CSV constructor fills them from
        ''' positions 2 to 5.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PX1")> Public Sng_Print_X1 As Single      '-- 印刷位置Ｘ1
        <System.Xml.Serialization.XmlElement("PY1")> Public Sng_Print_Y1 As Single      '-- 印刷位置Ｙ1
        <System.Xml.Serialization.XmlElement("PX2")> Public Sng_Print_X2 As Single      '-- 印刷位置Ｘ2
        <System.Xml.Serialization.XmlElement("PY2")> Public Sng_Print_Y2 As Single      '-- 印刷位置Ｙ2

        ''' <summary>
        ''' These correction offsets default to 0 and are not read from CSV input.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PHX")> Public Sng_Print_Hosei_X As Single    '-- ／補正位置Ｘ
        <System.Xml.Serialization.XmlElement("PHY")> Public Sng_Print_Hosei_Y As Single    '-- ／補正位置Ｙ

        ''' <summary>
        ''' The width defaults to 1, the dash style to Solid and the arrow cap to NoStyle. Only
        ''' line, box and filled-box kinds take dash and arrow values from CSV input.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PWIDTH")> Public Sng_Print_Width As Single   '-- ／開始-太さ指定幅
        <System.Xml.Serialization.XmlElement("PDSTYLE")> Public Int_DashStyle As Drawing2D.DashStyle           '-- ／開始-点線種別
        <System.Xml.Serialization.XmlElement("PARROW")> Public Int_ArrowCapStyle As NSDPrintOut.ArrowCapStyle        '-- ／開始-矢印種別

        '-- 画像データ
        <System.Xml.Serialization.XmlIgnore()> Public Cls_Color1 As Color                           '-- 色
        ''' <summary>
        ''' Both Color fields are XmlIgnore. A System.Drawing.Color is a structure, so each entry
        ''' holds its own value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Cls_Color2 As Color                           '-- 色
        ''' <summary>
        ''' These FileColor fields are what gets saved. They start as Nothing and are filled from
        ''' the Color fields only by SetFileColor(True).
        ''' </summary>
        <System.Xml.Serialization.XmlElement("Color1")> Public Cls_FColor1 As NSDClass.NSD_ColorInfo.FileColor
        <System.Xml.Serialization.XmlElement("Color2")> Public Cls_FColor2 As NSDClass.NSD_ColorInfo.FileColor
        ''' <summary>
        ''' These added offsets default to 0 and are saved under AddPX and AddPY.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("AddPX")> Public Sng_Print_AddX As Single             '-- 追加印刷位置Ｘ
        <System.Xml.Serialization.XmlElement("AddPY")> Public Sng_Print_AddY As Single             '-- 追加印刷位置Ｙ

        '-- データコネクト
        '-- データコネクト罫線No
        <System.Xml.Serialization.XmlElement("DCNO")> Public Int_DataConnectedNo As Integer       '-- No


        ''' <summary>
        ''' Sets the defaults for a plain black solid line of width 1 with zero coordinates and no
        ''' file colors. The CSV constructor repeats these same defaults before reading its input.
        ''' </summary>
        Public Sub New()
            Bln_Print = True                            '-- 印刷するフラグ
            Int_Kind = NSD_ImageKind.Kind_Line          '-- 種別

            Sng_Print_X1 = 0                            '-- 印刷位置Ｘ1
            Sng_Print_Y1 = 0                            '-- 印刷位置Ｙ1
            Sng_Print_X2 = 0                            '-- 印刷位置Ｘ2
            Sng_Print_Y2 = 0                            '-- 印刷位置Ｙ2

            Sng_Print_Hosei_X = 0                       '-- ／補正位置Ｘ
            Sng_Print_Hosei_Y = 0                       '-- ／補正位置Ｙ

            Sng_Print_Width = 1                         '-- ／開始-太さ指定幅
            Int_DashStyle = Drawing2D.DashStyle.Solid                      '-- ／開始-点線種別
            Int_ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle   '-- ／開始-矢印種別

            '-- 画像データ
            Cls_Color1 = Color.Black                        '-- 色
            Cls_Color2 = Color.Black                        '-- 色
            Cls_FColor1 = Nothing
            Cls_FColor2 = Nothing

            Sng_Print_AddX = 0                          '-- 追加印刷位置Ｘ
            Sng_Print_AddY = 0                          '-- 追加印刷位置Ｙ

            '-- データコネクト罫線No
            Int_DataConnectedNo = 0                     '-- No

            Try
            Catch ex As Exception
            End Try

        End Sub

        '-------------------------------------------------------------------------------
        '   CSV入力 - コンストラクタ
        '-------------------------------------------------------------------------------
        Public Sub New(ByVal Obj_Data() As Object)
            ' Starts from the same defaults as the parameterless constructor, so any position
            ' missing from a short input array keeps its default. For example, a 3-element array
            ' sets only kind, connected number and X1.
            Bln_Print = True                            '-- 印刷するフラグ
            Int_Kind = NSD_ImageKind.Kind_Line          '-- 種別

            Sng_Print_X1 = 0                            '-- 印刷位置Ｘ1
            Sng_Print_Y1 = 0                            '-- 印刷位置Ｙ1
            Sng_Print_X2 = 0                            '-- 印刷位置Ｘ2
            Sng_Print_Y2 = 0                            '-- 印刷位置Ｙ2

            Sng_Print_Hosei_X = 0                       '-- ／補正位置Ｘ
            Sng_Print_Hosei_Y = 0                       '-- ／補正位置Ｙ

            Sng_Print_Width = 1                         '-- ／開始-太さ指定幅
            Int_DashStyle = Drawing2D.DashStyle.Solid                      '-- ／開始-点線種別
            Int_ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle   '-- ／開始-矢印種別

            '-- 画像データ
            Cls_Color1 = Color.Black                        '-- 色
            Cls_Color2 = Color.Black                        '-- 色
            Cls_FColor1 = Nothing
            Cls_FColor2 = Nothing

            Sng_Print_AddX = 0                          '-- 追加印刷位置Ｘ
            Sng_Print_AddY = 0                          '-- 追加印刷位置Ｙ

            '-- 20130130
            '-- データコネクト罫線No
            Int_DataConnectedNo = 0                     '-- No

            '-- 20130130 以降
            ' パラメーターが 0始まりであること定義。
            Try
                ' Input positions are read in order, and a later position's handling can depend on
                ' earlier ones. For example, positions 7 to 9 check the kind already set from
                ' position 0.
                Dim Int_Loop1 As Integer
                ' 設定
                For Int_Loop1 = 0 To Obj_Data.Length - 1
                    ' The loop index is cast to NSD_SetIndex, so the input position alone decides
                    ' which field it sets; the values carry no labels.
                    Select Case CType(Int_Loop1, NSD_SetIndex)
                        Case NSD_SetIndex.Index_Kind
                            Me.Int_Kind = CType(ConvertInt32(Obj_Data(Int_Loop1)), NSD_ImageKind)
                            ' Unknown kinds are reset to a line. An input of 5 becomes Kind_Line
                            ' (0), while 9 stays Kind_Image.
                            Select Case Me.Int_Kind
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull, NSD_ImageKind.Kind_Circle, NSD_ImageKind.Kind_Image
                                Case Else
                                    Me.Int_Kind = NSD_ImageKind.Kind_Line
                            End Select
                        Case NSD_SetIndex.Index_DataConnectedNo
                            ' Only numeric input is converted. Anything else leaves the connected
                            ' number at its default 0.
                            If (IsNumeric(Obj_Data(Int_Loop1))) Then
                                Me.Int_DataConnectedNo = CType(ConvertInt32(Obj_Data(Int_Loop1)), Integer)
                            End If
                        Case NSD_SetIndex.Index_X1
                            ' Each coordinate goes through CStr before ConvertSing, so numbers and
                            ' strings in the input array are handled the same way.
                            Me.Sng_Print_X1 = ConvertSing(CStr(Obj_Data(Int_Loop1)))
                        Case NSD_SetIndex.Index_Y1
                            Me.Sng_Print_Y1 = ConvertSing(CStr(Obj_Data(Int_Loop1)))
                        Case NSD_SetIndex.Index_X2
                            Me.Sng_Print_X2 = ConvertSing(CStr(Obj_Data(Int_Loop1)))
                        Case NSD_SetIndex.Index_Y2
                            Me.Sng_Print_Y2 = ConvertSing(CStr(Obj_Data(Int_Loop1)))
                        Case NSD_SetIndex.Index_Width
                            Me.Sng_Print_Width = ConvertSing(CStr(Obj_Data(Int_Loop1)))
                        Case NSD_SetIndex.Index_DashStyle
                            ' Circles and images keep the default Solid dash style. A circle row
                            ' with 2 at position 7 still ends with Solid.
                            Select Case Me.Int_Kind
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull
                                    Me.Int_DashStyle = CType(ConvertInt32(Obj_Data(Int_Loop1)), System.Drawing.Drawing2D.DashStyle)
                            End Select
                        Case NSD_SetIndex.Index_ArrowCapStyle
                            ' The arrow cap follows the same kind rule as the dash style, so only
                            ' line, box and filled-box rows take it from input.
                            Select Case Me.Int_Kind
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull
                                    Me.Int_ArrowCapStyle = CType(ConvertInt32(Obj_Data(Int_Loop1)), NSDPrintOut.ArrowCapStyle)
                            End Select
                        Case NSD_SetIndex.Index_Color1 '- 線・ボックス
                            Select Case Me.Int_Kind
                                Case NSD_ImageKind.Kind_Line, NSD_ImageKind.Kind_Box, NSD_ImageKind.Kind_BoxFull
                                    ' CType of an Object to Color succeeds only when the element
                                    ' holds a boxed Color. Any other value throws into the Catch,
                                    ' which ends the loop and keeps the fields set so far.
                                    Me.Cls_Color1 = CType(Obj_Data(Int_Loop1), Drawing.Color)
                            End Select
                    End Select
                Next Int_Loop1
            Catch ex As Exception

            End Try
        End Sub

        '-------------------------------------------------------------------------------
        '   色情報設定
        '-------------------------------------------------------------------------------
        Public Sub SetFileColor(ByVal BlnVal_RGB As Boolean)
            ' Moves both line colors between the runtime Color fields and the saved FileColor
            ' fields. False fills the Colors from the file values, and True fills the file values
            ' from the Colors. The conversion itself is done by NSDColorChange.
            Const CstBln_RGB As Boolean = True
            Dim Cls_NSDColorChange As NSDClass.NSD_ColorInfo.NSDColorChange

            Try
                Cls_NSDColorChange = New NSDClass.NSD_ColorInfo.NSDColorChange
                Try
                    ' Only False and True exist, so the ElseIf is the True case written against
                    ' the named constant.
                    If (BlnVal_RGB = False) Then
                        ' ファイルに格納されている情報をColor情報に格納
                        Cls_NSDColorChange.FileColorToColor(Me.Cls_FColor1, Me.Cls_Color1)
                        ' The second color is converted the same way as the first, so both colors
                        ' stay in step.
                        Cls_NSDColorChange.FileColorToColor(Me.Cls_FColor2, Me.Cls_Color2)

                    ElseIf (BlnVal_RGB = CstBln_RGB) Then
                        ' Color情報をファイルFileColor情報に格納
                        Cls_NSDColorChange.ColorToFileColor(Me.Cls_Color1, Me.Cls_FColor1)
                        Cls_NSDColorChange.ColorToFileColor(Me.Cls_Color2, Me.Cls_FColor2)
                    End If
                Catch ex As Exception

                Finally
                    ' The Finally drops the converter reference whether or not either conversion
                    ' threw. Exceptions from the conversion are caught and not passed on.
                    Cls_NSDColorChange = Nothing
                End Try
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Converts one Color and FileColor pair in place through ByRef. False builds the Color
        ''' from the file's A, R, G, B values; True writes the Color's channels into the FileColor.
        ''' </summary>
        Private Sub ChageColor(ByVal BlnVal_RGB As Boolean, ByRef Cls_Color As Color, ByRef Cls_FColor As NSDClass.NSD_ColorInfo.FileColor)
            Const CstBln_RGB As Boolean = True

            Try
                If (BlnVal_RGB = False) Then
                    ' When there is no saved color, the Color is left unchanged, for example at
                    ' its Black default.
                    If (Cls_FColor IsNot Nothing) Then
                        With Cls_FColor
                            ' The four stored components are converted with CInt and combined
                            ' through Color.FromArgb in alpha, red, green, blue order.
                            Cls_Color = Color.FromArgb(CInt(.A), CInt(.R), CInt(.G), CInt(.B))
                        End With
                    End If

                ElseIf (BlnVal_RGB = CstBln_RGB) Then
                    ' A missing FileColor is created here. Because the parameter is ByRef, the
                    ' caller's field then points at the new object.
                    If (Cls_FColor Is Nothing) Then
                        Cls_FColor = New NSDClass.NSD_ColorInfo.FileColor
                    End If
                    With Cls_FColor
                        ' Color.Black stores A = 255, R = 0, G = 0, B = 0.
                        .A = Cls_Color.A
                        .R = Cls_Color.R
                        .G = Cls_Color.G
                        .B = Cls_Color.B
                    End With
                End If

            Catch ex As Exception
            End Try
        End Sub


        '-------------------------------------------------------------------------------
        '   クローン関数
        '-------------------------------------------------------------------------------
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The cloned entry gets its own copies of the two Color values, which are structures.
            ' The FileColor objects are shared with the original until one side assigns a new one.
            Return MemberwiseClone()

        End Function
    End Class

End Class
