' Converts a sales slip in one of several kind-specific layouts (a header object plus an array of
' detail rows) into the shared common header type and common detail type, so the result has one
' shape whatever the slip kind. ChangeStdDenpyou reads the source header's Int_DenpyouKind and
' picks the branch for that kind. It then fetches that kind's settings through
' Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo and uses their Int_TaxTaisyouDay to
' choose which source date becomes Date_Day01. Each branch casts the header and every detail row
' to the kind's concrete table type and copies dates, totals, tax amounts and per-row amounts into
' the common objects field by field. The output header and detail array are ByRef: they are
' created here when the caller passes Nothing and are otherwise filled in place. The Boolean
' result reports whether the kind was recognised and the copy ran to the end without an exception.
Partial Public Class NSDUriageDenpyou
    Implements ICloneable

#Region "売上計上伝票"
    ''' <summary>
    ''' 税率適用対象　売上計上伝票
    ''' </summary>
    ''' <param name="ObjVal_SourceHeader">変更後伝票(ヘッダー)</param>
    ''' <param name="ObjVal_SourceMeisai">変更後伝票(明細)</param>
    ''' <param name="ObjRef_StdHeader">変更前伝票(ヘッダー)</param>
    ''' <param name="ObjRef_StdMeisai">変更前伝票(明細)</param>
    ''' <returns>True/False(成功/失敗)</returns>
    ''' <remarks>税率適用対象日付を元に、消費税税率が適用される変更後の伝票から変更前の伝票を作成する</remarks>
    Public Function ChangeStdDenpyou(ByVal ObjVal_SourceHeader As Object, ByVal ObjVal_SourceMeisai() As Object, _
                                         ByRef ObjRef_StdHeader As CYRIBEXSystemTable.CYRIBEXTbl_UriageCommonHeader, _
                                         ByRef ObjRef_StdMeisai() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Common_Info _
                                        ) As Boolean

        ' The result starts as False, so an exception raised before the kind dispatch, for example
        ' while sizing the detail array, still ends the call with False.
        Dim _Rtn As Boolean = False
        Try
            '変更前の伝票がない場合は、デフォルト値をセットする
            '-----------------------------------
            If ObjRef_StdHeader Is Nothing = True Then
                ' The header is ByRef, so the caller receives this new object even when a later
                ' step fails and the call returns False. Fields that the chosen branch does not
                ' assign keep the defaults of a new instance.
                ObjRef_StdHeader = New CYRIBEXSystemTable.CYRIBEXTbl_UriageCommonHeader()
            End If
            ' The same counter serves the allocation loop below and the detail loop of whichever
            ' branch runs, since only one branch runs per call.
            Dim _IntI As Integer 'Loop用

            ' A detail array supplied by the caller is used as it stands. Its length, not the
            ' source length, then decides how many rows every branch copies.
            If ObjRef_StdMeisai Is Nothing = True Then
                ' The new array matches the source row count: 3 source rows give ReDim(2), which
                ' yields indexes 0 to 2. An empty source array gives ReDim(-1), a zero-length
                ' array, and the detail loops then do nothing. A source array of Nothing makes the
                ' Length read throw; that is caught and the call returns False.
                ReDim ObjRef_StdMeisai(ObjVal_SourceMeisai.Length - 1)
                For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                    ' Every slot gets a fresh object because the branches write fields into
                    ' existing elements rather than replacing them. A slot left as Nothing would
                    ' throw on the first field write.
                    ObjRef_StdMeisai(_IntI) = New CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Common_Info
                Next _IntI
            End If
            '-----------------------------------
            _Rtn = True

            '伝票種別が不明な場合は、以後の処理を行わない
            '-----------------------------------
            Dim _StrDenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
            ' The source header is typed Object, so Int_DenpyouKind is read late-bound and must
            ' exist on the runtime object; otherwise an exception is caught and the call returns
            ' False. The result has already been set to True at this point, so only Case Else or
            ' an exception can turn it back to False. The value is compared with
            ' NSD_URIAGE_DENPYOU_HEADER_KIND members, and each branch translates it to the
            ' NSD_DENPYOU_HEADER_KIND member of the same name.
            Select Case ObjVal_SourceHeader.Int_DenpyouKind
                ' Every branch follows the same steps: translate the kind, fetch the kind's
                ' settings, cast the header, pick the tax date, copy the header amounts, then cast
                ' and copy each detail row. The branches differ only in the concrete types, in the
                ' date choices and in which source fields feed which common fields.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    ' The settings variable and the header variable are declared inside each Case
                    ' block because each branch needs its own concrete header type.
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    ' The translated kind is the key for the settings lookup, so each slip kind
                    ' can have its own Int_TaxTaisyouDay choice.
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    ' If the runtime header is not this concrete type, CType throws
                    ' InvalidCastException and the call returns False. Nothing has been written to
                    ' the output header by this branch at that point.
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info)
                    ' For this kind 0 takes Date_Day01, 1 takes Date_Day02 and 2 takes
                    ' Date_SeikyuDay. Any other value matches no case, and Date_Day01 keeps what
                    ' it already held: the default of a newly created header, or whatever the
                    ' caller's header carried in.
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day02
                        Case 2
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ' Date_SeikyuDay is copied in every branch whatever the setting. When the
                    ' setting picks the same date, both common date fields therefore come from the
                    ' same source value.
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ' Every amount is held as a string and passed through CloneStringValue rather
                    ' than assigned directly. In this kind the correction totals come from the
                    ' fields spelled Str_TeiseiTotalGenka and Str_TeiseiTotalBaika.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalGenka)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(_Uriage_Header.Str_TeiseiTotalGenka)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(_Uriage_Header.Str_TeiseiTotalBaika)
                    ' The three tax amount slots are copied by position in every branch, for both
                    ' header and rows, so common slot n always comes from source slot n.
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    ' The bound is the output array's length. If the caller's array is longer than
                    ' the source, reading the source past its end throws; the call returns False
                    ' and the rows already copied stay written. If it is shorter, the extra source
                    ' rows are skipped: an output of 2 rows against 3 source rows copies rows 0
                    ' and 1 only.
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        ' A source row of another type makes CType throw. A Nothing row fails on
                        ' its first field read. Either way the call returns False, and earlier
                        ' rows remain already copied.
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)
                        ' For this kind all eleven detail fields map one to one, including the
                        ' correction cost and selling amounts.
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_GenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_BaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' This kind uses the same three date choices and the same one-to-one detail copy
                ' as D_Hyakaten01. Only the names of the header correction total fields differ.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info)
                    ' Here too 0 takes Date_Day01, 1 takes Date_Day02 and 2 takes Date_SeikyuDay.
                    ' Other values leave Date_Day01 unchanged.
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day02
                        Case 2
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalGenka)
                    ' The correction totals are read from Str_TotalTeiseiGenka and
                    ' Str_TotalTeiseiBaika, the reverse word order of the D_Hyakaten01 fields that
                    ' feed the same common fields.
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(_Uriage_Header.Str_TotalTeiseiGenka)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(_Uriage_Header.Str_TotalTeiseiBaika)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    ' The same length rule applies as in the first branch: the output array length
                    ' drives the loop, and a longer output than source ends in False.
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_GenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_BaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' This kind matches D_Hyakaten02 in its amounts. The only difference is its date
                ' setting 1, which takes a receipt-type date field instead of Date_Day02.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Kagu_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_Kagu_Info)
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ' The same setting number can pick a different date depending on the
                            ' kind. An Int_TaxTaisyouDay of 1 gives Date_Day02 for the
                            ' department-store kinds, Date_JyuryouDay here, and Date_SeikyuDay for
                            ' D_Type_C, D_Type_E and D_Sports.
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_JyuryouDay
                        Case 2
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalGenka)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(_Uriage_Header.Str_TotalTeiseiGenka)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(_Uriage_Header.Str_TotalTeiseiBaika)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_GenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_BaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' This kind keeps the three date choices of D_Hyakaten01. Its header totals and
                ' detail amounts come from differently named source fields, and its rows carry no
                ' correction amounts.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Kashi_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_Kashi_Info)
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day02
                        Case 2
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ' The four header totals are read from Str_TotalKin, Str_TotalTeiseiKin,
                    ' Str_TotalBakiaKin and Str_TotalTeiseiBakiaKin, used under those names as
                    ' they stand.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(_Uriage_Header.Str_TotalTeiseiKin)
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalBakiaKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(_Uriage_Header.Str_TotalTeiseiBakiaKin)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ' The correction amounts are set to Nothing explicitly rather than
                        ' skipped. This clears any values left in a caller-supplied array from an
                        ' earlier call.
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = Nothing
                        ' The common cost amount is taken from the row's Str_NoTaxKin. The selling
                        ' amount comes from its own Str_BaikaKin.
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_NoTaxKin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_BaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' This kind has four date choices and a single total amount that feeds both the
                ' cost and selling fields.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Gyousai_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_Gyousai_Info)
                    ' 0 takes Date_Day01, 1 takes Date_Day02, 2 takes Date_JitunouhinDay and 3
                    ' takes Date_SeikyuDay. So the billing date is setting 3 here but setting 2
                    ' for the department-store, furniture and D_Kashi kinds. A setting of 4 or
                    ' more leaves Date_Day01 unchanged.
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day02
                        Case 2
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_JitunouhinDay
                        Case 3
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ' Both the common cost total and the common selling total are built from the
                    ' one Str_TotalKin field.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalKin)
                    ' The correction totals are set to Nothing so that a reused header does not
                    ' keep correction values from an earlier call.
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ' Rows of this kind have no correction amounts, so those common fields are
                        ' cleared to Nothing.
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = Nothing
                        ' One row amount, Str_Kin, feeds both the cost amount and the selling
                        ' amount, in the same way as the header total above.
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_Kin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_Kin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' This kind offers only two date choices. It keeps separate cost and selling
                ' totals but has no correction amounts.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeC_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeC_Info)
                    ' 0 takes Date_Day01 and 1 takes Date_SeikyuDay. A setting of 2 or 3, which
                    ' chooses a date in other kinds, matches nothing here and leaves Date_Day01
                    ' unchanged.
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ' Unlike D_Gyousai, the cost and selling totals come from separate source
                    ' fields. The correction totals are cleared to Nothing.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalGenka)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalBaika)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ' The row's own Str_GenkaKin and Str_BaikaKin feed the common amounts.
                        ' Both correction amounts are cleared.
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = Nothing
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_GenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_BaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' This kind has the same two date choices as D_Type_C, but its amounts follow
                ' D_Gyousai: a single total and a single row amount each feed both cost and
                ' selling.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeE_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeE_Info)
                    ' 0 takes Date_Day01 and 1 takes Date_SeikyuDay. Other values leave Date_Day01
                    ' unchanged.
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ' Str_TotalKin fills both the common cost and selling totals. The correction
                    ' totals are cleared.
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = Nothing
                        ' Str_Kin fills both the row cost amount and the row selling amount.
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_Kin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_Kin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' This branch maps fields exactly as D_Type_E does: two date choices, and one
                ' total and one row amount feeding both cost and selling. Only the concrete types
                ' differ.
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Sports_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_Sports_Info)
                    ' 0 takes Date_Day01 and 1 takes Date_SeikyuDay. Any other value leaves
                    ' Date_Day01 as it was.
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = Nothing
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalKin)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = Nothing
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Sports_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Sports_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = Nothing
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_Kin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = Nothing
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_Kin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                    'ターンアラウンド
                    _StrDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    ' This kind combines the four date choices of D_Gyousai with full correction
                    ' amounts on both header and rows.
                    Dim _SystemInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
                    _SystemInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(_StrDenpyouKind)
                    Dim _Uriage_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Turnaround_Info = CType(ObjVal_SourceHeader, CYRIBEXSystemTable.NSDTbl_Uriage_Header_Turnaround_Info)
                    ' 0 takes Date_Day01, 1 takes Date_Day02, 2 takes Date_JituNouhinDay and 3
                    ' takes Date_SeikyuDay. The delivery date field is spelled with a capital N
                    ' here, unlike D_Gyousai's Date_JitunouhinDay.
                    Select Case _SystemInfo.Int_TaxTaisyouDay
                        Case 0
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day01
                        Case 1
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_Day02
                        Case 2
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_JituNouhinDay
                        Case 3
                            ObjRef_StdHeader.Date_Day01 = _Uriage_Header.Date_SeikyuDay
                    End Select
                    ObjRef_StdHeader.Date_SeikyuDay = _Uriage_Header.Date_SeikyuDay
                    ObjRef_StdHeader.Str_TotalGenka = CloneStringValue(_Uriage_Header.Str_TotalGenka)
                    ObjRef_StdHeader.Str_TeiseiTotalGenka = CloneStringValue(_Uriage_Header.Str_TotalTeiseiGenka)
                    ' The selling totals come from Str_TotalSellPrice and
                    ' Str_TotalTeiseiSellPrice. The cost totals keep the Str_TotalGenka naming.
                    ObjRef_StdHeader.Str_TotalBaika = CloneStringValue(_Uriage_Header.Str_TotalSellPrice)
                    ObjRef_StdHeader.Str_TeiseiTotalBaika = CloneStringValue(_Uriage_Header.Str_TotalTeiseiSellPrice)
                    ObjRef_StdHeader.Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin1)
                    ObjRef_StdHeader.Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin2)
                    ObjRef_StdHeader.Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Header.Str_TaxGenkaKin3)
                    ObjRef_StdHeader.Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin1)
                    ObjRef_StdHeader.Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin2)
                    ObjRef_StdHeader.Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Header.Str_TaxBaikaKin3)
                    _Uriage_Header = Nothing
                    For _IntI = 0 To ObjRef_StdMeisai.Length - 1
                        Dim _Uriage_Meisai As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info = CType(ObjVal_SourceMeisai(_IntI), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info)
                        ObjRef_StdMeisai(_IntI).Str_Goods_LinkNo = CloneStringValue(_Uriage_Meisai.Str_Goods_LinkNo)
                        ' As with the department-store and furniture kinds, the row correction
                        ' amounts are copied rather than cleared.
                        ObjRef_StdMeisai(_IntI).Str_TeiseiGenkaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiGenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_GenkaKin = CloneStringValue(_Uriage_Meisai.Str_GenkaKin)
                        ObjRef_StdMeisai(_IntI).Str_TeiseiBaikaKin = CloneStringValue(_Uriage_Meisai.Str_TeiseiBaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_BaikaKin = CloneStringValue(_Uriage_Meisai.Str_BaikaKin)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxGenkaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxGenkaKin3)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin1 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin1)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin2 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin2)
                        ObjRef_StdMeisai(_IntI).Str_TaxBaikaKin3 = CloneStringValue(_Uriage_Meisai.Str_TaxBaikaKin3)
                        _Uriage_Meisai = Nothing
                    Next
                ' An unrecognised kind, including any value with no branch above, returns False
                ' without touching the outputs. The exception is the objects created at the top
                ' when the caller passed Nothing, which come back with default contents.
                Case Else
                    _Rtn = False
            End Select
            '-----------------------------------

        Catch ex As Exception
            ' The exception is swallowed and only False is reported. The output header and rows
            ' may already be partly written, and the caller cannot tell which step failed.
            _Rtn = False
        End Try
        ' True is returned only when a known kind's branch finished every header and detail
        ' assignment without throwing.
        Return _Rtn
    End Function
#End Region

End Class
