Option Explicit On
Option Strict Off
Imports SyneLin.NSDFunction

Partial Public Class NSDUriageDenpyou
     Implements System.ICloneable

    Partial Public Class NSDUriage_Hyakaten02
        Implements System.IDisposable


        ''' <summary>
        ''' 伝票項目初期設定
        ''' </summary>
        ''' <param name="ClsRef_PPI">対象項目情報クラスへの参照</param>
        ''' <param name="IntVal_DenpyouStyle">伝票スタイル№</param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                             ByVal IntVal_DenpyouStyle As System.Int32)
            Try
                ' ByRef lets the caller pass Nothing and get back the layout object created here.
                If ClsRef_PPI Is Nothing = True Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If
                ' Init_DenpyouStyleNo must run first. Otherwise the layout number is whatever
                ' IntCls_StyleNo holds, which is 0 for a new instance.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                ' ReDim takes the upper bound, so the array gets MaxIndex + 1 entries, one per
                ' enum value from HeaderInfo (0) to Other_SeikyuDay (52).
                ReDim ClsRef_PPI.EntryItems(CYRIBEX_UriageDenpyou_Data_PrintState_Index.MaxIndex)
                ' The loop bound follows the array length, so it always matches MaxIndex + 1.
                For i As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' The loop stops at the first index Set_Item rejects, and entries after it
                    ' stay Nothing from the ReDim. An exception is swallowed below, so the caller
                    ' can also receive a partly filled array.
                    If Set_Item(i, ClsRef_PPI.EntryItems(i)) = False Then
                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' 伝票スタイルNo初期設定
        ''' </summary>
        ''' <param name="IntVal_StyleNo">伝票スタイルNo</param>
        ''' <returns>True:初期化OK False:初期化NG</returns>
        ''' <remarks></remarks>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' This is set before the Try and not changed below, so the result is True even when
            ' the folder step throws.
            Init_DenpyouStyleNo = True

            Try
                ' Updated on every call, unlike the folder below.
                IntCls_StyleNo = IntVal_StyleNo
                ' The flag limits the path append to one time. Later calls with another style
                ' number keep the first folder, because the flag is already set.
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    ' The path gets the separator, the style folder name and the style number
                    ' appended. With style 3 it ends in the folder name followed by 3.
                    Cls_Item.Cls_PrinterInfo.InformationFolder += System.IO.Path.DirectorySeparatorChar & _
                                                                  StrPub_DenpyouStyleFolderName & _
                                                                  IntVal_StyleNo.ToString
                    Using NSDFile As New NSDFile
                        NSDFile.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using
                    ' Set only after CreateFolder returns. If that call throws, the path is
                    ' already extended but the flag stays False, so the next call appends again.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If

            Catch ex As Exception

            End Try
        End Function


        ''' <summary>
        ''' グループNo取得
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo">顧客連結№</param>
        ''' <returns>True:グループNo取得 False:グループNo取得失敗</returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As System.String) As Boolean
            ' This stays the result when the lookup throws, since the Catch leaves it unchanged.
            GetGroupNo = False

            Try
                ' Passing Style_Hyakaten02Info ties the group lookup to this slip style.
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, _
                                                 NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info)
            Catch ex As Exception

            End Try
        End Function


        ''' <summary>
        ''' グループ項目情報設定
        ''' </summary>
        ''' <param name="ClsVal_GroupInfo">グループ項目情報</param>
        ''' <remarks></remarks>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' 指定項目の伝票サンプルデータ取得
        ''' </summary>
        ''' <param name="IntVal_HeaderStyle">対象データの種類</param>
        ''' <param name="IntVal_HeaderStyleCtrlIndex">ヘッダースタイル時の見出しInputControlのIndex(それ以外では無効な値)</param>
        ''' <returns>取得伝票データ</returns>
        ''' <remarks></remarks>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, _
                                      ByVal IntVal_HeaderStyleCtrlIndex As System.Int32) As System.String
            GetSampleData = Nothing
            Try
                Select Case IntVal_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                End Select
            Catch ex As Exception

            End Try
        End Function



        ''' <summary>
        ''' Working state for filling one print item from header and detail data. New sets every
        ''' flag False and starts the index at HeaderInfo.
        ''' </summary>
        Private Class CYRIBEX_DATA_VALUE_INFO

            Friend Bln_Exit As Boolean
            Friend Bln_NotDataSet As Boolean
            Friend Int_ItemIndex As CYRIBEX_UriageDenpyou_Data_PrintState_Index

            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info

            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo

            Friend Bln_SampleDataSet As Boolean
            Friend Bln_Preview As Boolean

            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            Friend Cls_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo

            Friend Str_TeiseiSuu() As String

            ''' <summary>
            ''' One strikethrough flag per footer total, all False until set.
            ''' </summary>
            Friend Bln_Total_OderSuu_StrikethroughLine As Boolean
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean
            Friend Bln_Total_BaikaKin_StrikethroughLine As Boolean
            Friend Bln_Total_TaxKin_StrikethroughLine As Boolean
            Friend Bln_Total_NoTaxKin_StrikethroughLine As Boolean


            Friend OneDate As NSDDate

            Public Sub New()
                Bln_Exit = False
                Bln_NotDataSet = False
                Int_ItemIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                Bln_SampleDataSet = False
                Bln_Preview = False
                Cls_PrintInfo = Nothing
                Str_TeiseiSuu = Nothing
                Bln_Total_OderSuu_StrikethroughLine = False
                Bln_Total_GenkaKin_StrikethroughLine = False
                Bln_Total_BaikaKin_StrikethroughLine = False
                Bln_Total_TaxKin_StrikethroughLine = False
                Bln_Total_NoTaxKin_StrikethroughLine = False
                OneDate = Nothing
            End Sub

        End Class


        ''' <summary>
        ''' D_Hyakaten_Type2 is the only member, so its value is 0. Set_Item compares
        ''' IntCls_DenpyouStyleNo against it to choose 6 detail rows.
        ''' </summary>
        Enum NSD_DenpyouStyleNo
            D_Hyakaten_Type2        '百貨店仕分書Type2
        End Enum


        ''' <summary>
        ''' Member order is the array index used by Init_Item and Set_Item, with values running 0 to
        ''' 52. Inserting a member shifts every later index.
        ''' </summary>
        Public Enum CYRIBEX_UriageDenpyou_Data_PrintState_Index
            HeaderInfo      'ヘッダー情報
            Header_TokuisakiNo  '得意先№
            Header_IDCode       'ID
            Header_HyakatenCode '百店コード
            Header_MiseCode     '店コード
            Header_HyakatenName '店名
            Header_ShiireKeitai '仕入形態
            Header_HinbetuBangou '品別番号
            Header_Field_A      '‖A
            Header_Nefuda       'ネ札
            Header_TaxKind      '税区分
            Header_DenpyouNo    '伝票№
            Header_NefudaHouhou 'ネ札方法
            Header_TorihikisakiCode '取引先コード
            Header_BR               'BR
            Header_TorihikisakiName '取引先名
            Header_NouhinArea       '納品地域
            Header_MisedashiArea    '店出し地域
            Header_UribaArea        '売場地域
            Header_Tantousya        '担当者
            Header_NaisenTel        '内線TEL
            Header_OderDay          'オーダー日
            Header_NouhinyoteiDay   '納品予定日

            ''' <summary>
            ''' The group markers HeaderInfo, MeisaiInfo, FooterInfo and OtherInfo are name-only
            ''' entries that Set_Item marks as not printed.
            ''' </summary>
            MeisaiInfo    '明細情報
            Meisai_GoodsNo  '商品№
            Meisai_GoodsCode  '商品コード
            Meisai_HinName   '品名
            Meisai_OderSuu  'オーダー数
            Meisai_Unit     '単位
            Meisai_TeiseiSuu  '訂正数
            Meisai_Syougou  '正号
            Meisai_GentaTanka   '原単価
            Meisai_TeiseiGenkaKin   '訂正原価額
            Meisai_GenkaKin   '原価額
            Meisai_BaikaTanka   '売価単価
            Meisai_TeiseiBaikaKin   '訂正売価額
            Meisai_BaikaKin   '売価額
            Meisai_MeisaiBikou   '明細備考

            FooterInfo    'フッター情報
            Footer_Field_B      '‖B
            Footer_Field_C      '‖C
            Footer_TotalOderSuu     '合計オーダー数
            Footer_TeiseiTotalOderSuu   '訂正合計オーダー数
            Footer_TotalGenkaKin    '原価額計
            Footer_TotalTaxKin      '合計消費額
            Footer_TeiseiTotalGenkaKin  '訂正合計原価額
            Footer_TotalBaikaKin        '売価額計
            Footer_TotalNoTaxKin        '合計税抜額
            Footer_TotalTeiseiBaikaKin  '訂正売価額計
            Footer_Field_D              '‖D

            OtherInfo       'その他の情報
            Other_JisyaDenpyouNo   '自社伝票№
            Other_SeikyuDay        '請求日

            'ここより下のにアイテム部分のみの定数を入れる********
            StartIndex = 0         ' 開始のインデクス
            ''' <summary>
            ''' This must name the last real member. A member added after Other_SeikyuDay is left
            ''' out of the array unless MaxIndex moves with it. StartIndex shares the value 0 with
            ''' HeaderInfo.
            ''' </summary>
            MaxIndex = Other_SeikyuDay    ' インデックス抜けチェック用
            '******

        End Enum

    End Class

