' Copies the slip entered on this sales form into per-kind header and row buffers and turns those
' buffers into printed pages. Each PrintPage_ handler runs one fixed sequence for its slip kind:
' set the exclusive number, start the page through ClsPub_DenpyouPrint, copy the controls into the
' form's shared buffer fields, look up the customer's group number, hand the buffers to that
' kind's print-data builder, and end the page. The SetControlToBuff_ methods run the same
' control-to-buffer transfer into buffers the caller passes. Before the copy, they create the
' header if it is missing and size the row array. The handlers get the kind's control info from
' PrintPage_Start, while the copy methods read it from the Cmb_DenpyouKind list.
Imports Uriage_DeIn.SFrm_UriageMain
Imports Uriage_DeIn.NSDGoods
Imports Uriage_DeIn.NSDSystemTable
Imports Uriage_DeIn.NSDClass.NSD_Common.ClsPub_NengappiCtrl
Imports System.Drawing.Printing
Imports Uriage_DeIn.NSD_DenpyoDataInfo
Imports Uriage_DeIn.NSD_CustomerInfo
Imports Uriage_DeIn.NSD_DedataInfo
Imports Uriage_DeIn.SFrm_CustomerIndex
Imports Uriage_DeIn.Mdl_Common
Imports Uriage_DeIn.Mdl_FileAccess
Imports Uriage_DeIn.Mdl_Set
Imports Uriage_DeIn.Mdl_Check
Imports Uriage_DeIn.Mdl_SystemMain

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "メンバー変数定義"
#End Region

#Region "印刷処理"
#Region "家具"
    '----------------------------------------------------------------------
    ' Method Name       : Sub PrintPage_Kagu
    ' Name              : 
    ' Summary           : 印刷処理
    ' Parameters 
    ' <--  ByVal sender As System.Object
    ' <--  ByVal e As System.Drawing.Printing.PrintPageEventArgs
    '----------------------------------------------------------------------
    Private Sub PrintPage_Kagu(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' The order of steps matters. SetDenpyouExclusiveNo runs before PrintPage_Start and
        ' IsPrintPreview, and both of those read IntCls_DenpyouExclusiveNo. IntLib_CtlKindNo
        ' starts as Nothing and is passed to PrintPage_Start; the print-data call then
        ' dereferences it, so if it is still Nothing that call throws. GetGroupNo has to follow
        ' the transfer because it reads Str_CustomerLinkNo from the header the transfer has just
        ' filled. If any step throws, the Catch ends the handler quietly, and the later steps are
        ' skipped, PrintPage_End included.
        Try
            '伝票情報バッファを確保 
            Dim IntLib_CtlKindNo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'エラー判定 
            Dim IsError_Main As Boolean = False
            '印刷フラグ 
            Dim IsOK_Print As Boolean = False
            '印刷プレビューかどうか(プレビュー時はTrue) 
            Dim IsPrintPreview As Boolean

            '伝票の排他番号を設定 
            SetDenpyouExclusiveNo(False)

            '印刷開始処理 
            ClsPub_DenpyouPrint.PrintPage_Start(sender, e, IntLib_CtlKindNo, IsError_Main, IsOK_Print, IntCls_DenpyouExclusiveNo)

            '画面の伝票情報をバッファに移し変え
            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_Kagu_Data, ClsPub_UriageDenpyou_Meisai_Kagu_Data, IntLib_CtlKindNo, NSD_PG_DenpyouKind_Cmb_Style.D_Kagu)

            '得意先のグループ番号を取得
            ClsPub_UriageDenpyou_Kagu.GetGroupNo(ClsPub_UriageDenpyou_Header_Kagu_Data.Str_CustomerLinkNo)

            '印刷プレビューかどうか。 
            IsPrintPreview = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)

            '印刷データを設定 
            ClsPub_UriageDenpyou_Kagu.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Kagu_Data, ClsPub_UriageDenpyou_Meisai_Kagu_Data, IntLib_CtlKindNo.Cls_PrintInfo(IntLib_CtlKindNo.Int_DenpyouExclusiveNo).Cls_PPI, IsOK_Print, IsPrintPreview, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            '印刷終了処理
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, IntLib_CtlKindNo, IsError_Main, True)

        Catch ThisException As Exception

        End Try
    End Sub
