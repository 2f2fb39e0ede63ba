' Maps a table number and field number to that field's column name, and fills an
' NSD_PG_TableFieldInfo with how the field is edited: label, IME mode, allowed characters, input
' style and explanation text. GetTableFieldName is the entry point. It makes sure an info object
' exists, records the field number, and hands off to the method for that table. Sales slip headers
' and detail rows are split further by style number 0–9. The postal code table's method is shown
' here; it ends by calling SetExplanation, which builds the explanation text from the label and
' any combo box list. Further methods report, per table and text box index, a table index, whether
' a slip text box is an input box and whether it is shown.
Option Explicit On
Imports SyneLin

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    ''' <summary>
    ''' Fills ClsRef_Info for fields 0–11 of the postal code table and returns the column name.
    ''' Fields 1–8 share one pattern: IME on, any characters. Field 0 uses postal-code input with
    ''' the IME off. Fields 9–11 take their column names from the StrPub_Field_Name_ values and add
    ''' memo, combo or date handling. A field number outside 0–11 returns Nothing, yet the control
    ''' kind, Str_InsideName and explanation steps still run on the object. Any exception is caught
    ''' and discarded, so whatever name was set by then is returned.
    ''' </summary>
    Private Function GetFieldName_ZipCode(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        Dim StrLoc_Val As String = Nothing
        Try

            With ClsRef_Info
                ' Set before the Select, so every field number, even one that no case matches, is
                ' marked as a text box.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Each case sets only the properties it needs. Others, such as Int_InputStyle,
                ' Int_MaxInputCount or Str_ComboBoxContents, keep whatever the passed object
                ' already held, so a fresh object per field avoids settings left over from another
                ' field.
                Select Case IntVal_FieldNo
                    Case 0
                        StrLoc_Val = "Str_ZipCode"
                        .Str_Name = "郵便番号(7桁)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ZipCode
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ZIPCODE '郵便番号モードで入力
                    Case 1
                        StrLoc_Val = "Str_KoukyouCode"
                        .Str_Name = "全国地方公共団体コード(5桁)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrLoc_Val = "Str_Ken"
                        .Str_Name = "都道府県名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 3
                        StrLoc_Val = "Str_City"
                        .Str_Name = "市町村名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 4
                        StrLoc_Val = "Str_Town"
                        .Str_Name = "町域名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 5
                        StrLoc_Val = "Str_K_Ken"
                        .Str_Name = "都道府県名(カナ)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 6
                        StrLoc_Val = "Str_K_City"
                        .Str_Name = "市町村名(カナ)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 7
                        StrLoc_Val = "Str_K_Town"
                        .Str_Name = "町域名(カナ)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 8
                        StrLoc_Val = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 9
                        StrLoc_Val = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        StrLoc_Val = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Entries are separated by | and each has three colon-separated parts;
                        ' only the first two parts of each entry are used by SetExplanation to
                        ' build the explanation.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 11
                        StrLoc_Val = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Str_InsideName always matches the returned column name, and is Nothing when the
                ' field number is not handled.
                .Str_InsideName = StrLoc_Val
                ' Must run after Str_Name and Str_ComboBoxContents are set, because the
                ' explanation is built from them.
                SetExplanation(ClsRef_Info)
            End With


        Catch ex As Exception

        End Try


        Return StrLoc_Val
    End Function

    ''' <summary>
    ''' Builds Str_Explanation only when no explanation is present yet, so a text set beforehand is
    ''' kept. With a combo box list, each value and label pair is listed in parentheses after
    ''' Str_Name; otherwise the text is Str_Name followed by を入力します。. Exceptions are caught and
    ''' ignored, which leaves whatever explanation had been built up to that point.
    ''' </summary>
    Private Sub SetExplanation(ByRef ClsRef_Info As NSD_PG_TableFieldInfo)

        Try
            Dim StrLoc_Tmp() As String
            Dim StrLoc_Val_2() As String
            Dim IntLoc_Val As Integer

            With ClsRef_Info
                If String.IsNullOrEmpty(ClsRef_Info.Str_Explanation) = True Then
                    'まず副項目として対象の項目が存在しないか調査します。
                    If String.IsNullOrEmpty(ClsRef_Info.Str_ComboBoxContents) = False Then
                        'リストから、選択する項目が存在するため、それに基づき解説を作成します。
                        .Str_Explanation = Nothing
                        ' Empty entries, such as those from a trailing | or a doubled ||, are
                        ' skipped by the check below.
                        StrLoc_Tmp = .Str_ComboBoxContents.Split("|"c)
                        For LoopCnt = 0 To StrLoc_Tmp.Length - 1
                            If String.IsNullOrEmpty(StrLoc_Tmp(LoopCnt)) = True Then
                                Continue For
                            End If
                            ' Appending "::" guarantees at least three parts, so index 1 exists
                            ' even for an entry without a colon. For example, "5" becomes "5::",
                            ' which splits into 5, empty and empty, and adds "5:" to the text. A
                            ' third part, such as the 10 in 0:使用中:10, is not used in the text.
                            StrLoc_Val_2 = (StrLoc_Tmp(LoopCnt) & "::").Split(":"c)
                            IntLoc_Val = 0
                            If IsNumeric(StrLoc_Val_2(0)) = True Then
                                IntLoc_Val = Convert.ToInt32(StrLoc_Val_2(0))
                            End If

                            ' A space separates pairs; the first pair gets none because the
                            ' explanation was cleared to Nothing above.
                            If String.IsNullOrEmpty(.Str_Explanation) = False Then
                                .Str_Explanation += " "
                            End If
                            .Str_Explanation += StrLoc_Val_2(0) & ":" & StrLoc_Val_2(1)
                        Next

                        ' Wraps the pair list in the final sentence. With the list
                        ' 0:使用中:10|1:停止中:30|2:削除:90 and the name 使用種類, the pairs become "0:使用中
                        ' 1:停止中 2:削除", and the result is 使用種類(0:使用中 1:停止中 2:削除)を入力します。
                        .Str_Explanation = .Str_Name & "(" & .Str_Explanation & ")を入力します。"
                    Else
                        '通常通りの解説を付与します。
                        .Str_Explanation = .Str_Name & "を入力します。"
                    End If

                End If

            End With

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shorthand for the full overload with no style number (-1) and BlnVal_WritePg False, so the
    ''' sales slip header and detail tables return Nothing through it.
    ''' </summary>
    Public Function GetTableFieldName(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        Return GetTableFieldName(IntVal_TableNo, IntVal_FieldNo, ClsRef_Info, -1, False)
    End Function
    ''' <summary>
    ''' Same as the full overload with BlnVal_WritePg False. The style number matters only for the
    ''' sales slip header and detail tables.
    ''' </summary>
    Public Function GetTableFieldName(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo, Optional ByVal IntVal_StyleNo As Integer = -1) As String
        Return GetTableFieldName(IntVal_TableNo, IntVal_FieldNo, ClsRef_Info, IntVal_StyleNo, False)
    End Function

    ''' <summary>
    ''' Returns the column name for a field and fills ClsRef_Info through the method for that table.
    ''' A table number without a case, or a sales slip table with a style number outside 0–9
    ''' (including the default -1), returns Nothing; the only thing this method writes then is
    ''' Int_FieldNo. Exceptions are caught and ignored, so the caller gets Nothing or the name
    ''' already obtained.
    ''' </summary>
    Public Function GetTableFieldName(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo, Optional ByVal IntVal_StyleNo As Integer = -1, Optional BlnVal_WritePg As Boolean = False) As String
        Dim StrLoc_Val As String = Nothing
        Try

            ' Because the parameter is ByRef, a Nothing passed in is replaced by a new object,
            ' which the caller's variable then holds.
            If ClsRef_Info Is Nothing = True Then
                ClsRef_Info = New NSD_PG_TableFieldInfo
            End If

            ' Recorded before dispatch, so it is set even when no method handles the table.
            ClsRef_Info.Int_FieldNo = IntVal_FieldNo
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                    ' Only the customer common table receives BlnVal_WritePg; every other table's
                    ' method is called with the field number and info alone.
                    StrLoc_Val = GetFieldName_CustomerCommonInfo(IntVal_FieldNo, ClsRef_Info, BlnVal_WritePg)
                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                    StrLoc_Val = GetFieldName_CustomerOtodokeListInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                    StrLoc_Val = GetFieldName_CustomerHyakaten1Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                    StrLoc_Val = GetFieldName_CustomerHyakaten02Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                    StrLoc_Val = GetFieldName_CustomerKaguInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                    StrLoc_Val = GetFieldName_CustomerKashiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                    StrLoc_Val = GetFieldName_CustomerGyousaiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                    StrLoc_Val = GetFieldName_CustomerTypeCInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                    StrLoc_Val = GetFieldName_CustomerTypeEInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                    StrLoc_Val = GetFieldName_CustomerSportInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                    StrLoc_Val = GetFieldName_CustomerTurnaroundInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                    StrLoc_Val = GetFieldName_GoodsCommonInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                    StrLoc_Val = GetFieldName_GoodsHyakaten1Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                    StrLoc_Val = GetFieldName_GoodsHyakaten02Info(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                    StrLoc_Val = GetFieldName_GoodsKaguInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                    StrLoc_Val = GetFieldName_GoodsKashiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                    StrLoc_Val = GetFieldName_GoodsGyousaiInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                    StrLoc_Val = GetFieldName_GoodsTypeCInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                    StrLoc_Val = GetFieldName_GoodsTypeEInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                    StrLoc_Val = GetFieldName_GoodsSportsInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                    StrLoc_Val = GetFieldName_GoodsTurnaroundInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo
                    StrLoc_Val = GetFieldName_GoodsGaldenexInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo
                    StrLoc_Val = GetFieldName_GoodsSagawaInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo
                    StrLoc_Val = GetFieldName_GoodsSeinouInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                    StrLoc_Val = GetFieldName_GoodsYubinInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                    StrLoc_Val = GetFieldName_OtodokeInfo(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Tantousya
                    StrLoc_Val = GetFieldName_Tantousya(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Bikou
                    StrLoc_Val = GetFieldName_Bikou(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                    StrLoc_Val = GetFieldName_NyuukinStyle(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    StrLoc_Val = GetFieldName_NyuukinDenpyou(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    StrLoc_Val = GetFieldName_NyuukinDenpyouMeisai(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Saiken
                    StrLoc_Val = GetFieldName_Saiken(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_ZipCode
                    StrLoc_Val = GetFieldName_ZipCode(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Tanka
                    StrLoc_Val = GetFieldName_Tanka(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_Bunrui
                    StrLoc_Val = GetFieldName_Bunrui(IntVal_FieldNo, ClsRef_Info)
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ' Sales slip headers are split by style number: 0 is the common header and 1–9
                    ' are the variant headers. Any other value leaves the result Nothing.
                    Select Case IntVal_StyleNo
                        Case 0
                            StrLoc_Val = GetFieldName_UriageCommonHeader(IntVal_FieldNo, ClsRef_Info)
                        Case 1
                            StrLoc_Val = GetFieldName_Uriage_Header_Hyakaten01_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 2
                            StrLoc_Val = GetFieldName_Uriage_Header_Hyakaten02_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 3
                            StrLoc_Val = GetFieldName_Uriage_Header_Kagu_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 4
                            StrLoc_Val = GetFieldName_Uriage_Header_Kashi_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 5
                            StrLoc_Val = GetFieldName_Uriage_Header_Gyousai_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 6
                            StrLoc_Val = GetFieldName_Uriage_Header_TypeC_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 7
                            StrLoc_Val = GetFieldName_Uriage_Header_TypeE_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 8
                            StrLoc_Val = GetFieldName_Uriage_Header_Sports_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 9
                            StrLoc_Val = GetFieldName_Uriage_Header_Turnaround_Info(IntVal_FieldNo, ClsRef_Info)
                    End Select
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    ' Detail rows follow the same 0–9 style numbering as the headers above.
                    Select Case IntVal_StyleNo
                        Case 0
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Common_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 1
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Hyakaten01_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 2
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Hyakaten02_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 3
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Kagu_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 4
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Kashi_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 5
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Gyousai_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 6
                            StrLoc_Val = GetFieldName_Uriage_Meisai_TypeC_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 7
                            StrLoc_Val = GetFieldName_Uriage_Meisai_TypeE_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 8
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Sports_Info(IntVal_FieldNo, ClsRef_Info)
                        Case 9
                            StrLoc_Val = GetFieldName_Uriage_Meisai_Turnaround_Info(IntVal_FieldNo, ClsRef_Info)

                    End Select

            End Select
        Catch ex As Exception

        End Try
        Return StrLoc_Val
    End Function
    ''' <summary>
    ''' Returns only the column name. A throwaway info object is created, filled by the
    ''' four-argument overload, then dropped. For example, table Tbl_ZipCode with field 3 returns
    ''' Str_City.
    ''' </summary>
    Public Function GetTableFieldName(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_FieldNo As Integer, Optional ByVal IntVal_StyleNo As Integer = -1) As String
        Dim StrLoc_Val As String = Nothing
        Try
            Dim ClsLoc_Info As New NSD_PG_TableFieldInfo
            StrLoc_Val = GetTableFieldName(IntVal_TableNo, IntVal_FieldNo, ClsLoc_Info, IntVal_StyleNo)

        Catch ex As Exception

        End Try
        Return StrLoc_Val
    End Function

    ''' <summary>
    ''' Returns 1 for Tbl_OtodokeInfo and 0 for every other input, including tables and style
    ''' numbers not listed, because 0 is the starting value. The branches below all assign 0, so
    ''' they do not change the result.
    ''' </summary>
    Public Function GetTableNoIndex(ByVal IntVal_TableNo As NSDSystemTable.TableNo, Optional ByVal IntVal_StyleNo As Integer = -1) As Integer
        Dim IntLoc_Val As Integer = 0
        Try
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                    IntLoc_Val = 1
                Case NSDSystemTable.TableNo.Tbl_Tantousya
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_Bikou
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_Saiken
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_Tanka
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_Bunrui
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_ZipCode
                    IntLoc_Val = 0
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ' Style 0 has no case here, but the result is still 0 from the initial value.
                    Select Case IntVal_StyleNo
                        Case 1
                            IntLoc_Val = 0
                        Case 2
                            IntLoc_Val = 0
                        Case 3
                            IntLoc_Val = 0
                        Case 4
                            IntLoc_Val = 0
                        Case 5
                            IntLoc_Val = 0
                        Case 6
                            IntLoc_Val = 0
                        Case 7
                            IntLoc_Val = 0
                        Case 8
                            IntLoc_Val = 0
                        Case 9
                            IntLoc_Val = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Select Case IntVal_StyleNo
                        Case 0
                            IntLoc_Val = 0
                        Case 1
                            IntLoc_Val = 0
                        Case 2
                            IntLoc_Val = 0
                        Case 3
                            IntLoc_Val = 0
                        Case 4
                            IntLoc_Val = 0
                        Case 5
                            IntLoc_Val = 0
                        Case 6
                            IntLoc_Val = 0
                        Case 7
                            IntLoc_Val = 0
                        Case 8
                            IntLoc_Val = 0
                        Case 9
                            IntLoc_Val = 0

                    End Select
            End Select

        Catch ex As Exception

        End Try
        Return IntLoc_Val
    End Function


    ''' <summary>
    ''' 入金伝票の入力テキストボックスであるか？
    ''' </summary>
    Public Function IsDenpyouInputTextBox(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_TextIndexNo As Integer _
                                          , ByVal IntVal_StyleNo As Integer, ByRef BlnVal_Visibled As Boolean, Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean
        ' Reports, for a Tbl_NyukinDenpyou or Tbl_NyukinMeisai text box index, whether the box
        ' counts as an input box (the return value) and whether it is shown (BlnVal_Visibled). For
        ' Tbl_NyukinDenpyou, indices 0–7 are input boxes, 8 and 9 are shown but are not input
        ' boxes, and 10 is hidden. For Tbl_NyukinMeisai, indices 2–6 are input boxes and 0, 1 and
        ' 7 are hidden. Unlisted indices and other tables give False and shown.
        Dim BlnLoc_Val As Boolean = False
        Try

            ' The caller's visibility flag is reset to shown on every call, so a value from an
            ' earlier index never carries over; only the hidden cases below clear it.
            BlnVal_Visibled = True
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    Select Case IntVal_TextIndexNo
                        Case 0
                            BlnLoc_Val = True
                        Case 1
                            BlnLoc_Val = True
                        Case 2
                            BlnLoc_Val = True
                        Case 3
                            BlnLoc_Val = True
                        Case 4
                            BlnLoc_Val = True
                        Case 5
                            BlnLoc_Val = True
                        Case 6
                            BlnLoc_Val = True
                        Case 7
                            BlnLoc_Val = True
                        ' Indices 8 and 9 are matched but change nothing, so they stay shown and
                        ' return False.
                        Case 8

                        Case 9

                        Case 10
                            BlnVal_Visibled = False
                    End Select
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    Select Case IntVal_TextIndexNo
                        Case 0
                            BlnVal_Visibled = False
                        Case 1
                            BlnVal_Visibled = False
                        Case 2
                            BlnLoc_Val = True
                        Case 3
                            BlnLoc_Val = True
                        Case 4
                            BlnLoc_Val = True
                        Case 5
                            BlnLoc_Val = True
                        Case 6
                            BlnLoc_Val = True
                        Case 7
                            BlnVal_Visibled = False
                    End Select
            End Select
        Catch ex As Exception

        End Try

        Return BlnLoc_Val
    End Function

    ''' <summary>
    ''' 売上伝票の場合、入金関連のデータが存在するか？
    ''' </summary>
    Public Function IsUriageDenpyou_InputTextBox(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_TextIndexNo As Integer _
                                          , ByVal IntVal_StyleNo As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND _
                                          , ByRef BlnRef_Visibled As Boolean, Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean
        ' Sends a sales slip text box to the check for its style. Tbl_UriageDenpyou with
        ' D_Hyakaten01 goes to IsDenpyouInputTextBox_Hyakaten01; Tbl_UriageMeisai with D_Kashi
        ' goes to IsDenpyouInputTextBox_Kashi. Unlike IsDenpyouInputTextBox, this method does not
        ' reset BlnRef_Visibled itself. For any other table and style combination, the flag keeps
        ' the value the caller passed in and the result is False.
        Dim BlnLoc_Val As Boolean = False
        Try
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Select Case IntVal_StyleNo

                        Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                            ' Only the visibility flag is taken from this call. The helper's
                            ' result, always False, is not stored, so this path returns False
                            ' either way.
                            IsDenpyouInputTextBox_Hyakaten01(IntVal_TableNo, IntVal_TextIndexNo, BlnRef_Visibled, IntVal_StyleNo2)
                    End Select

                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Select Case IntVal_StyleNo

                        Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                            ' Here the helper's result becomes the return value, together with any
                            ' change it makes to BlnRef_Visibled.
                            BlnLoc_Val = IsDenpyouInputTextBox_Kashi(IntVal_TableNo, IntVal_TextIndexNo, BlnRef_Visibled, IntVal_StyleNo2)
                    End Select
            End Select

        Catch ex As Exception

        End Try
        Return BlnLoc_Val
    End Function
    ''' <summary>
    ''' Sets visibility for Tbl_UriageDenpyou text boxes 12–14 from IntVal_StyleNo2. Index 12 is
    ''' hidden when it is 25, indices 13 and 14 are hidden when it is 27, and everything else stays
    ''' shown. The return value is always False.
    ''' </summary>
    Private Function IsDenpyouInputTextBox_Hyakaten01(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_TextIndexNo As Integer _
                                         , ByRef BlnRef_Visibled As Boolean, Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean
        Dim BlnLoc_Val As Boolean = False
        Try
            ' Reset first, so a hidden state from an earlier call is cleared. Other tables,
            ' including Tbl_UriageMeisai, whose branch matches no index, end up shown.
            BlnRef_Visibled = True
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Select Case IntVal_TextIndexNo
                        ' Example: index 12 with IntVal_StyleNo2 25 hides the box. Index 12 with
                        ' 27 leaves it shown, while index 13 with 27 hides it.
                        Case 12
                            Select Case IntVal_StyleNo2
                                Case 25
                                    BlnRef_Visibled = False
                            End Select
                        Case 13
                            Select Case IntVal_StyleNo2
                                Case 27
                                    BlnRef_Visibled = False
                            End Select
                        Case 14
                            Select Case IntVal_StyleNo2
                                Case 27
                                    BlnRef_Visibled = False
                            End Select

                    End Select
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Select Case IntVal_TextIndexNo
                    End Select
            End Select
        Catch ex As Exception

        End Try

        Return BlnLoc_Val
    End Function


End Class
