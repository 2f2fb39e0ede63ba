' Fills a print layout for a business-outsourcing sales slip from one header record and an array
' of detail rows. SetReadDataToPrintData walks the layout's 38 entry items in index order and
' skips the items that are not marked for printing. For each remaining item it builds a one-item
' print info, asks GetDataValue for the text, then hands both to Cls_UriageDenpyou.SetPrintData.
' GetDataValue chooses its source by item index: header and footer fields come back as one string,
' detail fields are written row by row into the print info, and an index with no case sets an exit
' flag. Init_DenpyouStyleNo sets the style number, Init_Item copies that number into the layout
' and fills EntryItems, and the fill loop needs that array. Per-call state passes between the loop
' and GetDataValue in the private NSD_DATA_VALUE_INFO.
Option Explicit On

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_Gyousai
        Implements IDisposable

#Region "列挙型"
        ''' <summary>
        ''' NSD_DenpyouStyleNo
        ''' 売上伝票・業務委託（売上元帳）
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_DenpyouStyleNo
            ''' <summary>売上伝票・業務委託</summary>
            D_Gyousai = 0
        End Enum
#End Region

#Region "Public メソッド"
        ''' <summary>
        ''' 読み取ったデータをプリント用データに設定する
        ''' </summary>
        ''' <param name="ClsVal_HeaderData">設定するヘッダデータ情報</param>
        ''' <param name="ClsVal_MeisaiData">設定する明細データ情報</param>
        ''' <param name="ClsRef_PPI">設定するプリントグループ情報</param>
        ''' <param name="BlnVal_SampleDataSet">サンプルデータ設定かのフラグ</param>
        ''' <param name="BlnVal_Preview">プレビュー処理かのフラグ</param>
        ''' <param name="IntVal_CustomerNameStyle">得意先名称の出力設定</param>
        ''' <remarks></remarks>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info, ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info, ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, Optional ByVal BlnVal_SampleDataSet As Boolean = False, Optional ByVal BlnVal_Preview As Boolean = False, Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' Holds all state for one fill call. GetDataValue receives it ByRef and sets Bln_Exit
            ' and Bln_NotDataSet, and the loop reads those flags after each call.
            Dim ClsSet_Data As NSD_DATA_VALUE_INFO = Nothing
            Dim IntLoop_Item As Integer
            Dim StrSet_Data As String
            Dim IntLoop_Meisai As Integer

            ' Any exception is passed on, so the layout can be left with only the items before the
            ' failure filled.
            Try

                IntLoop_Item = 0

                ' A fresh instance per call, so Int_ItemIndex starts at HeaderInfo and both flags
                ' start False.
                ClsSet_Data = New NSD_DATA_VALUE_INFO
                With ClsSet_Data
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    ' The layout is a reference type, since Init_Item tests it with Is Nothing.
                    ' Changes made through .Cls_PPI, such as switching Bln_Print on below,
                    ' therefore reach the caller's layout object.
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    ' Int_MyIndex chooses which own-company name entry in
                    ' ClsPub_Table.MyCompanyInfo GetDataValue reads for the counterparty-name
                    ' item. It is derived from the slip kind and the layout number.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai, .Cls_PPI.Int_LayoutNo)
                    ' Calc info is looked up by the header's customer link number. GetDataValue
                    ' later reads its Int_CheckTankaDecimalPointZeroStyle to format unit prices.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai)
                    ' One NSDDate instance is shared by every date item in this fill.
                    .OneDate = New NSDDate
                End With

                ' The upper bound 37 matches the 38 entries that Init_Item allocates in
                ' EntryItems. Change both together, or EntryItems(.Int_ItemIndex) goes out of
                ' range and the catch below ends the fill and passes the error on.
                Do While ClsSet_Data.Int_ItemIndex <= 37
                    With ClsSet_Data
                        ' Items switched off in the layout are skipped. Header_TorihikisakiName is
                        ' the one exception: when BlnPub_SampleProgram is False it is switched on
                        ' in the layout, so the fixed text GetDataValue sets for that item is
                        ' always printed.
                        If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = False Then
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso .Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName Then
                                .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = True
                            Else
                                ' The index must move forward before Continue Do, or the loop
                                ' would test the same item forever. Cls_PrintInfo is already
                                ' Nothing here, so skipping the dispose block at the bottom leaves
                                ' nothing behind.
                                .Int_ItemIndex += 1
                                Continue Do
                            End If

                        End If

                        ' At this point Cls_PrintInfo is Nothing on every pass, because the bottom
                        ' of the loop disposes and clears it. Each item therefore gets a print
                        ' info sized by its own Int_MaxPrintDataCount, and that size limits how
                        ' many detail rows can be held.
                        If .Cls_PrintInfo Is Nothing Then
                            .Cls_PrintInfo = New NSDOneItemPrintInfo(.Cls_PPI.EntryItems(.Int_ItemIndex).Int_MaxPrintDataCount)
                        End If

                        .Cls_PrintInfo.BlnCls_SampleDataSet = .Bln_SampleDataSet

                        ' Before each item is filled, every row's strikethrough is reset: the flag
                        ' is turned off and the line style is taken from the shared group item's
                        ' strikethrough info.
                        If .Cls_PrintInfo.IntCls_StrikethroughLineStyle IsNot Nothing Then
                            For IntLoop_Meisai = 0 To .Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                                .Cls_PrintInfo.BlnCls_StrikethroughLine(IntLoop_Meisai) = False
                                .Cls_PrintInfo.IntCls_StrikethroughLineStyle(IntLoop_Meisai) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                            Next
                        End If

                        ' GetDataValue clears both flags at its start, so the flags tested below
                        ' always describe this item only.
                        StrSet_Data = GetDataValue(ClsSet_Data)
                        ' Detail items have already filled StrCls_Data row by row and return
                        ' Nothing. Writing slot 0 here would wipe out the first row, which is why
                        ' it is skipped when Bln_NotDataSet is True. Section-marker items return
                        ' Nothing with the flag False, so their slot 0 is set to Nothing.
                        If .Bln_NotDataSet = False Then
                            .Cls_PrintInfo.StrCls_Data(0) = StrSet_Data
                        End If

                        ' An index with no case in GetDataValue ends the loop before SetPrintData
                        ' is called for it.
                        If .Bln_Exit = True Then
                            Exit Do
                        End If

                        ' Passes this item's layout entry, its filled print info and the shared
                        ' Cls_Item, which carries the style number and group settings.
                        Cls_UriageDenpyou.SetPrintData(ClsSet_Data.Cls_PPI.EntryItems(.Int_ItemIndex), ClsSet_Data.Cls_PrintInfo, Cls_Item)

                        .Int_ItemIndex += 1
                    End With

                    ' The print info is released after each item so that the next item builds a
                    ' new one sized to its own maximum count.
                    If ClsSet_Data.Cls_PrintInfo IsNot Nothing Then
                        ClsSet_Data.Cls_PrintInfo.Dispose()
                        ClsSet_Data.Cls_PrintInfo = Nothing
                    End If
                Loop

            Catch ex As Exception
                ' A bare Throw passes the original exception up with its stack trace unchanged.
                Throw
            Finally
                ClsSet_Data = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' 項目情報を初期化する
        ''' </summary>
        ''' <param name="ClsRef_PPI">初期化するプリントグループ情報</param>
        ''' <param name="IntVal_DenpyouStyle">伝票スタイル</param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            ' Builds the 38-entry item table that SetReadDataToPrintData walks. Errors are
            ' swallowed by the empty catch, so the caller gets no signal when setup fails partway.
            Dim IntLoop_Item As Integer

            Try
                ' The parameter is ByRef, so a layout created here is returned to the caller.
                If ClsRef_PPI Is Nothing Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If

                ' IntCls_StyleNo is set by Init_DenpyouStyleNo. That method must run first, or the
                ' layout number is whatever the field held before.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                ' The bound (37) makes indexes 0 through 37, which is 38 entries. This matches the
                ' loop limit in SetReadDataToPrintData.
                ClsRef_PPI.EntryItems = New NSDPrinterPrintInfo.NSDPPI_ItemInfo(37) {}
                For IntLoop_Item = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Set_Item fills entry N for item index N. On the first False the method
                    ' returns without a signal, and later entries stay as the array allocated
                    ' them.
                    If Set_Item(IntLoop_Item, ClsRef_PPI.EntryItems(IntLoop_Item)) = False Then
                        Exit Sub
                    End If
                Next

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' 伝票スタイル番号を初期化する
        ''' </summary>
        ''' <param name="IntVal_StyleNo">伝票スタイル番号</param>
        ''' <returns>結果</returns>
        ''' <remarks></remarks>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' Starts as True and becomes False only if a step below throws.
            Dim BlnRtn_Result As Boolean = True

            Try
                ' The style number is stored before the folder step, so it is kept even when
                ' folder creation fails.
                IntCls_StyleNo = IntVal_StyleNo

                ' BlnCls_InitDenpyouStyleNo makes the subfolder name be appended only once. A
                ' later call with another number changes IntCls_StyleNo but not the folder. For
                ' example, with style 3 the folder becomes InformationFolder, then the separator,
                ' then StrPub_DenpyouStyleFolderName followed by "3".
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    Cls_Item.Cls_PrinterInfo.InformationFolder &= System.IO.Path.DirectorySeparatorChar & StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString

                    ' Using disposes the NSDFile helper even if CreateFolder throws.
                    Using ClsSet_File As New NSDFile
                        ClsSet_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using

                    ' The flag is set only after CreateFolder has returned without an exception.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If

            Catch ex As Exception
                BlnRtn_Result = False
            End Try

            ' This returns False when folder creation threw.
            Return BlnRtn_Result
        End Function

        ''' <summary>
        ''' グループ番号を取得する
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo">得意先リンク番号</param>
        ''' <returns>結果</returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            ' Returns False if Cls_Item.GetGroupNo throws. Otherwise it returns that call's
            ' result, always asked for with the outsourcing strikethrough style.
            Dim BlnRtn_Result As Boolean = False

            Try
                BlnRtn_Result = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo)
            Catch ex As Exception

            End Try

            Return BlnRtn_Result
        End Function

        ''' <summary>
        ''' グループ情報を設定する
        ''' </summary>
        ''' <param name="ClsVal_GroupInfo">設定するグループ情報</param>
        ''' <remarks></remarks>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            ' Stores the given group info on the shared Cls_Item. Any exception is swallowed.
            Try
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region "Private メソッド"
        ''' <summary>
        ''' 項目データを取得する
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo">取得するデータ情報</param>
        ''' <returns>データ</returns>
        ''' <remarks></remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String
            ' Stays Nothing for section markers, detail items and the Style_NoPrint case. In those
            ' cases the caller relies on Bln_NotDataSet, or stores Nothing.
            Dim StrRtn_Data As String = Nothing

            Dim IntLoop_Meisai As Integer
            Dim IntSet_Maxieisai As Integer

            Try
                With ClsRef_ValueInfo

                    ' The same info object is reused for every item, so both flags must be cleared
                    ' here. Otherwise a detail item would keep suppressing slot 0 for the header
                    ' items after it.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Highest detail row index to fill, taken from the detail array and this print
                    ' info. Every detail loop below runs from 0 to this value inclusive.
                    IntSet_Maxieisai = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    '項目の印字状態
                    Select Case .Int_ItemIndex
                        ' Section-marker indexes such as HeaderInfo, MeisaiInfo, FooterInfo and
                        ' OtherInfo have empty cases, so they return Nothing and do not end the
                        ' loop.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The stored link number is turned into a printable code through the
                            ' customer common table.
                            StrRtn_Data = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            StrRtn_Data = .Cls_HeaderData.Str_TokuisakiName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiCode
                            StrRtn_Data = .Cls_HeaderData.Str_OtodokesakiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiName
                            StrRtn_Data = .Cls_HeaderData.Str_OtodokesakiName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiAddress
                            StrRtn_Data = .Cls_HeaderData.Str_OtodokesakiAddress

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            ' Int_CustomerNameStyle decides whether the header's name or the
                            ' own-company name at Int_MyIndex comes first.
                            Select Case .Int_CustomerNameStyle
                                ' The default style starts from the header name, then applies the
                                ' own-company print style: none, own name, the header name
                                ' unchanged, or own name only when the header name is empty.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    StrRtn_Data = .Cls_HeaderData.Str_TorihikisakiName
                                    With ClsPub_Table.MyCompanyInfo
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                '印字せず
                                                StrRtn_Data = Nothing
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                StrRtn_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            ' The slip name is printed as read, so StrRtn_Data
                                            ' keeps the header value.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoPrint

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                '伝票の名称が未設定ならば、自社IDの名称を表示
                                                If String.IsNullOrEmpty(StrRtn_Data) Then
                                                    StrRtn_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If

                                        End Select
                                    End With
                                ' The own-company name comes first. The header name is used only
                                ' when the own-company name is Nothing or empty.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With ClsPub_Table.MyCompanyInfo
                                        StrRtn_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(StrRtn_Data) Then
                                            StrRtn_Data = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With
                                ' The reverse order: the header name comes first. For example, an
                                ' empty header name falls back to GetTokuisaki for the entry at
                                ' Int_MyIndex.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    StrRtn_Data = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(StrRtn_Data) Then
                                        With ClsPub_Table.MyCompanyInfo
                                            StrRtn_Data = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If

                            End Select

                            ' Applied after every style above. When BlnPub_SampleProgram is False
                            ' and this is not a preview, the chosen name is replaced by a fixed
                            ' three-line text joined with vbCrLf.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso (.Bln_Preview = False) Then
                                StrRtn_Data = "見本商事㈱" & vbCrLf & "東京都架空区見本町1-2-3" & vbCrLf & "電話 (000)000-0000"
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikiKbn
                            StrRtn_Data = .Cls_HeaderData.Str_TorihikisakiKbun

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderNo
                            StrRtn_Data = .Cls_HeaderData.Str_OderNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderDay
                            ' In sample mode the current time is used in place of the header date.
                            ' The layout's own format applies only when Bln_DayChange is True and
                            ' the format string is not empty; otherwise "yyMMdd" gives six digits:
                            ' two-digit year, month and day.
                            Dim DateSet_Now As Date = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet = True Then
                                DateSet_Now = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso (String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                StrRtn_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateSet_Now, True)
                            Else
                                StrRtn_Data = .OneDate.GetDay_DateFormat("yyMMdd", DateSet_Now, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCode
                            StrRtn_Data = .Cls_HeaderData.Str_BunruiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKbn
                            StrRtn_Data = .Cls_HeaderData.Str_DenpyouKbn

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            StrRtn_Data = .Cls_HeaderData.Str_TorihikisakiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            StrRtn_Data = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_YMD
                            ' Same date rule as the order date, using Date_Day02 as the source.
                            Dim DateSet_Now As Date = .Cls_HeaderData.Date_Day02
                            If .Bln_SampleDataSet = True Then
                                DateSet_Now = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso (String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                StrRtn_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateSet_Now, True)
                            Else
                                StrRtn_Data = .OneDate.GetDay_DateFormat("yyMMdd", DateSet_Now, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_JituNouhinDay
                            ' Same date rule, using the actual delivery date as the source.
                            Dim DateSet_Now As Date = .Cls_HeaderData.Date_JitunouhinDay
                            If .Bln_SampleDataSet = True Then
                                DateSet_Now = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso (String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                StrRtn_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateSet_Now, True)
                            Else
                                StrRtn_Data = .OneDate.GetDay_DateFormat("yyMMdd", DateSet_Now, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MeisaiBikouName
                            StrRtn_Data = .Cls_HeaderData.Str_MeisaiBikou

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKindName
                            StrRtn_Data = .Cls_HeaderData.Str_DenpyouKindName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' Each detail item sets Bln_NotDataSet, so the caller does not
                            ' overwrite row 0 with the Nothing returned here.
                            .Bln_NotDataSet = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                ' A row with no goods link number prints its raw read number. A
                                ' row that has one prints the code looked up from the goods common
                                ' table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(IntLoop_Meisai).Str_Goods_LinkNo) Then
                                    .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(IntLoop_Meisai).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            .Bln_NotDataSet = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_HinName
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_IriSuu
                            .Bln_NotDataSet = True
                            ' Numeric detail columns set BlnCls_CutKanma on the print info. Goods
                            ' name, Hikiai and remarks leave it as it is.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_IriSuu
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_CaseSuu
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_Suu
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NouhinSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_NouhinSuu
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_Hikiai
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Tanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Unit price is the only column that also sets BlnCls_CutDesimalMark.
                            ' Each row is then passed through SetDecimal with 2 and the calc
                            ' info's zero style.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_Tanka
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntLoop_Meisai), 2, ClsRef_ValueInfo.Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_Kin
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True
                            For IntLoop_Meisai = 0 To IntSet_Maxieisai
                                .Cls_PrintInfo.StrCls_Data(IntLoop_Meisai) = .Cls_MeisaiData(IntLoop_Meisai).Str_Bikou
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                            StrRtn_Data = .Cls_HeaderData.Str_Tekiyo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            ' Footer totals are single values. They go back as one string with
                            ' BlnCls_CutKanma set, unlike detail columns.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn_Data = .Cls_HeaderData.Str_TotalCaseSuu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn_Data = .Cls_HeaderData.Str_TotalSuu
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalNouhinSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn_Data = .Cls_HeaderData.Str_TotalNouhinSuu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            StrRtn_Data = .Cls_HeaderData.Str_TotalKin

                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The stored own slip number passes through GetJisyaDenpyouNo before
                            ' it is printed.
                            StrRtn_Data = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Dim DateSet_Now As Date = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet = True Then
                                DateSet_Now = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso (String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                StrRtn_Data = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DateSet_Now, True)
                            Else
                                ' The billing date's default format is "yyyy/MM/dd", a four-digit
                                ' year with slashes, unlike the "yyMMdd" default of the other
                                ' dates.
                                StrRtn_Data = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DateSet_Now, True)
                            End If

                        Case Else
                            ' Any index not named in a case sets Bln_Exit, and the caller then
                            ' ends its loop.
                            .Bln_Exit = True
                    End Select

                End With

            Catch ex As Exception

            Finally

            End Try

            ' The catch swallows errors, so a failure partway through a detail loop returns here
            ' with earlier rows already written and Bln_NotDataSet possibly True.
            Return StrRtn_Data

        End Function

        ''' <summary>
        ''' 試し読みに渡すヘッダ情報を取得します
        ''' </summary>
        ''' <param name="IntVal_HeaderStyle"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            ' Every branch below is empty, so this returns Nothing for all header styles.
            Dim StrRtn_Data As String = Nothing

            Try
                Select Case IntVal_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Case Else

                End Select
            Catch ex As Exception

            End Try

            Return StrRtn_Data
        End Function
#End Region

#Region "Private クラス"
        ''' <summary>
        ''' データ情報用クラス
        ''' </summary>
        ''' <remarks></remarks>
        Private Class NSD_DATA_VALUE_INFO

            ''' <summary>
            ''' ヘッダデータ情報
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info

            ''' <summary>
            ''' 明細データ情報
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info

            ''' <summary>
            ''' プリントグループ情報
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo

            ''' <summary>
            ''' データの設定処理を終了すべき場合に使用する
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_Exit As Boolean = False

            ''' <summary>
            ''' データの設定を行わない場合に使用する
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_NotDataSet As Boolean = False

            ''' <summary>
            ''' 項目位置
            ''' </summary>
            ''' <remarks></remarks>
            Friend Int_ItemIndex As NSDUriage_Gyousai.NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

            ''' <summary>
            ''' サンプルデータ設定かのフラグ
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_SampleDataSet As Boolean = False

            ''' <summary>
            ''' プレビュー処理かのフラグ
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_Preview As Boolean = False

            ''' <summary>
            ''' 得意先名称の出力設定
            ''' </summary>
            ''' <remarks></remarks>
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            ''' <summary>
            ''' 自社IDの位置
            ''' </summary>
            ''' <remarks></remarks>
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

            ''' <summary>
            ''' 計算プリント情報
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo

            ''' <summary>
            ''' 一項目分のプリント情報
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_PrintInfo As NSDOneItemPrintInfo = Nothing

            ''' <summary>
            ''' 日付データクラス
            ''' </summary>
            ''' <remarks></remarks>
            Friend OneDate As NSDDate = Nothing

        End Class
#End Region

    End Class

End Class
