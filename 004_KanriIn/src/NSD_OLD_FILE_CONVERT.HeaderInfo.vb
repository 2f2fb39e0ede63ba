' Converts one header record from an old-format slip data file (NSD_OLD_DATA) into the settings of
' an NSD_Denpyo_ReadData_Info, as part of the partial class NSD_OLD_FILE_CONVERT. SetHeaderInfo
' accepts only file version 2 with the check string "NSD". It maps the old print slip number to a
' slip kind, header kind and strikethrough style, and calls that kind's pair of Init routines in a
' fixed order. It then validates and copies the file format, layout, rounding, customer name,
' detail spacing and strikethrough settings. For the Hyakaten01, Hyakaten02 and Kagu header kinds
' it also remaps the old per-line cancellation flags into two fixed-size arrays. Any out-of-range
' code or exception ends in False with an error code in IntRef_Err.
Option Explicit On
Option Strict On

Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

#Region "旧アプリケーションの伝票No"
    ''' <summary>
    ''' Old print slip numbers for the non-department-store kinds, compared with Int32_PrintDenpyou
    ''' in SetHeaderInfo. The same values 10 to 15 are also reused there as plain array indices into
    ''' the old cancellation flag arrays and into the new strikethrough arrays, so changing a value
    ''' here shifts those indices too.
    ''' </summary>
    Private Const Cst_Prn_D_Gyousai As Integer = 10    ' 業者入力系
    Private Const Cst_Prn_D_Type_C As Integer = 11    ' TypeC系
    Private Const Cst_Prn_D_Type_E As Integer = 12    ' TypeE系
    Private Const Cst_Prn_D_Sports1 As Integer = 13    ' スポーツ 1行スタイル
    Private Const Cst_Prn_D_Sports2 As Integer = 14    ' スポーツ 2行スタイル

    ''' <summary>
    ''' Handled together with print numbers 0 to 6 as a Hyakaten01 slip, and mapped to the
    ''' D_Hyakaten_6Line style number.
    ''' </summary>
    Private Const Cst_Prn_D_Hyakaten_6Line As Integer = 15 ' 百貨店 6行スタイル
#End Region


#Region "旧アプリケーションの取消線印刷実装データー"

#End Region