#End Region
#Region "貸し"
    '----------------------------------------------------------------------
    ' Method Name       : Sub PrintPage_Kashi
    ' Name              : 
    ' Summary           : 印刷処理
    ' Parameters 
    ' <--  ByVal sender As System.Object
    ' <--  ByVal e As System.Drawing.Printing.PrintPageEventArgs
    '----------------------------------------------------------------------
    Private Sub PrintPage_Kashi(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Runs the same sequence as PrintPage_Kagu, bound to the Kashi buffer fields, the D_Kashi
        ' style and ClsPub_UriageDenpyou_Kashi. The buffers are the form's shared fields, so after
        ' the page they hold the controls' current values. Unlike SetControlToBuff_Kashi, this
        ' handler does no Nothing check or ReDim on them before the transfer.
        Try
            '伝票情報バッファを確保 
            Dim IntLib_CtlKindNo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'エラー判定 
            Dim IsError_Main As Boolean = False
            '印刷フラグ 
            Dim IsOK_Print As Boolean = False
            '印刷プレビューかどうか(プレビュー時はTrue) 
            Dim IsPrintPreview As Boolean

            '伝票の排他番号を設定 
            SetDenpyouExclusiveNo(False)

            '印刷開始処理 
            ClsPub_DenpyouPrint.PrintPage_Start(sender, e, IntLib_CtlKindNo, IsError_Main, IsOK_Print, IntCls_DenpyouExclusiveNo)

            '画面の伝票情報をバッファに移し変え
            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_Kashi_Data, ClsPub_UriageDenpyou_Meisai_Kashi_Data, IntLib_CtlKindNo, NSD_PG_DenpyouKind_Cmb_Style.D_Kashi)

            '得意先のグループ番号を取得
            ClsPub_UriageDenpyou_Kashi.GetGroupNo(ClsPub_UriageDenpyou_Header_Kashi_Data.Str_CustomerLinkNo)

            '印刷プレビューかどうか。 
            IsPrintPreview = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)

            '印刷データを設定 
            ClsPub_UriageDenpyou_Kashi.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Kashi_Data, ClsPub_UriageDenpyou_Meisai_Kashi_Data, IntLib_CtlKindNo.Cls_PrintInfo(IntLib_CtlKindNo.Int_DenpyouExclusiveNo).Cls_PPI, IsOK_Print, IsPrintPreview, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            '印刷終了処理
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, IntLib_CtlKindNo, IsError_Main, True)

        Catch ThisException As Exception

        End Try
    End Sub
#End Region
#Region "Gyousai"
    '----------------------------------------------------------------------
    ' Method Name       : Sub PrintPage_Gyousai
    ' Name              : 
    ' Summary           : 印刷処理
    ' Parameters 
    ' <--  ByVal sender As System.Object
    ' <--  ByVal e As System.Drawing.Printing.PrintPageEventArgs
    '----------------------------------------------------------------------
    Private Sub PrintPage_Gyousai(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Runs the same flow for the Gyousai kind. Only the buffer fields, D_Gyousai and the
        ' ClsPub_UriageDenpyou_Gyousai builder differ, so any change to the shared step order has
        ' to be repeated in every PrintPage_ handler. Every handler passes STYLE_Unknown as the
        ' customer-name style and True as the last argument of PrintPage_End.
        Try
            '伝票情報バッファを確保 
            Dim IntLib_CtlKindNo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'エラー判定 
            Dim IsError_Main As Boolean = False
            '印刷フラグ 
            Dim IsOK_Print As Boolean = False
            '印刷プレビューかどうか(プレビュー時はTrue) 
            Dim IsPrintPreview As Boolean

            '伝票の排他番号を設定 
            SetDenpyouExclusiveNo(False)

            '印刷開始処理 
            ClsPub_DenpyouPrint.PrintPage_Start(sender, e, IntLib_CtlKindNo, IsError_Main, IsOK_Print, IntCls_DenpyouExclusiveNo)

            '画面の伝票情報をバッファに移し変え
            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_Gyousai_Data, ClsPub_UriageDenpyou_Meisai_Gyousai_Data, IntLib_CtlKindNo, NSD_PG_DenpyouKind_Cmb_Style.D_Gyousai)

            '得意先のグループ番号を取得
            ClsPub_UriageDenpyou_Gyousai.GetGroupNo(ClsPub_UriageDenpyou_Header_Gyousai_Data.Str_CustomerLinkNo)

            '印刷プレビューかどうか。 
            IsPrintPreview = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)

            '印刷データを設定 
            ClsPub_UriageDenpyou_Gyousai.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Gyousai_Data, ClsPub_UriageDenpyou_Meisai_Gyousai_Data, IntLib_CtlKindNo.Cls_PrintInfo(IntLib_CtlKindNo.Int_DenpyouExclusiveNo).Cls_PPI, IsOK_Print, IsPrintPreview, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            '印刷終了処理
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, IntLib_CtlKindNo, IsError_Main, True)

        Catch ThisException As Exception

        End Try
    End Sub
