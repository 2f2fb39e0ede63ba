' Builds the fixed list of 36 output columns for a sales-header record by walking one counter
' through a Select Case and turning each case's Object array into an NSDOut_ItemName appended to
' Items. Each entry's column number equals its position, so case order is column order. Entries 1
' and 2 also get a value description of style Value_GetLinkData that names a field of
' Tbl_CustomerCommonInfo; all other entries keep whatever ValueInfo NSDOut_ItemName gives them.
' The second nested class only declares its own public Items array and fills nothing here.
Option Strict Off
Option Explicit On

Imports KanriIn.Mdl_Common
Imports SyneLin.LibMyCtrl
Imports SyneLin.LibNSData
Imports SyneLin.Mdl_NSDMain
Imports SyneLin.NSDCommon
Imports SyneLin.NSDConst
Imports SyneLin.NSDStruct

Partial Public Class NSDSystemTable


    Partial Public Class NSDOut_Uriage_Header_Gyousai_InfoInfo

        ''' <summary>
        ''' Fills Items with the column definitions when the object is created. Any exception ends
        ''' construction silently, leaving Items with the entries appended up to that point.
        ''' </summary>
        Public Sub New()

            Try
                '========================================================================================
                'テーブル名
                '========================================================================================
                Dim OutName As NSDOut_ItemNameInfo
                ' j selects the case and indexes Items; i becomes ColNo. Both start at 0 and rise
                ' together once per pass, so ColNo always equals the entry's index.
                Dim i, j As Integer
                Dim obj() As Object
                Dim vobj As NSDOut_ItemName_ValueInfo
                j = 0
                i = 0
                OutName = New NSDOut_ItemNameInfo
                Do
                    ' Both are cleared on every pass so a value description built for one case is
                    ' not attached to the next. Without clearing vobj, entry 3 would inherit entry
                    ' 2's Str_RName link.
                    obj = Nothing
                    vobj = Nothing
                    ' Each case supplies one column, and j runs 0 to 35. Inserting a case in the
                    ' middle shifts every later column number by one. Adding a column at the end
                    ' needs a new case before Case Else.
                    Select Case j
                        Case 0
                            ' Elements are positional and go to the NSDOut_ItemName constructor.
                            ' Text columns pass an empty string and "@" in the eighth and ninth
                            ' slots, and date columns pass a pair of format strings. The last
                            ' element is True for every entry except 35.
                            obj = New Object() {
                                 "自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 1
                            obj = New Object() {
                                "得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                            ' Marks this column as link data. Its single entry names
                            ' TableNo.Tbl_CustomerCommonInfo and the field Str_No, with group
                            ' number 0.
                            vobj = New NSDOut_ItemName_ValueInfo
                            With vobj
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' Sizes the entry array to exactly ValueCount slots. With
                                ' ValueCount 1 the upper bound is 0, so only ValueEntry(0) exists.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            obj = New Object() {
                                 "得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                            ' Built the same way as entry 1, with the same table and group 0 but
                            ' the field Str_RName.
                            vobj = New NSDOut_ItemName_ValueInfo
                            With vobj
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With
                        Case 3
                            obj = New Object() {
                                 "伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 4
                            obj = New Object() {
                                 "伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 5
                            ' Date columns (cases 5, 6, 7, 18 and 34) pass "yyyy/MM/dd" and
                            ' "yyyy/m/d" where text columns pass "" and "@".
                            obj = New Object() {
                                 "発注日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True
                            }
                        Case 6
                            obj = New Object() {
                                 "年月日", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True
                            }
                        Case 7
                            obj = New Object() {
                                 "請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True
                            }
                        Case 8
                            obj = New Object() {
                                 "得意先", "Str_TokuisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 9
                            obj = New Object() {
                                 "お届先コード", "Str_OtodokesakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 10
                            obj = New Object() {
                                 "お届先名", "Str_OtodokesakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 11
                            obj = New Object() {
                                 "お届先住所", "Str_OtodokesakiAddress", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 12
                            obj = New Object() {
                                 "取引先", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 13
                            obj = New Object() {
                                 "取引区分", "Str_TorihikisakiKbun", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 14
                            obj = New Object() {
                                 "発注番号", "Str_OderNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 15
                            obj = New Object() {
                                 "分類コード", "Str_BunruiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 16
                            obj = New Object() {
                                 "伝票区分", "Str_DenpyouKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 17
                            obj = New Object() {
                                 "取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 18
                            obj = New Object() {
                                 "実納品日", "Date_JitunouhinDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True
                            }
                        Case 19
                            obj = New Object() {
                                 "明細備考名", "Str_MeisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 20
                            obj = New Object() {
                                 "摘要", "Str_Tekiyo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 21
                            obj = New Object() {
                                 "合計ケース数", "Str_TotalCaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 22
                            obj = New Object() {
                                 "合計数量", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 23
                            obj = New Object() {
                                 "合計納品数量", "Str_TotalNouhinSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 24
                            obj = New Object() {
                                 "合計金額", "Str_TotalKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 25
                            obj = New Object() {
                                 "原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 26
                            obj = New Object() {
                                 "原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 27
                            obj = New Object() {
                                 "原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 28
                            obj = New Object() {
                                 "売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 29
                            obj = New Object() {
                                 "売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 30
                            obj = New Object() {
                                 "売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 31
                            obj = New Object() {
                                 "発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 32
                            obj = New Object() {
                                 "伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 33
                            obj = New Object() {
                                 "明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 34
                            ' Entries 34 and 35 read the same field,
                            ' StrPub_Field_Name_DataInputLastDay. This one uses date-only formats.
                            obj = New Object() {
                                "更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True
                            }
                        Case 35
                            ' Repeats the field of entry 34 with formats that include hours,
                            ' minutes and seconds. It is the only entry whose last element is
                            ' False.
                            obj = New Object() {
                                "更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False
                            }
                        ' The loop's only exit, reached when j becomes 36, after entries 0 to 35
                        ' have been stored.
                        Case Else
                            Exit Do
                    End Select
                    ' Grows Items by one slot each pass while keeping earlier entries. After the
                    ' loop its upper bound is 35, with 36 elements.
                    ReDim Preserve Items(j)
                    Items(j) = New NSDOut_ItemName(obj)
                    ' A definition with an empty display name falls back to its OutName value, so
                    ' no column has an empty DispName.
                    If String.IsNullOrEmpty(Items(j).DispName) Then
                        Items(j).DispName = Items(j).OutName
                    End If
                    Items(j).ColNo = i
                    ' Only cases 1 and 2 set vobj, so only those two entries have their ValueInfo
                    ' replaced here.
                    If vobj IsNot Nothing Then
                        Items(j).ValueInfo = vobj
                    End If
                    ' Both counters advance together. Keeping them in step is what makes ColNo
                    ' match the array index.
                    i += 1
                    j += 1
                Loop

                OutName = Nothing

            Catch ex As Exception
            End Try


        End Sub

    End Class


    Partial Public Class NSDOut_Uriage_Header_TypeC_InfoInfo

        ''' <summary>
        ''' Public array with no initializer, so it is Nothing until something assigns it. Nothing
        ''' in this class fills it.
        ''' </summary>
        Public Items() As NSDOut_ItemName

    End Class


End Class