End Class

Partial Public Class NSDUriageDenpyou
    Partial Public Class NSDUriage_Kagu
        Implements System.IDisposable
        ''' <summary>
        ''' Passed to NSDUriageItemInfo as this form's name.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Kagu"


        Private Cls_Item As NSDUriageItemInfo = Nothing
        Private Cls_UriageDenpyou As NSDUriageDenpyou = Nothing

        Private IntCls_StyleNo As System.Int32 = 0


        Public Sub New()
            Try
                ' If this throws, Cls_Item stays Nothing. GroupNo and the folder properties do not
                ' check it and will then throw on use.
                Cls_Item = New NSDUriageItemInfo(NSDUriage_D_Style.Style_D_Kagu, _
                                                 NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu, _
                                                 StrCstCls_MyName)
                Cls_UriageDenpyou = New NSDUriageDenpyou
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' リソース解放
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                ' The fields are set to Nothing after release, so a second Dispose does nothing.
                If Cls_Item Is Nothing = False Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If Cls_UriageDenpyou Is Nothing = False Then
                    ' Only the reference is dropped; this object is not disposed here.
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub


#Region "グループNO設定処理"

        ''' <summary>
        ''' グループ№取得(プロパティー)
        ''' </summary>
        ''' <value>グループNo</value>
        ''' <returns>現在のグループNo</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2008.07.30 ADD
        ''' </history>
        Public Property GroupNo() As Int32
            Get
                GroupNo = Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Int32)
                ' The number is stored before the lookup. If Item(value) throws, GroupNo already
                ' holds the new value while Cls_GroupItem keeps the old item. There is no Try
                ' here, so the exception reaches the caller.
                Cls_Item.IntCls_GroupNo = value
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property
#End Region

