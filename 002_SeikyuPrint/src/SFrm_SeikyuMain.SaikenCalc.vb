' Totals a customer's receivable figures from stored slips. Calc_Saiken reads each record number
' in the argument's Cls_SearchKeyList through CYRIBEX_DenpyoDataInfo.ReadDenpyouData and adds the
' results into one CYRIBEXTbl_Saiken. Payment slips are split into three money totals by the
' category of the payment-style record each detail line links to. Sales slips are totalled in a
' way chosen by the customer's tax kind, with tax worked out at the end from the system tax rates
' in ClsPub_PgInfo. IsStop is polled between slips, so the stop flag BlnCls_SearchStop can end the
' work early. GetOneSearchList runs a search on ClsPub_DataFile into the same argument type whose
' key list Calc_Saiken walks, and attaches its two event handlers only for the length of that
' call.
Option Strict Off
Option Explicit On

Imports CYRIBEX_BspCtrl

Imports System.Runtime.InteropServices

Imports NSDataFileWrite

Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

#Region "売掛額再計算"
    ''' <summary>
    ''' Adds every slip listed in ClsVal_DenpyouAInfo.Cls_SearchKeyList onto ClsRef_New_Tbl_Saiken.
    ''' Nothing here clears those totals, so the caller's starting values are kept and added to.
    ''' Returns True when the loop finishes or is stopped through IsStop, and False when a slip
    ''' cannot be read or an exception is thrown. In both False cases, whatever was added before the
    ''' failure stays in the totals. A style other than STYLE_Nyukin or STYLE_Uriage adds nothing
    ''' and returns True.
    ''' </summary>
    Private Function Calc_Saiken(ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE,
                                 ByVal ClsVal_DenpyouAInfo As CYRIBEX_PG_SetSearchArgumentInfo,
                                 ByVal ClsVal_Customer As CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo,
                                 ByRef ClsRef_New_Tbl_Saiken As CYRIBEXSystemTable.CYRIBEXTbl_Saiken) As Boolean

        '返り値
        Dim BlnSub_RtnVal As Boolean
        ' BlnSub_RtnArgment holds each ReadDenpyouData result. BlnSub_RtnVal works the other way
        ' round: it is set True only to flag a missing slip, and the function reports success only
        ' while it stays False.
        Dim BlnSub_RtnArgment As Boolean
        BlnSub_RtnArgment = False

        BlnSub_RtnVal = False

        Dim InCls_NowDenpyouInfo As CYRIBEX_DenpyoDataInfo
        Dim InCls_NowDataUriage As CYRIBEXUriageDenpyou
        Dim Int64_GoodsLinkNO As Long


        ' Both start as Nothing so the checks in Finally work even when the Try fails before they
        ' are created.
        InCls_NowDenpyouInfo = Nothing
        InCls_NowDataUriage = Nothing

        Try
            Dim Int64_DataRecodeNO As Long
            Dim Int64_SetData As Long
            Dim Int64_Tax As Long
            Dim IntSub_DBNoWork As CYRIBEXSystemTable.TableNo

            IntSub_DBNoWork = CYRIBEXSystemTable.TableNo.Tbl_Unknown
            Int64_DataRecodeNO = 0
            Int64_SetData = 0
            Int64_Tax = 0

            ' A single reader serves both branches and every slip in the loop.
            InCls_NowDenpyouInfo = New CYRIBEX_DenpyoDataInfo

            '検索区分
            Select Case IntVal_SaikenStyle
                ' Payment branch. Each slip bumps Int_NyukinCount once, and every detail line's
                ' amount goes to Int_NyuukinMoney1, 2 or 3 by the category of its payment-style
                ' record.
                Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    Dim InCls_NyukinInfo As CYRIBEXSystemTable.NSDTbl_NyuukinDenpyou


                    With ClsVal_DenpyouAInfo

                        Dim IntSub_IndexNyukin As Integer
                        Dim IntSub_Index As Integer
                        Dim NyuukinStyle_Kbn As CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN
                        Dim NyuukinStyle_LinkNo As Long
                        Dim InCls_Data As Object
                        Dim Cls_DenpyouData As CYRIBEXDataFile.NSD_DENPYOU_DATA_STYLE_INFO


                        ' When the key list is Nothing, the loop is skipped, the totals are
                        ' unchanged, and the function returns True.
                        If .Cls_SearchKeyList Is Nothing = False Then
                            For IntSub_IndexNyukin = 0 To .Cls_SearchKeyList.Length - 1
                                ' Checked before each slip, so a stop request ends the loop
                                ' between slips and never partway through one. The totals then
                                ' hold only the slips done so far, and the function still returns
                                ' True.
                                If IsStop() = True Then
                                    Exit For
                                End If

                                Int64_DataRecodeNO = .Cls_SearchKeyList(IntSub_IndexNyukin).Int64_RecodeNo

                                Cls_DenpyouData = Nothing
                                ' ReadDenpyouData fills Cls_DenpyouData for this record number and
                                ' style. A failure abandons all remaining slips and makes the
                                ' function return False.
                                BlnSub_RtnArgment = InCls_NowDenpyouInfo.ReadDenpyouData(Int64_DataRecodeNO, IntVal_SaikenStyle, Cls_DenpyouData)

                                If BlnSub_RtnArgment = False Then
                                    '伝票データなし
                                    BlnSub_RtnVal = True

                                    '抜ける
                                    Exit For
                                Else

                                End If

                                '入金伝票
                                InCls_NyukinInfo = CType(Cls_DenpyouData.Cls_HeaerData(0), CYRIBEXSystemTable.NSDTbl_NyuukinDenpyou)

                                ' Counted once per slip that was read, before its lines and
                                ' whatever their amounts.
                                With ClsRef_New_Tbl_Saiken
                                    .Int_NyukinCount = .Int_NyukinCount + 1
                                End With

                                '入金明細の数分繰り返し
                                For IntSub_Index = 0 To Cls_DenpyouData.Cls_MeisaiData.Length - 1
                                    ' Reset for each line. A line whose payment-style record
                                    ' cannot be read therefore falls to KBN_0 and goes into
                                    ' Int_NyuukinMoney1, instead of keeping the previous line's
                                    ' category.
                                    NyuukinStyle_Kbn = CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_0
                                    Int64_SetData = 0
                                    Dim Cls_Meisai As CYRIBEXSystemTable.NSDTbl_NyuukinMeisai

                                    Cls_Meisai = CType(Cls_DenpyouData.Cls_MeisaiData(IntSub_Index), CYRIBEXSystemTable.NSDTbl_NyuukinMeisai)

                                    '入金額(1)取得
                                    Int64_SetData = ConvertInt64(Cls_Meisai.Str_NyukinMoney)
                                    '入金様式NO取得
                                    NyuukinStyle_LinkNo = ConvertInt64(Cls_Meisai.Str_NyukinStyle_LinkNo)

                                    ' The line's Str_NyukinStyle_LinkNo is the key into the
                                    ' Tbl_NyuukinStyle table.
                                    IntSub_DBNoWork = CYRIBEXSystemTable.TableNo.Tbl_NyuukinStyle

                                    InCls_Data = Nothing
                                    If ClsPub_DataFile.Read_TableDataFile(InCls_Data, IntSub_DBNoWork, NyuukinStyle_LinkNo) = True Then

                                        '入金相殺区分
                                        NyuukinStyle_Kbn = CType(CType(InCls_Data, CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle).Int_Kbn, CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN)

                                        ' The three known categories pass through unchanged. Any
                                        ' other Int_Kbn value is folded into KBN_0, so the Select
                                        ' below always finds a total to add to.
                                        Select Case NyuukinStyle_Kbn
                                            Case CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_0
                                            Case CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_1
                                            Case CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_2
                                            Case Else
                                                NyuukinStyle_Kbn = CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_0
                                        End Select
                                    End If
                                    Cls_Meisai = Nothing

                                    ' Example: lines of 3,000 (category KBN_0), 2,000 (KBN_2) and
                                    ' 500 (style record missing) add 3,500 to Int_NyuukinMoney1
                                    ' and 2,000 to Int_NyuukinMoney3.
                                    Select Case NyuukinStyle_Kbn
                                        Case CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_0
                                            With ClsRef_New_Tbl_Saiken
                                                .Int_NyuukinMoney1 = .Int_NyuukinMoney1 + Int64_SetData
                                            End With
                                        Case CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_1
                                            With ClsRef_New_Tbl_Saiken
                                                .Int_NyuukinMoney2 = .Int_NyuukinMoney2 + Int64_SetData
                                            End With
                                        Case CYRIBEXSystemTable.CYRIBEXTbl_NyuukinStyle.CYRIBEX_NYUUKIN_SYUUKEI_KBN.KBN_2
                                            With ClsRef_New_Tbl_Saiken
                                                .Int_NyuukinMoney3 = .Int_NyuukinMoney3 + Int64_SetData
                                            End With
                                    End Select

                                Next    '入金明細
                            Next
                        End If

                    End With    'ClsVal_DenpyouAInfo
                ' Sales branch. The customer's Int_TaxKbn picks one of three paths. KBN_NOTAX adds
                ' the header total to Int_UriagekinMoney4. KBN_SEIKYU_TAX sorts line amounts into
                ' per-rate buckets and taxes them once after all slips. KBN_DENPYOU_TAX adds the
                ' header total to Int_UriagekinMoney1 and the header's stored tax to
                ' Int_UriageTax.
                Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    '売上伝票

                    With ClsVal_DenpyouAInfo

                        Dim InCls_NowUriageHeader As CYRIBEXSystemTable.CYRIBEXTbl_UriageCommonHeader
                        Dim InCls_NowUriageMeisaiArray() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Common_Info

                        ' Converts each raw slip into a standard header and detail array, so every
                        ' path below reads the same fields.
                        InCls_NowDataUriage = New CYRIBEXUriageDenpyou
                        Dim IndexTaxCount As Integer
                        ' Each array has one slot per system tax item, one array for each goods
                        ' tax kind 1 to 3. A slot sums the line amounts of that kind on slips
                        ' whose date maps to that tax item.
                        Dim Int64_Tax1() As Long
                        Dim Int64_Tax2() As Long
                        Dim Int64_Tax3() As Long

                        Dim IntSub_IndexUriage As Integer
                        Dim GoodOBJ As Object
                        Dim IntSub_DenpyouTaxIndex As Integer
                        Dim IntSub_DenpyouTaxCnt As Integer
                        Dim IntSub_DenpyouTaxKind As CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn
                        Dim Cls_DenpyouData As CYRIBEXDataFile.NSD_DENPYOU_DATA_STYLE_INFO

                        IndexTaxCount = 0
                        ' With no tax item table, IndexTaxCount stays 0, and ReDim, which takes an
                        ' upper bound, gives each array one slot. With three tax items the bound
                        ' is 2 and each array gets three slots.
                        If ClsPub_PgInfo Is Nothing = False Then
                            If ClsPub_PgInfo.Cls_SystemInfo Is Nothing = False Then
                                If ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo Is Nothing = False Then

                                    If ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item Is Nothing = False Then
                                        IndexTaxCount = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item.Length - 1
                                    End If
                                End If
                            End If
                        End If

                        ReDim Int64_Tax1(IndexTaxCount)
                        ReDim Int64_Tax2(IndexTaxCount)
                        ReDim Int64_Tax3(IndexTaxCount)

                        If .Cls_SearchKeyList Is Nothing = False Then
                            For IntSub_IndexUriage = 0 To .Cls_SearchKeyList.Length - 1
                                ' A stop here, or a failed read below, only leaves the loop. The
                                ' tax step after it still runs over the slips already summed.
                                If IsStop() = True Then
                                    Exit For
                                End If

                                Int64_DataRecodeNO = .Cls_SearchKeyList(IntSub_IndexUriage).Int64_RecodeNo

                                Cls_DenpyouData = Nothing
                                BlnSub_RtnArgment = InCls_NowDenpyouInfo.ReadDenpyouData(Int64_DataRecodeNO, IntVal_SaikenStyle, Cls_DenpyouData)
                                If BlnSub_RtnArgment = False Then
                                    '伝票データなし
                                    BlnSub_RtnVal = True

                                    '抜ける
                                    Exit For
                                Else

                                End If

                                ' Counted before ChangeStdDenpyou runs, so a slip that fails
                                ' conversion is still counted but adds no money.
                                With ClsRef_New_Tbl_Saiken
                                    .Int_UriageCount = .Int_UriageCount + 1
                                End With


                                InCls_NowUriageHeader = Nothing
                                InCls_NowUriageMeisaiArray = Nothing

                                With Cls_DenpyouData
                                    If InCls_NowDataUriage.ChangeStdDenpyou(.Cls_HeaerData(0), .Cls_MeisaiData, InCls_NowUriageHeader, InCls_NowUriageMeisaiArray) = True Then

                                        ' A tax kind other than the three handled cases adds no
                                        ' money for this slip.
                                        Select Case ClsVal_Customer.Int_TaxKbn

                                            Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_TAX_KBN.KBN_NOTAX '税抜き集計

                                                '消費税区分

                                                Int64_SetData = 0
                                                Int64_Tax = 0

                                                Dim Cls_WorkUriageHeader As CYRIBEXSystemTable.CYRIBEXTbl_UriageCommonHeader

                                                ' This is only a second reference to the same
                                                ' converted header, and it is read from, never
                                                ' written to.
                                                Cls_WorkUriageHeader = InCls_NowUriageHeader

                                                With Cls_WorkUriageHeader
                                                    '請求書金額集計区分(請求額で集計)
                                                    Select Case ClsVal_Customer.Int_SeikyuMoneyKbn
                                                        ' Int_SeikyuMoneyKbn selects cost or selling price.
                                                        ' Any other value adds nothing here.
                                                        Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_GENKA
                                                            '原価
                                                            Int64_SetData = 0
                                                            Int64_Tax = 0
                                                            ' A non-empty Str_TeiseiTotalGenka takes precedence
                                                            ' over Str_TotalGenka, and an empty one falls back
                                                            ' to it. No tax is counted in this mode, so the
                                                            ' amount goes only to Int_UriagekinMoney4.
                                                            If String.IsNullOrEmpty(.Str_TeiseiTotalGenka) = True Then
                                                                Int64_SetData = ConvertInt64(.Str_TotalGenka)
                                                            Else
                                                                Int64_SetData = ConvertInt64(.Str_TeiseiTotalGenka)
                                                            End If
                                                            '原価追加
                                                            With ClsRef_New_Tbl_Saiken
                                                                .Int_UriagekinMoney4 = .Int_UriagekinMoney4 + Int64_SetData
                                                            End With

                                                        Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_BAIKA
                                                            '売価
                                                            Int64_SetData = 0
                                                            Int64_Tax = 0
                                                            ' The same precedence rule applies to the
                                                            ' selling-price totals, again feeding only
                                                            ' Int_UriagekinMoney4.
                                                            If String.IsNullOrEmpty(.Str_TeiseiTotalBaika) = True Then
                                                                Int64_SetData = ConvertInt64(.Str_TotalBaika)
                                                            Else
                                                                Int64_SetData = ConvertInt64(.Str_TeiseiTotalBaika)
                                                            End If

                                                            '売価追加
                                                            With ClsRef_New_Tbl_Saiken
                                                                .Int_UriagekinMoney4 = .Int_UriagekinMoney4 + Int64_SetData
                                                            End With

                                                    End Select

                                                End With

                                                Cls_WorkUriageHeader = Nothing

                                            Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_TAX_KBN.KBN_SEIKYU_TAX '外税集計

                                                ' One tax index per slip, taken from its header's
                                                ' Date_Day01, selects the array slot for all of that
                                                ' slip's lines.
                                                IntSub_DenpyouTaxIndex = InCls_NowDataUriage.GetTaxIndex(InCls_NowUriageHeader.Date_Day01)

                                                For IntSub_DenpyouTaxCnt = 0 To InCls_NowUriageMeisaiArray.Length - 1

                                                    ' Default kind when the goods record cannot be read,
                                                    ' so such a line is taxed as kind 1.
                                                    IntSub_DenpyouTaxKind = CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_1

                                                    GoodOBJ = Nothing
                                                    Int64_GoodsLinkNO = ConvertInt64(InCls_NowUriageMeisaiArray(IntSub_DenpyouTaxCnt).Str_Goods_LinkNo)
                                                    IntSub_DBNoWork = CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo

                                                    ' The goods record is looked up by the line's
                                                    ' Str_Goods_LinkNo in Tbl_GoodsCommonInfo.
                                                    If ClsPub_DataFile.Read_TableDataFile(GoodOBJ, IntSub_DBNoWork, Int64_GoodsLinkNO) = True Then
                                                        With CType(GoodOBJ, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo)
                                                            ' Option Strict Off lets the Int32 from ConvertInt32
                                                            ' go straight into the enum variable. Raw 0, 1 and 2
                                                            ' become Tax_Excluded_1 to 3, and Tax_Included_1
                                                            ' becomes Tax_Excluded_1. Any value not matched here
                                                            ' is kept as read and handled by the Select further
                                                            ' down.
                                                            IntSub_DenpyouTaxKind = ConvertInt32(.Str_TaxKind)
                                                            Select Case IntSub_DenpyouTaxKind
                                                                Case 0
                                                                    IntSub_DenpyouTaxKind = CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_1
                                                                Case 1
                                                                    IntSub_DenpyouTaxKind = CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_2
                                                                Case 2
                                                                    IntSub_DenpyouTaxKind = CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_3
                                                                Case CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Included_1
                                                                    IntSub_DenpyouTaxKind = CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_1
                                                            End Select
                                                        End With
                                                    End If

                                                    ' Reset for each line, so a customer whose
                                                    ' Int_SeikyuMoneyKbn is neither cost nor selling
                                                    ' price adds 0 for every line.
                                                    Int64_SetData = 0
                                                    Int64_Tax = 0
                                                    With InCls_NowUriageMeisaiArray(IntSub_DenpyouTaxCnt)

                                                        '請求書金額集計区分(請求額で集計)
                                                        Select Case ClsVal_Customer.Int_SeikyuMoneyKbn
                                                            Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_GENKA
                                                                '原価
                                                                If String.IsNullOrEmpty(.Str_TeiseiGenkaKin) = True Then
                                                                    Int64_SetData = ConvertInt64(.Str_GenkaKin)
                                                                Else
                                                                    Int64_SetData = ConvertInt64(.Str_TeiseiGenkaKin)
                                                                End If
                                                            Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_BAIKA
                                                                '売価
                                                                If String.IsNullOrEmpty(.Str_TeiseiBaikaKin) = True Then
                                                                    Int64_SetData = ConvertInt64(.Str_BaikaKin)
                                                                Else
                                                                    Int64_SetData = ConvertInt64(.Str_TeiseiBaikaKin)
                                                                End If
                                                        End Select

                                                        ' Cases 0, 1 and 2 also accept the raw numbers
                                                        ' alongside the enum members. Any kind that matches
                                                        ' none of them is added to Int_UriagekinMoney4 and
                                                        ' gets no tax. Example: on a slip whose date maps to
                                                        ' tax index 1, a line of 2,000 with goods tax kind 1
                                                        ' adds 2,000 to Int64_Tax2(1).
                                                        Select Case IntSub_DenpyouTaxKind
                                                            Case 0, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_1
                                                                Int64_Tax1(IntSub_DenpyouTaxIndex) = Int64_Tax1(IntSub_DenpyouTaxIndex) + Int64_SetData
                                                            Case 1, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_2
                                                                Int64_Tax2(IntSub_DenpyouTaxIndex) = Int64_Tax2(IntSub_DenpyouTaxIndex) + Int64_SetData
                                                            Case 2, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Excluded_3
                                                                Int64_Tax3(IntSub_DenpyouTaxIndex) = Int64_Tax3(IntSub_DenpyouTaxIndex) + Int64_SetData
                                                            Case Else

                                                                '非課税分
                                                                With ClsRef_New_Tbl_Saiken
                                                                    .Int_UriagekinMoney4 = .Int_UriagekinMoney4 + Int64_SetData
                                                                End With
                                                        End Select
                                                    End With

                                                Next

                                            ' Slip-level tax path. It uses the header's totals and
                                            ' its stored tax amounts as they are, and no rate is
                                            ' applied here.
                                            Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_TAX_KBN.KBN_DENPYOU_TAX '内税集計

                                                Int64_SetData = 0
                                                Int64_Tax = 0

                                                Dim Cls_WorkUriageHeader As CYRIBEXSystemTable.CYRIBEXTbl_UriageCommonHeader

                                                Cls_WorkUriageHeader = InCls_NowUriageHeader

                                                With Cls_WorkUriageHeader
                                                    '請求書金額集計区分(請求額で集計)
                                                    Select Case ClsVal_Customer.Int_SeikyuMoneyKbn
                                                        Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_GENKA
                                                            '原価
                                                            Int64_SetData = 0
                                                            Int64_Tax = 0
                                                            If String.IsNullOrEmpty(.Str_TeiseiTotalGenka) = True Then
                                                                Int64_SetData = ConvertInt64(.Str_TotalGenka)
                                                            Else
                                                                Int64_SetData = ConvertInt64(.Str_TeiseiTotalGenka)
                                                            End If
                                                            ' The header's three stored tax amounts are summed.
                                                            ' For example, 80 + 0 + 20 adds 100 to
                                                            ' Int_UriageTax, and Int_UriageTax1 to 3 are not
                                                            ' touched on this path.
                                                            Int64_Tax = ConvertInt64(.Str_TaxGenkaKin1) + ConvertInt64(.Str_TaxGenkaKin2) + ConvertInt64(.Str_TaxGenkaKin3)
                                                        Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_BAIKA
                                                            '売価
                                                            Int64_SetData = 0
                                                            Int64_Tax = 0
                                                            If String.IsNullOrEmpty(.Str_TeiseiTotalBaika) = True Then
                                                                Int64_SetData = ConvertInt64(.Str_TotalBaika)
                                                            Else
                                                                Int64_SetData = ConvertInt64(.Str_TeiseiTotalBaika)
                                                            End If
                                                            Int64_Tax = ConvertInt64(.Str_TaxBaikaKin1) + ConvertInt64(.Str_TaxBaikaKin2) + ConvertInt64(.Str_TaxBaikaKin3)
                                                    End Select

                                                    ' The money and tax are added together, so each slip
                                                    ' adds both or neither.
                                                    With ClsRef_New_Tbl_Saiken
                                                        .Int_UriagekinMoney1 = .Int_UriagekinMoney1 + Int64_SetData
                                                        .Int_UriageTax = .Int_UriageTax + Int64_Tax
                                                    End With
                                                End With

                                                Cls_WorkUriageHeader = Nothing


                                        End Select
                                    End If
                                End With


                            Next

                            '消費税計算
                            Select Case ClsVal_Customer.Int_TaxKbn
                                ' Runs once after all slips, and only for KBN_SEIKYU_TAX. Tax is
                                ' worked per tax item and per kind from the summed bases, not per
                                ' slip or per line.
                                Case CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo.NSD_TAX_KBN.KBN_SEIKYU_TAX
                                    With ClsRef_New_Tbl_Saiken

                                        ' Decimal keeps the product of a Long base and a percent
                                        ' rate exact before rounding. Work_Tax holds the sum of
                                        ' the three unrounded parts, not the sum of rounded parts.
                                        Dim Work_Tax As Decimal
                                        Dim Work_Tax1 As Decimal
                                        Dim Work_Tax2 As Decimal
                                        Dim Work_Tax3 As Decimal
                                        Dim SysTax As ClsSystemMain.NSDPgSystemTaxItemInfo
                                        Dim TaxNo As Integer
                                        ' TaxNo walks every slot, including ones that collected
                                        ' nothing. Their zero bases skip the rate work and add
                                        ' zero tax.
                                        For TaxNo = 0 To IndexTaxCount

                                            Work_Tax = 0
                                            Work_Tax1 = 0
                                            Work_Tax2 = 0
                                            Work_Tax3 = 0

                                            ' The tax item at the same index as the slot supplies
                                            ' the three percent rates Sng_Ritu1 to 3.
                                            SysTax = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(TaxNo)
                                            ' A zero rate or zero base leaves that part at 0.
                                            ' Example: a base of 1,005 at Sng_Ritu1 8 gives 1,005
                                            ' × 8 / 100 = 80.4 for Work_Tax1.
                                            If SysTax.Sng_Ritu1 <> 0 Then
                                                If Int64_Tax1(TaxNo) <> 0 Then
                                                    Work_Tax1 = Int64_Tax1(TaxNo) * (CDec(SysTax.Sng_Ritu1) / 100)
                                                    Work_Tax = Work_Tax + (Int64_Tax1(TaxNo) * (CDec(SysTax.Sng_Ritu1) / 100))
                                                End If
                                            End If
                                            If SysTax.Sng_Ritu2 <> 0 Then
                                                If Int64_Tax2(TaxNo) <> 0 Then
                                                    Work_Tax2 = Int64_Tax2(TaxNo) * (CDec(SysTax.Sng_Ritu2) / 100)
                                                    Work_Tax = Work_Tax + (Int64_Tax2(TaxNo) * (CDec(SysTax.Sng_Ritu2) / 100))
                                                End If
                                            End If
                                            If SysTax.Sng_Ritu3 <> 0 Then
                                                If Int64_Tax3(TaxNo) <> 0 Then
                                                    Work_Tax3 = Int64_Tax3(TaxNo) * (CDec(SysTax.Sng_Ritu3) / 100)
                                                    Work_Tax = Work_Tax + (Int64_Tax3(TaxNo) * (CDec(SysTax.Sng_Ritu3) / 100))
                                                End If
                                            End If

                                            SysTax = Nothing

                                            Select Case ClsVal_Customer.Int_TaxHasuu
                                                ' The customer's Int_TaxHasuu rounding applies
                                                ' separately to the total and to each part. Two
                                                ' parts of 0.5 each round to 1, so Int_UriageTax1
                                                ' plus Int_UriageTax2 grows by 2, while their
                                                ' unrounded total of 1.0 adds only 1 to
                                                ' Int_UriageTax.
                                                Case CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                                                    ' Rounds half away from zero. A base of 1,234 at
                                                    ' rate 10 gives
                                                    ' 123.4, so 123 is added here, 124 under Style_Up,
                                                    ' and 123 under any other style.
                                                    .Int_UriageTax += Math.Round(Work_Tax, MidpointRounding.AwayFromZero)
                                                    .Int_UriageTax1 += Math.Round(Work_Tax1, MidpointRounding.AwayFromZero)
                                                    .Int_UriageTax2 += Math.Round(Work_Tax2, MidpointRounding.AwayFromZero)
                                                    .Int_UriageTax3 += Math.Round(Work_Tax3, MidpointRounding.AwayFromZero)

                                                ' Any fraction moves the amount up by one from its
                                                ' truncated value. So 80.4 becomes 81, while -80.4
                                                ' truncates to -80 and then becomes -79.
                                                Case CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Up
                                                    If Fix(Work_Tax) <> Work_Tax Then
                                                        Work_Tax = Fix(Work_Tax) + 1
                                                    End If
                                                    .Int_UriageTax += Fix(Work_Tax)

                                                    If Fix(Work_Tax1) <> Work_Tax1 Then
                                                        Work_Tax1 = Fix(Work_Tax1) + 1
                                                    End If
                                                    .Int_UriageTax1 += Fix(Work_Tax1)
                                                    If Fix(Work_Tax2) <> Work_Tax2 Then
                                                        Work_Tax2 = Fix(Work_Tax2) + 1
                                                    End If
                                                    .Int_UriageTax2 += Fix(Work_Tax2)
                                                    If Fix(Work_Tax3) <> Work_Tax3 Then
                                                        Work_Tax3 = Fix(Work_Tax3) + 1
                                                    End If
                                                    .Int_UriageTax3 += Fix(Work_Tax3)

                                                ' Fix drops the fraction toward zero, so 80.4 gives
                                                ' 80 and -80.4 gives -80.
                                                Case Else

                                                    .Int_UriageTax += Fix(Work_Tax)
                                                    .Int_UriageTax1 += Fix(Work_Tax1)
                                                    .Int_UriageTax2 += Fix(Work_Tax2)
                                                    .Int_UriageTax3 += Fix(Work_Tax3)

                                            End Select

                                            ' The per-kind bases go into Int_UriagekinMoney1 to 3
                                            ' only here, after all slips. Under KBN_SEIKYU_TAX
                                            ' these money totals therefore exclude tax, which is
                                            ' held separately in Int_UriageTax and its three
                                            ' parts.
                                            .Int_UriagekinMoney1 = .Int_UriagekinMoney1 + Int64_Tax1(TaxNo)
                                            .Int_UriagekinMoney2 = .Int_UriagekinMoney2 + Int64_Tax2(TaxNo)
                                            .Int_UriagekinMoney3 = .Int_UriagekinMoney3 + Int64_Tax3(TaxNo)

                                        Next

                                    End With
                            End Select
                        End If

                    End With    'ClsVal_DenpyouAInfo
            End Select

            '抜け判断
            If BlnSub_RtnVal = False Then
                ' The function's result stays at its default of False unless this line runs, so an
                ' exception caught below also yields False.
                Calc_Saiken = True
            End If

        Catch ex As Exception
            'ないけどかたワクで作成、がんば
        Finally
            ' Runs after success or exception alike, dropping this method's references to the two
            ' helper objects.
            If InCls_NowDataUriage Is Nothing = False Then
                InCls_NowDataUriage = Nothing
            End If

            If InCls_NowDenpyouInfo Is Nothing = False Then
                InCls_NowDenpyouInfo = Nothing
            End If
        End Try

    End Function

