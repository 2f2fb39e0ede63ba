Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Partial Public Class SFrm_UriageMain

    '---------------------------------------------------------------------------
    'プロシージャ名：  Init_DenpyouPrintInfo
    '
    '処理内容      :   伝票種類ごとの印刷情報(印刷パターン・プリンター設定・読込情報)を作成し、
    '                  伝票種類の印刷ページ処理(PrintPage_*)と印刷プレビュー表示を印刷情報に結び付ける
    '
    '返り値        :   なし
    '---------------------------------------------------------------------------
    Private Sub Init_DenpyouPrintInfo()
        ' Any exception, such as a combo item that is not an NSD_DenpyouKindCtrlInfo, silently
        ' ends the whole loop, so kinds after the failing item are not wired here.
        Try
            Dim DtVal_DenpyouInfo As New NSD_DenpyoDataInfo
            ' The image file names are read once and handed to every kind's Init_* call below.
            Dim StrVal_DenpyouImageFileName() As String = DtVal_DenpyouInfo.ReadDenpyouImageFileName()

            For Each ObjItem As Object In Cmb_DenpyouKind.Items
                Dim ClsDKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = CType(ObjItem, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                ' Reset for each item, so a kind that matches no Case below leaves its print info
                ' with a Nothing page handler instead of the previous kind's handler.
                Dim Event_PrintPage As PrintPageEventHandler = Nothing

                ' Each kind's Init_* call runs before the wiring step below, which reads
                ' ClsDKind.Cls_PrintInfo only after that call.
                Select Case ClsDKind.Int_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                        Call Init_Hyakaten01(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_Hyakaten01
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                        Call Init_Hyakaten02(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_Hyakaten02
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        Call Init_Kagu(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_Kagu
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        Call Init_Kashi(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_Kashi
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        Call Init_Gyousai(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_Gyousai
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        Call Init_TypeC(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_TypeC
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        Call Init_TypeE(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_TypeE
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                        Call Init_Sports(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_Sports
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                        Call Init_Turnaround(ClsDKind, StrVal_DenpyouImageFileName)
                        Event_PrintPage = AddressOf PrintPage_Turnaround
                End Select

                '印刷・プレビューのページ処理
                If ClsDKind.Cls_PrintInfo IsNot Nothing Then
                    ' Every print info of the kind gets the same page handler; for example, a Kagu
                    ' kind with three entries gets PrintPage_Kagu on all three.
                    For Each ClsPrintInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo In ClsDKind.Cls_PrintInfo
                        ' Empty slots in the print info array are skipped instead of throwing.
                        If ClsPrintInfo Is Nothing Then Continue For
                        ClsPrintInfo.Int_Instance_Event_PrintPage = Event_PrintPage
                        ' The preview display is the same Denpyou_PrintPreview method for every
                        ' kind; only the page handler differs.
                        ClsPrintInfo.Int_Instance_Event_PrintPreviewShow = AddressOf ClsPub_DenpyouPrint.Denpyou_PrintPreview
                    Next
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

End Class