#Region "パス設定処理"

        ''' <summary>
        ''' プリンター情報格納フォルダ(プロパティー)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2008.07.30 ADD
        ''' </history>
        Public Property PrinterInformationFolder() As System.String
            Get
                PrinterInformationFolder = Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As System.String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property


        ''' <summary>
        ''' 伝票読込構造体情報格納フォルダ(プロパティー)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2008.07.30 ADD
        ''' </history>
        Public Property DenpyoReadStructureInformationFolder As String
            Get
                DenpyoReadStructureInformationFolder = Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' 印刷状態インデックス  最大値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PrintStateMaxIndex As Integer
            Get
                ' A fixed value, not derived from NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex
                ' (52), so changing the enum does not change it.
                PrintStateMaxIndex = 39
            End Get
        End Property


        ''' <summary>
        ''' 伝票項目初期設定
        ''' </summary>
        ''' <param name="IntVal_Index">項目INDEX</param>
        ''' <param name="ClsRef_Item">対象項目情報クラスへの参照</param>
        ''' <remarks></remarks>
        Public Function Set_Item(ByVal IntVal_Index As System.Int32, _
                                 ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' True unless the index has no Case below. Even then, the item is still filled with
            ' the default values.
            Set_Item = True
            Try

                Dim BlnVal_PrintValue As Boolean = True       '印刷可能 True:印刷可能  False:印刷不可能
                Dim StrVal_ItemName As String = Nothing   '項目名
                Dim IntVal_ItemStyle As NSDClass.NSD_PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Data  '印刷項目種類
                Dim SngVal_Print_X As Single = 0.0F       '印刷X座標
                Dim SngVal_Print_Y As Single = 0.0F       '印刷Y座標
                Dim IntVal_HorizontalStyle As NSDClass.NSD_Print_Horizontal_Setting_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width

                Dim SngVal_Print_Width_Count As Single = 0.0F             '１項目の幅文字数
                Dim IntVa_Print_Width_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left     '１項目内の横アライメント
                Dim IntVal_Print_FixCount As System.Int32 = 0             '１項目内の桁数（固定幅時）
                Dim IntVal_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left '１項目内の桁数（固定幅時）のアライメント
                Dim IntVal_HorizontalMaxCount As System.Int32 = 0 '横方向の文字数(Style_Header時に有効)
                Dim SngVal_Print_Width_Space As Single = 0.0F             '１文字の横幅
                ' These defaults apply to every Case that does not set them: one row, top aligned,
                ' width-count layout and one data slot.
                Dim SngVal_Print_Row_Count As Single = 1.0F               '１項目の行数
                Dim IntVal_Print_Row_Align As NSDClass.NSD_VerticalAlignment = NSDClass.NSD_VerticalAlignment.Top
                Dim IntVal_VerticalMaxCount As System.Int32 = 0 '縦方向の行数(Style_Header時に有効)
                Dim SngVal_PrintData_Hosei_X As Single = 0.0F '印字位置微調整値X
                Dim SngVal_PrintData_Hosei_Y As Single = 0.0F '印字位置微調整値Y
                Dim ClsVal_Font As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing    'フォント情報
                ' One slot unless a detail field sets it to MeisaiCount.
                Dim IntVal_MaxPrintDataCount As Integer = 1


                Dim StrVal_SampleData As String = Nothing 'サンプルデータ
                Dim IntVal_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                Dim SngVal_Add_X As Single = 0.0F                          '情報追記用X(距離)
                Dim SngVal_Add_Y As Single = 0.0F                      '情報追記用Y(距離)
                Dim StrVal_Add_BeforeString As String = Nothing            '情報追記用(前)
                Dim StrVal_Add_AfterString As String = Nothing             '情報追記用(後)
                Dim BlnVal_DayChange As Boolean = False                     '日付変換した場合:True
                Dim StrVal_DayChangeFormat As Object = Nothing              '変換日付フォーマット

                '明細部分の行数を取得
                Dim MeisaiCount As Integer = Cls_Item.IntCls_MaxMeisaiCount
                ' D_Hyakaten_Type2 has the value 0, so a style number of 0 forces 6 rows
                ' regardless of IntCls_MaxMeisaiCount.
                If Cls_Item.IntCls_DenpyouStyleNo = NSDUriageDenpyou.NSDUriage_Hyakaten02.NSD_DenpyouStyleNo.D_Hyakaten_Type2 Then   'タイトルを含める場合に6
                    MeisaiCount = 6
                End If

                '項目INDEX判定
                Select Case IntVal_Index

#Region "ヘッダー情報設定"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo      'ヘッダー情報
                        ' Group marker: a name-only entry that is never printed.
                        BlnVal_PrintValue = False
                        IntVal_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "ヘッダー情報"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo  '得意先№
                        StrVal_ItemName = "得意先№"
                        SngVal_Print_X = 12
                        SngVal_Print_Y = 4
                        StrVal_SampleData = "99999"
                        SngVal_Print_Width_Count = 10

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_IDCode       'ID
                        StrVal_ItemName = "得意先名"
                        SngVal_Print_X = 21
                        SngVal_Print_Y = 1
                        ' Four comma-separated sample lines joined with CRLF, matching the row
                        ' count of 4 below.
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 得意先名(1) ----- *," & _
                                                                           "* ----- 得意先名(2) ----- *," & _
                                                                           "* ----- 得意先名(3) ----- *," & _
                                                                           "* ----- 得意先名(4) ----- *", _
                                                                           vbCrLf)
                        SngVal_Print_Row_Count = 4
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 27

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenCode '百店コード
                        StrVal_ItemName = "営業所コード"
                        SngVal_Print_X = 12
                        SngVal_Print_Y = 6
                        StrVal_SampleData = "99999"
                        SngVal_Print_Width_Count = 10

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MiseCode     '店コード
                        StrVal_ItemName = "営業所名"
                        SngVal_Print_X = 21
                        SngVal_Print_Y = 5
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 営業所名(1) ----- *," & _
                                                                           "* ----- 営業所名(2) ----- *", _
                                                                           vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 27

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenName '店名
                        StrVal_ItemName = "取引区分"
                        ' Header row at Y 5.8, where each field starts about where the previous
                        ' one ends. For example, 54 + 5 = 59 before 注文番号 at 59.5, and 59.5 + 7 =
                        ' 66.5 before ご注文者 at 67.
                        SngVal_Print_X = 54
                        SngVal_Print_Y = 5.8F
                        StrVal_SampleData = "99999"
                        SngVal_Print_Width_Count = 5

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_ShiireKeitai '仕入形態
                        StrVal_ItemName = "注文番号"
                        SngVal_Print_X = 59.5F
                        SngVal_Print_Y = 5.8F
                        StrVal_SampleData = "9999999"
                        SngVal_Print_Width_Count = 7

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HinbetuBangou '品別番号
                        StrVal_ItemName = "ご注文者"
                        SngVal_Print_X = 67
                        SngVal_Print_Y = 5.8F
                        StrVal_SampleData = "*--ご注文者--*"
                        SngVal_Print_Width_Count = 14

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Field_A      '‖A
                        StrVal_ItemName = "取引先コード"
                        SngVal_Print_X = 80.5F
                        SngVal_Print_Y = 5.8F
                        StrVal_SampleData = "*TCode*"
                        SngVal_Print_Width_Count = 7

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Nefuda       'ネ札
                        StrVal_ItemName = "取引先名"
                        SngVal_Print_X = 74
                        SngVal_Print_Y = 1
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------- 取引先名(1) ------- *," & _
                                                                           "* ------- 取引先名(2) ------- *," & _
                                                                           "* ------- 取引先名(3) ------- *", _
                                                                           vbCrLf)
                        ' Three sample lines, matching the row count, centred vertically.
                        SngVal_Print_Row_Count = 3
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 31

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TaxKind      '税区分
                        StrVal_ItemName = "明細備考名"
                        SngVal_Print_X = 75
                        SngVal_Print_Y = 10
                        StrVal_SampleData = "*-明細備考名-*"
                        SngVal_Print_Width_Count = 14

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo    '伝票№
                        StrVal_ItemName = "発行年月日"
                        ' 88 + 6 = 94, just before 伝票番号 at 95.
                        SngVal_Print_X = 88
                        SngVal_Print_Y = 5.8F
                        StrVal_SampleData = "999999"
                        SngVal_Print_Width_Count = 6

                        ' yyMMdd gives six characters, matching the width of 6 and the sample of
                        ' six digits. A width space of 1 gives one unit per digit.
                        SngVal_Print_Width_Space = 1
                        BlnVal_DayChange = True                     '日付変換した場合:True
                        StrVal_DayChangeFormat = "yyMMdd" '変換日付フォーマット

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NefudaHouhou 'ネ札方法
                        StrVal_ItemName = "伝票番号"
                        SngVal_Print_X = 95
                        SngVal_Print_Y = 5.8F
                        StrVal_SampleData = "99999999999"
                        SngVal_Print_Width_Count = 11