#End Region
#Region "TypeC"
    '----------------------------------------------------------------------
    ' Method Name       : Sub PrintPage_TypeC
    ' Name              : 
    ' Summary           : 印刷処理
    ' Parameters 
    ' <--  ByVal sender As System.Object
    ' <--  ByVal e As System.Drawing.Printing.PrintPageEventArgs
    '----------------------------------------------------------------------
    Private Sub PrintPage_TypeC(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Runs the shared sequence for TypeC. IsOK_Print starts False and goes to PrintPage_Start
        ' and then to SetReadDataToPrintData, so any value PrintPage_Start writes back reaches the
        ' builder only because it is called first. IsError_Main also starts False and is passed to
        ' both PrintPage_Start and PrintPage_End.
        Try
            '伝票情報バッファを確保 
            Dim IntLib_CtlKindNo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'エラー判定 
            Dim IsError_Main As Boolean = False
            '印刷フラグ 
            Dim IsOK_Print As Boolean = False
            '印刷プレビューかどうか(プレビュー時はTrue) 
            Dim IsPrintPreview As Boolean

            '伝票の排他番号を設定 
            SetDenpyouExclusiveNo(False)

            '印刷開始処理 
            ClsPub_DenpyouPrint.PrintPage_Start(sender, e, IntLib_CtlKindNo, IsError_Main, IsOK_Print, IntCls_DenpyouExclusiveNo)

            '画面の伝票情報をバッファに移し変え
            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_TypeC_Data, ClsPub_UriageDenpyou_Meisai_TypeC_Data, IntLib_CtlKindNo, NSD_PG_DenpyouKind_Cmb_Style.D_TypeC)

            '得意先のグループ番号を取得
            ClsPub_UriageDenpyou_TypeC.GetGroupNo(ClsPub_UriageDenpyou_Header_TypeC_Data.Str_CustomerLinkNo)

            '印刷プレビューかどうか。 
            IsPrintPreview = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)

            '印刷データを設定 
            ClsPub_UriageDenpyou_TypeC.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_TypeC_Data, ClsPub_UriageDenpyou_Meisai_TypeC_Data, IntLib_CtlKindNo.Cls_PrintInfo(IntLib_CtlKindNo.Int_DenpyouExclusiveNo).Cls_PPI, IsOK_Print, IsPrintPreview, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            '印刷終了処理
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, IntLib_CtlKindNo, IsError_Main, True)

        Catch ThisException As Exception

        End Try
    End Sub
#End Region
#Region "TypeE"
    '----------------------------------------------------------------------
    ' Method Name       : Sub PrintPage_TypeE
    ' Name              : 
    ' Summary           : 印刷処理
    ' Parameters 
    ' <--  ByVal sender As System.Object
    ' <--  ByVal e As System.Drawing.Printing.PrintPageEventArgs
    '----------------------------------------------------------------------
    Private Sub PrintPage_TypeE(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Runs the shared sequence for TypeE. The preview check asks ClsPub_DenpyouPrint about
        ' IntCls_DenpyouExclusiveNo after the transfer and the group lookup. Its answer is used
        ' only as an argument to SetReadDataToPrintData, next to the TypeE header and rows.
        Try
            '伝票情報バッファを確保 
            Dim IntLib_CtlKindNo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'エラー判定 
            Dim IsError_Main As Boolean = False
            '印刷フラグ 
            Dim IsOK_Print As Boolean = False
            '印刷プレビューかどうか(プレビュー時はTrue) 
            Dim IsPrintPreview As Boolean

            '伝票の排他番号を設定 
            SetDenpyouExclusiveNo(False)

            '印刷開始処理 
            ClsPub_DenpyouPrint.PrintPage_Start(sender, e, IntLib_CtlKindNo, IsError_Main, IsOK_Print, IntCls_DenpyouExclusiveNo)

            '画面の伝票情報をバッファに移し変え
            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_TypeE_Data, ClsPub_UriageDenpyou_Meisai_TypeE_Data, IntLib_CtlKindNo, NSD_PG_DenpyouKind_Cmb_Style.D_TypeE)

            '得意先のグループ番号を取得
            ClsPub_UriageDenpyou_TypeE.GetGroupNo(ClsPub_UriageDenpyou_Header_TypeE_Data.Str_CustomerLinkNo)

            '印刷プレビューかどうか。 
            IsPrintPreview = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)

            '印刷データを設定 
            ClsPub_UriageDenpyou_TypeE.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_TypeE_Data, ClsPub_UriageDenpyou_Meisai_TypeE_Data, IntLib_CtlKindNo.Cls_PrintInfo(IntLib_CtlKindNo.Int_DenpyouExclusiveNo).Cls_PPI, IsOK_Print, IsPrintPreview, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            '印刷終了処理
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, IntLib_CtlKindNo, IsError_Main, True)

        Catch ThisException As Exception

        End Try
    End Sub
