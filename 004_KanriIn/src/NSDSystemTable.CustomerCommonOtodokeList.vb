' Builds fixed item-definition tables for customer screens. Each nested class's constructor steps
' a counter through a Select Case and packs one positional Object array per case. It passes that
' array to an item-name constructor and appends the result to its public array, so array order is
' step order. The Write tables map each step to a text-box index enum. The Search tables give a
' caption, field name, width and display style per list column. The Out table adds output
' patterns, column numbers and a value list for the use-kind column.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTable
    Implements IDisposable

    'システムテーブル::CommonInfo
    Partial Public Class NSDWrite_CustomerCommonInfo

        '項目名
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Any exception from an item constructor or an enum lookup jumps to the Catch, which
            ' returns quietly. Items then holds only the entries stored before the failure, or
            ' stays Nothing if the very first entry failed.
            Try

                ' int_Step is both the Select Case selector and the Items index, so the position
                ' of an entry in Items is exactly its case number.
                Dim int_Step As Integer
                Dim int_Count As Integer
                Dim work_Info As NSDOut_ItemNameInfo

                int_Step = 0
                int_Count = 0
                work_Info = New NSDOut_ItemNameInfo

                ' Each pass builds one entry. The loop has no condition and ends only through Case
                ' Else once int_Step passes the last case, 35. Items therefore ends with 36
                ' entries, indexes 0 to 35.
                Do

                    'Item情報取得 
                    Dim cut_Parameter() As Object = Nothing

                    ' Reordering or inserting cases shifts the index of every later entry, because
                    ' the step number doubles as the Items position; anything reading Items by
                    ' position sees that change.
                    Select Case int_Step

                        '取引先№ 
                        Case 0
                            ' cut_Parameter is reset to Nothing at the top of every pass, so this
                            ' ReDim Preserve only allocates seven fresh slots, 0 to 6, with
                            ' nothing to keep. NSDWrite_ItemName receives them by position, so the
                            ' slot order must match what its constructor reads.
                            ReDim Preserve cut_Parameter(6)
                            ' Slot 0 is 100 and slots 2 to 6 hold the same constants in every case
                            ' of this table. Only slot 1, the NSD_CustomerCommonInfo_TextIndex
                            ' value, distinguishes one entry from another.
                            cut_Parameter(0) = 100
                            ' Step 0 binds Items(0) to Txt_No, the first text-box index of the
                            ' common-info write table.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_No
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 1
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Step 1 binds Txt_RName. It is a separate index from Txt_Name, which
                            ' appears later at step 8.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_RName
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 2
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Step 2 binds Txt_Furigana, directly after the RName entry.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Furigana
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 3
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 3 and 4 bind the zip code and address text boxes in that
                            ' order, at Items(3) and Items(4).
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_ZipCode
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 4
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Address
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 5
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 5 to 7 hold the three Tel indexes in rising suffix order, so
                            ' Items(5) is Txt_Tel_1 and Items(7) is Txt_Tel_3.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_1
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 6
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_2
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 7
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_3
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        ' Txt_Name sits at step 8, after the Tel entries, so Items(8) is the name
                        ' entry whatever value the enum gives Txt_Name.
                        Case 8 'V1.4.1.30 顧客マスター統合対応
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Name
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 9 'V1.4.1.30 顧客マスター統合対応
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 9 to 17 repeat a SimeDay, SeikyuMonth, SeikyuDay triple three
                            ' times, with the suffix rising per triple. For example, step 12 opens
                            ' the second triple with Txt_SimeDay2, and step 17 closes the third
                            ' with Txt_SeikyuDay3.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay1
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 10
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth1
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 11
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay1
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 12
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Second triple starts here: steps 12, 13 and 14 carry suffix 2.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay2
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 13
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth2
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 14
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay2
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 15
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Third triple: steps 15, 16 and 17 carry suffix 3.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay3
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 16
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth3
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 17
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay3
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 18
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 18 to 20 are the three Tax indexes, in the order Kbn, Ritu,
                            ' Hasuu.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_TaxKbn
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 19
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_TaxRitu
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 20
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_TaxHasuu
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 21
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 21 to 23 are the Seikyu money-kind, kind and print-hikae
                            ' indexes.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMoneyKbn
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 22
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuKind
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 23
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuPrintHikae
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 24
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 24 and 25 bind the group number and the DataTrikomiCode text
                            ' boxes.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_GroupNo
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 25
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_DataTrikomiCode
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 26
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 26 and 27 bind the standard customer style and the print
                            ' pattern number.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_StdCustomerStyle
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 27
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_PrintPatternNo
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 28
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 28 and 29 hold Bikou1 and Bikou2 in suffix order.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Bikou1
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 29
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Bikou2
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 30
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Steps 30 and 31 bind the URL and EMail text boxes.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_URL
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 31
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_EMail
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 32
                            ReDim Preserve cut_Parameter(6) 'V1.4.1.30 顧客マスター統合対応
                            cut_Parameter(0) = 100
                            ' Steps 32 and 33 bind Memo and UseKind. These are the same two
                            ' concepts the Otodoke tables below also carry.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Memo
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 33
                            ReDim Preserve cut_Parameter(6) 'V1.4.1.30 顧客マスター統合対応
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_UseKind
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 34
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' This table uses Txt_LinkDataID, while the Otodoke write table uses
                            ' Txt_LinkDataParentID from its own enum.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_LinkDataID
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case 35
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Txt_DataInputLastDay is the final entry at step 35. A new field
                            ' needs a new Case 36 ahead of Case Else, because the loop stops at
                            ' the first step with no case.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_DataInputLastDay
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        ' Exit Do runs before the ReDim below, so the array never gains an empty
                        ' trailing slot for the step that has no case.
                        Case Else
                            Exit Do

                    End Select

                    'Item登録 
                    ReDim Preserve Items(int_Step)
                    ' The ReDim above extends Items to int_Step + 1 slots while keeping earlier
                    ' entries, and the new last slot is filled here. For example, on step 3 Items
                    ' grows from 3 to 4 elements and Items(3) receives the Txt_ZipCode entry.
                    Items(int_Step) = New NSDWrite_ItemName(cut_Parameter)

                    'Index+ 
                    int_Step = int_Step + 1


                Loop

                work_Info = Nothing

            Catch ex As Exception
                ' The exception is dropped with no log or rethrow. The length of Items is the only
                ' sign of how far construction got.
                Exit Sub

            End Try

        End Sub

    End Class 'NSDWrite_CustomerCommonInfo





    ''' <summary>
    ''' Searchメニュー 設定用クラス V1.2.2.2
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDSearch_CustomerOtodokeListInfo

        '項目名
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Same build loop as the write tables, but each entry is an NSDSearch_ItemName made
            ' from six slots. A failure leaves Item holding only the entries built so far, or
            ' Nothing.
            Try
                Dim int_Step As Integer
                ' Two display styles are fixed before the loop. Style_All goes to the No and
                ' update-day columns, and Style_Unknown goes to the memo, use-kind and parent link
                ' ID columns.
                Dim Out_Display_Kind As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle
                Dim Out_Display_Kind_Unknown As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle

                Out_Display_Kind = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                Out_Display_Kind_Unknown = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_Unknown

                int_Step = 0
                ' Steps 0 to 4 each add one entry, and step 5 reaches Case Else. Item therefore
                ' ends with five entries, indexes 0 to 4.
                Do

                    'Item情報取得 
                    Dim cut_Parameter() As Object = Nothing

                    ' cut_Parameter is Nothing at the start of each pass, so each case's ReDim
                    ' allocates a fresh six-slot array, 0 to 5.
                    Select Case int_Step

                        Case 0
                            'コード
                            ReDim Preserve cut_Parameter(5)
                            ' Slot 0 is the caption shown to the user, and slot 1 is the field
                            ' name the column is tied to.
                            cut_Parameter(0) = "取引先№"
                            ' The field name comes from a Mdl_Common constant, so it stays in step
                            ' with other tables that use the same constant.
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_No
                            ' Every column of this table is given the same width, 100.
                            cut_Parameter(2) = 100                                          '幅
                            ' Slot 3, marked as the text box to use, and slot 4 are empty strings
                            ' in every entry of this class.
                            cut_Parameter(3) = ""                                           '使用するTEXTBOX
                            cut_Parameter(4) = ""
                            ' The No column gets Style_All.
                            cut_Parameter(5) = Out_Display_Kind
                        Case 1
                            'メモ
                            ReDim Preserve cut_Parameter(5)
                            cut_Parameter(0) = "メモ"
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_Memo
                            cut_Parameter(2) = 100                                          '幅
                            cut_Parameter(3) = ""                                           '使用するTEXTBOX
                            cut_Parameter(4) = ""
                            ' Memo gets Style_Unknown, as do the use-kind and parent link ID
                            ' columns after it.
                            cut_Parameter(5) = Out_Display_Kind_Unknown
                        Case 2
                            '使用種類
                            ReDim Preserve cut_Parameter(5)
                            cut_Parameter(0) = "使用種類"
                            ' The use-kind field name comes from Mdl_Common, the same constant the
                            ' Out table uses for its value-listed column.
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_UseKind
                            cut_Parameter(2) = 100
                            cut_Parameter(3) = ""
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = Out_Display_Kind_Unknown
                        Case 3
                            '連動親データID
                            ReDim Preserve cut_Parameter(5)
                            cut_Parameter(0) = "連動親データID"
                            ' Unlike the other columns, the parent link ID uses the literal
                            ' Int64_LinkDataParentID rather than a Mdl_Common constant. Renaming
                            ' that field means changing this literal and the matching one in the
                            ' Out table.
                            cut_Parameter(1) = "Int64_LinkDataParentID"
                            cut_Parameter(2) = 100                                          '幅
                            cut_Parameter(3) = ""                                           '使用するTEXTBOX
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = Out_Display_Kind_Unknown
                        Case 4
                            '更新日
                            ReDim Preserve cut_Parameter(5)
                            cut_Parameter(0) = "更新日"
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                            cut_Parameter(2) = 100
                            cut_Parameter(3) = ""
                            cut_Parameter(4) = ""
                            ' The update-day column returns to Style_All, so only steps 0 and 4
                            ' use it in this table.
                            cut_Parameter(5) = Out_Display_Kind

                        Case Else
                            ' Exiting before the ReDim keeps Item at exactly five entries.
                            Exit Do

                    End Select

                    'Item登録
                    ReDim Preserve Item(int_Step)
                    ' The ReDim above grows Item to int_Step + 1 entries and keeps the earlier
                    ' ones. The new slot is filled from this pass's six parameters.
                    Item(int_Step) = New NSDSearch_ItemName(cut_Parameter)
                    'Index+
                    int_Step = int_Step + 1

                Loop


            Catch ex As Exception
                ' The exception is discarded, leaving whatever part of Item was built.
                Exit Sub
            End Try
        End Sub
    End Class

    'V1.2.2.2 
    'システムテーブル Out::OtodokeListInfo
    Public Class NSDOut_CustomerOtodokeListInfoInfo


        '項目名
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Like the other constructors, a failure returns quietly with Items holding only the
            ' entries stored so far.
            Try

                Dim int_Step As Integer
                ' int_Count rises once per stored entry, in step with int_Step. Each entry's ColNo
                ' therefore equals its array index, 0 through 6.
                Dim int_Count As Integer
                Dim work_Info As NSDOut_ItemNameInfo

                int_Step = 0
                int_Count = 0
                ' work_Info is created before the loop so that step 3 can fetch the use-kind value
                ' list from it.
                work_Info = New NSDOut_ItemNameInfo

                ' Steps 0 to 6 each add an entry, and step 7 reaches Case Else. Items ends with
                ' seven entries.
                Do

                    'Item情報取得 
                    Dim cut_Parameter() As Object = Nothing
                    ' NameValueList is declared with = Nothing inside the loop, so it is reset on
                    ' every pass. A VB local declared in a loop body without an initializer keeps
                    ' its previous value, and the list set at step 3 would then carry over to
                    ' steps 4 to 6.
                    Dim NameValueList As NSDOut_ItemName_ValueInfo = Nothing

                    ' cut_Parameter is reset each pass, so each case allocates a fresh ten-slot
                    ' array, 0 to 9.
                    Select Case int_Step

                        Case 0
                            'No
                            ReDim Preserve cut_Parameter(9)
                            ' The ten slots hold a caption, field name, two -1 slots, an empty
                            ' string, a run style, 0, a primary pattern, a second pattern and a
                            ' Boolean. This caption reads 得意先№, while the search tables label the
                            ' same field 取引先№.
                            cut_Parameter(0) = "得意先№"
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_No
                            cut_Parameter(2) = -1
                            cut_Parameter(3) = -1
                            cut_Parameter(4) = ""
                            ' Run_Normal is the only run style used anywhere in this table.
                            cut_Parameter(5) = NSD_OutItemRunStyle.Run_Normal
                            cut_Parameter(6) = 0
                            ' Text columns leave slot 7 empty and put "@" in slot 8. Only the date
                            ' columns at steps 5 and 6 put patterns in both slots.
                            cut_Parameter(7) = ""
                            cut_Parameter(8) = "@"
                            ' Slot 9 is True for steps 0 to 5 and False only for the date-time
                            ' column at step 6.
                            cut_Parameter(9) = True

                        Case 1
                            'お届け先ID
                            ReDim Preserve cut_Parameter(9)
                            cut_Parameter(0) = "お届け先№"
                            ' The Otodoke ID has no Mdl_Common constant here, so its field name is
                            ' the literal Str_OtodokeID.
                            cut_Parameter(1) = "Str_OtodokeID"
                            cut_Parameter(2) = -1
                            cut_Parameter(3) = -1
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = NSD_OutItemRunStyle.Run_Normal
                            cut_Parameter(6) = 0
                            cut_Parameter(7) = ""
                            cut_Parameter(8) = "@"
                            cut_Parameter(9) = True

                        Case 2
                            'メモ
                            ReDim Preserve cut_Parameter(9)
                            cut_Parameter(0) = "メモ"
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_Memo
                            cut_Parameter(2) = -1
                            cut_Parameter(3) = -1
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = NSD_OutItemRunStyle.Run_Normal
                            cut_Parameter(6) = 0
                            cut_Parameter(7) = ""
                            cut_Parameter(8) = "@"
                            cut_Parameter(9) = True

                        Case 3
                            '使用種類
                            ReDim Preserve cut_Parameter(9)
                            cut_Parameter(0) = "使用種類"
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_UseKind
                            cut_Parameter(2) = -1
                            cut_Parameter(3) = -1
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = NSD_OutItemRunStyle.Run_Normal
                            cut_Parameter(6) = 0
                            cut_Parameter(7) = ""
                            cut_Parameter(8) = "@"
                            cut_Parameter(9) = True
                            ' Only this step sets NameValueList, so the use-kind column is the
                            ' only entry that receives a ValueInfo. The list comes from
                            ' work_Info.GetItemNameValueInfo_UseInfo.
                            NameValueList = work_Info.GetItemNameValueInfo_UseInfo()

                        Case 4
                            '連動親データID
                            ReDim Preserve cut_Parameter(9)
                            cut_Parameter(0) = "連動親データID"
                            ' This literal must match the one in the Otodoke search table, because
                            ' both refer to the same parent link ID field.
                            cut_Parameter(1) = "Int64_LinkDataParentID"
                            cut_Parameter(2) = -1
                            cut_Parameter(3) = -1
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = NSD_OutItemRunStyle.Run_Normal
                            cut_Parameter(6) = 0
                            cut_Parameter(7) = ""
                            cut_Parameter(8) = "@"
                            cut_Parameter(9) = True

                        Case 5
                            '更新日
                            ReDim Preserve cut_Parameter(9)
                            cut_Parameter(0) = "更新日"
                            ' Steps 5 and 6 read the same DataInputLastDay field. They differ only
                            ' in caption, patterns and slot 9, which yields a date-only column and
                            ' a date-with-time column from one value.
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                            cut_Parameter(2) = -1
                            cut_Parameter(3) = -1
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = NSD_OutItemRunStyle.Run_Normal
                            cut_Parameter(6) = 0
                            ' For dates, slot 7 holds a yyyy/MM/dd pattern and slot 8 holds a
                            ' separate lower-case pattern. Both describe the same layout, so they
                            ' are changed as a pair.
                            cut_Parameter(7) = "yyyy/MM/dd" 'V1.1.3.3 変更
                            cut_Parameter(8) = "yyyy/m/d" 'V1.1.3.3 変更
                            cut_Parameter(9) = True

                        Case 6
                            '更新日時
                            ReDim Preserve cut_Parameter(9)
                            cut_Parameter(0) = "更新日時"
                            ' The field is the same as step 5; only the presentation differs.
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                            cut_Parameter(2) = -1
                            cut_Parameter(3) = -1
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = NSD_OutItemRunStyle.Run_Normal
                            cut_Parameter(6) = 0
                            ' Both patterns add a time part here, extending the step 5 date layout
                            ' with hours, minutes and seconds.
                            cut_Parameter(7) = "yyyy/MM/dd HH:mm:ss"    'Ver421.04.00.03
                            cut_Parameter(8) = "yyyy/m/d h:mm:ss"       'Ver421.04.00.03
                            ' False here sets the date-time column apart from the six entries
                            ' before it.
                            cut_Parameter(9) = False


                        Case Else
                            ' Exit Do runs before the ReDim, so no empty eighth slot is created.
                            Exit Do

                    End Select

                    'Item登録 
                    ReDim Preserve Items(int_Step)
                    ' Builds the output item from the ten slots, then adjusts up to three of its
                    ' properties after construction.
                    Items(int_Step) = New NSDOut_ItemName(cut_Parameter)
                    ' An empty or Nothing DispName falls back to OutName, so each column has some
                    ' display name.
                    If String.IsNullOrEmpty(Items(int_Step).DispName) Then
                        Items(int_Step).DispName = Items(int_Step).OutName
                    End If
                    ' ColNo takes the running count. For example, the update-day column at step 5
                    ' gets ColNo 5, and the date-time column gets ColNo 6.
                    Items(int_Step).ColNo = int_Count
                    ' ValueInfo is assigned only when a list was fetched this pass. For every
                    ' other entry it is left as the constructor set it.
                    If Not NameValueList Is Nothing Then
                        Items(int_Step).ValueInfo = NameValueList
                    End If
                    ' The count advances after ColNo is assigned, so the first column is numbered
                    ' 0, not 1.
                    int_Count = int_Count + 1

                    'Index+ 
                    int_Step = int_Step + 1

                Loop

                work_Info = Nothing

            Catch ex As Exception
                ' The exception is discarded, leaving Items partly built and any ColNo values
                ' already assigned in place.
                Exit Sub

            End Try

        End Sub

    End Class

    'システムテーブル Write::OtodokeListInfo V1.2.2.2
    Public Class NSDWrite_CustomerOtodokeListInfoInfo

        '項目名
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' A failure here also returns quietly, with Items holding only the entries built
            ' before it, or Nothing.
            Try

                Dim int_Step As Integer
                Dim int_Count As Integer
                Dim work_Info As NSDOut_ItemNameInfo

                int_Step = 0
                int_Count = 0
                work_Info = New NSDOut_ItemNameInfo

                ' Steps 0 to 5 each add one entry, and step 6 exits. This table has no counterpart
                ' to the Out table's date-time column at step 6, so write and out indexes line up
                ' only for 0 to 5.
                Do

                    'Item情報取得 
                    Dim cut_Parameter() As Object = Nothing

                    ' The step number is again both the case selector and the Items index.
                    Select Case int_Step

                        'No 
                        Case 0
                            ' Uses the same seven-slot layout and constants as the common-info
                            ' write table, but slot 1 comes from
                            ' NSD_CustomerOtodokeListInfo_TextIndex.
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Step 0 binds Txt_No from this table's own enum, not the common-info
                            ' one.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerOtodokeListInfo_TextIndex.Txt_No
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        'おとどけ先ID  
                        Case 1
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Txt_OtodokeID lines up with the Str_OtodokeID column at Out index 1.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerOtodokeListInfo_TextIndex.Txt_OtodokeID
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        'メモ 
                        Case 2
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' Memo and use-kind sit at indexes 2 and 3, the same positions as in
                            ' the Out table.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerOtodokeListInfo_TextIndex.Txt_Memo
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        '使用種類 
                        Case 3
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerOtodokeListInfo_TextIndex.Txt_UseKind
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        '連動親データID 
                        Case 4
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' This entry uses Txt_LinkDataParentID, matching the
                            ' Int64_LinkDataParentID field in the search and out tables. The
                            ' common-info table uses Txt_LinkDataID instead.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerOtodokeListInfo_TextIndex.Txt_LinkDataParentID
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        '更新日 
                        Case 5
                            ReDim Preserve cut_Parameter(6)
                            cut_Parameter(0) = 100
                            ' The last entry binds the update-day text box at index 5, the same
                            ' index as the Out table's date-only column.
                            cut_Parameter(1) = NSDSystemTableWrite.NSD_CustomerOtodokeListInfo_TextIndex.Txt_DataInputLastDay
                            cut_Parameter(2) = 0
                            cut_Parameter(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
                            cut_Parameter(4) = False
                            cut_Parameter(5) = -1
                            cut_Parameter(6) = -1

                        Case Else
                            ' Exit Do comes before the ReDim, so Items stays at six entries.
                            Exit Do

                    End Select

                    'Item登録 
                    ReDim Preserve Items(int_Step)
                    ' The ReDim above grows Items by one slot and keeps earlier entries. The new
                    ' slot is filled with this step's item.
                    Items(int_Step) = New NSDWrite_ItemName(cut_Parameter)

                    'Index+ 
                    int_Step = int_Step + 1

                Loop

                work_Info = Nothing

            Catch ex As Exception
                ' The exception is discarded and Items keeps whatever was built.
                Exit Sub

            End Try

        End Sub
    End Class


    ''' <summary>
    ''' 検索フォーム設定用2 逆向き ユーザーが設定する。
    ''' </summary>
    Partial Public Class NSDSearch_CustomerHyakaten1Info

        '項目名
        Public Item() As NSDSearch_ItemName = Nothing


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Same search-table build, producing five NSDSearch_ItemName entries. A failure leaves
            ' Item partial or Nothing.
            Try
                Dim int_Step As Integer
                Dim Out_Display_Kind As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle

                ' Only Style_All is set up, so all five columns share one display style. The
                ' Otodoke search table, by contrast, mixes in Style_Unknown.
                Out_Display_Kind = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All

                int_Step = 0
                ' Steps 0 to 4 each add one entry, and step 5 exits.
                Do

                    'Item情報取得 
                    Dim cut_Parameter() As Object = Nothing

                    ' cut_Parameter is Nothing at the start of each pass, so each case allocates a
                    ' fresh six-slot array.
                    Select Case int_Step

                        Case 0
                            'コード
                            ReDim Preserve cut_Parameter(5)
                            ' The No column shares its Mdl_Common field constant and its caption
                            ' with the Otodoke search table.
                            cut_Parameter(0) = "取引先№"
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_No
                            cut_Parameter(2) = 100                                          '幅
                            cut_Parameter(3) = ""                                           '使用するTEXTBOX
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = Out_Display_Kind

                            '百貨店名
                        Case 1
                            ReDim Preserve cut_Parameter(5)
                            cut_Parameter(0) = "百貨店名"
                            ' The name, HCode and MiseBetu columns use literal field names rather
                            ' than Mdl_Common constants, so each literal must match its field name
                            ' exactly.
                            cut_Parameter(1) = "Str_Name"
                            cut_Parameter(2) = 100                                          '幅
                            cut_Parameter(3) = ""                                           '使用するTEXTBOX
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = Out_Display_Kind
                        Case 2
                            ReDim Preserve cut_Parameter(5)
                            ' This caption sits at step 2, between the name and the MiseBetu
                            ' column.
                            cut_Parameter(0) = "百貨店コード"
                            cut_Parameter(1) = "Str_HCode"
                            cut_Parameter(2) = 100
                            cut_Parameter(3) = ""
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = Out_Display_Kind

                            '店別
                        Case 3
                            ReDim Preserve cut_Parameter(5)
                            cut_Parameter(0) = "店別"
                            ' The MiseBetu column is the last literal-named field in this table.
                            cut_Parameter(1) = "Str_MiseBetu"
                            cut_Parameter(2) = 100                                  '幅
                            cut_Parameter(3) = ""                                   '使用するTEXTBOX
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = Out_Display_Kind


                        Case 4
                            ReDim Preserve cut_Parameter(5)
                            cut_Parameter(0) = "更新日"
                            ' The update-day column closes the table at step 4 and uses the shared
                            ' Mdl_Common constant.
                            cut_Parameter(1) = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                            cut_Parameter(2) = 100
                            cut_Parameter(3) = ""
                            cut_Parameter(4) = ""
                            cut_Parameter(5) = Out_Display_Kind

                        Case Else
                            ' Exit Do comes before the ReDim, so Item stays at five entries.
                            Exit Do

                    End Select

                    'Item登録
                    ReDim Preserve Item(int_Step)
                    ' The ReDim above extends Item by one slot and keeps earlier entries. The new
                    ' slot takes this step's column definition.
                    Item(int_Step) = New NSDSearch_ItemName(cut_Parameter)
                    'Index+    
                    int_Step = int_Step + 1

                Loop


            Catch ex As Exception
                ' The exception is dropped, leaving Item partly built.
                Exit Sub
            End Try
        End Sub
    End Class

End Class
