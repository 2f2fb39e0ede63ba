' Turns TypeC sales-slip data into print text and prepares the TypeC print layout; the TypeE class
' sets up its own item info and passes folder and group settings through to it. For TypeC,
' Init_DenpyouStyleNo is called first: it records the style number and, the first time only, adds
' a style-specific subfolder to the information folder. Init_Item then sizes the layout's entry
' list to the print-state enum and fills it through Set_Item. GetDataValue is then called once per
' item index with an NSD_DATA_VALUE_INFO that carries the header, the detail rows, the layout, the
' flags and a shared NSDOneItemPrintInfo. Header, footer and other values are returned as a
' string, while detail values are written row by row into that shared print info.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math

Imports SyneLin.NSDFunction
Imports SyneLin.SyneLinCnst
Imports SyneLin.SyneLinEnumGeneral
Imports SyneLin.SyneLinEnumPrint

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_TypeC
        Implements System.IDisposable


#Region "印刷データ取得処理（保留中）"

        ''' <summary>
        ''' Carries everything GetDataValue needs for one item. The caller sets the data and
        ''' options, and GetDataValue writes the result flags Bln_Exit and Bln_NotDataSet back
        ''' through the ByRef parameter.
        ''' </summary>
        Private Class NSD_DATA_VALUE_INFO

            ''' <summary>
            ''' Set to True by GetDataValue only when Int_ItemIndex matches no case in its Select,
            ''' meaning the index is outside the print-state enum.
            ''' </summary>
            Friend Bln_Exit As Boolean = False
            ''' <summary>
            ''' When True after GetDataValue, the result is in Cls_PrintInfo.StrCls_Data, one entry
            ''' per detail row, and the returned string is Nothing. Only the detail-row cases set
            ''' it.
            ''' </summary>
            Friend Bln_NotDataSet As Boolean = False            ' データが無いフラグ

            ''' <summary>
            ''' Selects which print item GetDataValue produces. It defaults to the HeaderInfo
            ''' section marker, which on its own produces nothing.
            ''' </summary>
            Friend Int_ItemIndex As NSDUriage_TypeC.NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
            ''' <summary>
            ''' Detail rows, read from index 0 up to the maximum index that GetMeisaiGyouMaxIndex
            ''' returns for this array and Cls_PrintInfo.
            ''' </summary>
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info

            ''' <summary>
            ''' Layout whose EntryItems are indexed by Int_ItemIndex for the date items. It must
            ''' already be sized, as Init_Item does, or reading the date format fails and Nothing is
            ''' returned.
            ''' </summary>
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo
            ''' <summary>
            ''' When True, the date items use the current time instead of the dates stored in the
            ''' header.
            ''' </summary>
            Friend Bln_SampleDataSet As Boolean                 ' サンプルデータを使用するフラグ
            Friend Bln_Preview As Boolean               ' プレビュー指定フラグ

            ''' <summary>
            ''' Chooses whether the trading-partner name comes from the slip header, from the
            ''' company table, or from a combination of the two.
            ''' </summary>
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            ''' <summary>
            ''' Index into MyCompanyInfo.Cls_MyName, converted with CInt, that picks the
            ''' company-name entry used for the trading-partner item.
            ''' </summary>
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

            ''' <summary>
            ''' Supplies Int_CheckTankaDecimalPointZeroStyle, which is used when formatting the cost
            ''' unit price.
            ''' </summary>
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo
            ''' <summary>
            ''' Shared output for the detail items: the per-row strings go into StrCls_Data, and the
            ''' comma and decimal-mark flags are switched on here.
            ''' </summary>
            Friend Cls_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo = Nothing
            ''' <summary>
            ''' Formatter for both date items. It must be set before either date item is requested,
            ''' otherwise the exception is swallowed and the result is Nothing.
            ''' </summary>
            Friend OneDate As NSDDate = Nothing

            ''' <summary>
            ''' Leaves every field at its declared default; the caller fills the fields in before
            ''' calling GetDataValue.
            ''' </summary>
            Public Sub New()

            End Sub

        End Class

        ''' <summary>
        ''' 取得した印刷データ内容を出力する為の印刷内容を取得する
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo">印刷する項目種類（内部情報）</param>
        ''' <returns>印刷内容、取得できない場合は、Nothing を戻します。</returns>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String
            ' Starts as Nothing, so detail items, section markers, unknown indexes and any caught
            ' exception all return Nothing unless a case assigns a value.
            Dim StrRtn_Value As String = Nothing

            Try

                With ClsRef_ValueInfo
                    ' Both flags are cleared on every call, so a value left by an earlier call
                    ' with the same object cannot affect this result.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Evaluated on every call, whatever the item. The detail loops below run from
                    ' 0 to this value inclusive, so a value of -1 means no rows are written.
                    Dim IntLoopCnst As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    Select Case .Int_ItemIndex

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo

                            ' The customer code is not read directly from the header; it is
                            ' resolved from the header's link number through GetCodeNo against the
                            ' customer common table.
                            StrRtn_Value = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName

                            StrRtn_Value = .Cls_HeaderData.Str_TokuisakiName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki

                            ' The three styles differ in the order of preference. ReadData prefers
                            ' the header name and falls back to the company entry. KanriTbl
                            ' prefers the company entry and falls back to the header name. Unknown
                            ' starts from the header name and then lets the company entry's print
                            ' style override it.
                            Select Case .Int_CustomerNameStyle

                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown

                                    StrRtn_Value = .Cls_HeaderData.Str_TorihikisakiName

                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        ' Inside this nested With, a leading dot refers to
                                        ' MyCompanyInfo, so the value-info object has to be named
                                        ' in full to reach Int_MyIndex.
                                        Select Case .Cls_MyName(CInt(ClsRef_ValueInfo.Int_MyIndex)).MyPrintStyle

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint

                                                ' A NoPrint style discards the header name as well,
                                                ' so the item prints nothing.
                                                StrRtn_Value = Nothing

                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint

                                                StrRtn_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(CInt(ClsRef_ValueInfo.Int_MyIndex)))

                                            ' With this style the header name is kept when it is
                                            ' present. For example, an empty header name is
                                            ' replaced by the company entry from GetTokuisaki,
                                            ' while a non-empty one is printed unchanged.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                                                If String.IsNullOrEmpty(StrRtn_Value) Then
                                                    StrRtn_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(CInt(ClsRef_ValueInfo.Int_MyIndex)))
                                                End If
                                        End Select
                                    End With

                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl

                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        StrRtn_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(CInt(ClsRef_ValueInfo.Int_MyIndex)))
                                    End With

                                    If String.IsNullOrEmpty(StrRtn_Value) Then
                                        StrRtn_Value = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                    End If

                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData

                                    StrRtn_Value = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(StrRtn_Value) Then
                                        With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                            StrRtn_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(CInt(ClsRef_ValueInfo.Int_MyIndex)))
                                        End With
                                    End If

                            End Select

                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram OrElse .Bln_Preview = True Then
                                '-------------------------------------------------------------------------------
                                '   サンプル版、または、プレビュー指定の場合
                                '-------------------------------------------------------------------------------
                            Else
                                '-------------------------------------------------------------------------------
                                '   サンプル版でない、かつ、プレビュー指定でない場合
                                '-------------------------------------------------------------------------------
                                StrRtn_Value = "見本商事㈱" & vbCrLf & _
                                            "東京都架空区見本町1-2-3" & vbCrLf & _
                                            "電話 (000)000-0000"
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCodeA

                            StrRtn_Value = .Cls_HeaderData.Str_BunruiCodeA

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCodeB

                            StrRtn_Value = .Cls_HeaderData.Str_BunruiCodeB

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_YMD

                            ' Starts from the header's Date_Day01. The sample flag below replaces
                            ' it with Now so that sample prints show a current date.
                            Dim Date_Day As Date = .Cls_HeaderData.Date_Day01

                            If .Bln_SampleDataSet = True Then
                                Date_Day = Now
                            End If

                            ' The layout entry's own format is used only when date change is
                            ' switched on for the entry and the format string is not empty;
                            ' otherwise the fixed pattern below applies. With change off, or with
                            ' an empty format, the date is formatted with "yy MM dd".
                            If .Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Bln_DayChange = True AndAlso _
                                Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat) Then

                                StrRtn_Value = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat, Date_Day, True)

                            Else

                                StrRtn_Value = .OneDate.GetDay_DateFormat("yy MM dd", Date_Day, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo

                            StrRtn_Value = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo

                            ' Each detail case follows the same pattern: it marks the result as
                            ' per-row, fills StrCls_Data for rows 0 to IntLoopCnst, and leaves the
                            ' return value as Nothing.
                            .Bln_NotDataSet = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                ' A row with no goods link number prints the number as it was
                                ' read. A row that has a link number prints the code resolved from
                                ' the goods common table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(IntLoopIndex).Str_Goods_LinkNo) Then
                                    .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(IntLoopIndex).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HinName

                            .Bln_NotDataSet = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_HinName
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu

                            .Bln_NotDataSet = True
                            ' This method only ever sets these print-info flags to True; none of
                            ' its cases clears them.
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_Suu
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai

                            .Bln_NotDataSet = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_Hikiai
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_GenkaTanka
                                ' The raw cost unit price is copied into the row and then passed
                                ' back through SetDecimal, with 2 and the calculation info's
                                ' zero-style setting, before it is printed.
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntLoopIndex), 2, ClsRef_ValueInfo.Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_GenkaKin
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_BaikaTanka
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin

                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_BaikaKin
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou

                            .Bln_NotDataSet = True

                            For IntLoopIndex As Integer = 0 To IntLoopCnst
                                .Cls_PrintInfo.StrCls_Data(IntLoopIndex) = .Cls_MeisaiData(IntLoopIndex).Str_Bikou
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo

                            StrRtn_Value = .Cls_HeaderData.Str_Tekiyo

                        ' Footer totals come from precomputed header fields rather than from
                        ' summing the detail rows. Like the detail amounts, they turn on the comma
                        ' flag.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu

                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrRtn_Value = .Cls_HeaderData.Str_TotalSuu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin

                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrRtn_Value = .Cls_HeaderData.Str_TotalGenka

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin

                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrRtn_Value = .Cls_HeaderData.Str_TotalBaika

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo

                            ' The in-house slip number is passed through GetJisyaDenpyouNo rather
                            ' than printed as stored.
                            StrRtn_Value = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay

                            ' Uses the same format selection as Header_YMD, but the fallback
                            ' pattern here includes the four-digit year with slashes.
                            Dim Date_Day As Date = .Cls_HeaderData.Date_SeikyuDay

                            If .Bln_SampleDataSet = True Then
                                Date_Day = Now
                            End If

                            If .Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Bln_DayChange = True AndAlso _
                                Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat) Then

                                StrRtn_Value = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat, Date_Day, True)

                            Else

                                StrRtn_Value = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Date_Day, True)
                            End If

                        ' The four section markers match on purpose and do nothing, so they return
                        ' Nothing without setting Bln_Exit.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        Case Else

                            ' Reached only for an index that has no case above. Bln_Exit lets the
                            ' caller distinguish this from a known item that simply has no value.
                            .Bln_Exit = True

                    End Select

                End With

            Catch ex As Exception

            End Try

            ' If an exception was caught, this returns whatever value had been assigned before the
            ' failure, which is usually Nothing.
            Return StrRtn_Value
        End Function