#End Region

#Region "明細情報設定"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo    '明細情報
                        BlnVal_PrintValue = False
                        IntVal_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "明細情報"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo  '商品№
                        StrVal_ItemName = "商品№"

                        SngVal_Print_X = 12
                        ' Each detail row uses two lines, Y 11 and Y 12, so Add_Y of 2 steps to
                        ' the next row. With 6 rows, row 6 starts at 11 + 5 × 2 = 21 and its
                        ' second line is at 22, ahead of the footer at 23.5.
                        SngVal_Print_Y = 11.0F
                        StrVal_SampleData = "99999"
                        SngVal_Print_Width_Count = 10

                        ' One data slot per detail row; the arrays sized at the end follow this
                        ' count.
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode  '商品コード
                        StrVal_ItemName = "品名"

                        SngVal_Print_X = 21
                        SngVal_Print_Y = 11.0F
                        StrVal_SampleData = "* -------- 品名 --------- *"
                        SngVal_Print_Width_Count = 27

                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HinName   '品名
                        StrVal_ItemName = "規格"

                        SngVal_Print_X = 12
                        SngVal_Print_Y = 12.0F
                        StrVal_SampleData = "* ------------- 規格 ------------- *"
                        SngVal_Print_Width_Count = 36

                        ' 規格 shares X 12 with 商品№ but sits on the row's second line, Y 12.
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_OderSuu  'オーダー数
                        StrVal_ItemName = "訂正数量"

                        SngVal_Print_X = 48
                        SngVal_Print_Y = 11.0F
                        StrVal_SampleData = "99999"
                        ' Fixed digit count, right aligned, one unit per digit. 48 + 5 = 53, where
                        ' 引合 starts.
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 5
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit     '単位
                        StrVal_ItemName = "数量"

                        SngVal_Print_X = 48
                        SngVal_Print_Y = 12.0F
                        StrVal_SampleData = "99999"
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 5
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu  '訂正数
                        StrVal_ItemName = "引合"

                        SngVal_Print_X = 53
                        SngVal_Print_Y = 11.0F
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        ' Three units wide: 53 + 3 = 56, where 単価 starts.
                        SngVal_Print_Width_Count = 3

                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Syougou  '正号
                        StrVal_ItemName = "単価"

                        SngVal_Print_X = 56
                        SngVal_Print_Y = 12.0F
                        StrVal_SampleData = "9999999999"
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        ' Ten digits from 56 end at 66, where the 訂正金額 and 金額 column starts.
                        IntVal_Print_FixCount = 10
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GentaTanka   '原単価
                        StrVal_ItemName = "訂正金額"

                        SngVal_Print_X = 66
                        SngVal_Print_Y = 11.0F
                        StrVal_SampleData = "99999999"
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin  '訂正原価額
                        StrVal_ItemName = "金額"

                        SngVal_Print_X = 66
                        SngVal_Print_Y = 12.0F
                        StrVal_SampleData = "99999999"
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin   '原価額
                        StrVal_ItemName = "売単価"

                        ' 明細備考 at 75 with width 14 ends at 89, where this column starts. 89 + 8 =
                        ' 97, where the selling-price columns start.
                        SngVal_Print_X = 89
                        SngVal_Print_Y = 12.0F
                        StrVal_SampleData = "99999999"
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka   '売価単価
                        StrVal_ItemName = "訂正売価金額"

                        SngVal_Print_X = 97
                        SngVal_Print_Y = 11.0F
                        StrVal_SampleData = "99999999"
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin  '訂正売価額
                        StrVal_ItemName = "売価金額"

                        SngVal_Print_X = 97
                        SngVal_Print_Y = 12.0F
                        StrVal_SampleData = "99999999"
                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin   '売価額
                        StrVal_ItemName = "明細備考"

                        SngVal_Print_X = 75
                        ' Two centred lines, spanning both lines of the detail row.
                        SngVal_Print_Y = 11.0F
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*明細備考(1)-*," & _
                                                                           "*明細備考(2)-*", _
                                                                           vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 14

                        IntVal_MaxPrintDataCount = MeisaiCount
                        SngVal_Add_Y = 2

