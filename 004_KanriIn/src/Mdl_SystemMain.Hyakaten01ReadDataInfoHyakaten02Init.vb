' Builds the in-memory setup for two department-store slip kinds. Init_ReadDataInfo_Hyakaten01
' fills the display item list of a read-data info with a fixed table of header, footer and detail
' fields, sized from the system table's field counts. Init_Hyakaten02 prepares a slip-kind control
' record. It creates shared slip objects on first use, builds per-paper printer layouts and paper
' run info, then initializes the initial-file and CSV read-data infos, reads the CSV one, and sets
' their auto-calculation. Init_Hyakaten02_ReadData_Info repeats only the CSV-info and
' auto-calculation part for one read-data info. Each method swallows exceptions, so a failure
' midway leaves its targets partly set.
Option Strict Off
Option Explicit On

Imports NSDPrinterInfo
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSDClass.NSD_PrinterInfo


Partial Module Mdl_SystemMain

  ''' <summary>
  ''' Writes one display item per header field and per detail field into ClsRef_ReadFileInfo's item
  ''' list, reusing entries that already exist, and sets the display count. Item order and IDs
  ''' follow the running display number, not the control index each item records.
  ''' </summary>
  Public Sub Init_ReadDataInfo_Hyakaten01(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)

    Try
      ' Highest header field index and highest detail field index; both ranges include zero, so
      ' each part has one more item than its maximum.
      Dim IntLoc_Header_Max As Integer
      Dim IntLoc_Info_Max As Integer
      Dim ETble As NSDSystemTable.TableNo
      Dim MTble As NSDSystemTable.TableNo
      Dim LocKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND

      ' IntLoc_Tmp_Disp_No is the running position over all items, and IntLoc_Tmp_Disp_Header is
      ' that position made local to the header or detail part.
      Dim IntLoc_DispCount As Integer
      Dim IntLoc_Tmp_Disp_Header As Integer
      Dim IntLoc_Tmp_Disp_No As Integer
      Dim IntLoc_Header_Disp_No As Integer

      Dim StrLoc_Name As String
      Dim StrLoc_Sample As String
      ' Control index within the header or detail part. It is not reset per item, so a position
      ' with no matching Case keeps the previous item's index and name.
      Dim IntLoc_HeaderNo As Integer

      Dim BlnLoc_DataCheck As Boolean

      Dim CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
      Dim LocCtrl() As Object
      Dim DispStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE
      Dim HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

      '最大数保存
      '初期化
      LocKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01

      'ヘッダ
      ETble = NSDSystemTable.TableNo.Tbl_UriageDenpyou
      MTble = NSDSystemTable.TableNo.Tbl_UriageMeisai

      ' Both counts are read with Style_All for the Hyakaten01 kind and decide how many items the
      ' loop writes.
      IntLoc_Header_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(ETble, LocKind,
                                                                     NSD_MAX_INDEX_STYLE.Style_All,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
      'Info
      IntLoc_Info_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MTble, LocKind,
                                                                     NSD_MAX_INDEX_STYLE.Style_All,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

      '表示数
      IntLoc_DispCount = IntLoc_Header_Max + IntLoc_Info_Max + 2
      ' Stores the last item position rather than the count, so 67 items give 66.
      ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = IntLoc_DispCount - 1
      IntLoc_Tmp_Disp_No = 0
      IntLoc_Tmp_Disp_Header = 0
      ' Starts one below zero because it is incremented before each write, which keeps it equal to
      ' the running position.
      IntLoc_Header_Disp_No = -1
      IntLoc_HeaderNo = -1

      StrLoc_Sample = Nothing
      StrLoc_Name = Nothing
      BlnLoc_DataCheck = False

      CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox

      ' One running counter per control style, indexed by the style value 0 to 4. The entries
      ' start as Nothing; only the text-box slot is advanced, because CtrlStyle never changes in
      ' this method.
      ReDim LocCtrl(4)

      'Style_TextBox = 0
      'Style_CheckBox = 1
      'Style_RadioButton = 2
      'Style_ComboBox = 3
      '初期化
      HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
      DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
      ' Processes positions 0 through IntLoc_DispCount - 1, one item per pass.
      Do While IntLoc_Tmp_Disp_No < IntLoc_DispCount

        ' Display style, data check and sample are reset for each item, so a hidden field, the
        ' number check or a sample does not carry over to the next one.
        DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
        BlnLoc_DataCheck = False
        StrLoc_Sample = Nothing

        Select Case IntLoc_Tmp_Disp_No
          ' The range bound is evaluated at run time, so position IntLoc_Header_Max itself is
          ' still a header. With a maximum of 41, position 42 becomes detail index 0.
          Case 0 To IntLoc_Header_Max
            IntLoc_Tmp_Disp_Header = IntLoc_Tmp_Disp_No
            ' HeaderStyle is reassigned on every pass, so a Footer set by an earlier case does not
            ' leak into the next item.
            HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
          Case Else
            IntLoc_Tmp_Disp_Header = IntLoc_Tmp_Disp_No - (IntLoc_Header_Max + 1)
            HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
        End Select

        Select Case HeaderStyle
          Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
            'Header
            Select Case IntLoc_Tmp_Disp_Header
              ' Style_NotDispPerfect is used for internal fields such as IDs, kinds, taxes and
              ' flags. Customer number and name use Style_NotDisp instead.
              Case 0 : StrLoc_Name = "自社伝票№" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 0
              Case 1 : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDisp : StrLoc_Name = "得意先№" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 1 'Header_D_Tokuisaki_No
              Case 2 : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDisp : StrLoc_Name = "得意先名" : StrLoc_Sample = "* -- 得意先名 --*" : IntLoc_HeaderNo = 2 'Header_D_Tokuisaki_Name
              Case 3 : StrLoc_Name = "伝票種類" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 3
              ' The slip number is the only field that gets the data-check flag.
              Case 4 : StrLoc_Name = "伝票番号" : StrLoc_Sample = "9999999999" : IntLoc_HeaderNo = 4 : BlnLoc_DataCheck = True '伝票番号
              Case 5 : StrLoc_Name = "日付" : StrLoc_Sample = "9999/99/99" : IntLoc_HeaderNo = 5 '日付
              Case 6 : StrLoc_Name = "納期" : StrLoc_Sample = "9999/99/99" : IntLoc_HeaderNo = 6
              ' Position 31 carries control index 7, so positions 7 to 30 carry control indexes
              ' one higher than their position. The order of the cases in this Select does not
              ' change that mapping.
              Case 31 : StrLoc_Name = "請求日" : StrLoc_Sample = "9999/99/99" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 7
              ' The sample strings are stored unchanged as each item's SampleData.
              Case 7 : StrLoc_Name = "百貨店コード" : StrLoc_Sample = "*\CHK0-9*" : IntLoc_HeaderNo = 8
              Case 8 : StrLoc_Name = "店別" : StrLoc_Sample = "*--1--*" : IntLoc_HeaderNo = 9
              Case 9 : StrLoc_Name = "百貨店名" : StrLoc_Sample = "*-- 百貨店名  --*" : IntLoc_HeaderNo = 10
              Case 10 : StrLoc_Name = "品別番号" : StrLoc_Sample = "* - HinBan\CHK0-9 *" : IntLoc_HeaderNo = 11
              Case 11 : StrLoc_Name = "税種" : StrLoc_Sample = "*--\CHK0-9--*" : IntLoc_HeaderNo = 12
              Case 12 : StrLoc_Name = "種別(左)" : StrLoc_Sample = "*-\CHK0-9-*" : IntLoc_HeaderNo = 13
              Case 13 : StrLoc_Name = "種別(右)" : StrLoc_Sample = "0\CHK0-9" : IntLoc_HeaderNo = 14
              Case 14 : StrLoc_Name = "取引先コード" : StrLoc_Sample = "*- \CHK0-9-*" : IntLoc_HeaderNo = 15
              Case 15 : StrLoc_Name = "取引先名" : StrLoc_Sample = "* --- 取引先名(\CHK0-9) --- *" : IntLoc_HeaderNo = 16
              Case 16 : StrLoc_Name = "納品場所" : StrLoc_Sample = "*-納品場所\CHK0-9-*" : IntLoc_HeaderNo = 17
              Case 17 : StrLoc_Name = "店出場所" : StrLoc_Sample = "*-店出場所\CHK0-9-*" : IntLoc_HeaderNo = 18
              Case 18 : StrLoc_Name = "売場名" : StrLoc_Sample = "売場名\CHK0-9" : IntLoc_HeaderNo = 19
              Case 19 : StrLoc_Name = "内線電話" : StrLoc_Sample = "000\CHK0-9" : IntLoc_HeaderNo = 20
              Case 20 : StrLoc_Name = "担当者" : StrLoc_Sample = "担当者\CHK0-9" : IntLoc_HeaderNo = 21
              Case 21 : StrLoc_Name = "明細A欄" : StrLoc_Sample = "*----A---*" : IntLoc_HeaderNo = 22
              ' Positions 22 to 30 change the item's style from Header to Footer while keeping
              ' them in the header numbering.
              Case 22 : StrLoc_Name = "B欄" : StrLoc_Sample = "*--B\CHK0-9-*" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 23
              Case 23 : StrLoc_Name = "C欄" : StrLoc_Sample = "*C\CHK0-9 *" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 24
              Case 24 : StrLoc_Name = "摘要" : StrLoc_Sample = "* ------ 摘要(\CHK0-9) ------- *" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 25
              Case 25 : StrLoc_Name = "納品合計数" : StrLoc_Sample = "999999" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 26
              Case 26 : StrLoc_Name = "納品訂正合計数" : StrLoc_Sample = "999999" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 27
              Case 27 : StrLoc_Name = "合計原価金額" : StrLoc_Sample = "999999999" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 28
              Case 28 : StrLoc_Name = "合計訂正原価金額" : StrLoc_Sample = "999999999" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 29
              Case 29 : StrLoc_Name = "合計売価金額" : StrLoc_Sample = "999999999" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 30
              Case 30 : StrLoc_Name = "合計訂正売価金額" : StrLoc_Sample = "999999999" : HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer : IntLoc_HeaderNo = 31
              ' Positions 32 to 41 are hidden fields whose control index equals their position.
              Case 32 : StrLoc_Name = "原価又は訂正原価金額の外税額1" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 32
              Case 33 : StrLoc_Name = "原価又は訂正原価金額の外税額2" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 33
              Case 34 : StrLoc_Name = "原価又は訂正原価金額の外税額3" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 34
              Case 35 : StrLoc_Name = "売価金額又は訂正売価金額の外税額1" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 35
              Case 36 : StrLoc_Name = "売価金額又は訂正売価金額の外税額2" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 36
              Case 37 : StrLoc_Name = "売価金額又は訂正売価金額の外税額3" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 37
              Case 38 : StrLoc_Name = "発行フラグ" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 38
              Case 39 : StrLoc_Name = "伝票の書き込みスタイル" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 39
              Case 40 : StrLoc_Name = "明細ID" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 40
              Case 41 : StrLoc_Name = "更新日" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 41
            End Select

          Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
            'Info
            Select Case IntLoc_Tmp_Disp_Header
              ' Detail positions are local to the detail part, so detail index 0 follows the last
              ' header position.
              Case 0 : StrLoc_Name = "伝票ID" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 0
              Case 1 : StrLoc_Name = "行番号" : StrLoc_Sample = "9" : IntLoc_HeaderNo = 1
              Case 2 : StrLoc_Name = "商品№" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 2
              Case 3 : StrLoc_Name = "A欄の内容" : StrLoc_Sample = "*---- A\CHK0-9 ---*" : IntLoc_HeaderNo = 3
              Case 4 : StrLoc_Name = "品名" : StrLoc_Sample = "*--- \CHK0-9 ---*" : IntLoc_HeaderNo = 4
              Case 5 : StrLoc_Name = "発注数量" : StrLoc_Sample = "99999" : IntLoc_HeaderNo = 5
              Case 6 : StrLoc_Name = "訂正納品数量" : StrLoc_Sample = "123456" : IntLoc_HeaderNo = 6
              Case 7 : StrLoc_Name = "納品数量" : StrLoc_Sample = "999999" : IntLoc_HeaderNo = 7
              Case 8 : StrLoc_Name = "単位" : StrLoc_Sample = "ｺ" : IntLoc_HeaderNo = 8
              Case 9 : StrLoc_Name = "原価単価" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 9
              Case 10 : StrLoc_Name = "訂正原価金額" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 10
              Case 11 : StrLoc_Name = "原価金額" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 11
              Case 12 : StrLoc_Name = "引合" : StrLoc_Sample = "*H\CHK0-9*" : IntLoc_HeaderNo = 12
              Case 13 : StrLoc_Name = "売価単価" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 13
              Case 14 : StrLoc_Name = "訂正売価金額" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 14
              Case 15 : StrLoc_Name = "売価金額" : StrLoc_Sample = "99999999" : IntLoc_HeaderNo = 15
              Case 16 : StrLoc_Name = "D欄" : StrLoc_Sample = "*D\CHK0-9*" : IntLoc_HeaderNo = 16
              ' Detail fields 17 to 24 are hidden fields for taxes, memo and update date.
              Case 17 : StrLoc_Name = "原価又は訂正原価金額の外税額1" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 17
              Case 18 : StrLoc_Name = "原価又は訂正原価金額の外税額2" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 18
              Case 19 : StrLoc_Name = "原価又は訂正原価金額の外税額3" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 19
              Case 20 : StrLoc_Name = "売価金額又は訂正売価金額の外税額1" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 20
              Case 21 : StrLoc_Name = "売価金額又は訂正売価金額の外税額2" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 21
              Case 22 : StrLoc_Name = "売価金額又は訂正売価金額の外税額3" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 22
              Case 23 : StrLoc_Name = "メモ" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 23
              Case 24 : StrLoc_Name = "更新日" : DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect : IntLoc_HeaderNo = 24
            End Select

        End Select

        '表示データの追加
        IntLoc_Header_Disp_No = IntLoc_Header_Disp_No + 1
        ' An existing entry is kept and overwritten field by field, and only a missing one is
        ' created. The list must already have room for every position; an out-of-range index ends
        ' the loop through the empty Catch, leaving later items unset.
        If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_Header_Disp_No) Is Nothing = True Then
          ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_Header_Disp_No) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
        End If

        With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_Header_Disp_No)
          .Name = StrLoc_Name
          .SampleData = StrLoc_Sample
          ' ID is the running position over header and detail together, while HeaderStyleCtrlIndex
          ' below is the part-local control index.
          .ID = IntLoc_Tmp_Disp_No
          .CtrlStyle = CtrlStyle
          ' Reads the per-style counter before it is advanced. Because Nothing + 1 evaluates to 1,
          ' text-box items receive Nothing, then 1, 2 and so on.
          .CtrlIndex = LocCtrl(CtrlStyle)
          .HeaderStyle = HeaderStyle
          .HeaderStyleCtrlIndex = IntLoc_HeaderNo
          .DispStyle = DispStyle
          .DataCheck = BlnLoc_DataCheck
        End With

        ' Advanced after the write so the next item of the same control style gets the following
        ' index.
        LocCtrl(CtrlStyle) = LocCtrl(CtrlStyle) + 1
        IntLoc_Tmp_Disp_No = IntLoc_Tmp_Disp_No + 1
      Loop


    Catch ex As Exception

    Finally

    End Try

  End Sub


  ''' <summary>
  ''' Sets up the Hyakaten02 slip-kind record in ClsRef_DKind. It fills kind data, printer and paper
  ''' info (only when missing), the initial-file and CSV read-data infos, and finally the record's
  ''' item setup. StrVal_ImageFileName must have at least ten entries, because element 9 becomes the
  ''' picture of the first paper.
  ''' </summary>
  Public Sub Init_Hyakaten02(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                           ByVal StrVal_ImageFileName() As String)

    Dim LocClsDenpyou As NSD_DenpyoDataInfo

    Dim DenpyouStyle As Integer '伝票種別
    Dim LocKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND

    Dim IntLoc_Header_Max As Integer
    Dim IntLoc_Info_Max As Integer
    Dim IntLoc_Sub_Max As Integer
    Dim IntLoc_InfoCount As Integer
    Dim IntLoc_InfoRowcount As Integer
    Dim ETble As NSDSystemTable.TableNo
    Dim MTble As NSDSystemTable.TableNo
    Dim STble As NSDSystemTable.TableNo

    Dim IntLoc_Max As Integer
    Dim IntLoc_Max_Row As Integer
    Dim IntLoc_Max_Info As Integer
    Dim IntLoc_ReadCount As Integer

    Dim StrLoc_Path As String '入力規定フォルダパス格納変数

    '***** プリンタ情報生成用 **************************
    Dim IntLoc_Count As Integer
    Dim ArrLoc_List As ArrayList
    ' Created anew for each paper so each one carries its own style number and printer folder.
    Dim ClsLoc_Uriage_Denpyo As NSDUriageDenpyou.NSDUriage_Hyakaten02
    Dim ClsLoc_Printer As NSDPrinterInfo
    Dim ClsLoc_Std As NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
    Dim Int_No As Integer
    '**************************************************

    Try
      ' Provides the paper-name list and the CSV read. It is released in Finally.
      LocClsDenpyou = New NSD_DenpyoDataInfo

      '納品書　4号
      DenpyouStyle = 2
      LocKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

      ' The shared slip object is created only on first use and then supplies the read-structure
      ' folder for this kind.
      If ClsPub_UriageDenpyou_Hyakaten02 Is Nothing = True Then
        ClsPub_UriageDenpyou_Hyakaten02 = New NSDUriageDenpyou.NSDUriage_Hyakaten02
      End If
      ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Hyakaten02.DenpyoReadStructureInformationFolder

      ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
      ClsRef_DKind.Int_SaikenStyle = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
      '伝票種類
      Init_DenpyouKind(ClsRef_DKind)

      If ClsPub_UriageDenpyou_Header_Hyakaten02_Data Is Nothing = True Then
        ClsPub_UriageDenpyou_Header_Hyakaten02_Data = New NSDTbl_Uriage_Header_Hyakaten02_Info
      End If
      If ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data Is Nothing = True Then
        'デフォルト8行のデータ扱い
        ReDim ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(7)
        For Int_No = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data.Length - 1
          ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(Int_No) = New NSDTbl_Uriage_Meisai_Hyakaten02_Info
        Next
      End If



      ' This is set inside the printer block below, and ends as the last paper's printer
      ' folder. When Cls_PrintInfo already exists it is taken from the last existing paper entry,
      ' and the CSV read further down receives that folder.
      StrLoc_Path = Nothing

      ' Printer and paper info are built only once; a record that already has print info skips
      ' this whole block.
      If ClsRef_DKind.Cls_PrintInfo Is Nothing = True Then
        '-プリンタ-----------------------------------------
        '用紙情報
        Init_DenpyouPRunInfo(DenpyouStyle)
        '初期データ作成
        ArrLoc_List = LocClsDenpyou.GetDenpyouExclusiveName(LocKind, False)
        ' Both arrays are sized from the paper-name list. An empty list gives empty arrays, the
        ' loop does not run and the folder path stays Nothing.
        ReDim ClsRef_DKind.Cls_PrintInfo(ArrLoc_List.Count - 1)
        ReDim ClsPub_Denpyou_PRunInfo(DenpyouStyle).Cls_RunInfo(ArrLoc_List.Count - 1)

        For IntLoc_Count = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
          ClsRef_DKind.Cls_PrintInfo(IntLoc_Count) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
          With ClsRef_DKind.Cls_PrintInfo(IntLoc_Count)
            If .Cls_PPI_InitData Is Nothing = True Then
              .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
            End If
            ' Eleven layout slots and eleven setting slots, indexes 0 to 10, one per standard
            ' pattern. Each entry is new here, so Preserve has nothing to keep.
            ReDim Preserve .Cls_PPI_List(11 - 1)
            ReDim Preserve .Cls_Printer_SettingInfoList(11 - 1)
            ClsLoc_Uriage_Denpyo = New NSDUriageDenpyou.NSDUriage_Hyakaten02
            ' The style number is the paper position, so each paper gets its own printer
            ' information folder.
            ClsLoc_Uriage_Denpyo.Init_DenpyouStyleNo(IntLoc_Count)
            .Str_PaperName = ArrLoc_List.Item(IntLoc_Count)
            .Str_PrinterInformationFolder = ClsLoc_Uriage_Denpyo.PrinterInformationFolder
            StrLoc_Path = .Str_PrinterInformationFolder

            ClsLoc_Printer = New NSDPrinterInfo
            ClsLoc_Std = New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
            Try
              '初期ファイル
              ClsLoc_Uriage_Denpyo.Init_Item(.Cls_PPI_InitData, IntLoc_Count)
              For IntLoc_InfoRowcount = 0 To .Cls_PPI_List.Length - 1
                '読み込み情報初期ファイル

                ClsLoc_Uriage_Denpyo.Init_Item(.Cls_PPI_List(IntLoc_InfoRowcount), IntLoc_Count)
                ' The list, the row and the reset flag are passed together, so the read fills the
                ' slot for this row.
                ClsLoc_Printer.ReadInfo_PrinterLayOut(ClsLoc_Uriage_Denpyo.PrinterInformationFolder,
                                                      IntLoc_InfoRowcount, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)
                '商品印字設定情報
                .Cls_Printer_SettingInfoList(IntLoc_InfoRowcount) = New SettingInfo
                ClsLoc_Printer.ReadInfo_PrinterSetting(ClsLoc_Uriage_Denpyo.PrinterInformationFolder,
                                                      IntLoc_InfoRowcount, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                '標準パターン名称設定
                .Cls_PPI_List(IntLoc_InfoRowcount).Str_Name = ClsLoc_Std.GetStdPattenName(IntLoc_InfoRowcount)
                .Cls_Printer_SettingInfoList(IntLoc_InfoRowcount).Str_Name = ClsLoc_Std.GetStdPattenName(IntLoc_InfoRowcount)
              Next
            Finally
              If ClsLoc_Std Is Nothing = False Then
                ClsLoc_Std.Dispose()
              End If
            End Try
            ClsLoc_Printer = Nothing

          End With

          '用紙情報
          '用紙情報メモリ確保
          ClsPub_Denpyou_PRunInfo(DenpyouStyle).Cls_RunInfo(IntLoc_Count) = New RunInfoEntry
          With ClsPub_Denpyou_PRunInfo(DenpyouStyle).Cls_RunInfo(IntLoc_Count)
            .Str_DenpyouPaperName = ArrLoc_List.Item(IntLoc_Count)
            ' One picture file name per paper.
            ReDim .Str_DenpyouPictureFileName(1 - 1)


            ' Only the first paper gets a size of 12 by 6 inches, no rotation, a back reference to
            ' this record and a picture; other papers keep the new entry's defaults.
            Select Case IntLoc_Count
              Case 0
                .Sng_PaperSize_Inch_Width = 12
                .Sng_PaperSize_Inch_Height = 6
                .Sng_Picture_PaperSize_Inch_Width = 12
                .Sng_Picture_PaperSize_Inch_Height = 6
                .Sng_ImageRotate = 0
                .Obj_Info = ClsRef_DKind
                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(9)
            End Select


          End With

        Next

      Else
        ' With existing print info, the CSV folder is taken from the last paper entry, matching
        ' what the build loop would have left.
        IntLoc_Count = ClsRef_DKind.Cls_PrintInfo.Length - 1
        If IntLoc_Count >= 0 AndAlso ClsRef_DKind.Cls_PrintInfo(IntLoc_Count) Is Nothing = False Then
          StrLoc_Path = ClsRef_DKind.Cls_PrintInfo(IntLoc_Count).Str_PrinterInformationFolder
        End If
      End If
      ' Links the record to the paper run info slot for style 2 whether or not it was rebuilt
      ' above.
      ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(DenpyouStyle)
      '-プリンタ-----------------------------------------

      ETble = NSDSystemTable.TableNo.Tbl_UriageDenpyou
      MTble = NSDSystemTable.TableNo.Tbl_UriageMeisai
      ' The unknown table supplies the extra sub-field count added after the detail rows.
      STble = NSDSystemTable.TableNo.Tbl_Unknown

      'ヘッダ
      IntLoc_Header_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(ETble, DenpyouStyle,
                                                                     NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

      IntLoc_Info_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MTble, DenpyouStyle,
                                                                     NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

      IntLoc_Sub_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(STble, DenpyouStyle,
                                                                     NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

      '行(Info)数
      IntLoc_InfoCount = ClsPub_SystemTableWrite.
                       GetMaxMeisaiCount(LocKind, 0)

      'データ最大数
      IntLoc_Max = IntLoc_Header_Max + IntLoc_Info_Max * IntLoc_InfoCount + IntLoc_Sub_Max
      '行データ数
      IntLoc_Max_Row = IntLoc_Header_Max + 1
      IntLoc_Max_Info = IntLoc_Header_Max + IntLoc_Info_Max * IntLoc_InfoCount

      '初期
      For IntLoc_ReadCount = 0 To 2 - 1
        Dim ClsLoc_ReadInfo As NSD_Denpyo_ReadData_Info = Nothing

        Select Case IntLoc_ReadCount
          '情報初期ファイル
          Case 0
            If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing = True Then ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
            ClsLoc_ReadInfo = ClsRef_DKind.Cls_Read_InitFileInfo
          Case 1
            If ClsRef_DKind.Cls_Read_FileInfo Is Nothing = True Then ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
            ClsLoc_ReadInfo = ClsRef_DKind.Cls_Read_FileInfo
        End Select

        If ClsPub_SystemTableWrite Is Nothing = False Then
          ' The CSV info is sized for IntLoc_Max fields before any read or calculation setup is
          ' done on it.
          Call Init_CSVInfo(ClsLoc_ReadInfo, DenpyouStyle, IntLoc_Max, Nothing)
        End If

        Select Case IntLoc_ReadCount
          Case 0
          Case 1 'CSV
            '読み込み情報ファイル
            LocClsDenpyou.ReadInfo_DenpyouReadData(StrLoc_Path, ClsLoc_ReadInfo, BlnPub_ResetStarting, False)
            ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_ReadInfo
        End Select

        If ClsLoc_ReadInfo.Cls_Csv_Info Is Nothing = False Then
          ' Auto-calculation settings are applied to both passes, but only when CSV info exists.
          Call Init_SetAutoCalcInfo_Hyakaten02(ClsLoc_ReadInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
        End If

        Select Case IntLoc_ReadCount
          Case 0
            ' The initial-file item setup runs after its CSV info and calculation settings are in
            ' place.
            Call Init_ReadDataInfo_Hyakaten02(ClsRef_DKind.Cls_Read_InitFileInfo)
          Case 1
        End Select
      Next

      '最後に
      Call Init_ReadDataInfo_Hyakaten02(ClsRef_DKind)

    Catch ex As Exception

    Finally
      ' Releases the local helper whether or not an exception occurred.
      LocClsDenpyou = Nothing
    End Try

  End Sub

  '百貨店（仙台）
  Public Sub Init_Hyakaten02_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, _
                                           ByVal IntVal_DenpyouStyle As Integer)
    Dim LocClsDenpyou As NSD_DenpyoDataInfo
    Dim IntLoc_Header_Max As Integer
    Dim IntLoc_Info_Max As Integer
    Dim IntLoc_Sub_Max As Integer
    Dim IntLoc_InfoCount As Integer
    Dim IntLoc_Max As Integer
    Dim ETble As NSDSystemTable.TableNo
    Dim MTble As NSDSystemTable.TableNo
    Dim STble As NSDSystemTable.TableNo

    Dim ArrLoc_List As ArrayList
    Dim StrLoc_Add As String
    Dim IntLoc_DenpyouStyle As Integer '伝票種別
    Dim LocKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND

    Try
      LocClsDenpyou = New NSD_DenpyoDataInfo

      'Tbl情報
      IntLoc_DenpyouStyle = 2
      LocKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

      ETble = NSDSystemTable.TableNo.Tbl_UriageDenpyou
      MTble = NSDSystemTable.TableNo.Tbl_UriageMeisai
      STble = NSDSystemTable.TableNo.Tbl_Unknown

      'ヘッダ
      IntLoc_Header_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(ETble, IntLoc_DenpyouStyle,
                                                                     NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

      IntLoc_Info_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MTble, IntLoc_DenpyouStyle,
                                                                     NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

      IntLoc_Sub_Max = ClsPub_SystemTableWrite.GetTableFieldMaxCount(STble, IntLoc_DenpyouStyle,
                                                                     NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                                                                     NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
      '行(Info)数
      IntLoc_InfoCount = ClsPub_SystemTableWrite.
                       GetMaxMeisaiCount(LocKind, 0)

      ' Uses the same total as Init_Hyakaten02, so both build CSV info of the same size.
      IntLoc_Max = IntLoc_Header_Max + IntLoc_Info_Max * IntLoc_InfoCount + IntLoc_Sub_Max

      '種類名
      ArrLoc_List = LocClsDenpyou.GetDenpyouExclusiveName(LocKind, False)
      StrLoc_Add = Nothing
      ' The paper name is added only when the index is within the list. Otherwise StrLoc_Add stays
      ' Nothing, and Init_CSVInfo receives Nothing, just as Init_Hyakaten02 passes it.
      If ArrLoc_List.Count > IntVal_DenpyouStyle Then
        ' Concatenating onto Nothing yields the paper name as a string.
        StrLoc_Add = StrLoc_Add & ArrLoc_List.Item(IntVal_DenpyouStyle)
      End If

      Init_CSVInfo(ClsRef_Read_FileInfo, IntLoc_DenpyouStyle, IntLoc_Max, StrLoc_Add)

      '計算関係設定
      Init_SetAutoCalcInfo_Hyakaten02(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)


    Catch ex As Exception

    Finally
      LocClsDenpyou = Nothing
    End Try

  End Sub

End Module