#End Region
#Region "運動"
    '----------------------------------------------------------------------
    ' Method Name       : Sub PrintPage_Sports
    ' Name              : 
    ' Summary           : 印刷処理
    ' Parameters 
    ' <--  ByVal sender As System.Object
    ' <--  ByVal e As System.Drawing.Printing.PrintPageEventArgs
    '----------------------------------------------------------------------
    Private Sub PrintPage_Sports(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Runs the shared sequence for the Sports kind. Each time the handler runs, it copies the
        ' live controls again with CtrlToBuffer and overwrites whatever the Sports header and row
        ' fields held, so a later page shows what is on screen at that moment.
        Try
            '伝票情報バッファを確保 
            Dim IntLib_CtlKindNo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'エラー判定 
            Dim IsError_Main As Boolean = False
            '印刷フラグ 
            Dim IsOK_Print As Boolean = False
            '印刷プレビューかどうか(プレビュー時はTrue) 
            Dim IsPrintPreview As Boolean

            '伝票の排他番号を設定 
            SetDenpyouExclusiveNo(False)

            '印刷開始処理 
            ClsPub_DenpyouPrint.PrintPage_Start(sender, e, IntLib_CtlKindNo, IsError_Main, IsOK_Print, IntCls_DenpyouExclusiveNo)

            '画面の伝票情報をバッファに移し変え
            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_Sports_Data, ClsPub_UriageDenpyou_Meisai_Sports_Data, IntLib_CtlKindNo, NSD_PG_DenpyouKind_Cmb_Style.D_Sports)

            '得意先のグループ番号を取得
            ClsPub_UriageDenpyou_Sports.GetGroupNo(ClsPub_UriageDenpyou_Header_Sports_Data.Str_CustomerLinkNo)

            '印刷プレビューかどうか。 
            IsPrintPreview = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)

            '印刷データを設定 
            ClsPub_UriageDenpyou_Sports.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Sports_Data, ClsPub_UriageDenpyou_Meisai_Sports_Data, IntLib_CtlKindNo.Cls_PrintInfo(IntLib_CtlKindNo.Int_DenpyouExclusiveNo).Cls_PPI, IsOK_Print, IsPrintPreview, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            '印刷終了処理
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, IntLib_CtlKindNo, IsError_Main, True)

        Catch ThisException As Exception

        End Try
    End Sub