#End Region

#Region "フッター情報設定"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo    'フッター情報
                        BlnVal_PrintValue = False
                        IntVal_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "フッター情報"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_B      '‖B
                        StrVal_ItemName = "摘要1"

                        SngVal_Print_X = 12
                        ' The footer starts at 23.5, after the last detail line at 22 when there
                        ' are 6 rows.
                        SngVal_Print_Y = 23.5F
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---------- 摘要1(1) ---------- *," & _
                                                                           "* ---------- 摘要1(2) ---------- *", _
                                                                           vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 34

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_C      '‖C
                        StrVal_ItemName = "摘要2"

                        SngVal_Print_X = 12
                        SngVal_Print_Y = 26.5F
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---------- 摘要2(1) ---------- *," & _
                                                                           "* ---------- 摘要2(2) ---------- *", _
                                                                           vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 34

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalOderSuu     '合計オーダー数
                        StrVal_ItemName = "数量合計"

                        ' Y 24.0 holds a total and Y 25.8 its corrected counterpart. They use the
                        ' same columns as the detail figures: 48, 66 and 97.
                        SngVal_Print_X = 48
                        SngVal_Print_Y = 24.0F

                        StrVal_SampleData = "99999"

                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 5
                        SngVal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalOderSuu   '訂正合計オーダー数
                        StrVal_ItemName = "訂正数量合計"

                        SngVal_Print_X = 48
                        SngVal_Print_Y = 25.8F

                        StrVal_SampleData = "99999"

                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 5
                        SngVal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin     '原価額計
                        StrVal_ItemName = "金額合計"

                        SngVal_Print_X = 66
                        SngVal_Print_Y = 24.0F

                        StrVal_SampleData = "99999999"

                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalTaxKin      '合計消費額
                        StrVal_ItemName = "訂正金額合計"

                        SngVal_Print_X = 66
                        SngVal_Print_Y = 25.8F

                        StrVal_SampleData = "99999999"

                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_D              '‖D
                        StrVal_ItemName = "売価金額合計"

                        SngVal_Print_X = 97
                        SngVal_Print_Y = 24.0F

                        StrVal_SampleData = "99999999"

                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin  '訂正合計原価額
                        StrVal_ItemName = "訂正売価金額合計"

                        SngVal_Print_X = 97
                        SngVal_Print_Y = 25.8F

                        StrVal_SampleData = "99999999"

                        IntVal_HorizontalStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 8
                        SngVal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin        '売価額計
                        StrVal_ItemName = "受領年月日"

                        SngVal_Print_X = 75.3F
                        SngVal_Print_Y = 24.2F
                        ' yy MM dd gives eight characters with spaces, matching the sample. At
                        ' 1.05 per character they spread slightly wider than one unit each.
                        StrVal_SampleData = "99 99 99"
                        IntVal_Print_FixCount = 10
                        SngVal_Print_Width_Space = 1.05F

                        BlnVal_DayChange = True                     '日付変換した場合:True
                        StrVal_DayChangeFormat = "yy MM dd" '変換日付フォーマット

