' Defines the default print definition for each item of the NSDUriage_TypeE layout and turns read
' header and detail records into print data for those items. Set_Item maps an item index to a
' fixed position, a width or fixed count, a row count, sample text and a number of data slots, and
' writes these into an NSDPPI_ItemInfo. SetReadDataToPrintData walks the layout's entries in index
' order and skips those whose Bln_Print is off. For each remaining entry it builds a value through
' GetDataValue and hands it to SetPrintData. Both methods read the Cls_Item and Cls_UriageDenpyou
' fields, so both must be set before either method is called.
Imports NSDClass
Partial Public Class NSDUriageDenpyou
    Implements ICloneable
    Partial Public Class NSDUriage_TypeE
        Implements IDisposable
#Region "伝票印刷定義"
        ''' <summary>
        ''' Supplies the detail count, the style number, the NSDJoin string helper and the
        ''' strike-through line style used below, and is passed on to SetPrintData; it is not
        ''' assigned in this file.
        ''' </summary>
        Private Cls_Item As NSDUriageItemInfo
        ''' <summary>
        ''' Supplies GetExclusiveDenpyouStyleNo, GetCalcInfo and SetPrintData to the conversion
        ''' loop; like Cls_Item, it is not assigned in this file.
        ''' </summary>
        Private Cls_UriageDenpyou As NSDUriageDenpyou
        ''' <summary>
        ''' アイテムプリンタ定義を設定する関数
        ''' </summary>
        ''' <param name="IntVal_Index">設定するインデックス</param>
        ''' <param name="ClsRef_Item">変更するプリンタ定義</param>
        ''' <returns>True:成功/False:失敗</returns>
        ''' <remarks></remarks>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' Stays True for every index that one of the Case branches handles; only the Case Else
            ' branch turns it False.
            Dim RtBln As Boolean = True
            Try
                Dim BlnPrint As Boolean
                Dim BlnDayChange As Boolean
                Dim ClsFont As NSD_FontInfo.NSDFontInfo
                Dim IntMaxPrintDataCount As Integer
                Dim IntHorizontalMaxCount As Integer
                Dim StrName As String
                Dim IntItemStyle As NSD_PrintOutItem_Style
                Dim IntHorizontalSettingStyle As NSD_Print_Horizontal_Setting_Style
                Dim StrPrintAddBeforeString As String
                Dim StrPrintAddAfterString As String
                Dim IntMaxMeisaiCount As Integer
                Dim SngPrintX As Single
                Dim SngPrintY As Single
                Dim SngPrintHoseiX As Single
                Dim SngPrintHoseiY As Single
                Dim SngPrintWidthCount As Single
                Dim IntPrintWidthAlign As NSD_HorizontalAlignment
                Dim IntPrintFixCount As Integer
                Dim IntPrintFixCountAlign As NSD_HorizontalAlignment
                Dim SngPrintSpace As Single
                Dim SngPrintRowCount As Single
                Dim IntPrintRowAlign As NSD_VerticalAlignment
                Dim IntVerticalMaxCount As Integer
                Dim StrSampleData As String
                Dim IntSampleDataStyle As NSD_PrintOutItem_SampleDataStyle
                Dim SngPrintAddX As Single
                Dim SngPrintAddY As Single
                ' Declared as Object but only ever holds a format string or Nothing; CStr turns it
                ' into a String when it is copied to the item.
                Dim StrDayChangeFormat As Object
                ' Each item starts from these defaults, and its Case below overrides only what
                ' differs. An item that sets nothing else gets one data slot and one row, left
                ' alignment, width-based horizontal sizing, and no date conversion.
                BlnPrint = True
                StrName = Nothing
                IntItemStyle = NSD_PrintOutItem_Style.Style_Data
                SngPrintX = 0
                SngPrintY = 0
                IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                SngPrintHoseiX = 0
                IntPrintWidthAlign = NSD_HorizontalAlignment.Left
                IntPrintFixCount = 0
                IntPrintFixCountAlign = NSD_HorizontalAlignment.Left
                IntHorizontalMaxCount = 0
                SngPrintSpace = 0
                SngPrintRowCount = 1
                IntPrintRowAlign = NSD_VerticalAlignment.Top
                IntVerticalMaxCount = 0
                SngPrintWidthCount = 0
                SngPrintHoseiY = 0
                ClsFont = Nothing
                IntMaxPrintDataCount = 1
                StrSampleData = Nothing
                IntSampleDataStyle = NSD_PrintOutItem_SampleDataStyle.Style_Normal
                SngPrintAddX = 0
                SngPrintAddY = 0
                StrPrintAddBeforeString = Nothing
                StrPrintAddAfterString = Nothing
                BlnDayChange = False
                StrDayChangeFormat = Nothing
                ' Gives the number of data slots for each detail item, taken from Cls_Item unless
                ' the slip style below overrides it.
                IntMaxMeisaiCount = Cls_Item.IntCls_MaxMeisaiCount
                ' Style number 0 pins the detail count to 6 whatever IntCls_MaxMeisaiCount holds.
                ' For example, a configured count of 8 still yields six slots, indexes 0 to 5, for
                ' each detail item.
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0
                        IntMaxMeisaiCount = 6
                End Select

                ' Each case compares the index as an Integer against an enum value, so any integer
                ' without a matching case falls to Case Else.
                Select Case IntVal_Index
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_HYOUSHOU, Integer)
                        ' The four *_HYOUSHOU section entries carry only a name with Style_Name
                        ' and Bln_Print False, with no position, width or sample data.
                        BlnPrint = False
                        IntItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "ヘッダー情報"
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Num, Integer)
                        StrName = "得意先№"
                        SngPrintX = 18
                        SngPrintY = 3
                        StrSampleData = "99999"
                        SngPrintWidthCount = 10
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Name, Integer)
                        StrName = "得意先"
                        SngPrintX = 11
                        SngPrintY = 1
                        StrSampleData = "* -------- 得意先名 -------- *"
                        SngPrintWidthCount = 30
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Nouhinbasho1, Integer)
                        StrName = "納品場所"
                        SngPrintX = 14
                        SngPrintY = 4
                        ' Multi-row samples are built with NSDJoin and vbCrLf. SngPrintRowCount is
                        ' set to the number of comma-separated parts, here 4, and the block is
                        ' centred vertically.
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---------- 納品場所(1) ----------- *,* ---------- 納品場所(2) ----------- *,* ---------- 納品場所(3) ----------- *,* ---------- 納品場所(4) ----------- *", vbCrLf)
                        SngPrintRowCount = 4
                        IntPrintRowAlign = NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 38
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisakicode, Integer)
                        StrName = "取引先コード"
                        SngPrintX = 54
                        SngPrintY = 7
                        StrSampleData = "9999999999"
                        SngPrintWidthCount = 10
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Syukkabi, Integer)
                        StrName = "出荷日"
                        SngPrintX = 54
                        SngPrintY = 4.3
                        StrSampleData = "99 99 99"
                        SngPrintWidthCount = 6
                        SngPrintSpace = 1.1
                        ' This date item is converted with "yy MM dd", which gives two digits each
                        ' for year, month and day separated by spaces. That is the same
                        ' eight-character shape as the sample "99 99 99"; SngPrintSpace is set to
                        ' 1.1 for this item.
                        BlnDayChange = True
                        StrDayChangeFormat = "yy MM dd"
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki, Integer)
                        StrName = "取引先"
                        SngPrintX = 68
                        SngPrintY = 5
                        ' Three comma-separated parts, matched by SngPrintRowCount 3 below.
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 取引先(1) ----- *,* ----- 取引先(2) ----- *,* ----- 取引先(3) ----- *", vbCrLf)
                        SngPrintRowCount = 3
                        IntPrintRowAlign = NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 25
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Seikyuutsuki, Integer)
                        StrName = "請求月"
                        SngPrintX = 63.5
                        SngPrintY = 7
                        StrSampleData = "999"
                        SngPrintWidthCount = 3
                        ' Header_Seikyuutsuki and Header_CD are the only width items that centre
                        ' their value, each in a width of 3; the other width items keep the
                        ' default left alignment.
                        IntPrintWidthAlign = NSD_HorizontalAlignment.Center
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Hacchusha, Integer)
                        StrName = "発注者"
                        SngPrintX = 71.5
                        SngPrintY = 1
                        StrSampleData = "*発注者 *"
                        SngPrintWidthCount = 9
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Hacchunum, Integer)
                        StrName = "発注№"
                        SngPrintX = 71.5
                        SngPrintY = 2.8
                        StrSampleData = "999999999"
                        SngPrintWidthCount = 9
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Nouhinkubun, Integer)
                        StrName = "納品区分"
                        SngPrintX = 14
                        SngPrintY = 22.5
                        StrSampleData = "*---*"
                        SngPrintWidthCount = 5
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Hacchutencode, Integer)
                        StrName = "発注店コード"
                        SngPrintX = 23
                        SngPrintY = 22.5
                        StrSampleData = "*-----*"
                        SngPrintWidthCount = 7
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Hacchutenname, Integer)
                        StrName = "発注店名"
                        SngPrintX = 33
                        SngPrintY = 22.5
                        StrSampleData = "* --- 発注店名 -- *"
                        SngPrintWidthCount = 19
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyounum, Integer)
                        StrName = "伝票番号"
                        SngPrintX = 81
                        SngPrintY = 2
                        StrSampleData = "9999999999"
                        SngPrintWidthCount = 10
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Header_CD, Integer)
                        StrName = "CD(チェックデジット)"
                        SngPrintX = 90
                        SngPrintY = 2
                        StrSampleData = "999"
                        SngPrintWidthCount = 3
                        IntPrintWidthAlign = NSD_HorizontalAlignment.Center
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HYOUSHOU, Integer)
                        BlnPrint = False
                        IntItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "明細情報"
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_ShoohinNum, Integer)
                        StrName = "商品№"
                        SngPrintX = 13
                        SngPrintY = 10
                        StrSampleData = "99999"
                        SngPrintWidthCount = 9
                        ' Detail items set IntMaxPrintDataCount to IntMaxMeisaiCount, so they get
                        ' one data slot for each detail line, and each is paired with SngPrintAddY
                        ' 2. Header and footer items keep the single default slot.
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HacchuNum, Integer)
                        StrName = "発注№"
                        ' Shares the position 13, 10 with Meisai_ShoohinNum, but it has two rows
                        ' where that item has one.
                        SngPrintX = 13
                        SngPrintY = 10
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("99999999,99999999", vbCrLf)
                        SngPrintRowCount = 2
                        IntPrintRowAlign = NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 8
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_ShohinCode, Integer)
                        StrName = "商品コード"
                        SngPrintX = 20
                        SngPrintY = 10
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*商品コード1*,*商品コード2*", vbCrLf)
                        SngPrintRowCount = 2
                        IntPrintRowAlign = NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 13
                        SngPrintSpace = 1
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_ShohinName, Integer)
                        StrName = "商品名"
                        SngPrintX = 34
                        SngPrintY = 10
                        StrSampleData = "* ------ 商品名 ------ *"
                        SngPrintWidthCount = 24
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_KATABAN, Integer)
                        StrName = "型番"
                        SngPrintX = 34
                        ' Uses the same X as Meisai_ShohinName with a Y one greater, 11 against
                        ' 10.
                        SngPrintY = 11
                        StrSampleData = "* -------- 型番 ------ *"
                        SngPrintWidthCount = 24
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suuryou, Integer)
                        StrName = "数量"
                        SngPrintX = 57
                        SngPrintY = 11
                        StrSampleData = "999999"
                        ' Fixed-count style sets IntPrintFixCount with right alignment and leaves
                        ' SngPrintWidthCount at 0. The counts 6, 9 and 10 in these detail items
                        ' equal the lengths of their samples "999999", "999999999" and
                        ' "9999999999".
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 6
                        SngPrintSpace = 1
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Tanka, Integer)
                        StrName = "単価"
                        SngPrintX = 63
                        SngPrintY = 11
                        StrSampleData = "999999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 9
                        SngPrintSpace = 1
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kingaku, Integer)
                        StrName = "金額"
                        SngPrintX = 72
                        SngPrintY = 11
                        StrSampleData = "9999999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 10
                        SngPrintSpace = 1
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiCheck, Integer)
                        StrName = "明細チェック"
                        SngPrintX = 82
                        SngPrintY = 10
                        ' Two rows, each two characters wide, matching SngPrintWidthCount 2.
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("**,**", vbCrLf)
                        SngPrintRowCount = 2
                        IntPrintRowAlign = NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 2
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiTekiyou, Integer)
                        StrName = "明細摘要"
                        SngPrintX = 85
                        SngPrintY = 10
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--(1)--*,*--(2)--*", vbCrLf)
                        SngPrintRowCount = 2
                        IntPrintRowAlign = NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 9
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Footer_HYOUSHOU, Integer)
                        BlnPrint = False
                        IntItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "フッター情報"
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyou, Integer)
                        StrName = "摘要"
                        SngPrintX = 13
                        SngPrintY = 24
                        ' Five comma-separated parts give the five rows set by SngPrintRowCount
                        ' below, each 44 wide.
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* --------------- 摘要(1) ---------------- *,* --------------- 摘要(2) ---------------- *,* --------------- 摘要(3) ---------------- *,* --------------- 摘要(4) ---------------- *,* --------------- 摘要(5) ---------------- *", vbCrLf)
                        SngPrintRowCount = 5
                        IntPrintRowAlign = NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 44
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Footer_SUM_Suuryou, Integer)
                        StrName = "合計数量"
                        ' The footer totals reuse the X of the matching detail columns, 57 for the
                        ' quantity and 72 for the amount, with the same fixed counts. They keep
                        ' the single default slot.
                        SngPrintX = 57
                        SngPrintY = 23
                        StrSampleData = "999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 6
                        SngPrintSpace = 1
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Footer_SUM_Kingaku, Integer)
                        StrName = "合計金額"
                        SngPrintX = 72
                        SngPrintY = 23
                        StrSampleData = "9999999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 10
                        SngPrintSpace = 1
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Footer_JYURYOU_KAKUNINCODE, Integer)
                        StrName = "受領確認コード"
                        ' Both of these footer items sit at X 71 with width 12, at Y 25 and Y 27.
                        SngPrintX = 71
                        SngPrintY = 25
                        StrSampleData = "999999999999"
                        SngPrintWidthCount = 12
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.Footer_JYURYOU_KAKUNINNAME, Integer)
                        StrName = "受領確認者"
                        SngPrintX = 71
                        SngPrintY = 27
                        StrSampleData = "*受領確認者*"
                        SngPrintWidthCount = 12
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.OTHER_HYOUSHOU, Integer)
                        BlnPrint = False
                        IntItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "その他情報"
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.OTHER_ProductNum, Integer)
                        ' These two OTHER items have full positions and samples but start with
                        ' Bln_Print False. The conversion loop skips them unless the flag is
                        ' turned on in the layout.
                        BlnPrint = False
                        StrName = "自社伝票№"
                        SngPrintX = 6
                        SngPrintY = 1
                        ' Joined with a plain vbCrLf instead of NSDJoin, giving two rows aligned
                        ' to the bottom.
                        StrSampleData = "0000" & vbCrLf & "0001"
                        SngPrintRowCount = 2
                        IntPrintRowAlign = NSD_VerticalAlignment.Bottom
                        SngPrintWidthCount = 5
                    Case CType(NSDUriage_TypeE.NSD_UriageDenpyou_Data_PrintState_Index.OTHER_SeikyuuDate, Integer)
                        BlnPrint = False
                        StrName = "請求日"
                        SngPrintX = 83
                        SngPrintY = 8
                        StrSampleData = "9999/99/99"
                        SngPrintWidthCount = 10
                        BlnDayChange = True
                        ' "yyyy/MM/dd" produces ten characters, which matches SngPrintWidthCount
                        ' 10 and the sample "9999/99/99".
                        StrDayChangeFormat = "yyyy/MM/dd"
                    Case Else
                        ' For an unknown index the function reports False, but the code after the
                        ' Select still writes the defaults into ClsRef_Item: no name, printable,
                        ' position 0,0 and one slot.
                        RtBln = False
                End Select

                ' ClsRef_Item is ByRef, so a Nothing argument is replaced by a new instance that
                ' the caller receives. An existing instance is overwritten field by field instead.
                If ClsRef_Item Is Nothing Then ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                With ClsRef_Item
                    .Str_ItemName = StrName
                    .Int_ItemStyle = IntItemStyle
                    .Bln_Print = BlnPrint
                    .Sng_Print_X = SngPrintX
                    .Sng_Print_Y = SngPrintY
                    .Sng_Print_Hosei_X = SngPrintHoseiX
                    .Sng_Print_Hosei_Y = SngPrintHoseiY
                    .Int_HorizontalSettingStyle = IntHorizontalSettingStyle
                    .Sng_Print_Width_Count = SngPrintWidthCount
                    .Int_Print_Width_Align = IntPrintWidthAlign
                    .Int_Print_FixCount = IntPrintFixCount
                    .Int_Print_FixCount_Align = IntPrintFixCountAlign
                    .Sng_Print_Width_Space = SngPrintSpace
                    .Int_HorizontalMaxCount = IntHorizontalMaxCount
                    .Sng_Print_Row_Count = SngPrintRowCount
                    .Int_Print_Row_Align = IntPrintRowAlign
                    .Int_VerticalMaxCount = IntVerticalMaxCount
                    .Sng_Print_AddX = SngPrintAddX
                    .Sng_Print_AddY = SngPrintAddY
                    .Str_Add_BeforeString = StrPrintAddBeforeString
                    .Str_Add_AfterString = StrPrintAddAfterString
                    .Bln_DayChange = BlnDayChange
                    .Str_DayChangeFormat = CStr(StrDayChangeFormat)
                    If ClsFont Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        ' Storing a clone keeps the item from sharing its font object with the
                        ' local definition.
                        .Cls_Font = CType(ClsFont.Clone(), NSD_FontInfo.NSDFontInfo)
                    End If
                    .Int_MaxPrintDataCount = IntMaxPrintDataCount
                    ' ReDim takes an upper bound, so a count minus 1 gives exactly
                    ' IntMaxPrintDataCount elements, for example six for a style-0 detail item.
                    ' Without Preserve, earlier print data and strike-through settings are
                    ' discarded, and all three arrays end up the same length.
                    ReDim .Str_PrintData(IntMaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntMaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntMaxPrintDataCount - 1)
                    .Str_SampleData = StrSampleData
                    .Int_SampleDataStyle = IntSampleDataStyle
                End With

            Catch ex As Exception
            End Try
            Return RtBln
        End Function

        ''' <summary>
        ''' データをプリント定義に変換する関数
        ''' </summary>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info, ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info, ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, Optional ByVal BlnVal_SampleDataSet As Boolean = False, Optional ByVal BlnVal_Preview As Boolean = False, Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' Declared outside the Try so that the Finally block can dispose its print info on
            ' every way out of the method.
            Dim ClsDataValue As NSD_DATA_VALUE_INFO = Nothing

            Try
                Dim StrDataValue As String
                Dim IntLoop As Integer

                ' One context object carries the inputs, options and loop position through every
                ' item; GetDataValue receives it whole.
                ClsDataValue = New NSD_DATA_VALUE_INFO
                With ClsDataValue
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI

                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    ' Derives the style number from the type E header kind and the target layout's
                    ' Int_LayoutNo. It is kept in the context that GetDataValue receives.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E, CType(.Cls_PPI.Int_LayoutNo, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND))
                    ' Looks up calculation settings by the header's Str_CustomerLinkNo, so
                    ' ClsVal_HeaderData must not be Nothing at this point.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E)
                    .OneDate = New NSDDate
                End With

                ' Walks entries from the context's current Int_ItemIndex through
                ' OTHER_SeikyuuDate, the last index that Set_Item defines. Every path through the
                ' loop body either advances the index or leaves the method.
                Do While ClsDataValue.Int_ItemIndex <= NSD_UriageDenpyou_Data_PrintState_Index.OTHER_SeikyuuDate
                    '項目印字指定がない
                    If ClsDataValue.Cls_PPI.EntryItems(ClsDataValue.Int_ItemIndex).Bln_Print = False Then
                        ' Outside the sample program, the Header_Torihikisaki item is printed even
                        ' when it is switched off. Its flag is set on the layout entry itself
                        ' rather than on a local copy.
                        If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso ClsDataValue.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki Then
                            ClsDataValue.Cls_PPI.EntryItems(ClsDataValue.Int_ItemIndex).Bln_Print = True
                        Else
                            ' The index must be advanced before Continue Do; otherwise the loop
                            ' would test the same entry again without end.
                            ClsDataValue.Int_ItemIndex += 1I
                            Continue Do
                        End If
                    End If

                    '印刷内容プロパティ初期化
                    With ClsDataValue
                        ' This is normally Nothing here, because each pass disposes and clears it.
                        ' The new object gets as many slots as the entry's Int_MaxPrintDataCount.
                        If .Cls_PrintInfo Is Nothing Then
                            .Cls_PrintInfo = New NSDOneItemPrintInfo(.Cls_PPI.EntryItems(CType(.Int_ItemIndex, Integer)).Int_MaxPrintDataCount)
                        End If
                        ' The sample-data option is copied to each item's print info before
                        ' GetDataValue runs.
                        .Cls_PrintInfo.BlnCls_SampleDataSet = ClsDataValue.Bln_SampleDataSet

                        ' Each slot starts with no strike-through and the group's line style, so
                        ' no strike-through state carries over from an earlier item.
                        If .Cls_PrintInfo.IntCls_StrikethroughLineStyle IsNot Nothing Then
                            For IntLoop = 0 To .Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                                .Cls_PrintInfo.BlnCls_StrikethroughLine(IntLoop) = False
                                .Cls_PrintInfo.IntCls_StrikethroughLineStyle(IntLoop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                            Next
                        End If
                    End With

                    '印刷用文字列生成
                    StrDataValue = Me.GetDataValue(ClsDataValue)

                    ' GetDataValue returns one string, which goes into slot 0 only. When
                    ' GetDataValue has set Bln_NotDataSet, nothing is written here.
                    If ClsDataValue.Bln_NotDataSet = False Then
                        ClsDataValue.Cls_PrintInfo.StrCls_Data(0) = StrDataValue
                    End If
                    ' Bln_Exit ends the whole conversion at once. The current item is not passed
                    ' to SetPrintData, later items stay as they were, and the Finally block still
                    ' disposes the print info.
                    If ClsDataValue.Bln_Exit Then Return

                    '印刷内容プロパティをプリンタ印刷定義に変換
                    Cls_UriageDenpyou.SetPrintData(ClsDataValue.Cls_PPI.EntryItems(ClsDataValue.Int_ItemIndex), ClsDataValue.Cls_PrintInfo, Cls_Item)

                    ' The index is advanced before the print info is disposed; it is the value the
                    ' loop condition tests on the next pass.
                    ClsDataValue.Int_ItemIndex += 1I

                    ' Disposing after each item means the next entry gets a fresh print info sized
                    ' for its own slot count.
                    If ClsDataValue.Cls_PrintInfo IsNot Nothing Then
                        ClsDataValue.Cls_PrintInfo.Dispose()
                        ClsDataValue.Cls_PrintInfo = Nothing
                    End If
                Loop
            Catch ex As Exception
                ' An exception ends the conversion. Items converted before the failure keep their
                ' new print data in ClsRef_PPI, and the rest stay unchanged. It is passed on.
                Throw
            Finally
                ' Runs on a normal end, an early Return and a rethrow alike, and releases a print
                ' info left over from an interrupted pass.
                If ClsDataValue IsNot Nothing AndAlso ClsDataValue.Cls_PrintInfo IsNot Nothing Then
                    ClsDataValue.Cls_PrintInfo.Dispose()
                    ClsDataValue.Cls_PrintInfo = Nothing
                End If
                ClsDataValue = Nothing
            End Try
        End Sub

#End Region

    End Class
End Class