#End Region

#Region "中断フラグ取得"
    ''' <summary>
    ''' Returns the stop flag BlnCls_SearchStop after letting the form handle pending window
    ''' messages. Calc_Saiken calls it once per slip.
    ''' </summary>
    Private Function IsStop() As Boolean

        Dim BlnRtnArgment As Boolean
        BlnRtnArgment = False

        Try
            ' DoEvents lets queued window messages run first, so any handler that sets
            ' BlnCls_SearchStop gets its chance before the flag is read. Other form events can
            ' also run here, in the middle of a calculation.
            System.Windows.Forms.Application.DoEvents()
            BlnRtnArgment = BlnCls_SearchStop

        Catch ex As Exception
        End Try

        ' If DoEvents or the read throws, the exception is swallowed and False is returned, so the
        ' work carries on.
        Return BlnRtnArgment

    End Function
#End Region

#Region "１ステージデータ取得"
    ''' <summary>
    ''' Runs one search call on ClsPub_DataFile using the settings held in ClsRef_AInfo, its
    ''' Cls_SearchKeyList and IntVal_GetCount, with the two search events routed to this form's
    ''' handlers. Returns the search call's result, or False when it throws.
    ''' </summary>
    Private Function GetOneSearchList(ByRef ClsRef_AInfo As CYRIBEX_PG_SetSearchArgumentInfo, _
                                      ByVal IntVal_GetCount As Integer) As Boolean

        Dim BlnRtnArgment As Boolean
        BlnRtnArgment = False


        Try

            With ClsRef_AInfo

                ' The handlers are attached just before the call so this form receives
                ' ClsPub_DataFile's search events only while this search runs.
                AddHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                AddHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler

                Try
                    '１ステージデータ取得処理
                    BlnRtnArgment = ClsPub_DataFile.GetInputSearchKeyData(.Cls_SearchArgumentInfo, _
                                                                          .IntCls_GetStyle, _
                                                                          .IntCls_GetEndStyle, _
                                                                          .Cls_FSearchInfo, _
                                                                          .IntCls_SearchInfoNo, _
                                                                          .Cls_SearchKeyList, _
                                                                          IntVal_GetCount, _
                                                                          CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, _
                                                                          False)
                Catch ex As Exception
                Finally
                    ' Removed in Finally so they come off even when the search throws. Otherwise
                    ' each later call would attach another copy, and every event would reach the
                    ' handler once per earlier call.
                    RemoveHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler
                    RemoveHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                End Try

            End With    'ClsRef_AInfo

        Catch ex As Exception
        Finally

        End Try

        ' Exceptions from the search are swallowed in both Try blocks, so the caller sees only
        ' True or False.
        Return BlnRtnArgment

    End Function
#End Region


End Class