#End Region

#Region "その他情報設定"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo       'その他の情報
                        BlnVal_PrintValue = False
                        IntVal_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "その他情報"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo   '自社伝票№
                        StrVal_ItemName = "自社伝票№"
                        ' Given a position and sample text but not printed.
                        BlnVal_PrintValue = False
                        SngVal_Print_X = 6
                        SngVal_Print_Y = 1
                        StrVal_SampleData = "0000" & vbCrLf & _
                                            "0001"
                        SngVal_Print_Row_Count = 2
                        ' Two sample lines, bottom aligned in the two-row area.
                        IntVal_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom
                        SngVal_Print_Width_Count = 5

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay        '請求日
                        StrVal_ItemName = "請求日"
                        ' Given a position and sample text but not printed.
                        BlnVal_PrintValue = False
                        SngVal_Print_X = 64
                        SngVal_Print_Y = 28
                        StrVal_SampleData = "9999/99/99"
                        SngVal_Print_Width_Count = 10
                        BlnVal_DayChange = True                     '日付変換した場合:True
                        StrVal_DayChangeFormat = "yyyy/MM/dd" '変換日付フォーマット

                    Case Else
                        ' Indices with no Case here return False. These are
                        ' Header_TorihikisakiCode through Header_NouhinyoteiDay,
                        ' Meisai_MeisaiBikou, Footer_TotalNoTaxKin and Footer_TotalTeiseiBaikaKin.
                        Set_Item = False
