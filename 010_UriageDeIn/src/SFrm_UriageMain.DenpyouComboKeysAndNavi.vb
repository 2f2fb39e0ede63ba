' Partial form code for a sales slip screen that handles keyboard routing, slip-kind combo setup
' and record navigation. ProcessCmdKey catches the configured function keys and sends them to
' SFrm_UriageMain_KeyDown_Sub, which ends the screen, starts a new slip, prints, writes or moves
' between records. The First, Before, Next and Last buttons and their keys all move through the
' NUD_DispData number box. Init_DenpyouComboBox fills Cmb_DenpyouKind and the Cls_GB_Denpyou
' group-box array in one shared order, and GetDataTypeNo maps a slip kind back to that same loop
' index. Focus handlers only recolour GB_Search and the number box.
Option Explicit On

Imports NSDClass
Imports SyneLin
Imports NSDTextBox
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSDSystemTableWriteSentakuData
Imports NSDSystemTableWriteInputAssist
Imports RalmeLia
Imports VelveNex
Imports GalteDor
Imports Microsoft.VisualBasic.FileIO


Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a one-pixel solid line along the top edge of the area being repainted, in a darker
    ''' shade of the menu strip's back colour. Any exception is swallowed, so a failed paint leaves
    ''' no line and no error.
    ''' </summary>
    Private Sub SFrm_UriageMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            Dim bstr_color As System.Drawing.Color
            Dim bstr_mode As System.Windows.Forms.ButtonBorderStyle
            Dim Int_i As Integer
            Dim int_w As Integer
            Dim Int_Dark As Integer
            Dim Int_FPaint_RGB_B() As Integer
            ' Only e.ClipRectangle is used, so the line is drawn at the top of whatever region
            ' Windows asks to repaint.
            Dim r As Drawing.Rectangle = e.ClipRectangle
            int_w = 1
            ' Each of R, G and B is lowered by this amount to get the line colour.
            Int_Dark = 128
            bstr_mode = Windows.Forms.ButtonBorderStyle.Solid
            ReDim Int_FPaint_RGB_B(2)

            Int_FPaint_RGB_B(0) = MenuStrip.BackColor.R
            Int_FPaint_RGB_B(1) = MenuStrip.BackColor.G
            Int_FPaint_RGB_B(2) = MenuStrip.BackColor.B
            ' Subtracts 128 from each channel and clamps at 0. For example, a back colour of (240,
            ' 240, 240) becomes (112, 112, 112), and (100, 200, 50) becomes (0, 72, 0).
            For Int_i = 0 To Int_FPaint_RGB_B.Length - 1
                If Int_FPaint_RGB_B(Int_i) - Int_Dark < 0 Then
                    Int_FPaint_RGB_B(Int_i) = 0
                Else
                    Int_FPaint_RGB_B(Int_i) -= Int_Dark
                End If
            Next

            ' RGB packs the three channels into an OLE colour value, and ColorTranslator.FromOle
            ' turns it back into a System.Drawing.Color.
            bstr_color = ColorTranslator.FromOle(RGB(Int_FPaint_RGB_B(0), Int_FPaint_RGB_B(1), Int_FPaint_RGB_B(2)))

            ' DrawBorder takes its sides in the order left, top, right, bottom. Only the second
            ' group, the top, is Solid; the other three use ButtonBorderStyle.None, so only the
            ' top line is drawn.
            ControlPaint.DrawBorder(e.Graphics, _
                             r, _
                             bstr_color, _
                             int_w, _
                             ButtonBorderStyle.None, _
                             bstr_color, _
                             int_w, _
                             bstr_mode, _
                             bstr_color, _
                             int_w, _
                             ButtonBorderStyle.None, _
                             bstr_color, _
                             int_w, _
                             ButtonBorderStyle.None)


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the key code of a key-down message before the base class handles it. Anything
    ''' further down the base chain sees the rewritten key.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean

        ' 256 is the Windows key-down message. In System.Windows.Forms.Keys, 112 to 121 are F1 to
        ' F10 and 48 to 57 are D0 to D9. F1 to F9 therefore become the digit keys 1 to 9, and F10
        ' becomes 0.
        If msg.Msg = 256 Then
            Select Case msg.WParam
                    Case CType(112, System.IntPtr)
                        msg.WParam = CType(49, System.IntPtr)
                    Case CType(113, System.IntPtr)
                        msg.WParam = CType(50, System.IntPtr)
                    Case CType(114, System.IntPtr)
                        msg.WParam = CType(51, System.IntPtr)
                    Case CType(115, System.IntPtr)
                        msg.WParam = CType(52, System.IntPtr)
                    Case CType(116, System.IntPtr)
                        msg.WParam = CType(53, System.IntPtr)
                    Case CType(117, System.IntPtr)
                        msg.WParam = CType(54, System.IntPtr)
                    Case CType(118, System.IntPtr)
                        msg.WParam = CType(55, System.IntPtr)
                    Case CType(119, System.IntPtr)
                        msg.WParam = CType(56, System.IntPtr)
                    Case CType(120, System.IntPtr)
                        msg.WParam = CType(57, System.IntPtr)
                    Case CType(121, System.IntPtr)
                        msg.WParam = CType(48, System.IntPtr)
            End Select

        End If

        ' The base call gets the edited msg, because it is passed ByRef. Messages other than
        ' key-down go through unchanged.
        Return MyBase.PreProcessMessage(msg)

    End Function

    ''' <summary>
    ''' Passes only e.KeyCode, without modifier bits, to the shared key routine. Exceptions are
    ''' swallowed here as well as inside that routine.
    ''' </summary>
    Private Sub SFrm_UriageMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            SFrm_UriageMain_KeyDown_Sub(e.KeyCode)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shared key dispatcher for ProcessCmdKey and the form's KeyDown event. It compares the key
    ''' with the configured key values in ClsPub_PgInfo and runs the matching screen action. Every
    ''' action is guarded by a permission flag, an edit lock or a button's Enabled state. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub SFrm_UriageMain_KeyDown_Sub(ByVal IntVal_Keys As System.Windows.Forms.Keys)


        Try
            Dim BlnUpDownFlg As Boolean
            Dim i As Integer
            Dim ClsNL_Cmb_Info As NSDClass.NSD_Combobox_Info

            ' Select Case takes the first matching branch. If two configured keys have the same
            ' value, only the earlier branch in this list runs.
            Select Case IntVal_Keys
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    BlnUpDownFlg = False

                    ' If any combo box in Cls_CmbBoxList has its list open, the END key does not
                    ' close the screen. When the list is Nothing or empty, the flag stays False
                    ' and PgEnd runs.
                    If Not Cls_CmbBoxList Is Nothing Then
                        For i = 0 To Cls_CmbBoxList.Count - 1
                            ClsNL_Cmb_Info = Cls_CmbBoxList.Item(i)
                            If ClsNL_Cmb_Info.Cls_Cmb.DroppedDown Then
                                BlnUpDownFlg = True
                                Exit For

                            End If

                        Next

                    End If

                    If BlnUpDownFlg = False Then
                        PgEnd()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                    ' The flag is set before Btn_New_Click_Sub runs, so that routine sees it; it
                    ' is not set anywhere else in this file.
                    BlnCls_SearchKeyListClear = True
                    Btn_New_Click_Sub(True, True)
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print
                    ' Cls_KeyInfo is indexed by the Cls_FKey key number. A False entry makes the
                    ' print key do nothing.
                    If Cls_KeyInfo(Cls_FKey.Int_Key_Print) = True Then
                        Btn_Print_Click_Sub(False)
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    ' The edit lock is checked before the key permission. While the lock is on,
                    ' the write key leaves the sub without calling WriteData.
                    If BlnCls_EditLock = True Then
                        Exit Sub
                    End If
                    If Cls_KeyInfo(Cls_FKey.Int_Key_Write) = True Then
                        WriteData()
                    End If
                ' The four navigation keys each act only while their button is enabled. This way
                ' the keyboard follows the same availability as the mouse, and both paths run the
                ' same _Click_Sub routines.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData
                    '先頭
                    If Btn_FirstData.Enabled = True Then
                        Btn_FirstData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData
                    '前
                    If Btn_BeforeData.Enabled = True Then
                        Btn_BeforeData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData
                    '後
                    If Btn_NextData.Enabled = True Then
                        Btn_NextData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                    '末尾
                    If Btn_LastData.Enabled = True Then
                        Btn_LastData_Click_Sub()
                    End If

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs before the focused control handles a key. keyData includes modifier bits, unlike the
    ''' e.KeyCode used in the KeyDown path, so the same routine may get keyData with or without
    ''' modifiers depending on how the key arrived.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData

                ' Keys listed here are sent to SFrm_UriageMain_KeyDown_Sub and return True, so the
                ' focused control never receives them. keyData carries modifier bits, so a key
                ' only matches when its configured value has the same modifiers. Delete,
                ' LookFolder and INSERT have no branch in that sub, so on this screen they are
                ' only consumed. HELPList goes on to the focused box, which opens its list.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                SFrm_UriageMain_KeyDown_Sub(keyData)

                ' Returning True marks the key as handled, so the form's KeyDown event is not
                ' raised for it and the action runs only once.
                Return True
        End Select
        ' Keys that match none of the configured values get normal WinForms handling, such as menu
        ' shortcuts and dialog keys.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Rebuilds the slip-kind combo box. Loop index Int_i runs from 0 and each index stands for one
    ''' fixed slip kind; a kind is listed only when its Bln_UsedLargeDenpyouKind flag is set. It
    ''' then builds Cls_GB_Denpyou with one group box per listed item in the same order. Exceptions
    ''' are swallowed, so a failure midway can leave the combo partly filled and the array not
    ''' rebuilt.
    ''' </summary>
    Private Sub Init_DenpyouComboBox()
        Try

            With Cmb_DenpyouKind

                .Items.Clear()
                ' The items are NSD_DenpyouKindCtrlInfo objects, and the combo shows their Name
                ' member as the text.
                .DisplayMember = "Name"

                Dim Int_i As Integer = 0
                ' Used only to look up each kind's display name from the sales style and the
                ' input-program style.
                Dim Cls_InputPgInfo As New NSD_DenpyoDataInfo
                Dim style As NSD_DenpyoDataInfo.NSD_DENPYOU_SIWAKE_STYLE = NSD_DenpyoDataInfo.NSD_DENPYOU_SIWAKE_STYLE.STYLE_URIAGE

                ' Ends only through Exit Do, which happens at Int_i = 10 or any unlisted value.
                ' Every path that skips an item increments Int_i before Continue Do, so the loop
                ' always advances.
                Do
                    Dim BlnAdd As Boolean
                    Dim Cls_DenpyouKindCtrl As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
                    With Cls_DenpyouKindCtrl

                        ' These file numbers are provisional. For kinds that are added, the
                        ' Int_SaikenStyle select further down replaces them.
                        .Int_HeaderFileNo = Cls_HeaderFileInfo.FileNo
                        .Int_MeisaiFileNo = Cls_MeisaiFileInfo.FileNo

                        ' The loop index is passed as the second argument, so each kind gets
                        ' header and detail table data created for its own index.
                        .ObjCls_DataClassObject = ClsPub_Table.GetNewTableData(NSDSystemTable.TableNo.Tbl_UriageDenpyou, Int_i)
                        .ObjCls_MeisaiDataClassObject = ClsPub_Table.GetNewTableData(NSDSystemTable.TableNo.Tbl_UriageMeisai, Int_i)

                        Dim Style_Inputpg As NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE
                        BlnAdd = True
                        ' Flag mapping: indexes 1 and 2 both read Bln_UsedLargeDenpyouKind(1).
                        ' From index 3 to 9, the flag read is Bln_UsedLargeDenpyouKind(Int_i - 1).
                        Select Case Int_i

                            ' Index 0 is never added, so the combo can hold at most nine kinds,
                            ' indexes 1 to 9.
                            Case 0  '売上伝票
                                BlnAdd = False
                            Case 1  '百貨店１
                                If Bln_UsedLargeDenpyouKind(1) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Hyakaten01
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                                    .Cls_GB = GB_Hyakaten01
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 2  '百貨店２
                                If Bln_UsedLargeDenpyouKind(1) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Hyakaten02
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                                    .Cls_GB = GB_Hyakaten02
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 3  '家具
                                If Bln_UsedLargeDenpyouKind(2) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Kagu
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                                    .Cls_GB = GB_Kagu
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 4  '貸衣裳
                                If Bln_UsedLargeDenpyouKind(3) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Kashi
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                                    .Cls_GB = GB_Kashi
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 5  '業務用
                                If Bln_UsedLargeDenpyouKind(4) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Gyousai
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                                    .Cls_GB = GB_Gyousai
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 6  'Type_C
                                If Bln_UsedLargeDenpyouKind(5) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_TypeC
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                                    .Cls_GB = GB_TypeC
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 7  'Type_E
                                If Bln_UsedLargeDenpyouKind(6) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_TypeE
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                                    .Cls_GB = GB_TypeE
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 8  'Type_Sports
                                If Bln_UsedLargeDenpyouKind(7) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Sport
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                                    .Cls_GB = GB_Sports
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            Case 9  'ターンアラウンド伝票
                                If Bln_UsedLargeDenpyouKind(8) = False Then
                                    BlnAdd = False
                                Else
                                    Style_Inputpg = NSD_DenpyoDataInfo.NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Turnaround
                                    .Str_Name = Cls_InputPgInfo.GetDenpyouInputPgName(style, Style_Inputpg)
                                    .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                                    .Cls_GB = GB_Turnaround
                                    .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                End If

                            ' Index 10 ends the list.
                            Case 10 'End
                                Exit Do
                            Case 11
                            Case 12
                            Case 13
                            Case 14
                            Case Else
                                Exit Do

                        End Select
                        ' A skipped kind's control object is disposed right away. Only added
                        ' objects stay alive, owned by the combo's Items.
                        If BlnAdd = False Then
                            Int_i += 1
                            Cls_DenpyouKindCtrl.Dispose()
                            Cls_DenpyouKindCtrl = Nothing
                            Continue Do

                        End If


                        ' Chooses header and detail file numbers from the ledger style. Every kind
                        ' added in this loop sets STYLE_Uriage, so both numbers come from the
                        ' Uriage slip and Uriage detail tables.
                        Select Case .Int_SaikenStyle
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageMeisai)
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin

                                '入金伝票
                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinMeisai)

                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                '仕入伝票
                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireMeisai)
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                '支払伝票
                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiMeisai)


                        End Select


                    End With


                    ' Items keep loop order, so a combo position is not the same as Int_i once any
                    ' kind is skipped.
                    .Items.Add(Cls_DenpyouKindCtrl)
                    Int_i += 1

                Loop

                ' With no items, Cls_GB_Denpyou keeps whatever value it already had.
                If .Items.Count >= 1 Then

                    ' The array index matches the combo item index. For example, if only flags 2
                    ' and 8 are set, items are Kagu (Int_i 3) and Turnaround (Int_i 9), so
                    ' Cls_GB_Denpyou(0) = GB_Kagu and Cls_GB_Denpyou(1) = GB_Turnaround.
                    ReDim Cls_GB_Denpyou(.Items.Count - 1)

                    Dim Cls_Denpyou As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

                    For Int_i = 0 To .Items.Count - 1
                        Cls_Denpyou = CType(.Items(Int_i), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                        Cls_GB_Denpyou(Int_i) = Cls_Denpyou.Cls_GB
                        ' Every kind's group box is moved to the same spot, Top 180 and Left 12,
                        ' and its caption is cleared, so the boxes sit on top of one another.
                        Cls_GB_Denpyou(Int_i).Top = 180
                        Cls_GB_Denpyou(Int_i).Left = 12
                        Cls_GB_Denpyou(Int_i).Text = Nothing
                    Next

                End If

            End With


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Maps a slip kind back to the loop index Init_DenpyouComboBox uses for it, from 0 to 9.
    ''' Several kind variants share one number; for example, every Turnaround variant gives 9 and
    ''' D_Sports1 gives 8. In the earlier example, GB_Kagu's kind gives 3 even though it sits at
    ''' combo position 0.
    ''' </summary>
    Private Function GetDataTypeNo(ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo) As Integer

        Dim IntRtnGetDataTypeNo As Integer = 0
        Try
            With ClsVal_DKind
                ' A kind not listed here keeps the default 0, the same value as D_NyukinDenpyou. A
                ' Nothing argument throws inside the With block, the catch swallows it, and 0 is
                ' returned.
                Select Case .Int_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_NyukinDenpyou
                        '入金伝票
                        IntRtnGetDataTypeNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_6Line, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Tegaki6Line
                        '百貨店１
                        IntRtnGetDataTypeNo = 1

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Type2
                        '百貨店２
                        IntRtnGetDataTypeNo = 2

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        '家具
                        IntRtnGetDataTypeNo = 3

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        '貸衣裳
                        IntRtnGetDataTypeNo = 4

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        '業務用
                        IntRtnGetDataTypeNo = 5

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        'タイプC
                        IntRtnGetDataTypeNo = 6

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        'タイプE
                        IntRtnGetDataTypeNo = 7

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2
                        'Type_Sports
                        IntRtnGetDataTypeNo = 8

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                        'Type_ターンアラウンド
                        IntRtnGetDataTypeNo = 9

                End Select


            End With
        Catch ex As Exception

        End Try


        ' The result is always a number from 0 to 9, whether a kind matched or an exception was
        ' caught.
        Return IntRtnGetDataTypeNo
    End Function

    ''' <summary>
    ''' While any of the five search buttons has focus, the GB_Search frame is drawn in the
    ''' configured title colour.
    ''' </summary>
    Private Sub Btn_SearchData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        Btn_FirstData.GotFocus, Btn_NextData.GotFocus, Btn_BeforeData.GotFocus, Btn_LastData.GotFocus, Btn_HelpList.GotFocus

        Try
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            ' Refresh repaints the group box right away, so the new border colour shows without
            ' waiting for the next paint.
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Puts the GB_Search frame back to white when a search button loses focus.
    ''' </summary>
    Private Sub Btn_SearchData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        Btn_FirstData.LostFocus, Btn_NextData.LostFocus, Btn_BeforeData.LostFocus, Btn_LastData.LostFocus, Btn_HelpList.LostFocus

        Try
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' On focus, the number box gets the input background colour, a font size from
    ''' GetTextFontSize(-1, -1) and the highlighted GB_Search frame.
    ''' </summary>
    Private Sub NUD_DispData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
         NUD_DispData.GotFocus

        Try
            DirectCast(sender, NumericUpDown).BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
            'フォントサイズ
            DirectCast(sender, NumericUpDown).Font = New System.Drawing.Font( _
                DirectCast(sender, NumericUpDown).Font.FontFamily, GetTextFontSize(-1, -1))

            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Undoes the focus styling: white background, the normal text size and a white GB_Search
    ''' frame.
    ''' </summary>
    Private Sub NUD_DispData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
         NUD_DispData.LostFocus

        Try
            DirectCast(sender, NumericUpDown).BackColor = Color.White
            'フォントサイズ
            Dim FromSize As Single = GetTextFontSize(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL)
            ' A Font cannot be created with size 0, so when GetTextFontSize returns 0 the current
            ' font is kept. Only the colours are reset.
            If FromSize = 0.0F Then
            Else
                DirectCast(sender, NumericUpDown).Font = New System.Drawing.Font( _
                DirectCast(sender, NumericUpDown).Font.FontFamily, GetTextFontSize(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL))

            End If

            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each button Click handler only calls its _Click_Sub. SFrm_UriageMain_KeyDown_Sub calls the
    ''' same subs, so clicks and keys share one code path.
    ''' </summary>
    Private Sub Btn_FirstData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FirstData.Click

        Try
            Btn_FirstData_Click_Sub()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves to record 1. If the box already shows 1, setting Value again would change nothing on
    ''' the control, so the first record is shown through Disp_SearchData directly.
    ''' </summary>
    Private Sub Btn_FirstData_Click_Sub()

        Try
            '先頭
            With NUD_DispData
                If .Value <> 1 Then
                    .Value = 1

                Else
                    ' The second argument is the zero-based position: record 1 is index 0.
                    Disp_SearchData(NSD_PG_SearchDataNoStyle.Data_First, 0, -1)

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_BeforeData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BeforeData.Click

        Try
            Btn_BeforeData_Click_Sub()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Steps back one record. It does nothing at 1 or at the box's Minimum, and unlike the First
    ''' and Last subs it does not redisplay the current record.
    ''' </summary>
    Private Sub Btn_BeforeData_Click_Sub()
        Try
            With NUD_DispData
                If .Value <> 1 Then
                    ' Example: Value 5 and Minimum 1 becomes 4. Value 1 does not move even if
                    ' Minimum is 0.
                    If .Value > .Minimum Then
                        .Value -= 1
                    End If
                End If
            End With


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_NextData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NextData.Click

        Try
            Btn_NextData_Click_Sub()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Steps forward one record. It does nothing once Value has reached Maximum.
    ''' </summary>
    Private Sub Btn_NextData_Click_Sub()
        Try
            With NUD_DispData

                If .Value < .Maximum Then
                    .Value += 1
                End If


            End With


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_LastData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LastData.Click

        Try
            Btn_LastData_Click_Sub()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves to the last record, at Maximum. If the box is already there, the record is shown
    ''' through Disp_SearchData directly instead.
    ''' </summary>
    Private Sub Btn_LastData_Click_Sub()
        Try
            '末尾
            With NUD_DispData
                If .Value <> .Maximum Then
                    .Value = .Maximum
                Else
                    ' Converts to a zero-based index. For example, with Maximum 25 the call asks
                    ' for index 24 with the Data_Last style.
                    Disp_SearchData(NSD_PG_SearchDataNoStyle.Data_Last, CInt(.Maximum) - 1, -1)

                End If

            End With


        Catch ex As Exception

        End Try
    End Sub

End Class
