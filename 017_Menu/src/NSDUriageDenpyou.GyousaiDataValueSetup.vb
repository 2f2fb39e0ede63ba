' Fills the printable entries of one page layout for the Gyousai slip from a header record and its
' detail rows. SetReadDataToPrintData walks the layout's entries in index order. For each entry
' marked for printing it builds a fresh NSDOneItemPrintInfo, lets GetDataValue fill it, and passes
' it to Cls_UriageDenpyou.SetPrintData together with Cls_Item. GetDataValue either returns one
' string for a header, footer or other entry, or writes one value per detail row straight into the
' print info. Before printing, Init_DenpyouStyleNo records the style number in IntCls_StyleNo and
' extends Cls_Item's information folder, then Init_Item builds the 38-entry layout that the page
' loop expects, copying that number into the layout. GetGroupNo and SetGroupInfo hand Gyousai
' group settings to and from Cls_Item.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports SyneLin

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

#Region "行禁伝票報告書"                                                        '05.01.27_New_Appened_Line_start
    ''' <summary>
    ''' 行禁伝票データクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDUriage_Gyousai
        Implements IDisposable


#Region "構造体"                                                          '05.01.27_New_Appened_Line_start
        ''' <summary>
        ''' 一行分のデータ出力の為の一時的データを格納（MEM_Data_Setで使用）
        ''' </summary>
        ''' <remarks></remarks>
        Private Class NSD_DATA_VALUE_INFO
            ''' <summary>
            ''' Set by GetDataValue only when the index matches none of its cases; the page loop
            ''' then stops before calling SetPrintData for that entry.
            ''' </summary>
            Friend Bln_Exit As Boolean = False                              'EXITするかどうか
            ''' <summary>
            ''' True for detail-row items, which fill StrCls_Data row by row themselves, so the
            ''' caller must not overwrite slot 0 with the returned value (Nothing for those items).
            ''' </summary>
            Friend Bln_NotDataSet As Boolean = False                        'データのセットが不要
            ''' <summary>
            ''' Current layout entry. It starts at HeaderInfo and is moved forward only by
            ''' SetReadDataToPrintData, never by GetDataValue.
            ''' </summary>
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo         'データセットするアイテムNO
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info       '使用するヘッダデータ
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info     '使用する明細データ
            ''' <summary>
            ''' Layout whose EntryItems are read for print flags, maximum data counts and date
            ''' formats, and passed to SetPrintData.
            ''' </summary>
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo            'データをセットするレイアウト
            Friend Bln_SampleDataSet As Boolean = False                     'サンプルデータセットモード
            Friend Bln_Preview As Boolean = False                           'プレビューon/off
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE                              '自社名表示スタイル
            ''' <summary>
            ''' Index into ClsPub_Table.MyCompanyInfo.Cls_MyName, used when the trading-partner name
            ''' falls back to the company master.
            ''' </summary>
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO                 '自社インデックス
            ''' <summary>
            ''' Looked up per customer. Only Int_CheckTankaDecimalPointZeroStyle is read here, when
            ''' unit prices are formatted.
            ''' </summary>
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo
            ''' <summary>
            ''' Rebuilt for each entry, sized by that entry's Int_MaxPrintDataCount, and disposed
            ''' once the entry has been printed.
            ''' </summary>
            Friend Cls_PrintInfo As NSDOneItemPrintInfo = Nothing             'アイテムデータ格納クラス
            Friend OneDate As NSDDate = Nothing                               '日付時間ルーチン
        End Class
