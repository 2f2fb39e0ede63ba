Option Explicit On

Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

#Region "コントロール初期化"

    ''' <summary>
    ''' コントロール初期化(Load から呼ぶ)
    ''' 使用している伝票から原単価・単価の使用欄を決め(SFrm_Tanka の Init_Control と同じ)、
    ''' 標準コントロール、文字サイズ、単価入力コントロール、取引先グループ№を設定する。
    ''' </summary>
    Private Sub Init_Control()
        ' Any exception ends the remaining steps silently through the empty Catch. The later calls
        ' run in this order because Init_StdControl creates the help label list that
        ' Init_CustomerGroupNo adds to, and Init_End_StdControl disposes the cached button bitmap
        ' only after the other steps have used it.
        Try
            Dim IntLoopCnt As Integer
            ' All five slots are reset first, so a repeated initialisation does not keep flags
            ' from an earlier run.
            For IntLoopCnt = 0 To 4
                BlnCls_Found_GenTanka(IntLoopCnt) = False
                BlnCls_Found_Tanka(IntLoopCnt) = False
            Next
            With ClsPub_Table.MyCompanyInfo
                ' The position in LargeDenpyouUsed is compared with the large-kind numbers below,
                ' so index N stands for kind N.
                For IntLoopCnt = 0 To .LargeDenpyouUsed.Length - 1
                    If .LargeDenpyouUsed(IntLoopCnt) = False Then
                        Continue For
                    End If
                    Select Case IntLoopCnt
                        ' These kinds open only the first original-price column and the first
                        ' price column.
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten, _
                             NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu, _
                             NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C, _
                             NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                            BlnCls_Found_GenTanka(0) = True
                            BlnCls_Found_Tanka(0) = True
                        ' This kind opens three columns of each. The flags are only ever set to
                        ' True, so the result is the union over all used kinds. For example,
                        ' D_Kagu and D_Kashi together give slots 0 to 2 for both.
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                            BlnCls_Found_GenTanka(0) = True
                            BlnCls_Found_GenTanka(1) = True
                            BlnCls_Found_GenTanka(2) = True
                            BlnCls_Found_Tanka(0) = True
                            BlnCls_Found_Tanka(1) = True
                            BlnCls_Found_Tanka(2) = True
                        ' These kinds open a price column but no original-price column.
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai, _
                             NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E, _
                             NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                            BlnCls_Found_Tanka(0) = True
                    End Select
                Next
            End With

            '標準コントロールエリアの初期化
            Init_StdControl()
            '表示テーブルコントロールクラスの生成(一度だけ作り、初期化し直す時も使う)
            If Cls_MainTableCtrlInfo Is Nothing Then
                Cls_MainTableCtrlInfo = New NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            End If
            'テーブル書込クラスの生成(一度だけ作る)
            If Cls_SystemTableWrite Is Nothing Then
                Cls_SystemTableWrite = New NSDSystemTableWrite
                ' The input info is set up only when the writer is first created, not on later
                ' calls.
                Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If
            '入力文字サイズ
            SetTextBoxInitInfo()
            '単価コントロールの設定
            Init_ControlTankaWrite()
            '取引先グループ№
            Init_CustomerGroupNo()
            '変動コントロールの設定
            Init_End_StdControl()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' 単価データ１件を画面に表示する(データが無い場合は画面を空にする)
    ''' </summary>
    ''' <param name="ObjVal_Data">単価データ(NSDTbl_Tanka)</param>
    Private Sub SetDispOneData(ByVal ObjVal_Data As Object)
        Try
            ' The record number stays 0 when no ID has been read; only the first read ID is used.
            Dim Int64Wk_RecodeNo As Long = 0
            If Int64Cls_ReadDataID IsNot Nothing AndAlso Int64Cls_ReadDataID.Length > 0 Then
                Int64Wk_RecodeNo = Int64Cls_ReadDataID(0)
            End If
            If ObjVal_Data Is Nothing Then
                SetCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.ClearCtrl, Int64Wk_RecodeNo, ObjVal_Data)
            Else
                SetCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, Int64Wk_RecodeNo, ObjVal_Data)
                '税区分のリストは対のテキストボックス(保存した区分 0:税込 1:税抜)に合わせる
                Cmb_TaxKbn.SelectedIndex = CInt(Txt_TaxKbn.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
