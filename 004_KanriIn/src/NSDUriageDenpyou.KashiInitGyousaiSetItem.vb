' Builds printer layout entries for two sales slip types, "Kashi" and "Gyousai", by turning each
' item index into one NSDPPI_ItemInfo that holds a position, width, alignment, sample text and
' data slots. On the Kashi side, Init_DenpyouStyleNo stores the style number and, the first time
' only, moves the printer information folder into a per-style subfolder. Init_Item then copies the
' stored style number into the layout, sizes EntryItems from the index enum and fills each slot
' through Set_Item, stopping at the first index Set_Item rejects. On the Gyousai side, the
' constructor creates the shared Cls_Item that Set_Item and the properties read. Almost every
' method swallows exceptions, so failures show up only as return values or as fields left
' unchanged.
Option Strict Off
Option Explicit On
Imports SyneLin
Imports SyneLin.NSDClass
Imports VB = Microsoft.VisualBasic

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_Kashi
        Implements IDisposable

        ''' <summary>
        ''' Read by Init_Item as the layout number, so Init_Item uses whatever value
        ''' Init_DenpyouStyleNo stored last.
        ''' </summary>
        Private IntCls_StyleNo As Integer                               '挿入する伝票スタイル番号
        ''' <summary>
        ''' Position of the customer Kashi table among the table numbers returned by
        ''' Init_DataReadInfo; Get_CustomerKashiInfo treats -1 as "no such position".
        ''' </summary>
        Private IntCls_CustomerMainIndex As Integer                     '得意先メインインデックス


        ''' <summary>
        ''' Rebuilds the whole entry list for the layout: a Nothing argument is replaced with a new
        ''' layout object, which the caller receives back through ByRef. Existing entries are
        ''' discarded by the ReDim, so every call starts from fresh item objects.
        ''' </summary>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            Dim IntLoop As Integer
            Try
                If (ClsRef_PPI Is Nothing) Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If
                ' The layout number comes from the field set by Init_DenpyouStyleNo, not from the
                ' argument; the argument only becomes Cls_Item's style number, which
                ' Set_Item-style code selects on.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                ' MaxIndex is 68, so this allocates 69 slots (indexes 0 through 68), one per
                ' member of the print-state enum; adding a member without raising MaxIndex leaves
                ' it without a slot.
                ReDim ClsRef_PPI.EntryItems(NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex)
                For IntLoop = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Each slot starts as Nothing and is created by Set_Item through ByRef. The
                    ' first False return ends the loop, so later slots stay Nothing rather than
                    ' holding default items.
                    If (Set_Item(IntLoop, ClsRef_PPI.EntryItems(IntLoop)) = False) Then
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' Returns True unless the folder step throws, in which case it returns False.
        ''' </summary>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            Dim BlnRet As Boolean = True
            Try
                IntCls_StyleNo = IntVal_StyleNo
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    ' Appends the style subfolder to the current folder: for example, a folder
                    ' "C:\Info" with style 3 becomes "C:\Info", a separator, the folder-name
                    ' prefix and "3".
                    Dim StrFolder As String = Me.Cls_Item.Cls_PrinterInfo.InformationFolder & System.IO.Path.DirectorySeparatorChar & StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                    Using ClsTmp As New NSDFile
                        ' Creates the folder before the path is stored, so if creation throws, the
                        ' old folder and the unset flag remain and the call returns False.
                        ClsTmp.CreateFolder(StrFolder)
                    End Using
                    ' Overwrites the base folder with the style subfolder; without the flag below,
                    ' a second call would nest another style folder inside this one.
                    Me.Cls_Item.Cls_PrinterInfo.InformationFolder = StrFolder
                    ' Once set, later calls only update IntCls_StyleNo, and the folder keeps the
                    ' subfolder of the first style number.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                BlnRet = False
            End Try
            Return BlnRet
        End Function


        ''' <summary>
        ''' Delegates to Cls_Item with the Kashi style fixed, returning False if that call throws.
        ''' </summary>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            Dim BlnRet As Boolean = False
            Try
                BlnRet = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo)
            Catch ex As Exception
            End Try
            Return BlnRet
        End Function


        ''' <summary>
        ''' Replaces Cls_Item's group information directly; no group-number lookup is done, unlike
        ''' the Gyousai GroupNo setter.
        ''' </summary>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' Finds which position of the read-info table list holds the customer Kashi table and
        ''' records it for Get_CustomerKashiInfo.
        ''' </summary>
        Private Sub Init_CustomerInfo()
            Dim IntTableNo() As NSDSystemTable.TableNo
            Dim IntLoop As Integer
            Try
                ' The array is expected to be filled by Init_DataReadInfo; if it comes back
                ' Nothing, the Length access throws, the exception is swallowed and
                ' IntCls_CustomerMainIndex keeps its earlier value.
                IntTableNo = Nothing
                Cls_UriageDenpyou.Init_DataReadInfo(IntTableNo, IntCls_CustomerTableFileNoList, IntCls_CustomerLinkDataIDInfo)
                ' Only the first matching position is kept. With no match, the field is left
                ' untouched rather than set to -1.
                For IntLoop = 0 To IntTableNo.Length - 1
                    If (IntTableNo(IntLoop) = NSDSystemTable.TableNo.Tbl_CustomerKashiInfo) Then
                        IntCls_CustomerMainIndex = IntLoop
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' Picks the customer Kashi record out of a late-bound row array (Option Strict Off allows
        ''' Length and indexing on Object) and falls back to an empty record, so callers normally
        ''' receive an object instead of Nothing.
        ''' </summary>
        Private Function Get_CustomerKashiInfo(ByVal ObjVal_Object As Object) As NSDSystemTable.NSDTbl_CustomerKashiInfo
            Dim ClsRet As NSDSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            Try
                ' All three guards are needed before indexing. For example, with a 3-element array
                ' and index 1, element 1 is returned; with index 5 or -1, the empty record is used
                ' instead.
                If (ObjVal_Object IsNot Nothing) AndAlso (IntCls_CustomerMainIndex <> -1) AndAlso (ObjVal_Object.Length > IntCls_CustomerMainIndex) Then
                    ClsRet = CType(ObjVal_Object(IntCls_CustomerMainIndex), NSDSystemTable.NSDTbl_CustomerKashiInfo)
                End If
                ' Covers both a failed guard and an array element that is itself Nothing.
                If (ClsRet Is Nothing) Then
                    ClsRet = New NSDSystemTable.NSDTbl_CustomerKashiInfo
                End If
            Catch ex As Exception
            End Try
            Return ClsRet
        End Function


        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            Dim StrRet As String = Nothing
            Try
                Select Case IntVal_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select
            Catch ex As Exception
            Finally
            End Try
            Return StrRet
        End Function


        ''' <summary>
        ''' Bundle of per-item working state: a stop flag, the item index being processed, the
        ''' header and detail source rows, the destination layout, calculated values and the
        ''' customer records tied to the current index, all handed around as one object.
        ''' </summary>
        Private Class NSD_DATA_VALUE_INFO
            Friend Bln_Exit As Boolean = False              '処理中止
            Friend Bln_NotDataSet As Boolean = False        'データも設定もなし
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo '処理する項目インデックス
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info '設定する値
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info '設定する値
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo '設定先
            Friend Bln_SampleDataSet As Boolean             'サンプルデータを設定したか？
            Friend Bln_Preview As Boolean                   'プレビュー処理かどうか。
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE 'CSVで表示する顧客名の種類
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO '専用項目番号
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo '計算値
            Friend Cls_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo = Nothing
            'このインデックスの得意先１
            Friend Cls_Customer1 As NSDSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            'このインデックスの得意先（相手先）
            Friend One_Customer2 As NSDSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            'このインデックスの得意先３
            Friend One_Customer3 As NSDSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            'このインデックスのお届け先
            Friend One_CustomerOtodoke As NSDSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            'このインデックスのお届け先マスタ情報
            Friend One_CustomerCommonOtodoke As NSDSystemTable.NSDTbl_CustomerCommonInfo = Nothing
            'このインデックスの直接送り先
            Friend One_CustomerChain As NSDSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            ''' <summary>
            ''' The correction counts are kept as string arrays and stay Nothing until something
            ''' assigns them.
            ''' </summary>
            Friend Str_TeiseiCaseSuu() As String = Nothing  '訂正ケース数
            Friend Str_TeiseiBallSuu() As String = Nothing  '訂正ボール数
            Friend Str_TeiseiBaraSuu() As String = Nothing  '訂正バラ数
            Friend OneDate As NSDDate = Nothing
        End Class


        ''' <summary>
        ''' Only one slip style is defined here, with value 0.
        ''' </summary>
        Public Enum NSD_DenpyouStyleNo As Integer
            D_Kashi = 0
        End Enum


        ''' <summary>
        ''' Flat numbering of every printable item, grouped into sections: header items 1 to 24
        ''' follow HeaderInfo (0), detail items 26 to 43 follow MeisaiInfo (25), footer items 45 to
        ''' 65 follow FooterInfo (44), and two extra items follow OtherInfo (66).
        ''' </summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index As Integer
            HeaderInfo = 0
            Header_TokuisakiNo = 1
            Header_TokuisakiName = 2
            Header_TokuisakiECode = 3
            Header_1CodeNo = 4
            Header_1CodeName = 5
            Header_1CodeECode = 6
            Header_3CodeNo = 7
            Header_3CodeName = 8
            Header_3CodeECode = 9
            Header_OtodokeCodeNo = 10
            Header_OtodokeCodeName = 11
            Header_OtodokeCodeECode = 12
            Header_OtodokeCodeAddress = 13
            Header_OtodokeCodeTEL = 14
            Header_ChainCodeNo = 15
            Header_ChainCodeName = 16
            Header_ChainCodeECode = 17
            Header_TorihikisakiCode = 18
            Header_TorihikisakiName = 19
            Header_MakerCode = 20
            Header_ShiireYMD = 21
            Header_ShiireDenpyouNo = 22
            Header_OroshiYMD = 23
            Header_OroshiDenpyouNo = 24
            MeisaiInfo = 25
            Meisai_GoodsNo = 26
            Meisai_OrosiNewDay = 27
            Meisai_GoodsName = 28
            Meisai_CommonCode = 29
            Meisai_Contents1 = 30
            Meisai_Contents2 = 31
            Meisai_NiawaseCaseSuu = 32
            Meisai_CaseSuu = 33
            Meisai_NiawaseBallSuu = 34
            Meisai_BallSuu = 35
            Meisai_BaraSuu = 36
            Meisai_Hikiai = 37
            Meisai_NoTaxTanka = 38
            Meisai_NoTaxKin = 39
            Meisai_BaikaTanka = 40
            Meisai_BaikaKin = 41
            Meisai_SyoumiDay = 42
            Meisai_MeisaiBikou = 43
            FooterInfo = 44
            Footer_TorihikiKbn = 45
            Footer_SenyouDenpyoDay = 46
            Footer_SenyouDenpyoNo = 47
            Footer_TeibanTokubai = 48
            Footer_MakerTeiseiDay = 49
            Footer_MakerTeiseiDNo = 50
            Footer_OroshiTeiseiDay = 51
            Footer_OroshiTeiseiDNo = 52
            Footer_Tekiyo1 = 53
            Footer_Tekiyo2 = 54
            Footer_TotalNiawaseCaseSuu = 55
            Footer_TotalCaseSuu = 56
            Footer_TotalNiawaseBallSuu = 57
            Footer_TotalBallSuu = 58
            Footer_TotalBaraSuu = 59
            Footer_TotalNoTaxKin = 60
            Footer_TeiseiTotalNoTaxKin = 61
            Footer_TotalBakiaKin = 62
            Footer_TotalBakiaTax = 63
            Footer_TotalTeiseiBakiaKin = 64
            Footer_TotalTeiseiBakiaTax = 65
            OtherInfo = 66
            Other_JisyaDenpyouNo = 67
            Other_SeikyuDay = 68
            ''' <summary>
            ''' StartIndex and MaxIndex are aliases of HeaderInfo and Other_SeikyuDay that mark the
            ''' range bounds; Init_Item sizes its array from MaxIndex.
            ''' </summary>
            StartIndex = 0
            MaxIndex = 68
        End Enum

    End Class

    '伝票印刷情報クラス
    Partial Public Class NSDUriage_Gyousai
        Implements System.IDisposable

        ''' <summary>
        ''' Passed to the NSDUriageItemInfo constructor together with the Gyousai style and header
        ''' kind.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Gyousai"      'クラス名
        ''' <summary>
        ''' Shared by Set_Item and all properties, which use it without a Nothing check, so they
        ''' throw if construction failed or after Dispose.
        ''' </summary>
        Private Cls_Item As NSDUriageItemInfo = Nothing          '伝票要素クラス
        Private Cls_UriageDenpyou As NSDUriageDenpyou = Nothing  '終了時更新クラス
        Private IntCls_StyleNo As Integer = 0                   '挿入する伝票スタイル番号


        ''' <summary>
        ''' A failure here is swallowed, which can leave Cls_Item or Cls_UriageDenpyou as Nothing
        ''' for the object's whole lifetime.
        ''' </summary>
        Public Sub New()
            Try
                Cls_Item = New NSDUriageItemInfo(NSDUriage_D_Style.Style_D_Gyousai,
                                                 NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai, StrCstCls_MyName)
                Cls_UriageDenpyou = New NSDUriageDenpyou

            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' Cls_Item is disposed and cleared, while Cls_UriageDenpyou is only released, not
        ''' disposed. The Nothing checks make a second Dispose call harmless.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                If (Not Cls_Item Is Nothing) Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If (Not Cls_UriageDenpyou Is Nothing) Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub


        ''' <summary>
        ''' Group number and group item are kept in step: setting the number also looks up the
        ''' matching entry in the public customer group table. This setter has no Try, so an invalid
        ''' value raises the lookup's exception to the caller.
        ''' </summary>
        Public Property GroupNo() As Integer
            Get
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                Cls_Item.IntCls_GroupNo = value
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property


        ''' <summary>
        ''' Direct pass-through to the printer info folder inside Cls_Item; nothing here adds a
        ''' style subfolder.
        ''' </summary>
        Public Property PrinterInformationFolder() As String
            Get
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property


        ''' <summary>
        ''' Pass-through to the standard folder of the slip read-structure information.
        ''' </summary>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property


        ''' <summary>
        ''' A fixed number that is not computed from any enum, so changing which indexes Set_Item
        ''' accepts does not change it.
        ''' </summary>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                Return 37
            End Get
        End Property


        ''' <summary>
        ''' 印刷情報の設定を行う
        ''' </summary>
        ''' <param name="IntVal_Index">項目の設定を行うインデックス</param>
        ''' <param name="ClsRef_Item">設定する項目クラス、初期値はNothingでＯＫ</param>
        ''' <returns>項目が存在する＝True、ない＝Falseを返却</returns>
        ''' <remarks></remarks>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' Starts True and becomes False only through Case Else; an exception thrown in the
            ' method is swallowed and leaves it unchanged.
            Dim BlnRet As Boolean = True

            Try
                Dim BlnPrint As Boolean = True                  '印刷するか？
                Dim StrName As String = Nothing                 '項目名
                Dim IntPrintItemStyle As NSDClass.NSD_PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Data       '印刷する項目の内容
                Dim SngX As Single = 0                          'X座標
                Dim SngY As Single = 0                          'Y座標
                Dim IntHorizontalSettingStyle As NSD_Print_Horizontal_Setting_Style = NSD_Print_Horizontal_Setting_Style.Style_Width '横項目設定方法
                Dim SngWidth_WidthCount As Single = 0           '印刷幅
                Dim IntWidth_WidthAlign As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left  '印刷幅配置
                Dim IntFixCount As Integer = 0                  '固定桁数（文字）
                Dim IntFixCount_Align As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left    '固定桁数配置
                Dim IntHorizontalMaxCount As Integer = 0        '行内最大数
                Dim SngWidth_RowCount As Single = 1             '行数横幅のサイズ
                Dim SngWidth_Space As Single = 0                '字間隔
                Dim IntVerticalAlign As NSD_VerticalAlignment = NSD_VerticalAlignment.Top  '縦幅配置
                Dim IntVerticalMaxC As Integer = 0              '縦に入る文字数
                Dim SngP_Hosei_X As Single = 0                  'プリンタ設定上のＸ座標補正
                Dim SngP_Hosei_Y As Single = 0                  'プリンタ設定上のＹ座標補正
                Dim ObjFont As NSD_FontInfo.NSDFontInfo = Nothing '使用フォント情報
                Dim IntDataCount As Integer = 1                 '項目に入るデータの数
                Dim StrSample As String = Nothing               'サンプルデータ
                Dim IntSampleDataStyle As NSD_PrintOutItem_SampleDataStyle = NSD_PrintOutItem_SampleDataStyle.Style_Normal 'サンプルデータの設定方法
                Dim SngAddX As Single = 0                       'X座標加算数
                Dim SngAddY As Single = 0                       'Y座標加算数
                Dim StrAddBefore As String = Nothing           '$$$の前に付ける文字列
                Dim StrAddAfter As String = Nothing            '$$$の後ろに付ける文字列
                Dim BlnDayChange As Boolean = False             '日付変換ありなし
                Dim StrDayChangeFormat As String = Nothing      '日付変換する場合のフォーマット

                ' Number of data slots each detail item receives, normally taken from Cls_Item,
                ' but forced to 8 when the slip style is D_Shouhin.
                Dim IntMaxMeisaiCount As Integer = Cls_Item.IntCls_MaxMeisaiCount
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case NSD_DenpyoStyleNo.D_Shouhin
                        IntMaxMeisaiCount = 8
                End Select
                ' Each case overrides only the defaults it needs; any value it does not set keeps
                ' the default declared above, for example 1 print row and top vertical alignment.
                Select Case IntVal_Index
                    ' Section markers such as this one are names only: they are not printed and
                    ' have no position, and they separate the header, detail, footer and other
                    ' groups.
                    Case NSD_Gyousai_Uriage_Style.HeaderInfo
                        BlnPrint = False
                        IntPrintItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "ヘッダー情報"
                    Case NSD_Gyousai_Uriage_Style.Header_TokuisakiNo
                        StrName = "得意先№"
                        SngX = 10
                        SngY = 1
                        StrSample = "99999"
                        SngWidth_WidthCount = 10
                    ' Multi-line samples list one comma-separated piece per intended row; here
                    ' there are two pieces while the row count is 3 with justified vertical
                    ' alignment.
                    Case NSD_Gyousai_Uriage_Style.Header_Tokuisaki
                        StrName = "得意先"
                        SngX = 20
                        SngY = 1
                        StrSample = Cls_Item.Cls_NSDString.NSDJoin("* ------ 得意先(1) -------- *,* ------ 得意先(2) -------- *", vbNewLine)
                        SngWidth_RowCount = 3
                        IntVerticalAlign = NSD_VerticalAlignment.Justification
                        SngWidth_WidthCount = 29
                    Case NSD_Gyousai_Uriage_Style.Header_OtodokeCodeNo
                        StrName = "お届先コード"
                        SngX = 10
                        SngY = 5
                        StrSample = "999999999"
                        SngWidth_WidthCount = 10
                    Case NSD_Gyousai_Uriage_Style.Header_OtodokeCodeName
                        StrName = "お届先名"
                        SngX = 20
                        SngY = 5
                        StrSample = "* ------- お届け先名 ------ *"
                        SngWidth_WidthCount = 29
                    Case NSD_Gyousai_Uriage_Style.Header_OtodokeCodeAddress
                        StrName = "お届先住所"
                        SngX = 20
                        SngY = 6
                        StrSample = Cls_Item.Cls_NSDString.NSDJoin("* ----- お届先住所(1) ----- *,* ----- お届先住所(2) ----- *", vbNewLine)
                        SngWidth_RowCount = 2
                        IntVerticalAlign = NSD_VerticalAlignment.Bottom
                        SngWidth_WidthCount = 29
                    Case NSD_Gyousai_Uriage_Style.Header_Torihikisaki
                        StrName = "取引先"
                        SngX = 81
                        SngY = 0.8
                        StrSample = Cls_Item.Cls_NSDString.NSDJoin("* ----- 取引先(1) ------ *,* ----- 取引先(2) ------ *,* ----- 取引先(3) ------ *", vbNewLine)
                        SngWidth_RowCount = 3
                        IntVerticalAlign = NSD_VerticalAlignment.Bottom
                        SngWidth_WidthCount = 26
                    Case NSD_Gyousai_Uriage_Style.Header_TorihikiKbn
                        StrName = "取引区分"
                        SngX = 52.8
                        SngY = 6.8
                        StrSample = "*-*"
                        SngWidth_WidthCount = 3
                    Case NSD_Gyousai_Uriage_Style.Header_HachuNo
                        StrName = "発注番号"
                        SngX = 56.5
                        SngY = 6.8
                        StrSample = "99999999"
                        SngWidth_WidthCount = 8
                    ' Date items pair a sample whose length matches the date format: "999999" is
                    ' six characters, like "yyMMdd", and fills a width of 6 with a spacing of 1.
                    Case NSD_Gyousai_Uriage_Style.Header_HatyuDay
                        StrName = "発注日"
                        SngX = 63.8
                        SngY = 6.8
                        StrSample = "999999"
                        SngWidth_WidthCount = 6
                        SngWidth_Space = 1
                        BlnDayChange = True
                        StrDayChangeFormat = "yyMMdd"
                    Case NSD_Gyousai_Uriage_Style.Header_Bunrui
                        StrName = "分類コード"
                        SngX = 70.2
                        SngY = 6.8
                        StrSample = "*----*"
                        SngWidth_WidthCount = 6
                    Case NSD_Gyousai_Uriage_Style.Header_DenpyouKbn
                        StrName = "伝票区分"
                        SngX = 76
                        SngY = 6.8
                        StrSample = "999"
                        SngWidth_WidthCount = 3
                    Case NSD_Gyousai_Uriage_Style.Header_TorihikisakiCode
                        StrName = "取引先コード"
                        SngX = 79.5
                        SngY = 6.8
                        StrSample = "*T-Code*"
                        SngWidth_WidthCount = 8
                    Case NSD_Gyousai_Uriage_Style.Header_DenpyouNo
                        StrName = "伝票番号"
                        SngX = 87.5
                        SngY = 6.8
                        StrSample = "9999999999"
                        SngWidth_WidthCount = 10
                    Case NSD_Gyousai_Uriage_Style.Header_DenpyouDay
                        StrName = "年月日"
                        SngX = 98.8
                        SngY = 6.8
                        StrSample = "999999"
                        SngWidth_WidthCount = 6
                        SngWidth_Space = 1
                        BlnDayChange = True
                        StrDayChangeFormat = "yyMMdd"
                    Case NSD_Gyousai_Uriage_Style.Header_JituNouhinDay
                        StrName = "実納品日"
                        SngX = 106.8
                        SngY = 6.8
                        StrSample = "999999"
                        SngWidth_WidthCount = 6
                        SngWidth_Space = 1
                        BlnDayChange = True
                        StrDayChangeFormat = "yyMMdd"
                    Case NSD_Gyousai_Uriage_Style.Header_MeisaiBikou
                        StrName = "明細備考名"
                        SngX = 97
                        SngY = 8
                        StrSample = "*---明細備考名---*"
                        SngWidth_WidthCount = 18
                    Case NSD_Gyousai_Uriage_Style.Header_DenpyouSyurui
                        StrName = "伝票種類名"
                        SngX = 52.8
                        SngY = 3
                        StrSample = "*---伝票種類名---*"
                        SngWidth_WidthCount = 19
                        IntWidth_WidthAlign = NSD_HorizontalAlignment.Center
                        SngWidth_Space = 1
                    Case NSD_Gyousai_Uriage_Style.MeisaiInfo
                        BlnPrint = False
                        IntPrintItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "明細情報"
                    ' Detail items get one data slot per detail row (IntDataCount) and a Y
                    ' increment of 2. If the increment is applied once per row, eight rows
                    ' starting at Y 9 reach Y 23, which is above the footer totals at Y 26.
                    Case NSD_Gyousai_Uriage_Style.Meisai_GoodsNo
                        StrName = "商品№"
                        SngX = 11
                        SngY = 9
                        StrSample = "99999999"
                        SngWidth_WidthCount = 8
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_GoodsName
                        StrName = "品名"
                        SngX = 18
                        SngY = 9
                        StrSample = Cls_Item.Cls_NSDString.NSDJoin("* -------------- 品名(1) ------------- *,* -------------- 品名(2) ------------- *", vbNewLine)
                        SngWidth_RowCount = 2
                        IntVerticalAlign = NSD_VerticalAlignment.Bottom
                        SngWidth_WidthCount = 40
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    ' Numeric detail columns sit at Y 10, one line below the two-row product name
                    ' that starts at Y 9, so they fall on the name's second row.
                    Case NSD_Gyousai_Uriage_Style.Meisai_IriSuu
                        StrName = "入数"
                        SngX = 50.9
                        SngY = 10
                        StrSample = "99999"
                        ' With the fixed-count style, the width comes from IntFixCount (5
                        ' right-aligned characters here), so the width count stays 0.
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 5
                        SngWidth_Space = 1
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_CaseSuu
                        StrName = "ケース数"
                        SngX = 55.9
                        SngY = 10
                        StrSample = "99999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 5
                        SngWidth_Space = 1
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_BallSuu
                        StrName = "数量"
                        SngX = 60.9
                        SngY = 10
                        StrSample = "9999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 7
                        SngWidth_Space = 1
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_NouhinSuu
                        StrName = "納品数量"
                        SngX = 68.9
                        SngY = 10
                        StrSample = "9999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 7
                        SngWidth_Space = 1
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_Hikiai
                        StrName = "引合"
                        SngX = 76
                        ' Unlike the other numeric columns, this one sits at Y 9, on the first row
                        ' of each detail line.
                        SngY = 9
                        StrSample = "**"
                        SngWidth_WidthCount = 2
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_Tanka
                        StrName = "単価"
                        SngX = 75.9
                        SngY = 10
                        StrSample = "9999999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 10
                        SngWidth_Space = 1
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_Kingaku
                        StrName = "金額"
                        SngX = 85.9
                        SngY = 10
                        StrSample = "9999999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 10
                        SngWidth_Space = 1
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.Meisai_Bikou
                        StrName = "明細備考"
                        SngX = 97
                        SngY = 9
                        StrSample = Cls_Item.Cls_NSDString.NSDJoin("* --- 備考(1) -- *,* --- 備考(2) -- *", vbNewLine)
                        SngWidth_RowCount = 2
                        IntVerticalAlign = NSD_VerticalAlignment.Center
                        SngWidth_WidthCount = 18
                        IntDataCount = IntMaxMeisaiCount
                        SngAddY = 2
                    Case NSD_Gyousai_Uriage_Style.FooterInfo
                        BlnPrint = False
                        IntPrintItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "フッター情報"
                    Case NSD_Gyousai_Uriage_Style.Footer_Tekiyou
                        StrName = "摘要"
                        SngX = 12
                        SngY = 26
                        StrSample = Cls_Item.Cls_NSDString.NSDJoin("* ------------- 摘要(1) -------------- *,* ------------- 摘要(2) -------------- *,* ------------- 摘要(3) -------------- *", vbNewLine)
                        SngWidth_RowCount = 3
                        IntVerticalAlign = NSD_VerticalAlignment.Top
                        SngWidth_WidthCount = 40
                    Case NSD_Gyousai_Uriage_Style.Footer_TotalCaseSuu
                        StrName = "合計ケース数"
                        SngX = 56
                        ' Footer totals share Y 26 (written as 27 - 1) and reuse the X positions
                        ' and digit counts of the matching detail columns, for example 60.9 with 7
                        ' digits for quantity; only the total amount widens to 12 digits.
                        SngY = 27 - 1
                        StrSample = "99999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 5
                        SngWidth_Space = 1
                    Case NSD_Gyousai_Uriage_Style.Footer_TotalBallSuu
                        StrName = "合計数量"
                        SngX = 60.9
                        SngY = 27 - 1
                        StrSample = "9999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 7
                        SngWidth_Space = 1
                    Case NSD_Gyousai_Uriage_Style.Footer_TotalNouhinSuu
                        StrName = "合計納品数量"
                        SngX = 68.9
                        SngY = 27 - 1
                        StrSample = "9999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 7
                        SngWidth_Space = 1
                    Case NSD_Gyousai_Uriage_Style.Footer_TotalKingaku
                        StrName = "合計金額"
                        SngX = 83.9
                        SngY = 27 - 1
                        StrSample = "999999999999"
                        IntHorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntFixCount_Align = NSD_HorizontalAlignment.Right
                        IntFixCount = 12
                        SngWidth_Space = 1
                    Case NSD_Gyousai_Uriage_Style.OtherInfo
                        BlnPrint = False
                        IntPrintItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrName = "その他情報"
                    ' These two items carry full positions and samples but are set not to print by
                    ' default.
                    Case NSD_Gyousai_Uriage_Style.Other_JisyaDenpyouNo
                        BlnPrint = False
                        StrName = "自社伝票№"
                        SngX = 5
                        SngY = 2.2
                        StrSample = "0000" & vbNewLine & "0001"
                        SngWidth_RowCount = 2
                        IntVerticalAlign = NSD_VerticalAlignment.Bottom
                        SngWidth_WidthCount = 5
                    ' The ten-character "yyyy/MM/dd" format matches both the sample "9999/99/99"
                    ' and the width of 10.
                    Case NSD_Gyousai_Uriage_Style.Other_SeikyuDay
                        BlnPrint = False
                        StrName = "請求日"
                        SngX = 104
                        SngY = 28
                        StrSample = "9999/99/99"
                        SngWidth_WidthCount = 10
                        BlnDayChange = True
                        StrDayChangeFormat = "yyyy/MM/dd"
                    ' An unknown index still falls through and fills ClsRef_Item with the defaults
                    ' (no name, data style, printed, one data slot); only the False return tells
                    ' the caller to stop.
                    Case Else
                        BlnRet = False
                End Select

                ' Lets callers pass Nothing, as Init_Item does for fresh slots; the new item is
                ' handed back through ByRef.
                If (ClsRef_Item Is Nothing) Then
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                End If
                With ClsRef_Item
                    .Str_ItemName = StrName
                    .Int_ItemStyle = IntPrintItemStyle
                    .Bln_Print = BlnPrint
                    .Sng_Print_X = SngX
                    .Sng_Print_Y = SngY
                    .Sng_Print_Hosei_X = SngP_Hosei_X
                    .Sng_Print_Hosei_Y = SngP_Hosei_Y
                    .Int_HorizontalSettingStyle = IntHorizontalSettingStyle
                    .Sng_Print_Width_Count = SngWidth_WidthCount
                    .Int_Print_Width_Align = IntWidth_WidthAlign
                    .Int_Print_FixCount = IntFixCount
                    .Int_Print_FixCount_Align = IntFixCount_Align
                    .Sng_Print_Width_Space = SngWidth_Space
                    .Int_HorizontalMaxCount = IntHorizontalMaxCount
                    .Sng_Print_Row_Count = SngWidth_RowCount
                    .Int_Print_Row_Align = IntVerticalAlign
                    .Int_VerticalMaxCount = IntVerticalMaxC
                    .Sng_Print_AddX = SngAddX
                    .Sng_Print_AddY = SngAddY
                    .Str_Add_BeforeString = StrAddBefore
                    .Str_Add_AfterString = StrAddAfter
                    .Bln_DayChange = BlnDayChange
                    .Str_DayChangeFormat = StrDayChangeFormat
                    If (ObjFont Is Nothing) Then
                        .Cls_Font = Nothing
                    Else
                        ' The font is cloned so that the item never shares a font object with this
                        ' method.
                        .Cls_Font = CType(ObjFont.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                    End If
                    .Int_MaxPrintDataCount = IntDataCount
                    ' These three arrays are re-created without Preserve, each with IntDataCount
                    ' elements (for example 8 for a detail item), so earlier print data and
                    ' strike-through settings are cleared. A count of 0 would give empty arrays.
                    ReDim .Str_PrintData(IntDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntDataCount - 1)
                    .Str_SampleData = StrSample
                    .Int_SampleDataStyle = IntSampleDataStyle
                End With
            Catch ex As Exception
            End Try
            ' True means the index is a known item, even when the item is not printed.
            Return BlnRet
        End Function
    End Class
End Class