#End Region

                End Select

                ' Creates the item when the caller's slot is Nothing; ByRef puts it back into the
                ' array element.
                If ClsRef_Item Is Nothing = True Then
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                End If
                With ClsRef_Item
                    .Str_ItemName = StrVal_ItemName
                    .Int_ItemStyle = IntVal_ItemStyle
                    ' False for the group markers and for 自社伝票№ and 請求日.
                    .Bln_Print = BlnVal_PrintValue
                    .Sng_Print_X = SngVal_Print_X
                    .Sng_Print_Y = SngVal_Print_Y
                    .Sng_Print_Hosei_X = SngVal_PrintData_Hosei_X
                    .Sng_Print_Hosei_Y = SngVal_PrintData_Hosei_Y
                    .Int_HorizontalSettingStyle = IntVal_HorizontalStyle

                    .Sng_Print_Width_Count = SngVal_Print_Width_Count
                    .Int_Print_Width_Align = IntVa_Print_Width_Align
                    .Int_Print_FixCount = IntVal_Print_FixCount
                    .Int_Print_FixCount_Align = IntVal_Print_FixCount_Align
                    .Sng_Print_Width_Space = SngVal_Print_Width_Space
                    .Int_HorizontalMaxCount = IntVal_HorizontalMaxCount
                    .Sng_Print_Row_Count = SngVal_Print_Row_Count
                    .Int_Print_Row_Align = IntVal_Print_Row_Align
                    .Int_VerticalMaxCount = IntVal_VerticalMaxCount
                    .Sng_Print_AddX = SngVal_Add_X
                    ' 2 only for detail fields, 0 everywhere else.
                    .Sng_Print_AddY = SngVal_Add_Y
                    .Str_Add_BeforeString = StrVal_Add_BeforeString
                    .Str_Add_AfterString = StrVal_Add_AfterString
                    .Bln_DayChange = BlnVal_DayChange
                    .Str_DayChangeFormat = StrVal_DayChangeFormat
                    If ClsVal_Font Is Nothing = True Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = DirectCast(ClsVal_Font.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                    End If
                    .Int_MaxPrintDataCount = IntVal_MaxPrintDataCount
                    ' ReDim takes the upper bound, so each array has MaxPrintDataCount entries. A
                    ' count of 6 gives indices 0 to 5, and a count of 0 gives empty arrays.
                    ReDim .Str_PrintData(IntVal_MaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntVal_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntVal_MaxPrintDataCount - 1)
                    ' Sample text is stored for every item, printed or not.
                    .Str_SampleData = StrVal_SampleData
                    .Int_SampleDataStyle = IntVal_SampleDataStyle
                End With

            Catch ex As Exception

            End Try
        End Function

    End Class

End Class