#End Region
#Region "Turnaround"
    '----------------------------------------------------------------------
    ' Method Name       : Sub PrintPage_Turnaround
    ' Name              : 
    ' Summary           : 印刷処理
    ' Parameters 
    ' <--  ByVal sender As System.Object
    ' <--  ByVal e As System.Drawing.Printing.PrintPageEventArgs
    '----------------------------------------------------------------------
    Private Sub PrintPage_Turnaround(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Runs the shared sequence for Turnaround, the last of the seven handlers here. The only
        ' kind-specific parts are the Turnaround header and row fields, D_Turnaround and
        ' ClsPub_UriageDenpyou_Turnaround. A new kind means copying this block and switching all
        ' four together.
        Try
            '伝票情報バッファを確保 
            Dim IntLib_CtlKindNo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'エラー判定 
            Dim IsError_Main As Boolean = False
            '印刷フラグ 
            Dim IsOK_Print As Boolean = False
            '印刷プレビューかどうか(プレビュー時はTrue) 
            Dim IsPrintPreview As Boolean

            '伝票の排他番号を設定 
            SetDenpyouExclusiveNo(False)

            '印刷開始処理 
            ClsPub_DenpyouPrint.PrintPage_Start(sender, e, IntLib_CtlKindNo, IsError_Main, IsOK_Print, IntCls_DenpyouExclusiveNo)

            '画面の伝票情報をバッファに移し変え
            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_Turnaround_Data, ClsPub_UriageDenpyou_Meisai_Turnaround_Data, IntLib_CtlKindNo, NSD_PG_DenpyouKind_Cmb_Style.D_Turnaround)

            '得意先のグループ番号を取得
            ClsPub_UriageDenpyou_Turnaround.GetGroupNo(ClsPub_UriageDenpyou_Header_Turnaround_Data.Str_CustomerLinkNo)

            '印刷プレビューかどうか。 
            IsPrintPreview = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)

            '印刷データを設定 
            ClsPub_UriageDenpyou_Turnaround.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Turnaround_Data, ClsPub_UriageDenpyou_Meisai_Turnaround_Data, IntLib_CtlKindNo.Cls_PrintInfo(IntLib_CtlKindNo.Int_DenpyouExclusiveNo).Cls_PPI, IsOK_Print, IsPrintPreview, NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            '印刷終了処理
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, IntLib_CtlKindNo, IsError_Main, True)

        Catch ThisException As Exception

        End Try
    End Sub
#End Region
#End Region
#Region "画面←→バッファ間"
#Region "百貨店様1抜き"
    '----------------------------------------------------------------------
    ' Method Name       : Private Sub SetControlToBuff_Hyakaten01
    ' Name              : 
    ' Summary           : 画面からバッファに、伝票情報等を移し変える
    ' Parameters 
    ' <-->  ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
    ' <-->  ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
    '----------------------------------------------------------------------
    Private Sub SetControlToBuff_Hyakaten01(ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info, _
            ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)
        ' Fills the caller's Hyakaten01 header and row buffers from the screen. Both parameters
        ' are ByRef, so the caller may pass Nothing and get back allocated objects. The inner
        ' Catch absorbs any exception, so on failure the caller keeps whatever had been assigned
        ' up to that point, and no error is reported. The outer Try holds only an empty Finally.
        Try
            '宣言とか 
            Dim ClsLib_KindCtlInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            ' Position of the Hyakaten01 entry in Cmb_DenpyouKind, as given by GetDenpyouItemNo.
            Dim IntLib_PosPt As Integer
            ' Row index used while the resized array is filled.
            Dim IntLib_LoopCounter As Integer

            ' All the work sits inside this block, so any exception from the lookup, the
            ' allocation or the transfer lands in its Catch.
            Try

                '伝票情報をセットしたインスタンスを取得
                IntLib_PosPt = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten01)
                ' The item at that position is taken as the kind's control info. Items.Item throws
                ' ArgumentOutOfRangeException for a position outside the list, and CType throws
                ' InvalidCastException for an item of another type. Because this runs before any
                ' allocation, either failure leaves the caller's buffers untouched.
                ClsLib_KindCtlInfo = CType(Cmb_DenpyouKind.Items.Item(IntLib_PosPt), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)


                'ヘッダーインスタンスがNothingの時は、インスタンス生成
                If ClsRef_Header Is Nothing Then
                    ' Only a missing header is created. An existing header keeps its instance, and
                    ' the transfer overwrites its fields.
                    ClsRef_Header = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
                End If


                '明細の数だけ、インスタンス生成を行う
                ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01) - 1)            '最大数を設定
                ' The ReDim above sets the upper bound to the Hyakaten01 row limit minus one, so
                ' the array holds exactly that many rows. Preserve keeps existing elements: with a
                ' limit of 10, an array of 6 keeps rows 0-5 and gains Nothing slots 6-9, while an
                ' array of 12 loses rows 10 and 11. A limit of 0 gives an empty array, and this
                ' loop does not run. The limit is read by NSD_DENPYOU_HEADER_KIND, while the
                ' lookup and the transfer use NSD_PG_DenpyouKind_Cmb_Style, so both enums must
                ' name the same kind.
                For IntLib_LoopCounter = 0 To ClsRef_Meisai.Length - 1
                    ' Only empty slots get a new object, so rows that already existed keep their
                    ' instances and old values until the transfer writes them.
                    If ClsRef_Meisai(IntLib_LoopCounter) Is Nothing Then
                        ' After the loop every slot from 0 to the limit minus one holds an
                        ' instance when it is passed to the transfer.
                        ClsRef_Meisai(IntLib_LoopCounter) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
                    End If
                Next IntLib_LoopCounter


                '画面からバッファに移し変え
                Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsRef_Header, ClsRef_Meisai, ClsLib_KindCtlInfo, NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten01)

            Catch ThisException As Exception
                '例外が発生した時の処理

            End Try

        Finally

        End Try

    End Sub