#Region "ヘッダー情報を設定する"

    ''' <summary>
    ''' ヘッダー情報を設定する
    ''' </summary>
    ''' <param name="ClsRef_Info"></param>
    ''' <param name="ClsVal_OLD"></param>
    ''' <param name="IntRef_Err"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetHeaderInfo(ByRef ClsRef_Info As NSD_Denpyo_ReadData_Info,
                                   ByVal ClsVal_OLD As NSD_OLD_DATA, ByRef IntRef_Err As NSD_ERR_NO) As Boolean

        ' Every Exit Function below therefore returns False, and True is set only at the very end.
        ' An exception is caught below and also ends in False, with IntRef_Err set to
        ' ERR_NOT_Read.
        SetHeaderInfo = False

        Try
            ' Destination index into Bln_Line_Teisei_NotZero or Bln_Line_Teisei_Zero, set by each
            ' loop case before the flag for that pass is written.
            Dim Int_HinmeiTeiseiNo As Integer   ' 訂正番号

            ' 別のパターンも取り込む
            Dim Int_OneLine() As Integer ' 厳密な訂正なしを判定するためのパターン

            ' 伝票スタイルを判別するための変数
            Dim Denpyou_No As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO  ' 伝票スタイルNo
            Dim Denpyou_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND  ' 伝票の種類

            ' 伝票のタイプ
            Dim Denpyou_Header_kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim Strikethrough_Style As NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle

            Int_HinmeiTeiseiNo = 0
            ' Gets a real array only from the ReDim before the first flag loop: one slot there,
            ' and two slots before the second loop.
            Int_OneLine = Nothing

            ' These locals start at their Unknown members, so any value a branch does not set is
            ' stored as Unknown. For example, print numbers 0 and 7 to 13 all end with Denpyou_No
            ' at D_Unknown.
            Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown

            ' Only a missing Cls_GroupItemInfo is created, together with its two child objects. An
            ' existing one is reused as is, so if its Cls_CalcPrintInfo or
            ' Cls_PrintStrikethroughInfo were Nothing, a later assignment would throw and the
            ' Catch would return ERR_NOT_Read. Cls_Csv_Info is never created here, and a Nothing
            ' value there leads to the same result.
            If ClsRef_Info.Cls_GroupItemInfo Is Nothing Then
                ClsRef_Info.Cls_GroupItemInfo = New NSDSystemTable.NSDCustomerGroupItem_Info
                ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo = New NSDSystemTable.NSDCalcPrintInfo
                ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo = New NSDSystemTable.NSDPrintStrikethroughInfo
            End If

            '-----------------------------------------------------------
            '  ヘッダー部分の設定 
            '-----------------------------------------------------------
            Select Case ClsVal_OLD.Int32_FileVersion
                ' Only version 2 of the old layout is converted. Every other version falls to the
                ' Case Else at the end with ERR_NOT_ReadVersion, and by then nothing in
                ' ClsRef_Info has changed except a possibly newly created Cls_GroupItemInfo.
                Case 2  ' 2010.10

                    ' 互換性チェック
                    If ClsVal_OLD.Str_CheckString <> "NSD" Then
                        ' NSD 伝票データレイアウトファイルではない
                        IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile

                        Exit Function
                    End If

                    ' The old print slip number picks the family: 0 to 6 and 15 are Hyakaten01, 7
                    ' is Hyakaten02, 8 Kagu, 9 Kashi, 10 Gyousai, 11 Type C, 12 Type E, and 13 or
                    ' 14 Sports. Each family sets Denpyou_Kind, Denpyou_Header_kind and
                    ' Strikethrough_Style, then calls its ReadData_Info routine before its
                    ' ReadDataInfo routine, both on ClsRef_Info.
                    Select Case ClsVal_OLD.Int32_PrintDenpyou

                            ' 百貨店シリーズ
                        Case 0, 1, 2, 3, 4, 5, 6, Cst_Prn_D_Hyakaten_6Line

                            ' 百貨店
                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01   ' 百貨店(いたく系)
                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01 ' 百貨店

                            ' 百貨店01の取消線情報
                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info

                            ' Hyakaten01 and Sports are the only families whose first Init routine
                            ' receives Denpyou_No; the other families pass 0. This inner Select
                            ' turns the same print number into that style number, for example 2
                            ' into D_Hyakaten_Itaku_6Line and 15 into D_Hyakaten_6Line.
                            Select Case ClsVal_OLD.Int32_PrintDenpyou
                                Case 0
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown

                                Case 1
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line

                                Case 2
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_6Line

                                Case 3
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing

                                Case 4
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing

                                Case 5
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji

                                Case 6
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Kaitori_6Line

                                Case Cst_Prn_D_Hyakaten_6Line
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_6Line

                                Case Else
                                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                                    Exit Function
                            End Select

                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォントデーターに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------
                            ' 百貨店
                            Init_Hyakaten01_ReadData_Info(ClsRef_Info,
                                                    CInt(Denpyou_No))
                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_Hyakaten01(ClsRef_Info)

                        ' Passes 0 as the style argument, as do Kagu, Kashi, Gyousai, Type C and
                        ' Type E. Denpyou_No stays D_Unknown for all of them.
                        Case 7   ' 百貨店02

                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02 ' 百貨店

                            ' 百貨店2〜 の取消線情報
                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info

                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02   ' 百貨店

                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォントデーターに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------
                            ' 百貨店
                            Init_Hyakaten02_ReadData_Info(ClsRef_Info, 0)

                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_Hyakaten02(ClsRef_Info)
                        ' Kagu is one of the three header kinds, with Hyakaten01 and Hyakaten02,
                        ' whose cancellation flags are remapped in the loops further down.
                        Case 8  ' 家具

                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu  ' 家具

                            ' 家具の取消線印刷
                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo

                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu

                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォントデーターに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------
                            Init_Kagu_ReadData_Info(ClsRef_Info, 0)   ' 家具

                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_Kagu(ClsRef_Info)


                        ' For Kashi, Gyousai, Type C, Type E and Sports, the two flag Selects
                        ' below have empty cases, so both strikethrough flag arrays stay all False
                        ' for these kinds.
                        Case 9    ' 貸衣装

                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi   ' 貸衣装

                            ' 貸衣装の取消線印刷
                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo

                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォントデーターに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------


                            Init_Kashi_ReadData_Info(ClsRef_Info, 0)    ' 貸衣装                            

                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_Kashi(ClsRef_Info)

                        ' Matches print number 10 through Cst_Prn_D_Gyousai. Further down the same
                        ' constant serves only as an array index.
                        Case Cst_Prn_D_Gyousai   ' 業者入力

                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai  ' 業者入力

                            ' 業者入力の取消線印刷
                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo

                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai

                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォントデーターに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------
                            Init_Gyousai_ReadData_Info(ClsRef_Info, 0)      ' 業者入力

                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_Gyousai(ClsRef_Info)

                        ' Matches print number 11 through Cst_Prn_D_Type_C. Like Type E below, it
                        ' sets the three kind values and calls its own Init pair with a style
                        ' argument of 0.
                        Case Cst_Prn_D_Type_C   ' Type-C

                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C   ' Type-C

                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo


                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C

                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォントデーターに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------
                            Init_TypeC_ReadData_Info(ClsRef_Info, 0)

                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_TypeC(ClsRef_Info)

                        Case Cst_Prn_D_Type_E   ' Type-E

                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E

                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeEInfo


                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E

                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォント
                            '   データーに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------
                            Init_TypeE_ReadData_Info(ClsRef_Info, 0)

                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_TypeE(ClsRef_Info)

                        ' Print numbers 13 and 14 share one branch. The inner Select only decides
                        ' the style number: 13 gives D_Unknown and 14 gives
                        ' D_Hyakaten_Itaku_5Line, and that value is then passed to
                        ' Init_Sports_ReadData_Info.
                        Case Cst_Prn_D_Sports1, Cst_Prn_D_Sports2    ' スポーツ 1行、2行

                            Select Case ClsVal_OLD.Int32_PrintDenpyou

                                Case Cst_Prn_D_Sports1    ' スポーツ 1行
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown   ' 1行

                                Case Cst_Prn_D_Sports2    ' スポーツ 2行
                                    Denpyou_No = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line

                            End Select
                            Denpyou_Header_kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports   ' スポーツ

                            ' スポーツの取消線印刷
                            Strikethrough_Style = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SportsInfo

                            Denpyou_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                            '-----------------------------------------------------------------------------------------------
                            ' 
                            '   伝票データーを 伝票位置フォントデーターに初期設定する
                            '   取引先の印字範囲、部署の印字範囲など、経理伝印字範囲、 その他文字印字の設定 
                            '  
                            '------------------------------------------------------------------------------------------------
                            Init_Sports_ReadData_Info(ClsRef_Info, CInt(Denpyou_No))

                            '-----------------------------------------------------------------------------------------------
                            '
                            '   確定印字(中央) 伝票に対する印字設定
                            '   確定 内容
                            '              通貨記号、部署No / 取引先 等
                            '   関連づけ 印字 / 画像表示
                            '
                            '------------------------------------------------------------------------------------------------
                            Init_ReadDataInfo_Sports(ClsRef_Info)

                        ' Print numbers outside 0 to 15 end here with ERR_NOT_Read, and none of
                        ' the fields after this Select are written.
                        Case Else
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                            Exit Function
                    End Select
                    '-----------------------------------------------------------------------------------------------
                    '
                    '  基本的な 設定 
                    '  伝票の種類を ClsRef_Info に設定する
                    '------------------------------------------------------------------------------------------------
                    ClsRef_Info.IntCls_DenpyouStyle = Denpyou_Kind
                    ' These assignments run after the family's Init calls, so they are the values
                    ' left in these fields. Denpyou_No is stored as its integer value: print
                    ' number 1 stores CInt(D_Hyakaten_Itaku_5Line), and print numbers 7 to 13
                    ' store CInt(D_Unknown).
                    ClsRef_Info.Cls_Csv_Info.Int_DenpyouStyle = CInt(Denpyou_No)
                    ClsRef_Info.Cls_Csv_Info.Int_DenpyouHeaderKind = Denpyou_Header_kind

                    '-----------------------------------------------------------------------------------------------
                    '
                    '  取消線印刷
                    '      お客様グループごとに異なる取消線印刷の設定をする
                    ClsRef_Info.Cls_GroupItemInfo.Int_CustomerStyle = Strikethrough_Style

                    ' The old file kind selects how records are read: 0 is CSV and 1 is fixed
                    ' record type. Both kinds put their skip count into Int_TitleRowCount, but
                    ' each takes it from a different old field.
                    Select Case ClsVal_OLD.Int32_FileKind

                        ' CSV takes its skip count from Int32_SkipRow and sets neither
                        ' Int_RecodeSize nor Int_CrlfCode, so those keep whatever
                        ' ClsRef_Info.Cls_Csv_Info already held.
                        Case 0
                            ' csv ファイル & 初期値
                            ClsRef_Info.Int_ReadFileStyle = NSD_Denpyo_ReadData_Info.NSD_Denpyo_ReadFile_Style.Style_Csv

                            ' cvs ファイルのスキップ行数
                            ClsRef_Info.Cls_Csv_Info.Int_TitleRowCount = ClsVal_OLD.Int32_SkipRow

                        ' Record type reads its skip count from Int32_SkipRecordCount, and it also
                        ' needs a valid record size and line break code or the call fails.
                        Case 1
                            ' 伝票のレコードタイプ
                            ClsRef_Info.Int_ReadFileStyle = NSD_Denpyo_ReadData_Info.NSD_Denpyo_ReadFile_Style.Style_RecodeType

                            ' スキップするレコード数
                            ClsRef_Info.Cls_Csv_Info.Int_TitleRowCount = ClsVal_OLD.Int32_SkipRecordCount

                            ' １レコードの文字数
                            Select Case ClsVal_OLD.Int16_OneRecordSize
                                ' CType from an integer to an enum does not reject undefined
                                ' values, so this Case list is what keeps the stored record size
                                ' within 0 to 5. A size of 6, for instance, ends with
                                ' ERR_NOT_Read.
                                Case 0, 1, 2, 3, 4, 5
                                    ClsRef_Info.Cls_Csv_Info.Int_RecodeSize = CType(ClsVal_OLD.Int16_OneRecordSize, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_RECODE_SIZE_STYLE)
                                Case Else
                                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                                    Exit Function
                            End Select

                            ' 改行コード
                            Select Case ClsVal_OLD.Int16_CrLf_Kind
                                ' Same range guard for the line break code, which accepts 0 to 2
                                ' before the cast.
                                Case 0, 1, 2
                                    ClsRef_Info.Cls_Csv_Info.Int_CrlfCode = CType(ClsVal_OLD.Int16_CrLf_Kind, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_CRLF_CODE_STYLE)

                                Case Else
                                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                                    Exit Function
                            End Select

                        ' File kinds other than 0 and 1 stop here, after the slip kind, header
                        ' kind and strikethrough style have already been stored in ClsRef_Info.
                        Case Else
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                            Exit Function

                    End Select

                    ' 各レイアウト比 
                    Select Case ClsVal_OLD.Int32_LayOutKind

                        ' Checked after the file kind, so an invalid file kind is reported before
                        ' an invalid layout kind. Both give the same ERR_NOT_Read code, and the
                        ' caller cannot tell them apart.
                        Case 0 'ヘッダ・明細一致 ヘッダと明細に同じ列に同じデータ初期値
                            ClsRef_Info.Cls_Csv_Info.Int_DataStructure = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiEqualData
                        Case 1 'ヘッダ・明細別々 ヘッダ用とは違う列に明細データ
                            ClsRef_Info.Cls_Csv_Info.Int_DataStructure = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                        Case Else
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                            Exit Function

                    End Select

                    '-----------------------------------------------------------------------------------------------
                    '
                    '  取り込んだ 経理入力情報を 印字情報クラスに設定する
                    '
                    '------------------------------------------------------------------------------------------------
                    ' 端数処理区分   ( 共通 )
                    Select Case ClsVal_OLD.Int32_HasuuSyori
                        ' Rounding codes 0 to 2 are cast straight to NSD_CalcPrint_HasuuStyle, and
                        ' this Case list is the only range check they get.
                        Case 0, 1, 2
                            ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Int_HasuuStyle = CType(ClsVal_OLD.Int32_HasuuSyori, NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle)
                        Case Else
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                            Exit Function
                    End Select

                    ' 取引先注釈  ( 共通 )
                    Select Case ClsVal_OLD.Int16_TorihikisakiReadData
                        ' Customer name style accepts only 0 and 1 before the cast to
                        ' NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.
                        Case 0, 1
                            ClsRef_Info.Cls_Csv_Info.Int_CustomerNameStyle = CType(ClsVal_OLD.Int16_TorihikisakiReadData, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE)

                        Case Else
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                            Exit Function
                    End Select

                    ' 明細スペース行 ( 共通 ) 
                    ClsRef_Info.Cls_Csv_Info.Bln_SetMeisaiSpace = ClsVal_OLD.Bln_MeisaiSpaceLineCheck   ' 明細スペース有り無し

                    ' Exactly two detail spacing strings are read, from indexes 0 and 1 of
                    ' Str_MeisaiSpaceLine. An array with fewer than two elements, or Nothing,
                    ' throws and ends in ERR_NOT_Read. Both strings go through Cls_String.NSDTrim
                    ' whatever Bln_MeisaiSpaceLineCheck holds.
                    ClsRef_Info.Cls_Csv_Info.Str_SetMeisaiSpace01 = Cls_String.NSDTrim(ClsVal_OLD.Str_MeisaiSpaceLine(0))
                    ClsRef_Info.Cls_Csv_Info.Str_SetMeisaiSpace02 = Cls_String.NSDTrim(ClsVal_OLD.Str_MeisaiSpaceLine(1))

                    ' 定整計 ( 共通 )
                    Select Case ClsVal_OLD.Int16_TeiseiGoukeiCalcKind
                        ' Corrected total calculation style accepts only 0 or 1.
                        Case 0, 1
                            ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Int_TotalTeiseiCalcStyle = CType(ClsVal_OLD.Int16_TeiseiGoukeiCalcKind, NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle)
                        Case Else
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                            Exit Function
                    End Select

                    ' 取消線 ( 共通 ) 
                    Select Case ClsVal_OLD.Int16_CancellationlineStyle
                        ' Strikethrough line style accepts 0 to 3 and is cast to
                        ' NSDDenpyouPrint.NSD_Strikethrough_LineStyle.
                        Case 0, 1, 2, 3
                            ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Int_LineStyle = CType(ClsVal_OLD.Int16_CancellationlineStyle, NSDDenpyouPrint.NSD_Strikethrough_LineStyle)

                        Case Else
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                            Exit Function
                    End Select

                    ' The ReDim statements that follow replace both flag arrays on every call,
                    ' without Preserve. Bln_Line_Teisei_NotZero gets three elements (0 to 2) and
                    ' Bln_Line_Teisei_Zero gets nineteen (0 to 18), all False. Every entry a loop
                    ' below does not write stays False. ZERO_CHK holds one Zero entry while it is
                    ' being computed.
                    Dim ZERO_CHK As Boolean

                    '------------------------------------------------------------------------------------------------------------------------------------------
                    ' 訂正データーの取得
                    '-----------------------------------------------------------------------------------------------------------------------------------------

                    ReDim ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)

                    ' 配列数を固定しておく

                    ReDim ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(18)

                    ' One slot is enough for the first loops, since each NotZero entry comes from
                    ' a single old flag in Bln_OneCancellationlineStyle.
                    ReDim Int_OneLine(0)

                    ' 伝票の種類により訂正データーの取り方を変える、

                    Select Case Denpyou_Header_kind

                        ' Hyakaten01 copies old single-line flags 6, 10 and 15 into NotZero
                        ' entries 0, 1 and 2. The loop runs over the three NotZero elements, so
                        ' the destination index equals the loop counter.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                            ' 百貨店01 
                            For Int_DataCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero.Length - 1
                                ' 取り込むデーターの 取り込み元 と設定
                                Select Case Int_DataCnt
                                    Case 0    ' 取り込んだデーターの 0
                                        Int_HinmeiTeiseiNo = 0

                                        Int_OneLine(0) = 6


                                    Case 1   ' 取り込んだデーターの 1
                                        Int_HinmeiTeiseiNo = 1

                                        Int_OneLine(0) = Cst_Prn_D_Gyousai   ' 業者入力

                                    Case 2     ' 取り込んだデータの 2
                                        Int_HinmeiTeiseiNo = 2

                                        Int_OneLine(0) = Cst_Prn_D_Hyakaten_6Line

                                    Case Else
                                        Exit For
                                End Select
                                ' 取り込み元より、取り込む
                                ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(Int_HinmeiTeiseiNo) = ClsVal_OLD.Bln_OneCancellationlineStyle(Int_OneLine(0))

                            Next

                            '----------------------------------------------------------------------------------
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

                            '百貨店02 の3行タイプ用
                            For Int_DataCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero.Length - 1
                                ' Hyakaten02 copies old flags 4, 10 and 13 into NotZero entries 0,
                                ' 1 and 2, in the same way as the Hyakaten01 loop.
                                Select Case Int_DataCnt
                                    Case 0
                                        Int_HinmeiTeiseiNo = 0

                                        Int_OneLine(0) = 4
                                    Case 1
                                        Int_HinmeiTeiseiNo = 1

                                        Int_OneLine(0) = Cst_Prn_D_Gyousai  ' 業者入力

                                    Case 2
                                        Int_HinmeiTeiseiNo = 2

                                        Int_OneLine(0) = Cst_Prn_D_Sports1
                                    Case Else
                                        Exit For
                                End Select

                                ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(Int_HinmeiTeiseiNo) = ClsVal_OLD.Bln_OneCancellationlineStyle(Int_OneLine(0))

                            Next

                            ' 家具
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu

                            ' Kagu copies old flags 3, 8 and 11 into NotZero entries 0, 1 and 2.
                            For Int_DataCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero.Length - 1
                                Select Case Int_DataCnt
                                    Case 0
                                        ' 家具
                                        Int_HinmeiTeiseiNo = 0
                                        Int_OneLine(0) = 3
                                    Case 1
                                        Int_HinmeiTeiseiNo = 1
                                        Int_OneLine(0) = 8

                                    Case 2
                                        Int_HinmeiTeiseiNo = 2
                                        Int_OneLine(0) = Cst_Prn_D_Type_C
                                    Case Else
                                        Exit For
                                End Select

                                ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(Int_HinmeiTeiseiNo) = ClsVal_OLD.Bln_OneCancellationlineStyle(Int_OneLine(0))

                            Next

                        ' These empty cases let the listed kinds pass without reading
                        ' Bln_OneCancellationlineStyle, so their NotZero entries keep the False
                        ' values from ReDim.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi          ' 貸衣装

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai    ' 業者入力
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C    ' TypeC

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E    ' TypeE

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports     ' スポーツ

                    End Select

                    ' 訂正行が存在するか 検索
                    ' 
                    ReDim Int_OneLine(1)  ' 添字 0 厳密に調べる行
                    ' 添字 1 厳密に調べる行

                    ' 取消線データーの取り込み
                    Select Case Denpyou_Header_kind

                        ' Int_OneLine now has two slots. Each Zero entry is taken from one old
                        ' flag in Bln_AllCancellationlineStyle or, where a second index is set,
                        ' from the OR of two flags. The value -1 marks an unused slot and is reset
                        ' at the start of every pass, so a second index from one pass never
                        ' carries into the next.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                            ' Hyakaten01 fills Zero entries 0 to 13 and leaves 14 to 18 False.
                            ' Loop counter 3 is skipped, so from counter 4 on the destination is
                            ' one lower than the counter; for example, counter 8 writes entry 7
                            ' from old flag 10. The pairs are 0/1 for entry 1, 2/3 for entry 2,
                            ' 11/12 for entry 9 and 16/17 for entry 13, and 17 is the highest old
                            ' index read.
                            For Int_DataCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero.Length - 1

                                Int_OneLine(0) = -1
                                Int_OneLine(1) = -1

                                Select Case Int_DataCnt
                                    Case 0

                                        Int_HinmeiTeiseiNo = 0

                                        Int_OneLine(0) = 4

                                    Case 1
                                        Int_HinmeiTeiseiNo = 1

                                        Int_OneLine(0) = 0  ' 指定イタク(見出しなし)の 日付
                                        Int_OneLine(1) = 1  ' 指定イタク(見出しなし)の 伝票No

                                    Case 2
                                        Int_HinmeiTeiseiNo = 2

                                        Int_OneLine(0) = 2   ' 指定イタク(見出しなし)の 小口番号
                                        Int_OneLine(1) = 3   ' 指定イタク(見出しなし)の 取引先名

                                    Case 4
                                        Int_HinmeiTeiseiNo = 3

                                        Int_OneLine(0) = 6
                                    Case 5
                                        Int_HinmeiTeiseiNo = 4

                                        Int_OneLine(0) = 5
                                    Case 6
                                        Int_HinmeiTeiseiNo = 5

                                        Int_OneLine(0) = 7
                                    Case 7
                                        Int_HinmeiTeiseiNo = 6

                                        Int_OneLine(0) = 8
                                    Case 8
                                        Int_HinmeiTeiseiNo = 7

                                        Int_OneLine(0) = Cst_Prn_D_Gyousai   ' 業者入力
                                    ' Counter 3 writes nothing: Continue For skips both the read
                                    ' and the assignment, and no Zero entry is taken from it.
                                    Case 3
                                        Continue For

                                    Case 9
                                        Int_HinmeiTeiseiNo = 8
                                        Int_OneLine(0) = 9

                                    Case 10
                                        Int_HinmeiTeiseiNo = 9
                                        Int_OneLine(0) = Cst_Prn_D_Type_C  ' C
                                        Int_OneLine(1) = Cst_Prn_D_Type_E  ' E

                                    Case 11
                                        ' From here the destination index is given by the
                                        ' constants 10 to 13 rather than by a literal.
                                        ' Cst_Prn_D_Gyousai here means entry 10, and its source is
                                        ' old flag 13 (Cst_Prn_D_Sports1).
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Gyousai

                                        Int_OneLine(0) = Cst_Prn_D_Sports1
                                    Case 12
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Type_C

                                        Int_OneLine(0) = Cst_Prn_D_Hyakaten_6Line

                                    Case 13
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Type_E

                                        Int_OneLine(0) = Cst_Prn_D_Sports2

                                    Case 14
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Sports1

                                        Int_OneLine(0) = 16
                                        Int_OneLine(1) = 17

                                    Case Else
                                            Exit For   ' 取り込む データーが存在しないため、全てを取り込んでいる
                                End Select
                                ' Worked case for counter 1: if old flag 0 is False and old flag 1
                                ' is True, the first read gives False, the second index 1 is not
                                ' -1, and ZERO_CHK becomes True. If flag 0 is True, the second
                                ' flag is never read. The pair therefore acts as an OR.
                                ZERO_CHK = ClsVal_OLD.Bln_AllCancellationlineStyle(Int_OneLine(0))
                                If ZERO_CHK = False AndAlso Int_OneLine(1) <> -1 Then
                                    ' 訂正データーなしの場合
                                    ZERO_CHK = ClsVal_OLD.Bln_AllCancellationlineStyle(Int_OneLine(1))
                                End If
                                ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(Int_HinmeiTeiseiNo) = ZERO_CHK
                            Next

                        ' Hyakaten02 fills Zero entries 0 to 12 with the destination equal to the
                        ' loop counter, and leaves 13 to 18 False. The pairs are old flags 0/1 for
                        ' entry 0, 2/3 for entry 1 and 14/15 for entry 12. The rest take one flag
                        ' each, with some neighbours swapped: for example, entry 4 comes from flag
                        ' 7 and entry 5 from flag 6.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                            ' 百貨店02 3行タイプ
                            For Int_DataCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero.Length - 1   ' 配列数を固定しておく

                                Int_OneLine(0) = -1
                                Int_OneLine(1) = -1

                                Select Case Int_DataCnt
                                    Case 0

                                        Int_HinmeiTeiseiNo = 0

                                        Int_OneLine(0) = 0
                                        Int_OneLine(1) = 1

                                    Case 1
                                        Int_HinmeiTeiseiNo = 1

                                        Int_OneLine(0) = 2
                                        Int_OneLine(1) = 3

                                    Case 2
                                        Int_HinmeiTeiseiNo = 2

                                        Int_OneLine(0) = 4

                                    Case 3
                                        Int_HinmeiTeiseiNo = 3

                                        Int_OneLine(0) = 5

                                    Case 4
                                        Int_HinmeiTeiseiNo = 4

                                        Int_OneLine(0) = 7

                                    Case 5
                                        Int_HinmeiTeiseiNo = 5

                                        Int_OneLine(0) = 6

                                    Case 6
                                        Int_HinmeiTeiseiNo = 6

                                        Int_OneLine(0) = 8

                                    Case 7
                                        Int_HinmeiTeiseiNo = 7

                                        Int_OneLine(0) = Cst_Prn_D_Gyousai   ' 業者入力

                                    Case 8
                                        Int_HinmeiTeiseiNo = 8

                                        Int_OneLine(0) = 9

                                    Case 9
                                        Int_HinmeiTeiseiNo = 9

                                        Int_OneLine(0) = Cst_Prn_D_Type_C  ' C

                                    Case 10
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Gyousai
                                        Int_OneLine(0) = Cst_Prn_D_Sports1   ' スポーツ

                                    Case 11
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Type_C   ' C
                                        Int_OneLine(0) = Cst_Prn_D_Type_E

                                    ' Entry 12 is the OR of old flags 14 (Cst_Prn_D_Sports2) and
                                    ' 15 (Cst_Prn_D_Hyakaten_6Line), the highest old index this
                                    ' kind reads.
                                    Case 12
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Type_E
                                        Int_OneLine(0) = Cst_Prn_D_Sports2
                                        Int_OneLine(1) = Cst_Prn_D_Hyakaten_6Line
                                    Case Else
                                        Exit For   ' 取り込む データーが存在しないため、全てを取り込んでいる
                                End Select
                                ZERO_CHK = ClsVal_OLD.Bln_AllCancellationlineStyle(Int_OneLine(0))
                                If ZERO_CHK = False AndAlso Int_OneLine(1) <> -1 Then
                                    ' 訂正データーなしの場合
                                    ZERO_CHK = ClsVal_OLD.Bln_AllCancellationlineStyle(Int_OneLine(1))
                                End If

                                ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(Int_HinmeiTeiseiNo) = ZERO_CHK
                            Next


                        ' Kagu fills Zero entries 1 to 12 with the destination equal to the loop
                        ' counter, and leaves entry 0 and entries 13 to 18 False. Entry 5 is the
                        ' OR of old flags 4 and 5, and entry 12 is the OR of old flags 12 and 13.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu        ' 家具

                            For Int_DataCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero.Length - 1   ' 配列数を固定しておく

                                Int_OneLine(0) = -1
                                Int_OneLine(1) = -1

                                Select Case Int_DataCnt
                                    ' Counter 0 sets only the destination and leaves
                                    ' Int_OneLine(0) at -1, so the If below skips it and entry 0
                                    ' keeps the False from ReDim.
                                    Case 0

                                        Int_HinmeiTeiseiNo = 0
                                    Case 1
                                        Int_HinmeiTeiseiNo = 1
                                        Int_OneLine(0) = 0 ' 日付
                                    Case 2
                                        Int_HinmeiTeiseiNo = 2
                                        Int_OneLine(0) = 1  ' 部署名
                                    Case 3
                                        Int_HinmeiTeiseiNo = 3

                                        Int_OneLine(0) = 3  ' 納期
                                    Case 4
                                        Int_HinmeiTeiseiNo = 4
                                        Int_OneLine(0) = 2  ' 納品先
                                    Case 5
                                        Int_HinmeiTeiseiNo = 5

                                        Int_OneLine(0) = 4  ' (記)
                                        Int_OneLine(1) = 5  ' 商品名
                                    Case 6
                                        Int_HinmeiTeiseiNo = 6

                                        Int_OneLine(0) = 6  '数量
                                    Case 7
                                        Int_HinmeiTeiseiNo = 7
                                        Int_OneLine(0) = 8  ' 単位
                                    Case 8
                                        Int_HinmeiTeiseiNo = 8
                                        Int_OneLine(0) = 7 ' 列数 (返品数)
                                    Case 9
                                        Int_HinmeiTeiseiNo = 9
                                        Int_OneLine(0) = 9 ' 単価
                                    Case 10
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Gyousai
                                        Int_OneLine(0) = Cst_Prn_D_Type_C
                                    Case 11
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Type_C
                                        Int_OneLine(0) = Cst_Prn_D_Gyousai
                                    Case 12
                                        Int_HinmeiTeiseiNo = Cst_Prn_D_Type_E
                                        Int_OneLine(0) = Cst_Prn_D_Type_E
                                        Int_OneLine(1) = Cst_Prn_D_Sports1
                                    Case Else
                                        Exit For
                                End Select
                                ' This guard exists only in the Kagu loop. Without it, counter 0
                                ' would read Bln_AllCancellationlineStyle(-1), which throws and
                                ' would end the whole call with ERR_NOT_Read.
                                If Int_OneLine(0) <> -1 Then
                                    ZERO_CHK = ClsVal_OLD.Bln_AllCancellationlineStyle(Int_OneLine(0))
                                    If ZERO_CHK = False AndAlso Int_OneLine(1) <> -1 Then
                                        ' 訂正データーなしの場合
                                        ZERO_CHK = ClsVal_OLD.Bln_AllCancellationlineStyle(
                                                  Int_OneLine(1))
                                    End If


                                    ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(
                            Int_HinmeiTeiseiNo) = ZERO_CHK

                                End If
                            Next

                        ' Same empty cases as in the first flag Select: these kinds leave
                        ' Bln_Line_Teisei_Zero all False.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi               ' 貸衣装

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai         ' 業者入力

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C         ' Type-C

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E    ' Type-E

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports      ' スポーツ

                    End Select

                    ' ClsRef_Info is changed in place, and nothing is rolled back on an early Exit
                    ' Function, so a failed call can leave it partly updated. Bln_OverFlow is
                    ' written only when every check above has passed.
                    ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Bln_OverFlow = ClsVal_OLD.Bln_OverFlowNotPrint


                    ' This is the only place that returns True. IntRef_Err is not written on this
                    ' path, so it keeps the value the caller passed in.
                    SetHeaderInfo = True  ' 変換が成功した


                ' Reached for every file version other than 2.
                Case Else
                    ' 伝票データーのバージョン番号が合っていない
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_ReadVersion
                    Exit Function
            End Select

        Catch ex As Exception
            ' Any exception ends here, such as an index outside an old flag array or a Nothing
            ' child object. The return value is still False from the first statement, and any
            ' partial updates already made to ClsRef_Info remain.
            IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
        End Try

    End Function

#End Region


End Class