#End Region                                                                  '05.01.27_New_Appened_Line_end


        '***************************************************************************
        '機能：(行禁伝票・一頁分のデータを指定されたレイアウト情報へセットする)
        '
        '引数：IN         ClsVal_HeaderData                   : ヘッダ情報
        '          IN       ClsVal_MeisaiData()                 : 明細情報
        '          IN/OUT   ClsRef_PPI                 : レイアウト情報
        '          IN       BlnVal_SampleDataSet                : サンプルデータのセットかonかoffか
        '          IN       BlnVal_Preview               : プレビューモードか否か
        '
        '
        '戻値：          '  無し                                                       '
        '
        '機能説明：
        '
        '備考：
        '
        '***************************************************************************
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info, _
                                          ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info, _
                                          ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                                          Optional ByVal BlnVal_SampleDataSet As Boolean = False, _
                                          Optional ByVal BlnVal_Preview As Boolean = False, _
                                          Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' Declared outside Try so the Finally block can still dispose a print info left over
            ' when the loop ends early or throws.
            Dim ClsLoc_Info As NSD_DATA_VALUE_INFO = Nothing
            Dim StrLoc_PrintData As String

            Try
                ClsLoc_Info = New NSD_DATA_VALUE_INFO

                With ClsLoc_Info
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    ' The style number depends on the layout number, which Init_Item copies from
                    ' IntCls_StyleNo. Init_DenpyouStyleNo and Init_Item must therefore have run
                    ' before this method.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai, .Cls_PPI.Int_LayoutNo)
                    ' Calculation settings are chosen by the header's customer link number, so the
                    ' same layout can format prices differently per customer.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai)
                    .OneDate = New NSDDate
                End With

                ' The loop ends in only three ways: the index passes the last entry, GetDataValue
                ' sets Bln_Exit, or an exception propagates.
                While 1
                    '********************************************************************
                    'アイテムごとの手続き，無条件に全て印字があるとみなして印字を行うため
                    ' 印字内容を変更する場合や，印字位置を移動させる場合は
                    '　ここの手続きを追加処理し，内容を変更する
                    '********************************************************************
                    With ClsLoc_Info
                        ' Init_Item sizes EntryItems as 0 To 37, giving 38 entries, so 37 is the
                        ' last valid index and this check keeps EntryItems from being indexed out
                        ' of range.
                        If (.Int_ItemIndex > 37) Then
                            '印字項目の最大数に達した
                            Exit While
                        End If

                        ' Entries switched off in the layout are skipped without creating a print
                        ' info. The one exception is the trading-partner name, handled below.
                        If ClsLoc_Info.Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = False Then
                            '印字しない記入項目

                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then   '05.08.19_Bug_No022
                                ' Outside the sample program, the trading-partner name entry is
                                ' switched on in the layout itself and then printed like any other
                                ' enabled entry.
                                If ClsLoc_Info.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName Then   'サンプルプログラム以外の場合、[得意先名]を無理矢理印字する
                                    ClsLoc_Info.Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = True
                                Else
                                    .Int_ItemIndex += 1
                                    Continue While
                                End If
                            Else
                                .Int_ItemIndex += 1
                                Continue While
                            End If
                        End If

                        If .Cls_PrintInfo Is Nothing Then
                            ' Created only when none is held. Because each pass disposes and
                            ' clears it, every entry normally gets a new instance sized for its
                            ' own maximum data count.
                            .Cls_PrintInfo = New NSDOneItemPrintInfo(ClsLoc_Info.Cls_PPI.EntryItems(.Int_ItemIndex).Int_MaxPrintDataCount)
                        End If
                        ' Sample mode is copied to every item so SetPrintData can see it, in
                        ' addition to the sample dates GetDataValue produces.
                        .Cls_PrintInfo.BlnCls_SampleDataSet = .Bln_SampleDataSet

                        ' Every strikethrough slot starts switched off and takes the line style
                        ' from the group item's strikethrough settings, so earlier settings never
                        ' carry over into this entry.
                        If Not (.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing) Then       '05.02.12_New_Appened_Line
                            For J As Integer = 0 To (.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1)
                                .Cls_PrintInfo.BlnCls_StrikethroughLine(J) = False          '必ず印字は禁伝から
                                .Cls_PrintInfo.IntCls_StrikethroughLineStyle(J) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                            Next
                        End If

                        ' GetDataValue resets both flags on entry, so the flags read below always
                        ' belong to the current item.
                        StrLoc_PrintData = GetDataValue(ClsLoc_Info)    'データセット
                        If Not ClsLoc_Info.Bln_NotDataSet Then
                            ' Header, footer and other items put their single value in slot 0.
                            ' Detail items have already filled slots 0 to the last row index.
                            .Cls_PrintInfo.StrCls_Data(0) = StrLoc_PrintData
                        End If
                        If ClsLoc_Info.Bln_Exit Then
                            ' Leaves before SetPrintData and before disposal. The Finally block
                            ' then releases the print info still held.
                            Exit While
                        End If
                    End With
                    ' Hands the entry, its filled data and the shared Cls_Item to the common slip
                    ' code, which does the actual placing of the values.
                    Call Cls_UriageDenpyou.SetPrintData(ClsLoc_Info.Cls_PPI.EntryItems(ClsLoc_Info.Int_ItemIndex), _
                                            ClsLoc_Info.Cls_PrintInfo, Cls_Item)

                    ' Advanced before disposal so that the next pass works on the following entry
                    ' even when the current one was printed.
                    ClsLoc_Info.Int_ItemIndex += 1

                    If Not ClsLoc_Info.Cls_PrintInfo Is Nothing Then
                        ClsLoc_Info.Cls_PrintInfo.Dispose()
                        ClsLoc_Info.Cls_PrintInfo = Nothing
                    End If
                End While
                ' Any exception ends the page and is passed on. Items already passed to SetPrintData keep
                ' their data.
                Exit Sub
            Catch ex As Exception
                ' Rethrows with the original stack trace. The caller sees the failure, and the
                ' Finally block still runs first.
                Throw
            Finally
                ' Covers the exit paths that skip the in-loop disposal, such as Bln_Exit or an
                ' exception raised after the print info was created.
                If ClsLoc_Info IsNot Nothing AndAlso ClsLoc_Info.Cls_PrintInfo IsNot Nothing Then
                    ClsLoc_Info.Cls_PrintInfo.Dispose()
                    ClsLoc_Info.Cls_PrintInfo = Nothing
                End If
                ClsLoc_Info = Nothing
            End Try

        End Sub

        '***************************************************************************
        '機能：(行禁伝票・１アイテムのデータ値をセットアップ）
        '
        '引数：IN/OUT   ClsRef_ValueInfo                    : 一行分のデータ出力情報
        '
        '戻値：          '  印字データ                                                       '
        '
        '機能説明：
        '
        '備考：
        '
        '***************************************************************************
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String
            ' Stays Nothing for detail items, for marker entries and when an exception is
            ' swallowed below, so callers get Nothing in those cases.
            Dim StrLoc_RtnValue As String = Nothing
            Dim IntLoc_LastIndex As Integer

            Try
                With ClsRef_ValueInfo
                    ' Both flags are cleared for each call because the same info object is reused
                    ' for every entry of the page.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Upper bound for every detail loop below. When it is less than zero, the For
                    ' loops do not run and no row is written.
                    IntLoc_LastIndex = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)
                    Select Case .Int_ItemIndex
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo             '得意先コード
                            ' The header stores a link number. The printed customer code is looked
                            ' up from the common customer table through GetCodeNo.
                            StrLoc_RtnValue = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName           '得意先名
                            StrLoc_RtnValue = .Cls_HeaderData.Str_TokuisakiName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiCode         'お届先コード
                            StrLoc_RtnValue = .Cls_HeaderData.Str_OtodokesakiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiName         'お届先名
                            StrLoc_RtnValue = .Cls_HeaderData.Str_OtodokesakiName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiAddress      'お届先住所
                            StrLoc_RtnValue = .Cls_HeaderData.Str_OtodokesakiAddress

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName        '取引先名
                            ' Chooses between the slip's own trading-partner name and the company
                            ' name from the master table. For example, with STYLE_ReadData and an
                            ' empty name on the slip, the master value is used. With
                            ' STYLE_KanriTbl the order is reversed.
                            Select Case .Int_CustomerNameStyle
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    ' The slip's value is taken first. The company setting below
                                    ' may then replace it or clear it.
                                    StrLoc_RtnValue = .Cls_HeaderData.Str_TorihikisakiName

                                    With ClsPub_Table.MyCompanyInfo
                                        ' The print style is read for this layout's own company
                                        ' index. A style not listed here leaves the slip value
                                        ' unchanged.
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint     '会社名を印字しない が ON
                                                StrLoc_RtnValue = Nothing                                           '会社名・部書き無し
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint '会社名を印字する が ON
                                                StrLoc_RtnValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))  '管理マスター値
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo    '規定値（伝票を優先，無ければ会社名管理マスター） ON （通常こちら）
                                                ' Only this style keeps a non-empty slip value. The
                                                ' master value is used just when the slip supplies
                                                ' nothing.
                                                If String.IsNullOrEmpty(StrLoc_RtnValue) Then                       '伝票に値がない
                                                    StrLoc_RtnValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))  '管理マスター値を会社名に
                                                End If
                                        End Select
                                    End With
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With ClsPub_Table.MyCompanyInfo
                                        StrLoc_RtnValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        ' The master value comes first here, and the slip's name
                                        ' fills in only when the master gives nothing.
                                        If String.IsNullOrEmpty(StrLoc_RtnValue) Then
                                            StrLoc_RtnValue = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With

                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    StrLoc_RtnValue = .Cls_HeaderData.Str_TorihikisakiName
                                    ' The reverse order of STYLE_KanriTbl: the slip's name comes
                                    ' first and the company master is the fallback.
                                    If String.IsNullOrEmpty(StrLoc_RtnValue) Then
                                        StrLoc_RtnValue = Cls_UriageDenpyou.GetTokuisaki(ClsPub_Table.MyCompanyInfo.Cls_MyName(.Int_MyIndex))
                                    End If
                            End Select
                            If (Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False) Then   '05.08.19_Bug_No022
                                If .Bln_Preview = False Then
                                    StrLoc_RtnValue = "見本商事㈱" & vbNewLine & "架空県見本市見本町1-2-3" & vbNewLine & "電話 (000)000-0000"
                                End If
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikiKbn             '取引区分
                            StrLoc_RtnValue = .Cls_HeaderData.Str_TorihikisakiKbun

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderNo                  'オーダーNo.
                            StrLoc_RtnValue = .Cls_HeaderData.Str_OderNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderDay                 'オーダー日
                            Dim DateLoc_Day As DateTime
                            ' The order date comes from Date_Day01. Sample mode replaces it with
                            ' the current date and time.
                            DateLoc_Day = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet Then
                                DateLoc_Day = Now
                            End If
                            ' A layout-specific format applies only when the entry asks for date
                            ' conversion and has a non-empty format string. Otherwise execution
                            ' falls through to the two-digit year, month and day form.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    StrLoc_RtnValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLoc_Day, True)
                                    ' Leaves the Select so the default format on the next line
                                    ' does not overwrite the layout's format.
                                    Exit Select
                                End If
                            End If
                            StrLoc_RtnValue = .OneDate.GetDay_DateFormat("yyMMdd", DateLoc_Day, True)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCode              '分類コード
                            StrLoc_RtnValue = .Cls_HeaderData.Str_BunruiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKbn              '伝票区分
                            StrLoc_RtnValue = .Cls_HeaderData.Str_DenpyouKbn

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode        '取引先コード
                            StrLoc_RtnValue = .Cls_HeaderData.Str_TorihikisakiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo               '伝票No
                            StrLoc_RtnValue = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_YMD                     '受領年月日
                            Dim DateLoc_Day As DateTime
                            ' The received date uses Date_Day02 and the same format rules as the
                            ' order date.
                            DateLoc_Day = .Cls_HeaderData.Date_Day02
                            If .Bln_SampleDataSet Then
                                DateLoc_Day = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    StrLoc_RtnValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLoc_Day, True)
                                    Exit Select
                                End If
                            End If
                            StrLoc_RtnValue = .OneDate.GetDay_DateFormat("yyMMdd", DateLoc_Day, True)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_JituNouhinDay           '実納品日
                            Dim DateLoc_Day As DateTime
                            ' The actual delivery date follows the same rules: sample mode uses
                            ' the current date, a layout format is used if set, otherwise yyMMdd.
                            DateLoc_Day = .Cls_HeaderData.Date_JitunouhinDay
                            If .Bln_SampleDataSet Then
                                DateLoc_Day = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    StrLoc_RtnValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLoc_Day, True)
                                    Exit Select
                                End If
                            End If
                            StrLoc_RtnValue = .OneDate.GetDay_DateFormat("yyMMdd", DateLoc_Day, True)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MeisaiBikouName         '明細備考名
                            StrLoc_RtnValue = .Cls_HeaderData.Str_MeisaiBikou

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKindName         '伝票種類名
                            StrLoc_RtnValue = .Cls_HeaderData.Str_DenpyouKindName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo                 '商品コード
                            ' Detail items write one value per row into StrCls_Data and return
                            ' Nothing. This flag keeps the caller from overwriting row 0.
                            .Bln_NotDataSet = True
                            For I As Integer = 0 To IntLoc_LastIndex
                                ' Rows without a goods link number print the code as read. Linked
                                ' rows print the code looked up from the common goods table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(I).Str_Goods_LinkNo) Then
                                    .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(I) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(I).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName               '商品名
                            .Bln_NotDataSet = True
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_HinName
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_IriSuu                  '入数
                            .Bln_NotDataSet = True
                            ' Quantity-type columns set BlnCls_CutKanma before the rows are
                            ' filled, so SetPrintData receives the flag together with the values.
                            .Cls_PrintInfo.BlnCls_CutKanma = True       'カンマ無し
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_IriSuu
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu                 'ケース数
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True       'カンマ無し
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_CaseSuu
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu                     '数
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True       'カンマ無し
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Suu
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NouhinSuu               '納品数
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True       'カンマ無し
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_NouhinSuu
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai                  '引合
                            .Bln_NotDataSet = True
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Hikiai
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Tanka                   '単価
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True       'カンマ無し
                            ' Unit price is the only detail column that sets
                            ' BlnCls_CutDesimalMark. Each row is also passed through SetDecimal
                            ' with 2 and the customer's zero-decimal style from Cls_CalcInfo.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Tanka
                                ' Overwrites the raw price stored on the previous line with the
                                ' SetDecimal result, so the raw string remains only if SetDecimal
                                ' returns it unchanged.
                                .Cls_PrintInfo.StrCls_Data(I) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(I), 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kin                     '金
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True       'カンマ無し
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Kin
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou             '明細備考
                            .Bln_NotDataSet = True
                            For I As Integer = 0 To IntLoc_LastIndex
                                .Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Bikou
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                            ' Footer items return a single value for slot 0. Only the total
                            ' columns below set the no-comma flag.
                            StrLoc_RtnValue = .Cls_HeaderData.Str_Tekiyo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrLoc_RtnValue = .Cls_HeaderData.Str_TotalCaseSuu
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrLoc_RtnValue = .Cls_HeaderData.Str_TotalSuu
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalNouhinSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrLoc_RtnValue = .Cls_HeaderData.Str_TotalNouhinSuu
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrLoc_RtnValue = .Cls_HeaderData.Str_TotalKin

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo           '自社伝票No
                            ' The company's own slip number is passed through GetJisyaDenpyouNo
                            ' rather than printed as stored.
                            StrLoc_RtnValue = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay                '請求起算日
                            Dim DateLoc_Day As DateTime
                            DateLoc_Day = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet Then
                                DateLoc_Day = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    StrLoc_RtnValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateLoc_Day, True)
                                    Exit Select
                                End If
                            End If
                            ' The billing start date has a different default from the other dates:
                            ' a four-digit year with slashes, used when no layout format applies.
                            StrLoc_RtnValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DateLoc_Day, True)
                        ' Group marker entries match a case on purpose: they return Nothing
                        ' without setting Bln_Exit, so the page loop keeps going.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo                     'インクリメント無し
                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo                     'インクリメント無し
                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo                     'インクリメント無し
                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo                      'インクリメント無し
                        Case Else
                            ' Any index outside the listed cases ends the page loop in
                            ' SetReadDataToPrintData.
                            .Bln_Exit = True
                    End Select
                End With
            Catch ex As Exception
            End Try

            Return StrLoc_RtnValue
        End Function

        '***************************************************************************
        '機能：（行禁伝票レイアウトのアイテムの初期化）
        '
        '引数:  ClsRef_PPI                       レイアウト情報
        '       IntVal_DenpyouStyle              伝票スタイル
        '戻り値 : 無し
        '
        '機能説明: レイアウト情報にアイテム数をセットするとともに、初期化する
        '
        '備考: 特になし
        '
        '***************************************************************************
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                             ByVal IntVal_DenpyouStyle As Integer)                                       'INIT NEW
            ' Result of Set_Item for each entry. False stops the initialisation at that entry.
            Dim BlnLoc_Flag As Boolean

            Try
                If ClsRef_PPI Is Nothing Then                                                       'NEW
                    ' A caller may pass Nothing. Because the parameter is ByRef, the new layout is
                    ' handed back through it.
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo                                                   'ADD NEW
                End If
                ' IntCls_StyleNo is the value stored by Init_DenpyouStyleNo, which therefore has
                ' to run before this method.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo

                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                ' 0 To 37 gives 38 entries. This matches the limit checked in
                ' SetReadDataToPrintData, so the two sizes must change together.
                ReDim ClsRef_PPI.EntryItems(37)                '記入項目数を設定

                'アイテムのイニシャライズ
                For I As Integer = 0 To (ClsRef_PPI.EntryItems.Length - 1)
                    ' Each entry is set up by its own index, and index order matches the
                    ' NSD_UriageDenpyou_Data_PrintState_Index values that GetDataValue switches
                    ' on.
                    BlnLoc_Flag = Set_Item(I, ClsRef_PPI.EntryItems(I))
                    If Not BlnLoc_Flag Then
                        ' Entries after the failing one are left as ReDim created them. Exceptions
                        ' are also absorbed, so the caller receives no failure signal.
                        Exit Sub                                                                    'エラーが起こったので終了
                    End If
                Next
                Exit Sub
            Catch ex As Exception
            End Try

        End Sub

        '***************************************************************************
        '機能：(行禁伝票１アイテムデータ（レイアウト情報）の初期化)
        '
        '引数：INT        IntVal_StyleNo： 伝票様式コード
        '戻値：
        '
        '機能説明：
        '
        '備考：
        '
        '***************************************************************************
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean

            ' Returns True, or False when an exception is caught.
            Init_DenpyouStyleNo = True

            Try
                ' The style number is stored on every call, even when the folder work below was
                ' already done.
                IntCls_StyleNo = IntVal_StyleNo

                ' The flag keeps the style subfolder from being appended to InformationFolder a
                ' second time on repeated calls. Such a call still returns True.
                If Cls_Item.BlnCls_InitDenpyouStyleNo = True Then    '既に初期化されている
                    Exit Function
                End If

                ' Appends a separator, the common style folder name and the style number to the
                ' folder. For example, style 3 yields the existing folder followed by the
                ' separator, that folder name and "3".
                Cls_Item.Cls_PrinterInfo.InformationFolder &= IO.Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & CStr(IntVal_StyleNo)
                Using ClsLoc_File As NSDFile = New NSDFile
                    Call ClsLoc_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                End Using

                ' Set only after the folder call returns, so a failure before this line leaves the
                ' flag False.
                Cls_Item.BlnCls_InitDenpyouStyleNo = True                '初期化済みステータスへ移行

            Catch ex As Exception
                ' Any exception from the path building or folder creation is reported only through
                ' this False result.
                Init_DenpyouStyleNo = False
            End Try

        End Function

        '***************************************************************************
        '機能：（行禁伝票レイアウトバージョンの情報(初期値)を取得する）
        '
        '引数:  StrVal_CustomerLinkNo       ＩＮ  得意先リンク番号
        '戻り値 : 取得結果
        '
        '機能説明: 初期値を取得する
        '
        '備考: 特になし
        '
        '***************************************************************************
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean         'ADD NEW
            ' Only an exception leaves this False. Otherwise the result is whatever
            ' Cls_Item.GetGroupNo returns for the Gyousai group style.
            GetGroupNo = False

            Try
                ' Passing Style_GyousaiInfo selects the Gyousai entry among the customer group
                ' styles held by Cls_Item.
                Return Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo)
            Catch ex As Exception
            End Try

        End Function

        '***************************************************************************
        '機能：（行禁伝票レイアウトバージョンの情報(初期値)をセットする）
        '
        '引数:  IN      ClsVal_GroupInfo         IN　 初期値
        '戻り値 : 無し
        '
        '機能説明: 初期値を取得する
        '
        '備考: 特になし
        '
        '***************************************************************************
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)         'ADD NEW

            Try
                ' The group settings are stored on Cls_Item, the same object whose strikethrough
                ' style is read for each printed entry.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception
            End Try

        End Sub

        '***************************************************************************
        '機能：(サンプルデータのセットをする関数)
        '
        '引数：INT        IntVal_HeaderStyle： ヘッダスタイル記入項目位置
        '      INT        IntVal_HeaderStyleCtrl：　コントロールインデックス
        '戻値：STRING　  サンプルデータ
        '
        '機能説明：
        '
        '備考：
        '
        '***************************************************************************
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, _
                                      ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            ' None of the branches below assigns a value, so the function returns Nothing for
            ' every header style and control index.
            Dim StrLoc_SampleData As String = Nothing

            Try
                'サンプルデータ
                Select Case IntVal_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                End Select
            Catch ex As Exception
            End Try

            Return StrLoc_SampleData
        End Function

#Region "行禁伝票使用定数"                                                       '05.02.04_New_Appened_Line
        ''' <summary>
        ''' Holds one member, D_Gyousai, which takes the value 0.
        ''' </summary>
        Public Enum NSD_DenpyouStyleNo
            D_Gyousai
        End Enum
#End Region                                                                  '05.02.04_New_Appened_Line
    End Class
#End Region                                                                  '05.01.27_New_Appened_Line_end


End Class
