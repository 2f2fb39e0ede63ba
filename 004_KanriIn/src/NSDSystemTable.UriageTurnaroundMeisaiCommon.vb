' Builds fixed column definitions as classes nested in NSDSystemTable: a 49-column header output
' layout, a five-item detail search list, a six-column detail output layout, and a holder for
' write items. Each constructor steps a counter through a Select Case and builds one Object array
' per column. It passes that array to NSDOut_ItemName or NSDSearch_ItemName and grows the target
' array by one slot per pass. The loop stops at the first counter value that has no case. Column
' numbers follow the case numbers, so the order of the cases is the order of the columns. The
' classes share no state, and each constructor catches and discards any exception it raises.
Option Explicit On

Imports SyneLin.DataSet_SyneLin

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "出力項目"

    '-----------------------------------------------------
    '基本　取引　請求データ　対象　header/meisai
    '-----------------------------------------------------
    '請求対象　取引先　出力項目情報
    Partial Public Class NSDOut_Uriage_Header_Turnaround_InfoInfo

        '下位構造　1段目としてこのクラス作成
        Public Sub New()
            ' Any exception during construction is caught by the empty Catch, so the object is
            ' still created, and Items keeps whatever entries were assigned before the failure.
            Try
                ' num picks the case and is also the index into Items. colno is the column number
                ' given to the item. Both start at 0 and are incremented together, so ColNo always
                ' equals the item's index here; for example, 得意先名 sits at index 2 and gets ColNo
                ' 2.
                Dim num As Integer = 0
                Dim colno As Integer = 0

                Dim itemInfo As New NSDOut_ItemNameInfo

                ' The loop has no upper bound and ends only through the Case Else Exit Do, at the
                ' first num without a case. Cases must stay contiguous from 0, because a gap would
                ' stop the loop early and drop every column numbered after it.
                Do
                    '----------------------------------------------
                    '出力項目　横一列データ
                    Dim wk() As Object = Nothing
                    ' wk_value is reset to Nothing on every pass, so extra value information set
                    ' for one column never carries over to the next one.
                    Dim wk_value As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case num
                        ' Each wk holds ten elements passed positionally to NSDOut_ItemName:
                        ' caption, field name, -1, -1, an empty string, the run style, 0, two
                        ' format-like strings, and a Boolean. Text columns use "" and "@" for the
                        ' two strings, while date columns use date patterns. A new column must
                        ' copy this exact shape and order.
                        Case 0
                            '自社伝票№
                            wk = New Object() {"自社伝票№", "Str_JisyaDenpyouNo",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 1
                            '得意先№
                            wk = New Object() {"得意先№", "Str_CustomerLinkNo",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                            ' The customer number is not taken from a field of this record.
                            ' Value_GetLinkData with one ValueEntry makes the item look up Str_No
                            ' in Tbl_CustomerCommonInfo, with group number 0.
                            wk_value = New NSDOut_ItemName_ValueInfo
                            With wk_value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ReDim to ValueCount - 1 gives exactly ValueCount slots; with
                                ' ValueCount 1 the array has only index 0, which the next line
                                ' fills. Raising ValueCount means every extra slot also needs an
                                ' entry.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With

                        Case 2
                            '得意先名
                            wk = New Object() {"得意先名", "Str_CustomerName",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                            ' This is the same linked lookup as case 1, against the same table and
                            ' group 0, but it reads Str_RName instead of Str_No.
                            wk_value = New NSDOut_ItemName_ValueInfo
                            With wk_value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With

                        Case 3
                            '伝票種類
                            wk = New Object() {"伝票種類", "Str_DenpyouSubKind",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            '伝票番号
                            wk = New Object() {"伝票番号", "Str_AitesakiDenpyouNo",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Cases 5, 6, 7, 15 and 47 are the date columns. They use "yyyy/MM/dd" and
                        ' "yyyy/m/d" where text columns use "" and "@", and the remaining elements
                        ' are unchanged.
                        Case 5
                            '発注日
                            wk = New Object() {"発注日", "Date_Day01",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 6
                            '納品日
                            wk = New Object() {"納品日", "Date_Day02",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 7
                            '請求日
                            wk = New Object() {"請求日", "Date_SeikyuDay",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 8
                            '社名
                            wk = New Object() {"社名", "Str_SyaName",
                                                -1, -1, "",
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9
                            '店コード
                            wk = New Object() {"店コード", "Str_ShopCode",
                                                -1, -1, "",
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            '店名
                            wk = New Object() {"店名", "Str_ShopName",
                                                -1, -1, "",
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            '分類ｺｰﾄﾞ
                            wk = New Object() {"分類コード", "Str_BunruiCode",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            '伝票区分
                            wk = New Object() {"伝票区分", "Str_DenpyoKbn",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 13
                            '取引先ｺｰﾄﾞ
                            wk = New Object() {"取引先コード", "Str_TorihikisakiCode",
                                                -1, -1, "",
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            '取引先名
                            wk = New Object() {"取引先名", "Str_TorihikisakiName",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 15
                            '実納品
                            wk = New Object() {"実納品日", "Date_JituNouhinDay",
                                                -1, -1, "",
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 16
                            '訂正区分（有）
                            wk = New Object() {"訂正区分(有)", "Str_TeiseiAri",
                                                  -1, -1, "",
                                                  NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            '訂正区分（無）
                            wk = New Object() {"訂正区分(無)", "Str_TeiseiNothing",
                                                  -1, -1, "",
                                                  NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 18
                            '便
                            wk = New Object() {"便", "Str_Bin",
                                                   -1, -1, "",
                                                   NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            '数量（訂正無（計））
                            wk = New Object() {"数量合計", "Str_TotalSuu",
                                                   -1, -1, "",
                                                   NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            'ケース数量（訂正無（計））
                            wk = New Object() {"ケース数量合計", "Str_TotalCaseSuu",
                                                   -1, -1, "",
                                                    NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            '原価金額（訂正無（計））
                            wk = New Object() {"原価金額合計", "Str_TotalGenka",
                                                       -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            '売価金額（訂正無（計））
                            wk = New Object() {"売価金額合計", "Str_TotalSellPrice",
                                                       -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 19 to 25 are totals. Each one still uses the text pair "" and "@",
                        ' like the plain string columns.
                        Case 23
                            '訂正後数量（計）
                            wk = New Object() {"訂正後数量合計欄", "Str_TotalTeiseiSuu",
                                                   -1, -1, "",
                                                   NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 24
                            '訂正後原価金額（計）
                            wk = New Object() {"訂正後原価金額合計", "Str_TotalTeiseiGenka",
                                                    -1, -1, "",
                                                    NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            '訂正後売価金額（計）
                            wk = New Object() {"訂正後売価金額合計", "Str_TotalTeiseiSellPrice",
                                                      -1, -1, "",
                                                      NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        '---------------------
                        'ヘッダーの可変項目　→　行情報で取得する項目
                        Case 26
                            'A
                            wk = New Object() {"A欄", "Str_Field_A",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            'B
                            wk = New Object() {"B欄", "Str_Field_B",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            'C
                            wk = New Object() {"C欄", "Str_Field_C",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            'D
                            wk = New Object() {"D欄", "Str_Field_D",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30
                            'E
                            wk = New Object() {"E欄", "Str_Field_E",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            'F
                            wk = New Object() {"F欄", "Str_Field_F",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32
                            'G
                            wk = New Object() {"G欄", "Str_Field_G",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 33
                            'K
                            wk = New Object() {"K欄", "Str_Field_K",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 34
                            'H
                            wk = New Object() {"H欄", "Str_Field_H",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 35
                            'I
                            wk = New Object() {"I欄", "Str_Field_I",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 36
                            'J
                            wk = New Object() {"J欄", "Str_Field_J",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 37
                            'L
                            wk = New Object() {"L欄", "Str_Field_L",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 38 to 43 form two groups of three numbered amounts, each with its
                        ' own field name. They keep the same text layout as the other string
                        ' columns.
                        Case 38
                            '原価又は訂正原価金額の外税額（1）
                            wk = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1",
                               -1, -1, "",
                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 39
                            '原価又は訂正原価金額の外税額（2）
                            wk = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2",
                               -1, -1, "",
                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 40
                            '原価又は訂正原価金額の外税額（3）
                            wk = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3",
                               -1, -1, "",
                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 41
                            '売価金額又は訂正売価金額の外税額（1）
                            wk = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1",
                               -1, -1, "",
                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 42
                            '売価金額又は訂正売価金額の外税額（2）
                            wk = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2",
                               -1, -1, "",
                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 43
                            '売価金額又は訂正売価金額の外税額（3）
                            wk = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3",
                               -1, -1, "",
                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 44
                            '発行フラグ
                            wk = New Object() {"発行フラグ", "Str_DenpyouPrint",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 45
                            '伝票の書き込みスタイル
                            wk = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 46
                            '明細ID
                            wk = New Object() {"明細ID", "Int64_MeisaiID",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 47 and 48 bind to the same field,
                        ' StrPub_Field_Name_DataInputLastDay. They differ only in caption, in a
                        ' date-only versus date-and-time pattern, and in the final Boolean, which
                        ' is False only for case 48 in this class.
                        Case 47
                            '更新日
                            wk = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay,
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 48
                            '更新日時
                            wk = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay,
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' The loop reaches Case Else when num is 49, so Items holds indices 0 to
                        ' 48, which is 49 columns.
                        Case Else
                            Exit Do
                    End Select
                    '値をつける
                    ReDim Preserve Items(num)
                    ' The ReDim Preserve above enlarges Items by one element and keeps the earlier
                    ' ones, so after pass num the array has num + 1 elements. The new last slot is
                    ' filled here from wk.
                    Items(num) = New NSDOut_ItemName(wk)
                    ' If the item's DispName comes out empty, OutName is copied into it, so a
                    ' blank caption still shows the output name.
                    If String.IsNullOrEmpty(Items(num).DispName) = True Then
                        Items(num).DispName = Items(num).OutName
                    End If
                    Items(num).ColNo = colno
                    '追加情報があれば
                    If wk_value Is Nothing = False Then
                        ' ValueInfo is attached only when the case built wk_value, which happens
                        ' only for cases 1 and 2 in this class. Every other item keeps whatever
                        ' its constructor left.
                        Items(num).ValueInfo = wk_value
                    End If
                    ' colno is incremented only after it has been assigned, so the first column is
                    ' numbered 0 and the last one 48.
                    colno += 1
                    num += 1
                Loop

                itemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub

    End Class


    '-----------------------------------------------------
    '請求対象　取引先　検索項目情報
    Public Class NSDSearch_Uriage_Meisai_Common_Info
        ''' <summary>
        ''' Item stays Nothing until the constructor fills it. After a normal run it holds five
        ''' entries, indices 0 to 4, one per case below.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            ' As in the output classes, any exception ends construction silently, and Item keeps
            ' whatever entries were already built.
            Try

                Dim wkcount As Integer = 0

                ' Every search item below receives the same list style, Style_All, through this
                ' one variable.
                Dim listAllInfo As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

                Do
                    ' Search items take six elements in this order: caption, field name, 100, two
                    ' empty strings, and the list style. The shape differs from the ten-element
                    ' output arrays, so the two kinds cannot be swapped.
                    Dim wk() As Object = Nothing
                    Select Case wkcount
                        ' The cases use the same field names as cases 0 to 4 of the detail output
                        ' class further down, so a field added to one list is not added to the
                        ' other automatically.
                        Case 0
                            '伝票ID
                            wk = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100,
                                               "", "", listAllInfo}

                        Case 1
                            '行番号
                            wk = New Object() {"行番号", "Str_GyouNo", 100,
                                                 "", "", listAllInfo}

                        Case 2
                            '商品IDの登録キー
                            wk = New Object() {"商品№のID", "Str_Goods_LinkNo", 100,
                                               "", "", listAllInfo}

                        Case 3
                            'メモ
                            wk = New Object() {"メモ", StrPub_Field_Name_Memo, 100,
                                               "", "", listAllInfo}

                        Case 4
                            '更新日
                            wk = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100,
                                               "", "", listAllInfo}
                        Case Else
                            ' When wkcount reaches 5, Exit Sub leaves the constructor directly
                            ' rather than the loop. This has the same effect as Exit Do only
                            ' because no code follows the loop inside the Try.
                            Exit Sub
                    End Select

                    ' Item grows by one element on each pass and keeps the earlier entries, so
                    ' entry wkcount always lands in a slot that already exists.
                    ReDim Preserve Item(wkcount)
                    Item(wkcount) = New NSDSearch_ItemName(wk)
                    wkcount += 1
                Loop

            Catch ex As Exception
            End Try
        End Sub
    End Class


    '-----------------------------------------
    '請求対象　取引先　印刷項目情報
    Public Class NSDOut_Uriage_Meisai_Common_InfoInfo
        ''' <summary>
        ''' Items is Nothing until the constructor runs. Afterwards it holds six output columns,
        ''' indices 0 to 5, each with a ColNo equal to its index.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        '下位構造　1段目としてこのクラス作成
        Public Sub New()
            Try
                ' This constructor uses the same pattern as the header class: num indexes Items
                ' and picks the case, and colno numbers the column. Both advance together from 0.
                Dim num As Integer = 0
                Dim colno As Integer = 0

                Dim itemInfo As New NSDOut_ItemNameInfo

                ' The loop ends at num 6 through Case Else. Cases must stay numbered without gaps,
                ' or every case after a gap is never reached.
                Do
                    Dim wk() As Object = Nothing
                    ' None of the present cases sets wk_value, so the ValueInfo assignment below
                    ' never runs for this class.
                    Dim wk_value As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case num
                        Case 0
                            '伝票ID
                            wk = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 1
                            '行番号
                            wk = New Object() {"行番号", "Str_GyouNo",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            '商品№のID
                            wk = New Object() {"商品№のID", "Str_Goods_LinkNo",
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 3
                            'メモ
                            wk = New Object() {"メモ", StrPub_Field_Name_Memo,
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            '更新日
                            wk = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay,
                                               -1, -1, "",
                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        ' As in the header layout, two columns read
                        ' StrPub_Field_Name_DataInputLastDay: index 4 with a date pattern and
                        ' index 5 with a date-and-time pattern and a final Boolean of False.
                        Case 5
                            '更新日時
                            wk = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay,
                                                -1, -1, "",
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            Exit Do
                    End Select
                    '値をつける
                    ReDim Preserve Items(num)
                    ' The new item is built from wk in the slot that ReDim Preserve has just
                    ' added, so Items never holds an empty slot between passes.
                    Items(num) = New NSDOut_ItemName(wk)
                    ' A blank DispName falls back to OutName, the same as in the header class.
                    If String.IsNullOrEmpty(Items(num).DispName) = True Then
                        Items(num).DispName = Items(num).OutName
                    End If
                    Items(num).ColNo = colno
                    '追加情報があれば
                    If wk_value Is Nothing = False Then
                        Items(num).ValueInfo = wk_value
                    End If
                    ' colno and num are both incremented at the end of the pass, which keeps ColNo
                    ' equal to the array index for every item.
                    colno += 1
                    num += 1
                Loop

                itemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    '-----------------------------------------------------
    '書込情報　定義化　一旦ここに作成
    '-----------------------------------------------------
    '請求対象　取引先
    Partial Public Class NSDWrite_Uriage_Meisai_Common_InfoInfo
        ''' <summary>
        ''' Items is only declared here, and nothing in this class sizes or fills it, so it stays
        ''' Nothing until other code assigns it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class


#End Region

End Class