#End Region
#Region "百貨店様2抜き"
    '----------------------------------------------------------------------
    ' Method Name       : Private Sub SetControlToBuff_Hyakaten02
    ' Name              : 
    ' Summary           : 画面からバッファに、伝票情報等を移し変える
    ' Parameters 
    ' <-->  ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
    ' <-->  ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
    '----------------------------------------------------------------------
    Private Sub SetControlToBuff_Hyakaten02(ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info, _
            ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)
        ' Does the same steps as SetControlToBuff_Hyakaten01 for the Hyakaten02 types, enums and
        ' row limit. Any exception is absorbed in the inner Catch, and the ByRef arguments keep
        ' whatever state they had reached.
        Try
            '宣言とか 
            Dim ClsLib_KindCtlInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            ' Combo position of the Hyakaten02 entry.
            Dim IntLib_PosPt As Integer
            ' Row index for the allocation loop.
            Dim IntLib_LoopCounter As Integer

            ' Any exception from the lookup, the resize or the transfer below ends here in the
            ' Catch, and the method returns normally.
            Try

                '伝票情報をセットしたインスタンスを取得
                IntLib_PosPt = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten02)
                ' If the cast fails, the header and rows are left exactly as the caller passed
                ' them, since nothing has been allocated yet.
                ClsLib_KindCtlInfo = CType(Cmb_DenpyouKind.Items.Item(IntLib_PosPt), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)


                'ヘッダーインスタンスがNothingの時は、インスタンス生成
                If ClsRef_Header Is Nothing Then
                    ' Creates the header only when the caller passed Nothing, so an existing
                    ' header keeps its instance.
                    ClsRef_Header = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
                End If


                '明細の数だけ、インスタンス生成を行う
                ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02) - 1)            '最大数を設定
                ' Example: a Hyakaten02 limit of 4 and an incoming array of 2 rows gives bound 3.
                ' Rows 0 and 1 are kept, and slots 2 and 3 start as Nothing.
                For IntLib_LoopCounter = 0 To ClsRef_Meisai.Length - 1
                    ' Filled slots are skipped, which keeps the caller's existing row objects.
                    If ClsRef_Meisai(IntLib_LoopCounter) Is Nothing Then
                        ' New rows are created only for the slots the resize added or that were
                        ' Nothing before.
                        ClsRef_Meisai(IntLib_LoopCounter) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
                    End If
                Next IntLib_LoopCounter


                '画面からバッファに移し変え
                Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsRef_Header, ClsRef_Meisai, ClsLib_KindCtlInfo, NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten02)

            Catch ThisException As Exception
                '例外が発生した時の処理

            End Try

        Finally

        End Try

    End Sub
