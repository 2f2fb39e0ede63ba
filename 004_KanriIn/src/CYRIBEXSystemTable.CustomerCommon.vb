' Builds the fixed list of customer (取引先) output columns. The nested output class's constructor
' steps an index through a Select Case table. It turns each ten-element Object array into a
' CYRIBEXOut_ItemName and appends it to Items with a column number. The 使用種類 row also gets a value
' table, taken from a CYRIBEXOut_ItemNameInfo helper, as its ValueInfo. The second nested class
' only declares an Items array of CYRIBEXWrite_ItemName for writing.
Option Explicit On
Option Strict On
Partial Public Class CYRIBEXSystemTable : Implements System.IDisposable

    ''' <summary>
    ''' 取引先情報項目情報
    ''' </summary>
    Partial Public Class CYRIBEXOut_CustomerCommonInfo

        '****************************************************************************
        '機能：取引先情報の項目情報を作成する
        '引数：なし 
        '戻値：なし
        '****************************************************************************
        Public Sub New()

            ' i picks the row in the Select Case table and is also the slot written in Items. iRow
            ' supplies ColNo, and because both go up together on every pass it always equals i.
            Dim i As Integer
            Dim iRow As Integer

            ' Any exception in the loop is caught and discarded, so the constructor does not
            ' throw. Items then keeps whatever rows were appended before the failure.
            Try

                i = 0
                iRow = 0

                ' Created once before the loop and used only by the 使用種類 row, to get its value
                ' table.
                Dim customerItemNameInfo As New CYRIBEXOut_ItemNameInfo()

                '項目数だけ繰り返し
                Do

                    ' Both are reset on every pass, so the value table set for row 33 cannot carry
                    ' over into the rows after it.
                    Dim customerItem() As Object = Nothing
                    Dim useLKItemInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing

                    ' Every row array has ten elements in the same order: the shown label first,
                    ' then the field name, then fixed settings. Rows differ only in label and
                    ' field name, except the two date rows at the end.
                    Select Case i
                        Case 0      '取引先№
                            customerItem = New Object() {"取引先№", StrPub_Field_Name_No, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1      '略称
                            customerItem = New Object() {"略称", "Str_RName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2      'フリガナ
                            customerItem = New Object() {"フリガナ", "Str_Furigana", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3      '郵便番号
                            customerItem = New Object() {"郵便番号", "Str_ZipCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4      '住所
                            customerItem = New Object() {"住所", "Str_Address", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5      '電話番号①
                            customerItem = New Object() {"電話番号①", "Str_Tel_1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6      '電話番号②
                            customerItem = New Object() {"電話番号②", "Str_Tel_2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7      'FAX番号
                            customerItem = New Object() {"FAX番号", "Str_Tel_3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8      '請求書名称
                            customerItem = New Object() {"請求書名称", "Str_Name", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9      '〆日①
                            customerItem = New Object() {"〆日①", "Str_SimeDay1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10      '請求月①
                            customerItem = New Object() {"請求月①", "Str_SeikyuMonth1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11      '請求日①
                            customerItem = New Object() {"請求日①", "Str_SeikyuDay1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12      '〆日②
                            customerItem = New Object() {"〆日②", "Str_SimeDay2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13      '請求月②
                            customerItem = New Object() {"請求月②", "Str_SeikyuMonth2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14      '請求日②
                            customerItem = New Object() {"請求日②", "Str_SeikyuDay2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15      '〆日③
                            customerItem = New Object() {"〆日③", "Str_SimeDay3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16      '請求月③
                            customerItem = New Object() {"請求月③", "Str_SeikyuMonth3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17      '請求日③
                            customerItem = New Object() {"請求日③", "Str_SeikyuDay3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18      '消費税区分
                            customerItem = New Object() {"消費税区分", "Int_TaxKbn", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19      '消費税率
                            customerItem = New Object() {"消費税率", "Sng_TaxRitu", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20      '消費税端数処理
                            customerItem = New Object() {"消費税端数処理", "Int_TaxHasuu", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21      '請求書金額
                            customerItem = New Object() {"請求書金額", "Int_SeikyuMoneyKbn", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22      '請求書種類
                            customerItem = New Object() {"請求書種類", "Int_SeikyuKind", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23      '請求書の控え
                            customerItem = New Object() {"請求書の控え", "Int_SeikyuPrintHikae", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24      'グループ№
                            customerItem = New Object() {"グループ№", "Int_GroupNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25      'データ取込コード
                            customerItem = New Object() {"データ取込コード", "Str_DataTrikomiCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26      'レイアウト名
                            customerItem = New Object() {"レイアウト名", "Int_PrintPatternNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27      '基準伝票スタイル
                            customerItem = New Object() {"基準伝票スタイル", "Int_StdCustomerStyle", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28      '備考1
                            customerItem = New Object() {"備考1", "Str_Bikou1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29      '備考2
                            customerItem = New Object() {"備考2", "Str_Bikou2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30      'ホームページアドレス
                            customerItem = New Object() {"ホームページアドレス", "Str_URL", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31      'E-Mailアドレス
                            customerItem = New Object() {"E-Mailアドレス", "Str_EMail", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32      'メモ
                            customerItem = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 33      '使用種類
                            customerItem = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The only row that gets a ValueInfo. The object comes from the helper
                            ' created before the loop and is attached after the item is built.
                            useLKItemInfo = customerItemNameInfo.GetItemNameValueInfo_UseInfo()

                        Case 34      '連動データID
                            customerItem = New Object() {"連動データID", "Int64_LinkDataID", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 35      '更新日
                            ' Rows 35 and 36 read the same field and differ only in their two
                            ' format strings and the last flag. This gives a date-only column and
                            ' a date-time column from one value. 更新日時 is the only row whose last
                            ' element is False.
                            customerItem = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 36      '更新日時
                            customerItem = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' Any index past 36 leaves the loop before the ReDim, so Items ends with
                        ' upper bound 36, which is 37 entries. A new row needs a Case with the
                        ' next number, because a gap in the numbering would stop the loop early
                        ' and drop every later row.
                        Case Else
                            Exit Do

                    End Select


                    ' ReDim Preserve grows the array by one slot while keeping the rows already
                    ' built. Items(i) is the new last slot.
                    ReDim Preserve Items(i)
                    Items(i) = New CYRIBEXOut_ItemName(customerItem)
                    ' If the built item's DispName is null or empty, OutName is copied in, so the
                    ' column still has a name to show.
                    If String.IsNullOrEmpty(Items(i).DispName) Then Items(i).DispName = Items(i).OutName
                    ' ColNo is the zero-based position. For example, 略称 at i = 1 gets ColNo 1 and
                    ' 更新日時 at i = 36 gets ColNo 36.
                    Items(i).ColNo = iRow

                    ' Set only when the current case supplied a table. Every other row keeps the
                    ' ValueInfo the item's constructor gave it.
                    If useLKItemInfo IsNot Nothing Then
                        Items(i).ValueInfo = useLKItemInfo
                    End If

                    ' Both counters move together. Renumbering one without the other would make
                    ' ColNo and the array slot disagree.
                    iRow += 1
                    i += 1
                Loop

                ' Drops the helper reference once all rows are built. This line is skipped if an
                ' exception leaves the loop.
                customerItemNameInfo = Nothing

            Catch ex As Exception

            End Try

        End Sub
    End Class

    ''' <summary>
    ''' 書込み顧客一般情報
    ''' </summary>
    Partial Public Class CYRIBEXWrite_CustomerCommonInfo

        ''' <summary>
        ''' One entry per item for writing customer common information. It is declared without an
        ''' initializer, so it stays Nothing until some code assigns an array to it.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName    '//各項目

    End Class

End Class
