' Converts one sales slip of any of several form layouts into a common header and a common array
' of detail rows. The kind code read from the source header picks a branch. Each branch casts the
' late-bound header and details to that layout's table types, looks up the layout's style record
' to choose which source date becomes Date_Day01, and copies the amount strings field by field
' through CloneStringValue. Output objects are created only when the caller passes Nothing. The
' Boolean result is True only when the kind was recognised and every cast and copy finished
' without an exception. Option Strict Off is what lets Int_DenpyouKind be read from a parameter
' typed as Object.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable


#Region "伝票の標準化メソッド"
    '********************************************************************************
    '*  [機能]  このクラスオブジェクトの内容を標準化した内容に変換します.標準化情報と
    '*          して利用することができます.
    '*
    '*  [引数]  ObjVal_SourceHeader - 標準化の元になるヘッダ構造体
    '*          ObjVal_SourceMeisai - 標準化の元になる明細構造体
    '*          ObjRef_StdHeader - 標準化後ヘッダ情報出力先
    '*          ObjRef_StdMeisai - 標準化明細情報出力先
    '*
    '*  [戻値]  True - 正常終了,False - 異常終了
    '*
    '*  [備考]
    '*
    '********************************************************************************
    Public Function ChangeStdDenpyou(ByVal ObjVal_SourceHeader As Object, ByVal ObjVal_SourceMeisai() As Object, ByRef ObjRef_StdHeader As NSDSystemTable.NSDTbl_UriageCommonHeader, ByRef ObjRef_StdMeisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info) As Boolean

        ' The result is held in the function name and changes several times. It is False here,
        ' True once the output holders exist, and back to False for an unknown kind or any
        ' exception. Exit Function then returns whichever value is current.
        ChangeStdDenpyou = False


        ' Every failure inside ends in the Catch below and becomes a False result rather than an
        ' exception for the caller. Examples are an invalid cast, an index past the end of the
        ' source details, a Nothing row or a Nothing style record. Output written before the
        ' failure stays in the ByRef arguments, so False can come back with a partly filled header
        ' or detail array.
        Try


            ' A header passed in by the caller is reused and filled in place; only Nothing causes
            ' a new one. Date_Day01 keeps its earlier value when the style value matches none of
            ' the chosen branch's cases.
            If ObjRef_StdHeader Is Nothing Then
                ' A new header starts with default field values, so an unmatched style value
                ' leaves Date_Day01 at the default for its type.
                ObjRef_StdHeader = New NSDSystemTable.NSDTbl_UriageCommonHeader
            End If

            ' The detail array is sized from the source only when the caller gives none. A
            ' caller-supplied array keeps its own length, and that length, not the source length,
            ' bounds every copy loop below. It must therefore not exceed the source count, and
            ' each element must already be an object; otherwise the loop throws and the result is
            ' False.
            If ObjRef_StdMeisai Is Nothing Then
                ' ReDim takes an upper bound, so Length - 1 gives one output row per source row: 3
                ' source rows give bounds 0 to 2. An empty source gives ReDim to -1, an empty
                ' array, so the loops below copy nothing while the header is still filled. A
                ' Nothing source array throws here.
                ReDim ObjRef_StdMeisai(ObjVal_SourceMeisai.Length - 1)
                ' Declared inside the If block, so it does not clash with the counters declared
                ' again in each Case.
                Dim I_Loop1 As Integer
                For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                    ' ReDim leaves reference elements as Nothing, and the loops assign fields
                    ' straight into each slot. Every slot therefore needs its own new object
                    ' first.
                    ObjRef_StdMeisai(I_Loop1) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info
                Next
            End If

            ' Raised to True once the output holders exist. Below, it is lowered only for an
            ' unrecognised kind or through the Catch.
            ChangeStdDenpyou = True

            ' Holds the style settings of the matched layout, and only its Int_TaxTaisyouDay is
            ' read. If the lookup returns Nothing, reading that property throws and the result
            ' becomes False.
            Dim ObjNSDPgSystemInfo_DenpyouStyle As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle = Nothing
            ' Starts at D_Unknown and is overwritten by every recognised branch. It is the key for
            ' the style lookup and is not read after the Select.
            Dim nsdFormCode As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown


            ' The kind is read late-bound from the Object parameter, so a header object without
            ' Int_DenpyouKind throws into the Catch. The Case values come from the sales-slip kind
            ' enum, while each branch sets the lookup key from a separate general kind enum with
            ' matching member names. The two enums are paired by hand in each branch.
            Select Case ObjVal_SourceHeader.Int_DenpyouKind

                ' Layout D_Hyakaten01: header and details both carry cost and selling amounts with
                ' separate correction amounts, so every common field has a direct source.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    ' The style record for this layout decides which of its dates is used as
                    ' Date_Day01 below.
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    ' CType throws if the header object is not this layout's header type, for
                    ' example when the kind code and the actual object disagree.
                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info)

                    ' Values 0, 1 and 2 choose the source's Date_Day01, Date_Day02 or
                    ' Date_SeikyuDay as the common Date_Day01. Any other value assigns nothing.
                    ' With a style value of 2, the same Date_SeikyuDay ends up in both common date
                    ' fields.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day02

                        Case 2

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ' Copied whatever the style value is, so the common header always has
                    ' Date_SeikyuDay even when Date_Day01 came from another date.
                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ' Only this layout names its header correction totals Str_TeiseiTotalGenka and
                    ' Str_TeiseiTotalBaika. The other layouts that have them put Total first, so
                    ' the source names differ per branch while the target names stay the same.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalGenka)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(ObjHeader.Str_TeiseiTotalGenka)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(ObjHeader.Str_TeiseiTotalBaika)
                    ' The three numbered tax amounts for cost and for selling price are copied
                    ' slot by slot, source slot 1 to common slot 1 and so on. Every branch does
                    ' this the same way.
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ' Only drops the local reference and has no effect on the output.
                    ObjHeader = Nothing

                    ' Counter scoped to this Case.
                    Dim I_Loop1 As Integer
                    ' The bound is the output array's length, which equals the source length only
                    ' when the array was created above.
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        ' Each source row must be this layout's detail type. A row of another
                        ' type, or a Nothing row once its fields are read, throws and ends the
                        ' whole conversion with False. Rows before it stay filled.
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)

                        ' Str_Goods_LinkNo is copied from the row in every layout branch.
                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ' Correction and original amounts for both cost and selling price have
                        ' direct sources in this layout, so none are cleared.
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = CloneStringValue(ObjMeisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_GenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = CloneStringValue(ObjMeisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_BaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ' Drops the local reference only.
                        ObjMeisai = Nothing

                    Next I_Loop1

                ' Layout D_Hyakaten02: same shape and same three date choices as D_Hyakaten01. The
                ' header correction totals are read from Str_TotalTeiseiGenka and
                ' Str_TotalTeiseiBaika instead.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    ' Style lookup for this layout, keyed by the general kind enum.
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    ' Throws into the Catch when the object does not match this layout's header
                    ' type.
                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info)

                    ' Same date rule as D_Hyakaten01: 0, 1 or 2 pick Date_Day01, Date_Day02 or
                    ' Date_SeikyuDay, and other values leave Date_Day01 as it was.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day02

                        Case 2

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalGenka)
                    ' The source puts Total before Teisei here; the target field is the same as in
                    ' the first branch.
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(ObjHeader.Str_TotalTeiseiGenka)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(ObjHeader.Str_TotalTeiseiBaika)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        ' Rows are cast to this layout's detail type, with the same failure
                        ' behaviour as in the first branch.
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = CloneStringValue(ObjMeisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_GenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = CloneStringValue(ObjMeisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_BaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1

                ' Layout D_Kagu: header field names match D_Hyakaten02, but style value 1 reads a
                ' different date field.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info)

                    ' 0, 1 or 2 pick Date_Day01, Date_JyuryouDay or Date_SeikyuDay.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ' Only this layout uses Date_JyuryouDay for value 1 in place of
                            ' Date_Day02.
                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_JyuryouDay

                        Case 2

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalGenka)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(ObjHeader.Str_TotalTeiseiGenka)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(ObjHeader.Str_TotalTeiseiBaika)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        ' Detail rows of this layout carry the same amount names as the first two
                        ' layouts, so the copy below is one to one.
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = CloneStringValue(ObjMeisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_GenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = CloneStringValue(ObjMeisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_BaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1

                ' Layout D_Kashi: header totals come from differently named fields, and detail
                ' rows have no correction amounts.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info)

                    ' Same three-choice date rule as D_Hyakaten01.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day02

                        Case 2

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ' Str_TotalKin feeds the common cost total, and Str_TotalBakiaKin feeds the
                    ' common selling total. Their Teisei counterparts feed the two correction
                    ' totals.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(ObjHeader.Str_TotalTeiseiKin)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalBakiaKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(ObjHeader.Str_TotalTeiseiBakiaKin)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        ' Rows are cast to the D_Kashi detail type; the field set differs from the
                        ' previous layouts.
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ' This detail type has no correction amounts, so both correction fields
                        ' are set to Nothing. This also clears any value left in a reused
                        ' caller-supplied row.
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = Nothing
                        ' Str_NoTaxKin becomes the common cost amount, while Str_BaikaKin stays
                        ' the selling amount.
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_NoTaxKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_BaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1

                ' Layout D_Gyousai: a single amount per header and per row stands for both cost
                ' and selling price, and four date choices exist.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info)

                    ' Here 0 to 3 pick Date_Day01, Date_Day02, Date_JitunouhinDay or
                    ' Date_SeikyuDay. The same style value therefore means a different date than
                    ' in the three-choice layouts: 2 gives Date_JitunouhinDay here but
                    ' Date_SeikyuDay in D_Hyakaten01.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day02

                        Case 2

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_JitunouhinDay

                        Case 3

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ' Str_TotalKin is written into both the cost and the selling total, so the two
                    ' common totals are equal. A source total of "5000" appears in both.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalKin)
                    ' This layout has no correction totals. Nothing is written so that a reused
                    ' header does not keep an older value.
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ' Row correction fields are cleared for the same reason as in the header.
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = Nothing
                        ' Str_Kin likewise fills both the cost and the selling amount of each row.
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_Kin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_Kin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1

                ' Layout D_Type_C: separate cost and selling totals but no correction amounts, and
                ' only two date choices.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info)

                    ' Only 0 and 1 are handled: 0 takes Date_Day01 and 1 takes Date_SeikyuDay. A
                    ' value of 2, which picks a date in the three- and four-choice layouts,
                    ' assigns nothing here.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalGenka)
                    ' Correction totals are cleared because this layout has none.
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ' Correction amounts are cleared; the cost and selling amounts come from
                        ' their own source fields.
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = Nothing
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_GenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_BaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1

                ' Layout D_Type_E: one amount stands for both cost and selling price, as in
                ' D_Gyousai, but only the two date choices of D_Type_C exist.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info)

                    ' 0 takes Date_Day01 and 1 takes Date_SeikyuDay; any other value leaves
                    ' Date_Day01 as it was.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ' Str_TotalKin fills both common totals, as in D_Gyousai.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = Nothing
                        ' Str_Kin fills both row amounts, and the correction amounts stay Nothing.
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_Kin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_Kin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1


                ' Layout D_Sports: mapped the same way as D_Type_E, with two date choices and one
                ' amount for both cost and selling price.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info)

                    ' Two-choice date rule: 0 for Date_Day01, 1 for Date_SeikyuDay.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ' Str_TotalKin fills both the cost and the selling total; the correction
                    ' totals are cleared.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = Nothing
                        ' Str_Kin fills both row amounts.
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_Kin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_Kin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1


                ' Layout D_Turnaround: full cost and selling totals with corrections, and four
                ' date choices like D_Gyousai. The selling totals are named SellPrice in the
                ' source header.
                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround

                    nsdFormCode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    ObjNSDPgSystemInfo_DenpyouStyle = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(nsdFormCode)

                    Dim ObjHeader As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info = CType(ObjVal_SourceHeader, NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info)

                    ' 0 to 3 pick Date_Day01, Date_Day02, Date_JituNouhinDay or Date_SeikyuDay.
                    Select Case ObjNSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay

                        Case 0

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day01

                        Case 1

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_Day02

                        Case 2

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_JituNouhinDay

                        Case 3

                            ObjRef_StdHeader.Date_Day01 = ObjHeader.Date_SeikyuDay

                    End Select

                    ObjRef_StdHeader.Date_SeikyuDay = ObjHeader.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(ObjHeader.Str_TotalGenka)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(ObjHeader.Str_TotalTeiseiGenka)
                    ' Str_TotalSellPrice and Str_TotalTeiseiSellPrice feed the common selling and
                    ' selling-correction totals.
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(ObjHeader.Str_TotalSellPrice)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(ObjHeader.Str_TotalTeiseiSellPrice)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(ObjHeader.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(ObjHeader.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(ObjHeader.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(ObjHeader.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(ObjHeader.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(ObjHeader.Str_TaxBaikaKin3)

                    ObjHeader = Nothing

                    Dim I_Loop1 As Integer
                    For I_Loop1 = 0 To ObjRef_StdMeisai.Length - 1
                        Dim ObjMeisai As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info = CType(ObjVal_SourceMeisai(I_Loop1), NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info)

                        ObjRef_StdMeisai(I_Loop1).Str_Goods_LinkNo = CloneStringValue(ObjMeisai.Str_Goods_LinkNo)
                        ' Rows carry all four amounts, so nothing is cleared, unlike the
                        ' single-amount layouts.
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiGenkaKin = CloneStringValue(ObjMeisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_GenkaKin = CloneStringValue(ObjMeisai.Str_GenkaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TeiseiBaikaKin = CloneStringValue(ObjMeisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_BaikaKin = CloneStringValue(ObjMeisai.Str_BaikaKin)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin1 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin2 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxGenkaKin3 = CloneStringValue(ObjMeisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin1 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin2 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(I_Loop1).Str_TaxBaikaKin3 = CloneStringValue(ObjMeisai.Str_TaxBaikaKin3)

                        ObjMeisai = Nothing

                    Next I_Loop1

                ' Any kind without a branch here gives False. Output objects created above stay
                ' allocated but unfilled, and the style lookup is never made.
                Case Else

                    ChangeStdDenpyou = False

            End Select

            ' Leaves with the current result: True for a completed branch, False from Case Else.
            Exit Function


        Catch execpt As Exception

            ' Exception details are discarded. The caller sees only False and whatever fields were
            ' written before the failure.
            ChangeStdDenpyou = False

        End Try

    End Function

#End Region

End Class
