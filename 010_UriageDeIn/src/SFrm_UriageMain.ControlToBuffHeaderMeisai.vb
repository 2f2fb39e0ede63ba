' Copies field values between a header object with its array of detail-row objects and the form's
' input controls held in ClsVal_DKind, in the direction IntVal_Style selects. Int_SaikenStyle and
' Int_Kind first choose the header and detail table numbers and a layout index.
' ClsPub_SystemTableWrite then supplies field counts, per-position field metadata and the control
' slot for each position. Reflection reads or writes each named field, with combo boxes, ID-linked
' lookups, dates, plain text and check boxes each handled their own way. Header controls come
' first in the shared text-box array, and each detail row follows as a fixed-size block. The
' thread culture is invariant for the whole copy and is restored in Finally.
Partial Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    '''' <summary>
    '''' セット済みの画面項目情報をバッファに移す
    '''' </summary>
    ''''<param name="IntVal_Style">1：バッファーから画面へセット、2：画面からバッファーへセット</param>
    ''''<param name="ClsRef_Header">伝票Ｈクラス参照</param>
    ''''<param name="ClsRef_Meisai">伝票Ｍクラス参照</param>
    ''''<param name="ClsVal_DKind">伝票種別コントロール格納クラス</param>
    ''''<param name="IntVal_DataNo"></param>
    Private Sub SetControlToBuff_DenpyouHeaderMesai(ByVal IntVal_Style As NSDClass.NSD_PG_SetCtrlBuffStyle, _
                                                      ByRef ClsRef_Header As Object, _
                                                      ByRef ClsRef_Meisai() As Object, _
                                                      ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                                      ByVal IntVal_DataNo As Integer)
        ' The caller's culture is captured before the Try so the Finally block can put it back
        ' even when the copy throws midway; every date parse and format below runs under the
        ' invariant culture set next.
        Dim RegionCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        ' Any exception in this block is caught below and not rethrown, so the copy stops at the
        ' failing field and fields already transferred keep their new values.
        Try
            '' アメリカ（英語）の北米地域を表示（日付を yyyy/MM/dd で表示するため）
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            Dim Cls_CalcInfo As New NSDClass.NSD_CalcInfo
            ' Control slot for the current field, as a position in ClsVal_DKind.Cls_TextBox or
            ' Cls_CheckBox. It comes from the table's control-index list and, for detail rows, is
            ' shifted by the row offset.
            Dim IntVal_Fld As Integer
            ' Maps each header field position to its control slot, indexed by the same position
            ' passed to GetTableFieldName so that name and control stay paired.
            Dim Tbl_IndexInfoH As NSDSystemTableWrite.NSDTableItemIndexInfo
            ' Maps each detail field position to its slot within one row; the row offset is added
            ' separately in each detail loop.
            Dim Tbl_IndexInfoM As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim Cls_StrcInfo As NSDStrcInfo
            ' Stays Tbl_Unknown when Int_SaikenStyle matches none of the four cases below, and
            ' every table lookup then runs against that value.
            Dim Tbl_NoH As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' Highest header field position, used by both header loops as an inclusive upper
            ' bound, so positions 0 through this value are visited.
            Dim IntVal_MaxKoH As Integer = 0
            Dim Tbl_NoM As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' Highest detail field position, used inclusively by both detail loops for every row.
            Dim IntVal_MaxKoM As Integer = 0
            ' Only the Uriage kinds and the Nyukin style set this. For Siire, Siharai or an
            ' unlisted kind it stays D_Unknown, and that is the value GetMaxMeisaiCount receives.
            Dim DntKindH As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
            ' Layout index passed with the table number to the metadata calls. It is 0 unless the
            ' selected case sets it, and the Uriage kinds use 1 through 9 in the order of the
            ' Select below.
            Dim IntVal_HeaderIndex As Integer = 0
            Dim IntVal_MeisaiIndex As Integer = 0
            ' Receives the header table's text-box field count, which is the slot where the first
            ' detail row's controls start in the shared text-box array.
            Dim IntVal_SaikenStyle As Integer
            ' Receives the detail table's text-box field count, which is the width of one row's
            ' block of slots; row n starts at IntVal_SaikenStyle plus n times this value.
            Dim IntVal_MeisaiCount As Integer
            ' Receives GetMaxMeisaiCount for DntKindH. Only the control-to-buffer direction uses
            ' it as its row count, while the buffer-to-control direction walks
            ' ClsRef_Meisai.Length instead.
            Dim IntVal_GetMeisaiCount As Integer

            ' Each branch picks the table pair, and only Uriage further branches on Int_Kind;
            ' there the header and detail layout indexes always get the same number.
            Select Case ClsVal_DKind.Int_SaikenStyle
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    '' 伝票の種類により画面にコントロールをセット
                    Tbl_NoH = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Tbl_NoM = NSDSystemTable.TableNo.Tbl_UriageMeisai

                    ' An Int_Kind not listed here leaves DntKindH as D_Unknown and both indexes at
                    ' 0, while the tables stay the Uriage pair.
                    Select Case ClsVal_DKind.Int_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                            IntVal_HeaderIndex = 1
                            IntVal_MeisaiIndex = 1

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                            IntVal_HeaderIndex = 2
                            IntVal_MeisaiIndex = 2

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                            IntVal_HeaderIndex = 3
                            IntVal_MeisaiIndex = 3

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                            IntVal_HeaderIndex = 4
                            IntVal_MeisaiIndex = 4

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                            IntVal_HeaderIndex = 5
                            IntVal_MeisaiIndex = 5

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                            IntVal_HeaderIndex = 6
                            IntVal_MeisaiIndex = 6

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                            IntVal_HeaderIndex = 7
                            IntVal_MeisaiIndex = 7

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                            IntVal_HeaderIndex = 8
                            IntVal_MeisaiIndex = 8

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                            DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                            IntVal_HeaderIndex = 9
                            IntVal_MeisaiIndex = 9
                    End Select
                ' Nyukin has a single layout, so both indexes are set to 0 explicitly.
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    Tbl_NoH = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    Tbl_NoM = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    DntKindH = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_NyuukinDenpyou
                    IntVal_HeaderIndex = 0
                    IntVal_MeisaiIndex = 0
                ' Siire and Siharai set only the tables; the header kind stays D_Unknown and both
                ' indexes stay 0.
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                    Tbl_NoH = NSDSystemTable.TableNo.Tbl_SiireDenpyou
                    Tbl_NoM = NSDSystemTable.TableNo.Tbl_SiireMeisai
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                    Tbl_NoH = NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                    Tbl_NoM = NSDSystemTable.TableNo.Tbl_SiharaiMeisai
            End Select
            '明細数を取得
            IntVal_GetMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(DntKindH, 0)


            '' 伝票テーブルの項目数を求める
            IntVal_MaxKoH = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_NoH, IntVal_HeaderIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '伝票明細テーブルの項目数を求める
            IntVal_MaxKoM = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_NoM, IntVal_MeisaiIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '伝票テーブルの項目数（TextBoxの入力項目数）を求める
            IntVal_SaikenStyle = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_NoH, IntVal_HeaderIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '伝票明細テーブルの項目数（TextBoxの入力項目数）を求める
            IntVal_MeisaiCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_NoM, IntVal_MeisaiIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '' 伝票のテーブル項目（Textboxのコントロールインデックス）を取得
            Tbl_IndexInfoH = ClsPub_SystemTableWrite.TableCtrlIndex(Tbl_NoH, IntVal_HeaderIndex)
            '' 伝票明細のテーブル項目（Textboxのコントロールインデックス）を取得
            Tbl_IndexInfoM = ClsPub_SystemTableWrite.TableCtrlIndex(Tbl_NoM, IntVal_MeisaiIndex)

            Dim Tbl_No As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim IntVal_TotalMaxKoH As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_No, IntVal_HeaderIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim Tbl_IndexInfoFtr As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(Tbl_No, IntVal_HeaderIndex)
            ''-----------------------------------

            Dim IntVal_IdxM As Integer = 0

            Cls_StrcInfo = New NSDStrcInfo

            ' Only BufferToCtrl and CtrlToBuffer do work. Any other IntVal_Style value leaves the
            ' controls and buffers untouched, apart from the culture switch and restore.
            Select Case IntVal_Style
                ' Fills the controls from ClsRef_Header and then from each element of
                ' ClsRef_Meisai; in this branch the buffers are only read.
                Case NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl
                    '' 伝票に転送

                    Dim DtTmp As New NSDDate

                    ''-----------------------------------
                    '' ヘッダー１の項目を取得してセット
                    For IntVal_IdxM = 0 To IntVal_MaxKoH
                        ' A local declared inside a loop keeps its value from the previous pass
                        ' unless it is initialised, so this reset keeps metadata from an earlier
                        ' position from being reused when GetTableFieldName fills it.
                        Dim Cls_TableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                        ' Passes the layout index as the last argument, so the names line up with
                        ' the control-index list in Tbl_IndexInfoH built with the same index.
                        Dim StrVal_HName As String = ClsPub_SystemTableWrite.GetTableFieldName(Tbl_NoH, IntVal_IdxM, Cls_TableFieldInfo, IntVal_HeaderIndex)
                        ' Positions not marked for control input have no control to fill, so they
                        ' are skipped before Tbl_IndexInfoH is consulted.
                        If Cls_TableFieldInfo.Bln_CtrlDataInput = False Then Continue For

                        ' Header fields use the slot from the index list as is; no row offset
                        ' applies to them.
                        IntVal_Fld = Tbl_IndexInfoH.Items(IntVal_IdxM)
                        ' An empty name skips the position, so the slot read above gets no value
                        ' written.
                        If String.IsNullOrEmpty(StrVal_HName) = False Then
                            ' GetField looks up a public field by exact name on the header's
                            ' runtime type and returns Nothing when none matches, so the metadata
                            ' names must match the buffer class's fields.
                            Dim Fld As Reflection.FieldInfo = ClsRef_Header.GetType.GetField(StrVal_HName)
                            ' Only the text-box and check-box kinds are handled; any other control
                            ' kind leaves its control unchanged.
                            Select Case Cls_TableFieldInfo.Int_ControlKind
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                    '表示文字列属性が１ならコンボボックス
                                    If (Cls_TableFieldInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                        If Fld Is Nothing = False Then
                                            ' Picks the combo item whose Int_UseKind equals the
                                            ' stored field value, compared late-bound against the
                                            ' Object returned by GetValue; with no match,
                                            ' SelectedIndex keeps whatever it held before.
                                            With ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetComboBox
                                                For IntVal_Idx = 0 To .Items.Count - 1
                                                    Dim ClsList As NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo = .Items(IntVal_Idx)
                                                    If ClsList.Int_UseKind = Fld.GetValue(ClsRef_Header) Then
                                                        ' The first matching item wins, so a later item with
                                                        ' the same Int_UseKind is never selected.
                                                        .SelectedIndex = IntVal_Idx
                                                        Exit For
                                                    End If
                                                Next
                                            End With
                                        End If
                                        ' Combo-backed fields skip the ID, date and text handling
                                        ' below whether or not an item matched.
                                        Continue For
                                    ElseIf (Cls_TableFieldInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) <> 0 Then
                                        ' ID-linked field: the buffer holds a numeric ID of a
                                        ' record in another data file. The box shows a field of
                                        ' that record, and Tag keeps the ID.
                                        Dim objLinkRecord As Object = Nothing
                                        Dim IntVal_NameNo As Long = 0
                                        Dim objVal As Object = Fld.GetValue(ClsRef_Header)
                                        If objVal IsNot Nothing AndAlso IsNumeric(objVal) Then
                                            ' A Nothing or non-numeric value leaves the ID at 0,
                                            ' which is handled the same as no link.
                                            IntVal_NameNo = objVal
                                        End If
                                        ' ID 0 means no linked record, so the box is reset with
                                        ' InitCtrol_TextBoxValue instead of being looked up.
                                        If IntVal_NameNo = 0 Then
                                            '初期化
                                            InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(IntVal_Fld))
                                        Else
                                            Dim IntVal_ErrorIndex As Integer = 0
                                            ' Resolves the link table number to its data file
                                            ' through UseTableName; the result is cast to
                                            ' NSD_DataFileInfoName to reach FileNo.
                                            Dim Int_FID As NSDDataFile.NSD_FILE_NO = CType(ClsPub_DataFile.UseTableName(Cls_TableFieldInfo.Int_LinkTableNo), NSDDataFile.NSD_DataFileInfoName).FileNo
                                            ' When the read fails, neither Tag nor Text is
                                            ' touched, so the box keeps its previous content.
                                            If ClsPub_DataFile.Read_DataFile(objLinkRecord, IntVal_ErrorIndex, Int_FID, IntVal_NameNo, Nothing) = True Then
                                                ' Tag carries the ID so the control-to-buffer pass
                                                ' can write it back, since Text now shows the
                                                ' looked-up value rather than the ID.
                                                ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Tag = IntVal_NameNo
                                                ' Gets the name of the linked record's field by
                                                ' Str_LinkFieldNo, with -1 as the layout argument;
                                                ' that name is then read from the loaded record by
                                                ' reflection.
                                                Dim Str_Val As String = ClsPub_SystemTableWrite.GetTableFieldName(Cls_TableFieldInfo.Int_LinkTableNo, Cls_TableFieldInfo.Str_LinkFieldNo, -1)
                                                If objLinkRecord IsNot Nothing Then
                                                    ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = objLinkRecord.GetType.GetField(Str_Val).GetValue(objLinkRecord)
                                                End If
                                            End If
                                        End If
                                        Continue For
                                    End If
                                    ' Date fields get text formatted as yyyy/MM/dd. A Nothing
                                    ' field, an empty string or a value equal to Nothing clears
                                    ' the box instead.
                                    If Cls_TableFieldInfo.Txt_InputString = NSDTextBox.INPUT_STRING.DateNo Then
                                        If Fld.GetValue(ClsRef_Header) Is Nothing Then
                                            InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(IntVal_Fld))
                                        Else
                                            Dim StrValue As Object = Fld.GetValue(ClsRef_Header)
                                            If TypeOf StrValue Is String Then
                                                If String.IsNullOrEmpty(StrValue) = True Then
                                                    InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(IntVal_Fld))
                                                Else
                                                    ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = DtTmp.DateFormat(StrValue, "yyyy/MM/dd")
                                                End If
                                            Else
                                                ' The comparison with Nothing is late-bound, so a
                                                ' non-string value equal to its type's default, such
                                                ' as an unset Date, counts as Nothing and clears the
                                                ' box.
                                                If StrValue = Nothing Then
                                                    InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(IntVal_Fld))
                                                Else
                                                    ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = DtTmp.DateFormat(StrValue, "yyyy/MM/dd")
                                                End If

                                            End If
                                        End If
                                    Else
                                        ' Other text fields get the raw field value, converted to
                                        ' String on assignment; this line looks the field up by
                                        ' name again rather than reusing Fld.
                                        ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = ClsRef_Header.GetType.GetField(StrVal_HName).GetValue(ClsRef_Header)
                                    End If
                                ' The header branch first checks that the check-box array exists;
                                ' ChangeValueType with Fld turns the stored value into the value
                                ' assigned to Checked.
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                    If ClsVal_DKind.Cls_CheckBox Is Nothing = False Then
                                        Dim DtTmpVal As Object = Fld.GetValue(ClsRef_Header)
                                        ClsVal_DKind.Cls_CheckBox(IntVal_Fld).SetCheckBox.Checked = ChangeValueType(Fld, DtTmpVal, False)
                                    End If
                            End Select
                        End If
                    Next
                    ''-----------------------------------
                    '' ヘッダー１にセットした後、明細行の数値をセット
                    ''-----------------------------------
                    If ClsRef_Meisai Is Nothing = False Then
                        ' The row count comes from the passed array's length, not from
                        ' GetMaxMeisaiCount, so a shorter array fills fewer rows and later row
                        ' controls keep their content.
                        For IntVal_Idx = 0 To ClsRef_Meisai.Length - 1

                            ' Every row repeats the same detail field positions, from 0 through
                            ' IntVal_MaxKoM inclusive.
                            For IntVal_IdxM = 0 To IntVal_MaxKoM
                                Dim Cls_TableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                                ' Same metadata lookup as the header loop, but with the detail
                                ' table and detail layout index; the info is reset for each
                                ' position for the same reason.
                                Dim StrVal_MName As String = ClsPub_SystemTableWrite.GetTableFieldName(Tbl_NoM, IntVal_IdxM, Cls_TableFieldInfo, IntVal_MeisaiIndex)
                                If Cls_TableFieldInfo.Bln_CtrlDataInput = False Then Continue For

                                ' Base slot of this field within one row. For example, with a
                                ' header text-box count of 20, a row width of 8, base slot 3 and
                                ' row 2, the next line gives 3 + (20 + 8 * 2) = 39.
                                IntVal_Fld = Tbl_IndexInfoM.Items(IntVal_IdxM)
                                ' 各行数分インデックスをずらす
                                IntVal_Fld = IntVal_Fld + (IntVal_SaikenStyle + IntVal_MeisaiCount * IntVal_Idx)

                                ' Fld is looked up on each row element's own runtime type, so each
                                ' element must be non-null and carry the named field.
                                If String.IsNullOrEmpty(StrVal_MName) = False Then
                                    Dim Fld As Reflection.FieldInfo = ClsRef_Meisai(IntVal_Idx).GetType.GetField(StrVal_MName)
                                    Select Case Cls_TableFieldInfo.Int_ControlKind
                                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                            '表示文字列属性が１ならコンボボックス
                                            If (Cls_TableFieldInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                                ' Same combo matching as the header, reading the
                                                ' row's field by name again for each item compared.
                                                With ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetComboBox
                                                    For IntVal_Idx2 = 0 To .Items.Count - 1
                                                        Dim ClsList As NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo = .Items(IntVal_Idx2)
                                                        If ClsList.Int_UseKind = ClsRef_Meisai(IntVal_Idx).GetType.GetField(StrVal_MName).GetValue(ClsRef_Meisai(IntVal_Idx)) Then
                                                            .SelectedIndex = IntVal_Idx2
                                                            Exit For
                                                        End If
                                                    Next
                                                End With
                                                ' As with the header, combo fields skip the ID, date
                                                ' and text handling that follows.
                                                Continue For
                                            ElseIf (Cls_TableFieldInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) <> 0 Then
                                                ' ID-linked detail field, handled as in the header:
                                                ' 0 or a non-numeric value clears the box; otherwise
                                                ' the linked record's field is shown and the ID kept
                                                ' in Tag.
                                                Dim objLinkRecord As Object = Nothing
                                                Dim IntVal_NameNo As Long = 0
                                                Dim objVal As Object = Fld.GetValue(ClsRef_Meisai(IntVal_Idx))
                                                If objVal IsNot Nothing AndAlso IsNumeric(objVal) Then
                                                    IntVal_NameNo = objVal
                                                End If
                                                If IntVal_NameNo = 0 Then
                                                    '初期化
                                                    InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(IntVal_Fld))
                                                Else
                                                    Dim IntVal_ErrorIndex As Integer = 0
                                                    Dim Int_FID As NSDDataFile.NSD_FILE_NO = CType(ClsPub_DataFile.UseTableName(Cls_TableFieldInfo.Int_LinkTableNo), NSDDataFile.NSD_DataFileInfoName).FileNo
                                                    ' A failed read leaves this row's box unchanged.
                                                    If ClsPub_DataFile.Read_DataFile(objLinkRecord, IntVal_ErrorIndex, Int_FID, IntVal_NameNo, Nothing) = True Then
                                                        ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Tag = IntVal_NameNo
                                                        Dim Str_Val As String = ClsPub_SystemTableWrite.GetTableFieldName(Cls_TableFieldInfo.Int_LinkTableNo, Cls_TableFieldInfo.Str_LinkFieldNo, -1)
                                                        ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = objLinkRecord.GetType.GetField(Str_Val).GetValue(objLinkRecord)

                                                    End If
                                                End If
                                                Continue For
                                            End If
                                            ' Date handling matches the header, except that a
                                            ' Nothing field value reaches the type test directly;
                                            ' it is not a String, and the late-bound comparison
                                            ' below then clears the box.
                                            If Cls_TableFieldInfo.Txt_InputString = NSDTextBox.INPUT_STRING.DateNo Then
                                                Dim StrValue As Object = Fld.GetValue(ClsRef_Meisai(IntVal_Idx))
                                                If TypeOf StrValue Is String Then
                                                    If String.IsNullOrEmpty(StrValue) = True Then
                                                        InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(IntVal_Fld))
                                                    Else
                                                        ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = DtTmp.DateFormat(StrValue, "yyyy/MM/dd")
                                                    End If
                                                Else
                                                    If StrValue = Nothing Then
                                                        InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(IntVal_Fld))
                                                    Else
                                                        ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = DtTmp.DateFormat(StrValue, "yyyy/MM/dd")
                                                    End If

                                                End If
                                            Else
                                                ' Non-date detail text takes the field value through
                                                ' Fld, converted to String on assignment.
                                                ClsVal_DKind.Cls_TextBox(IntVal_Fld).SetTextBox.Text = Fld.GetValue(ClsRef_Meisai(IntVal_Idx))
                                            End If
                                        ' Detail check boxes are set through ChangeValueType just
                                        ' as in the header.
                                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                            Dim DtTmpVal As Object = Fld.GetValue(ClsRef_Meisai(IntVal_Idx))
                                            ClsVal_DKind.Cls_CheckBox(IntVal_Fld).SetCheckBox.Checked = ChangeValueType(Fld, DtTmpVal, False)
                                    End Select
                                End If
                            Next
                        Next
                    End If

                    ' The date helper is created once per call and shared by the header and detail
                    ' passes, so it is released only after both finish.
                    DtTmp = Nothing
                ' Reads the controls back into ClsRef_Header and into the first
                ' IntVal_GetMeisaiCount elements of ClsRef_Meisai; in this branch the controls are
                ' only read.
                Case NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer
                    '' 伝票データを取得

                    '' ヘッダー１の項目を取得してセット
                    For IntVal_IdxM = 0 To IntVal_MaxKoH
                        ' Reset on every pass for the same reason as in the other direction,
                        ' because GetTableFieldName fills it for the position.
                        Dim Cls_TableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                        ' This direction passes IntVal_DataNo as the layout argument for names,
                        ' while the slots still come from Tbl_IndexInfoH built with
                        ' IntVal_HeaderIndex; both must give the same field order for names and
                        ' slots to line up.
                        Dim StrVal_HName As String = ClsPub_SystemTableWrite.GetTableFieldName(Tbl_NoH, IntVal_IdxM, Cls_TableFieldInfo, IntVal_DataNo)
                        If Cls_TableFieldInfo.Bln_CtrlDataInput = False Then Continue For

                        ' This direction uses its own slot variable and leaves IntVal_Fld
                        ' untouched.
                        Dim IntVal_Fld1 As Integer = Tbl_IndexInfoH.Items(IntVal_IdxM)
                        If String.IsNullOrEmpty(StrVal_HName) = False Then
                            ' Fld1 is Nothing when no public field has this name; the plain-text
                            ' path checks for that before writing.
                            Dim Fld1 As Reflection.FieldInfo = ClsRef_Header.GetType.GetField(StrVal_HName)
                            Select Case Cls_TableFieldInfo.Int_ControlKind
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                    '表示文字列属性が１ならコンボボックス
                                    If (Cls_TableFieldInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                        ' With no item selected, SelectedItem is Nothing and -1 is
                                        ' stored, as the core's control-to-buffer copy does.
                                        Fld1.SetValue(ClsRef_Header, If(ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetComboBox.SelectedItem Is Nothing, -1, CType(ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetComboBox.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind))
                                    Else
                                        ' The box text is the starting value, which the date rule,
                                        ' the ID rule and the final type conversion may each
                                        ' replace before it is stored.
                                        Dim objValue As Object = ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetTextBox.Text
                                        Select Case Cls_TableFieldInfo.Txt_InputString
                                            ' IsDate and CDate parse under the invariant culture
                                            ' set at the top, not under the user's regional
                                            ' settings.
                                            Case NSDTextBox.INPUT_STRING.DateNo
                                                If objValue IsNot Nothing Then
                                                    If IsDate(objValue) Then
                                                        ' In a custom format, '/' writes the culture's date
                                                        ' separator, which is '/' under the invariant
                                                        ' culture, so the stored text has the same form on
                                                        ' any machine.
                                                        objValue = Format(CDate(objValue), "yyyy/MM/dd")
                                                    Else
                                                        ' Text that does not parse as a date becomes
                                                        ' Nothing, and ChangeValueType decides what is
                                                        ' stored for it.
                                                        objValue = Nothing
                                                    End If
                                                End If
                                        End Select
                                        ' This Select masks the flag value to the combo and ID
                                        ' bits, so the ID case runs whenever the ID bit is set,
                                        ' even when other style bits are set too.
                                        Select Case Cls_TableFieldInfo.Int_Specially_InputStyle And (NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue Or NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue)
                                            Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                                                Dim IntVal_ComboBoxIndex As Integer = Cls_TableFieldInfo.Str_ComboBoxContents
                                                If objValue Is Nothing Then
                                                    objValue = 0
                                                Else
                                                    If IsNumeric(objValue) Then
                                                        objValue = Convert.ToInt32(objValue)
                                                    End If
                                                End If
                                            ' ID fields store Tag, which the buffer-to-control
                                            ' pass set to the record ID, instead of the displayed
                                            ' text; a Tag that was never set is passed on as
                                            ' Nothing.
                                            Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                                                'コードを取得
                                                objValue = ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetTextBox.Tag
                                        End Select
                                        ' ChangeValueType adapts the value to the field before
                                        ' SetValue, because SetValue throws when the value's type
                                        ' does not fit the field.
                                        If Fld1 IsNot Nothing Then
                                            objValue = ChangeValueType(Fld1, objValue, False)
                                            Fld1.SetValue(ClsRef_Header, objValue)
                                        End If
                                    End If
                                ' Checked is a Boolean, so ChangeValueType adapts it to the
                                ' field's type before it is stored on the header.
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                    If ClsVal_DKind.Cls_CheckBox Is Nothing = False Then
                                        Dim objValue As Object = ClsVal_DKind.Cls_CheckBox(IntVal_Fld1).SetCheckBox.Checked
                                        objValue = ChangeValueType(Fld1, objValue, False)
                                        Fld1.SetValue(ClsRef_Header, objValue)
                                    End If
                            End Select
                        End If
                    Next

                    '' ヘッダー１にセットした後、明細行の数値をセット
                    For IntVal_Idx = 0 To IntVal_GetMeisaiCount - 1

                        ' Rows here come from GetMaxMeisaiCount, so ClsRef_Meisai needs at least
                        ' that many elements; each row visits the same field positions as in the
                        ' other direction.
                        For IntVal_IdxM = 0 To IntVal_MaxKoM
                            Dim Cls_TableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                            ' As in the header pass, IntVal_DataNo selects the names, while
                            ' Tbl_IndexInfoM, built with IntVal_MeisaiIndex, gives the slots.
                            Dim StrVal_MName As String = ClsPub_SystemTableWrite.GetTableFieldName(Tbl_NoM, IntVal_IdxM, Cls_TableFieldInfo, IntVal_DataNo)
                            If Cls_TableFieldInfo.Bln_CtrlDataInput = False Then Continue For

                            ' The row offset is added exactly as in the buffer-to-control pass, so
                            ' each row reads back from the same slots it was filled into.
                            Dim IntVal_Fld1 As Integer = Tbl_IndexInfoM.Items(IntVal_IdxM)
                            ' 各行数分インデックスをずらす
                            IntVal_Fld1 = IntVal_Fld1 + (IntVal_SaikenStyle + IntVal_MeisaiCount * IntVal_Idx)

                            If String.IsNullOrEmpty(StrVal_MName) = False Then
                                ' The field is looked up on each row element separately, so that
                                ' element must be non-null.
                                Dim Fld1 As Reflection.FieldInfo = ClsRef_Meisai(IntVal_Idx).GetType.GetField(StrVal_MName)
                                Select Case Cls_TableFieldInfo.Int_ControlKind
                                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                        '表示文字列属性が１ならコンボボックス
                                        If (Cls_TableFieldInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                            ' Like the header combo, no selection stores -1.
                                            Fld1.SetValue(ClsRef_Meisai(IntVal_Idx), If(ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetComboBox.SelectedItem Is Nothing, -1, CType(ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetComboBox.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind))
                                        Else
                                            ' Same text, date and ID handling as the header,
                                            ' writing into the current row element.
                                            Dim objValue As Object = ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetTextBox.Text
                                            Select Case Cls_TableFieldInfo.Txt_InputString
                                                Case NSDTextBox.INPUT_STRING.DateNo
                                                    If objValue IsNot Nothing Then
                                                        If IsDate(objValue) Then
                                                            objValue = Format(CDate(objValue), "yyyy/MM/dd")
                                                        Else
                                                            objValue = Nothing
                                                        End If
                                                    End If
                                            End Select
                                            Select Case Cls_TableFieldInfo.Int_Specially_InputStyle And (NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue Or NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue)
                                                Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                                                    Dim IntVal_ComboBoxIndex As Integer = Cls_TableFieldInfo.Str_ComboBoxContents
                                                    If objValue Is Nothing Then
                                                        objValue = 0
                                                    Else
                                                        If IsNumeric(objValue) Then
                                                            objValue = Convert.ToInt32(objValue)
                                                        End If
                                                    End If
                                                Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                                                    'コードを取得
                                                    objValue = ClsVal_DKind.Cls_TextBox(IntVal_Fld1).SetTextBox.Tag
                                            End Select
                                            If Fld1 IsNot Nothing Then
                                                objValue = ChangeValueType(Fld1, objValue, False)
                                                Fld1.SetValue(ClsRef_Meisai(IntVal_Idx), objValue)
                                            End If
                                        End If
                                    ' The detail check-box path writes only when Fld1 was found,
                                    ' converting Checked to the field's type first.
                                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                        Dim objValue As Object = ClsVal_DKind.Cls_CheckBox(IntVal_Fld1).SetCheckBox.Checked
                                        If Fld1 IsNot Nothing Then
                                            objValue = ChangeValueType(Fld1, objValue, False)
                                            Fld1.SetValue(ClsRef_Meisai(IntVal_Idx), objValue)
                                        End If
                                End Select
                            End If

                        Next
                    Next

            End Select


            Cls_StrcInfo = Nothing


        Catch ex As Exception

        Finally
            ''過去処理で変更した CultureInfo に戻す
            System.Threading.Thread.CurrentThread.CurrentCulture = RegionCultureInfo
        End Try
    End Sub


End Class