#End Region

        ''' <summary>
        ''' 項目内容の初期化を行います。
        ''' 項目ごとの内容を定義してゆきます。
        ''' </summary>
        ''' <param name="ClsRef_PPI">ColsRef_PPI = New NSD_P_LayoutInfo、と戻せばよい</param>
        ''' <param name="IntVal_DenpyouStyle">伝票スタイル区分、NSDUriage_D_Style を使用</param>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)

            Try

                ' The parameter is ByRef, so a layout created here replaces the caller's Nothing
                ' reference.
                If ClsRef_PPI Is Nothing Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If

                ' Copies the style number stored by Init_DenpyouStyleNo, so that method has to run
                ' first for the layout to carry the right style.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo

                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                ' MaxIndex equals Other_SeikyuDay, which is 25 when counted from HeaderInfo = 0,
                ' so the array holds 26 entries with indexes 0 to 25, one for each print-state
                ' value.
                ReDim ClsRef_PPI.EntryItems(CInt(NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex))

                ' Each entry's index is the print-state value itself. This keeps
                ' EntryItems(CInt(Int_ItemIndex)) in GetDataValue pointing at the matching item
                ' definition.
                For IntLoopCount As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    '===============================================================================
                    '   各項目の定義を行う
                    If Set_Item(IntLoopCount, ClsRef_PPI.EntryItems(IntLoopCount)) Then
                        '-------------------------------------------------------------
                    Else
                        '-------------------------------------------------------------
                        '   Set_Item が False は、該当印刷が無い場合
                        Exit For
                    End If

                Next

            Catch ex As Exception

            End Try

        End Sub


        ''' <summary>
        ''' 印刷用フォルダの再定義を行う（スタイル名を含むフォルダ名にする為の再定義）
        ''' </summary>
        ''' <param name="IntVal_StyleNo">スタイルNo</param>
        ''' <returns>True を戻します。例外時は False を戻します。</returns>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' This is set before the Try, and the Catch below sets it False when an exception is
            ' caught.
            Init_DenpyouStyleNo = True

            Try

                ' The style number is stored on every call, even when the folder has already been
                ' set up.
                IntCls_StyleNo = IntVal_StyleNo

                ' The flag makes the folder extension happen at most once, so repeated calls do
                ' not add the style subfolder again.
                If Cls_Item.BlnCls_InitDenpyouStyleNo = True Then
                    '無条件に、ＯＫとするようにしておく（複数印刷の対応で、コピーを作成する為）（２０１５．４．１４）
                    '処理対象外
                Else
                    '   今まで未チェックだった場合には、インフォメーションフォルダにスタイル番号を含める

                    Cls_Item.Cls_PrinterInfo.InformationFolder &= Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString

                    ' The Using block disposes the NSDFile helper once the folder has been created
                    ' or found to exist.
                    Using ClsLoc_File As New NSDFile
                        '   インフォメーションフォルダが失くなっていても大丈夫なように、
                        '   存在しなければ、作成しておく
                        ClsLoc_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using

                    ' The flag is set only after CreateFolder has returned without an exception.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True

                End If

            Catch ex As Exception
                Init_DenpyouStyleNo = False
            End Try

        End Function

        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            GetGroupNo = False

            Try

                ' Delegates to the item info, fixed to the TypeC style, and returns False if the
                ' lookup throws.
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo)

            Catch ex As Exception

            End Try

        End Function


        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)

            Try

                ' Stores the group item object passed in on the shared item info.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo

            Catch ex As Exception

            End Try
        End Sub

#Region "サンプル印刷用のデータをセットする"
        ''' <summary>
        ''' サンプル印刷用のデータをセットする
        ''' </summary>
        ''' <param name="IntVal_HeaderStyle">データ区分（ヘッダなど）</param>
        ''' <param name="IntVal_HeaderStyleCtrlIndex">項目の特定番号</param>
        ''' <returns>サンプルデータ（NONE は無し）</returns>
        ''' <remarks>
        ''' サンプルデータを作成する場合は、一括にサンプルデータを作成するのではなく、
        ''' 項目ごとに個別にサンプルデータを作成する
        ''' （設定を簡単にする為に）
        ''' 
        ''' 項目設定が簡単にできる様にする
        ''' （例えば）
        '''    数量なら　数量のサンプルデータを　○○個　とかにする
        '''    商品名なら　サンプル商品名とか、サンプル商品名１／サンプル商品名２／サンプル商品名３
        ''' </remarks>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, _
                                            ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String

            GetSampleData = Nothing

            Try

                Select Case IntVal_HeaderStyle

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        '-------------------------------------------------------------
                        '   ヘッダー情報に設定する場合
                        '-------------------------------------------------------------
                        Exit Function


                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        '-------------------------------------------------------------
                        '   明細項目に設定する場合
                        '-------------------------------------------------------------
                        Exit Function


                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        '-------------------------------------------------------------
                        '   フッター項目に設定する場合
                        '-------------------------------------------------------------
                        Exit Function

                End Select

            Catch ex As Exception

            End Try


        End Function

#End Region    'サンプル印刷用のデータをセットする処理
        ''' <summary>
        ''' 伝票種類別区分
        ''' </summary>
        Public Enum NSD_DenpyouStyleNo As Integer
            ''' <summary>
            ''' The only member, so it has the value 0.
            ''' </summary>
            D_Type_C
        End Enum

        ''' <summary>
        ''' 印刷内容となる項目の序列番号（メニュー説明資料参照）
        ''' </summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index As Integer
            ''' <summary>
            ''' The explicit 0 makes the members count up one by one. The marker entries HeaderInfo
            ''' (0), MeisaiInfo (8), FooterInfo (18) and OtherInfo (23) separate the item groups.
            ''' </summary>
            HeaderInfo = 0
            Header_TokuisakiNo
            Header_TokuisakiName
            Header_Torihikisaki
            Header_BunruiCodeA
            Header_BunruiCodeB
            Header_YMD
            Header_DenpyouNo

            MeisaiInfo
            Meisai_GoodsNo
            Meisai_HinName
            Meisai_Suu
            Meisai_Hikiai
            Meisai_GenkaTanka
            Meisai_GenkaKin
            Meisai_BaikaTanka
            Meisai_BaikaKin
            Meisai_MeisaiBikou

            FooterInfo
            Footer_Tekiyo
            Footer_TotalSuu
            Footer_TotalGenkaKin
            Footer_TotalBaikaKin

            OtherInfo
            Other_JisyaDenpyouNo
            Other_SeikyuDay

            ''' <summary>
            ''' Aliases only: StartIndex equals 0 and MaxIndex equals 25. They add no new print
            ''' states and give the bounds used to size the layout entries.
            ''' </summary>
            StartIndex = HeaderInfo
            MaxIndex = Other_SeikyuDay
        End Enum

    End Class

    Partial Public Class NSDUriage_TypeE
        Implements System.IDisposable

        ''' <summary>
        ''' Passed to NSDUriageItemInfo together with the TypeE style and the TypeE header kind.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "TypeE"

        Private Cls_Item As NSDUriageDenpyou.NSDUriageItemInfo = Nothing

        Private Cls_UriageDenpyou As NSDUriageDenpyou = Nothing

        Private IntCls_StyleNo As Integer = 0


        Public Sub New()

            Try

                ' If either construction throws, the exception is swallowed and the field stays
                ' Nothing. The properties below then fail when they dereference Cls_Item.
                Cls_Item = New NSDUriageDenpyou.NSDUriageItemInfo(NSDUriage_D_Style.Style_D_TypeE, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E, StrCstCls_MyName)
                Cls_UriageDenpyou = New NSDUriageDenpyou

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Disposes the item info. The NSDUriageDenpyou reference is only cleared, not disposed.
        ''' Each field is checked first, so calling this more than once does nothing further.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                If Cls_Item Is Nothing Then
                Else
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                If Cls_UriageDenpyou Is Nothing Then
                Else
                    Cls_UriageDenpyou = Nothing
                End If

            Catch ex As Exception

            End Try

        End Sub


        Public Property GroupNo() As Integer
            Get
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                ' Setting the number also looks up the matching group item from the shared
                ' customer-group table, which keeps the number and the item in step.
                Cls_Item.IntCls_GroupNo = value
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property

        ''' <summary>
        ''' プリンター情報などの保存フォルダを参照、設定する
        ''' </summary>
        Public Property PrinterInformationFolder() As String
            Get
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                ' Writes straight through to the printer info held by the item info; no folder is
                ' created here.
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        '印刷ステート数（Main関数で使用される）
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' A fixed count returned as is, not computed from any enum in this class.
                Return 34
            End Get
        End Property

    End Class

End Class