#End Region
#Region "家具"
    '----------------------------------------------------------------------
    ' Method Name       : Private Sub SetControlToBuff_Kagu
    ' Name              : 
    ' Summary           : 画面からバッファに、伝票情報等を移し変える
    ' Parameters 
    ' <-->  ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
    ' <-->  ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
    '----------------------------------------------------------------------
    Private Sub SetControlToBuff_Kagu(ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info, _
            ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)
        ' Copies the screen into caller-supplied Kagu buffers. PrintPage_Kagu sends the form's own
        ' Kagu fields through the same transfer without this creation and sizing step, while this
        ' method works on whatever header and rows it receives.
        Try
            '宣言とか 
            Dim ClsLib_KindCtlInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            ' Combo position of the Kagu entry from GetDenpyouItemNo.
            Dim IntLib_PosPt As Integer
            ' Row index for the allocation loop.
            Dim IntLib_LoopCounter As Integer

            ' A failure anywhere below is absorbed by the Catch, so the caller cannot tell a
            ' completed copy from an interrupted one.
            Try

                '伝票情報をセットしたインスタンスを取得
                IntLib_PosPt = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_Kagu)
                ' The Kagu control info read from the combo is the one the transfer receives.
                ClsLib_KindCtlInfo = CType(Cmb_DenpyouKind.Items.Item(IntLib_PosPt), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)


                'ヘッダーインスタンスがNothingの時は、インスタンス生成
                If ClsRef_Header Is Nothing Then
                    ' An existing Kagu header is reused as it is, and only Nothing leads to a new
                    ' instance.
                    ClsRef_Header = New NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
                End If


                '明細の数だけ、インスタンス生成を行う
                ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu) - 1)            '最大数を設定
                ' Example: a Kagu limit of 3 with Nothing passed for the rows. ReDim Preserve
                ' creates a three-element array of Nothing, and the loop fills indexes 0, 1 and 2.
                For IntLib_LoopCounter = 0 To ClsRef_Meisai.Length - 1
                    ' Existing rows are never replaced here; only empty slots get an instance.
                    If ClsRef_Meisai(IntLib_LoopCounter) Is Nothing Then
                        ' The new row object fills a slot that the transfer will then write.
                        ClsRef_Meisai(IntLib_LoopCounter) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
                    End If
                Next IntLib_LoopCounter


                '画面からバッファに移し変え
                Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsRef_Header, ClsRef_Meisai, ClsLib_KindCtlInfo, NSD_PG_DenpyouKind_Cmb_Style.D_Kagu)

            Catch ThisException As Exception
                '例外が発生した時の処理

            End Try

        Finally

        End Try

    End Sub
#End Region
#Region "貸し"
    '----------------------------------------------------------------------
    ' Method Name       : Private Sub SetControlToBuff_Kashi
    ' Name              : 
    ' Summary           : 画面からバッファに、伝票情報等を移し変える
    ' Parameters 
    ' <-->  ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
    ' <-->  ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
    '----------------------------------------------------------------------
    Private Sub SetControlToBuff_Kashi(ByRef ClsRef_Header As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info, _
            ByRef ClsRef_Meisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)
        ' Copies the screen into caller-supplied Kashi buffers in the same order as the other
        ' SetControlToBuff_ methods: look up the control info, create the header, size and fill
        ' the rows, then transfer.
        Try
            '宣言とか 
            Dim ClsLib_KindCtlInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            ' Combo position of the Kashi entry.
            Dim IntLib_PosPt As Integer
            ' Row index for the allocation loop.
            Dim IntLib_LoopCounter As Integer

            ' Exceptions from the steps below stop at this block's Catch and do not reach the
            ' caller.
            Try

                '伝票情報をセットしたインスタンスを取得
                IntLib_PosPt = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_Kashi)
                ' Items.Item and CType both throw for a missing or mistyped entry, and either
                ' error leaves the buffers unchanged.
                ClsLib_KindCtlInfo = CType(Cmb_DenpyouKind.Items.Item(IntLib_PosPt), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)


                'ヘッダーインスタンスがNothingの時は、インスタンス生成
                If ClsRef_Header Is Nothing Then
                    ' A Kashi header is created only when none was passed in.
                    ClsRef_Header = New NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
                End If


                '明細の数だけ、インスタンス生成を行う
                ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi) - 1)            '最大数を設定
                ' Example: a Kashi limit of 5 and an incoming array of 5 with only rows 0 and 1
                ' set. The ReDim keeps the length at 5, and the loop creates rows 2, 3 and 4.
                For IntLib_LoopCounter = 0 To ClsRef_Meisai.Length - 1
                    ' Skips rows that already hold an object, so their earlier values stay until
                    ' the transfer overwrites them.
                    If ClsRef_Meisai(IntLib_LoopCounter) Is Nothing Then
                        ' After this, all five slots in the example hold instances, and the array
                        ' goes to the transfer with D_Kashi.
                        ClsRef_Meisai(IntLib_LoopCounter) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
                    End If
                Next IntLib_LoopCounter


                '画面からバッファに移し変え
                Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsRef_Header, ClsRef_Meisai, ClsLib_KindCtlInfo, NSD_PG_DenpyouKind_Cmb_Style.D_Kashi)

            Catch ThisException As Exception
                '例外が発生した時の処理

            End Try

        Finally

        End Try

    End Sub
#End Region
#End Region
End Class
