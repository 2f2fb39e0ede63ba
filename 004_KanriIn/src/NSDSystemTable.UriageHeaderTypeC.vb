' Builds the column layout for a legacy sales-slip CSV export. The constructor of
' NSDOut_Uriage_Header_TypeC_InfoInfo appends one NSDOut_ItemName per output column to Items, in
' column order. Each column is built from an object array that holds its name, its source field
' and its format strings. The two customer columns also get a ValueInfo that reads their value
' from the customer common table. The E-card class only declares an Items array, and nothing here
' fills it.
Option Strict Off
Option Explicit On

Imports KanriIn.Mdl_Common
Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "売上伝票CSV出力定義クラス(旧)"

#Region "請求伝票CSV出力(旧)"
    Partial Public Class NSDOut_Uriage_Header_TypeC_InfoInfo
        ''' <summary>
        ''' Walks Int_ItemsCount upward from 0, and the Select Case picks the definition for each
        ''' index. Index 26 reaches Case Else and ends the loop, which leaves 26 items with ColNo 0
        ''' through 25.
        ''' </summary>
        Public Sub New()
            ' Any exception is caught and ignored, so after a failure Items holds only the columns
            ' appended before it.
            Try
                ' Both counters start at 0 and rise together each pass, so every item's ColNo
                ' equals its index in Items.
                Dim Int_ItemsCount As Integer = 0
                Dim Int_ColCount As Integer = 0
                Dim ClsItm As New NSDOut_ItemNameInfo
                Dim Item As Object()
                Dim ValueInfo As NSDOut_ItemName_ValueInfo

                Do
                    ' Reset on every pass so that a ValueInfo built for column 1 or 2 is not
                    ' attached to a later column.
                    Item = Nothing
                    ValueInfo = Nothing
                    Select Case Int_ItemsCount
                        Case 0 : Item = {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Item = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ValueInfo = New NSDOut_ItemName_ValueInfo
                            With ValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ValueCount - 1 is 0, so ValueEntry becomes a one-element array
                                ' that holds the single link entry set next.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The customer number is not read from the slip's own field. It is
                                ' taken as Str_No from Tbl_CustomerCommonInfo through
                                ' Value_GetLinkData.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry("", "", TableNo.Tbl_CustomerCommonInfo, "Str_No")
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            Item = {"得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ValueInfo = New NSDOut_ItemName_ValueInfo
                            With ValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' Same lookup as column 1, but it takes Str_RName from the
                                ' customer common table.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry("", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName")
                                .Int_GroupNo = 0
                            End With
                        Case 3 : Item = {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 : Item = {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Date columns carry "yyyy/MM/dd" and "yyyy/m/d" where text columns carry
                        ' "" and "@".
                        Case 5 : Item = {"年月日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6 : Item = {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7 : Item = {"お得意先", "Str_TokuisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8 : Item = {"取引先", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9 : Item = {"分類コードA", "Str_BunruiCodeA", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10 : Item = {"分類コードB", "Str_BunruiCodeB", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11 : Item = {"摘要", "Str_Tekiyo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12 : Item = {"合計数量", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13 : Item = {"合計金額", "Str_TotalGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14 : Item = {"合計売価金額", "Str_TotalBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15 : Item = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16 : Item = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17 : Item = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18 : Item = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19 : Item = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20 : Item = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21 : Item = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22 : Item = {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23 : Item = {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 24 and 25 read the same field, StrPub_Field_Name_DataInputLastDay.
                        ' Case 24 outputs it as a date only, and case 25 adds the time. The final
                        ' flag is False only for case 25.
                        Case 24 : Item = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 25 : Item = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' Exits before the ReDim below, so no empty slot is appended for index 26.
                        Case Else : Exit Do
                    End Select
                    ' Grows the array by one while keeping earlier entries. Using Int_ItemsCount
                    ' as the upper bound makes the length Int_ItemsCount + 1.
                    ReDim Preserve Items(Int_ItemsCount)
                    Items(Int_ItemsCount) = New NSDOut_ItemName(Item)
                    ' When the definition gives no display name, the output name is used in its
                    ' place.
                    If String.IsNullOrEmpty(Items(Int_ItemsCount).DispName) = True Then
                        Items(Int_ItemsCount).DispName = Items(Int_ItemsCount).OutName
                    End If
                    Items(Int_ItemsCount).ColNo = Int_ColCount
                    ' Only cases 1 and 2 build a ValueInfo. Every other column keeps whatever
                    ' NSDOut_ItemName's constructor set.
                    If ValueInfo IsNot Nothing Then
                        Items(Int_ItemsCount).ValueInfo = ValueInfo
                    End If

                    ' Advancing both counters here, after the item is stored, keeps ColNo and the
                    ' array index in step for the next pass.
                    Int_ColCount += 1
                    Int_ItemsCount += 1
                Loop
                ClsItm = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "E-カード請求書書式(旧)"

    Partial Public Class NSDOut_Uriage_Header_TypeE_InfoInfo
        ''' <summary>
        ''' Nothing in this class assigns Items, so it starts as Nothing.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class
#End Region

#End Region

End Class
