' Builds fixed lists of field descriptors for the NSDSystemTable Tanka data, each built inside a
' constructor. NSDOut_TankaInfo describes output columns: heading, field name, run style, formats
' and a flag, plus lookup tables that turn stored values into display text for some columns.
' NSDWrite_TankaInfo lists the text indexes used for writing. Both constructors follow one
' pattern: a counter walks a Select Case, each case fills an object array, Items grows by one with
' ReDim Preserve, a descriptor is built from the array, and Case Else ends the loop. Entries 3
' through 28 of the two lists name the same fields in the same order, so inserting a case in one
' list shifts that alignment.
Imports System.Runtime.InteropServices
Imports SyneLin.NSDTextBox

Partial Public Class NSDSystemTable
    Implements IDisposable


    Partial Public Class NSDOut_TankaInfo
        '項目情報
        ''' <summary>
        ''' Builds the fixed export column list. Case numbers run 0 to 29 with no gaps, so Items
        ''' ends with 30 entries. If any step throws, the exception is caught and dropped, and Items
        ''' keeps only the entries built before it, or stays Nothing if none were built.
        ''' </summary>
        Public Sub New()
            Try
                ' Item_Count picks the Select Case branch and is also the slot in Items. ColNo is
                ' kept separately but advances in step with it, so each item's ColNo equals its
                ' index; for example, case 4 gets ColNo 4.
                Dim Item_Count As Integer
                Dim ColNo As Integer
                Dim InfoClass As NSDOut_ItemNameInfo

                Item_Count = 0
                ColNo = 0
                ' InfoClass is consulted only by case 27, which borrows its value table for the
                ' 使用種類 column.
                InfoClass = New NSDOut_ItemNameInfo

                ' Each pass describes one column: Item_Count 0 takes Case 0, 1 takes Case 1, and
                ' so on, until the first number with no case reaches Case Else.
                Do
                    ' ItemData is a 10-element array read by NSDOut_ItemName by position. Across
                    ' the cases only the first two strings, the run style, the two format strings
                    ' and the final Boolean vary, so the element order must match what that
                    ' constructor expects.
                    Dim ItemData() As Object = Nothing
                    ' The = Nothing initialiser matters. A VB local declared inside a loop keeps
                    ' its value between passes unless it is initialised, so without it the table
                    ' from case 3 would be attached again to case 4 and to every later case that
                    ' sets no VInfo.
                    Dim VInfo As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Item_Count

                        'グループ区分
                        Case 0
                            ' Cases 0 to 2 use Run_Fix, while every later case uses Run_Normal.
                            ItemData = {"グループ区分", _
                                        "GKBN", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Fix, 0, _
                                         "", "@", True}
                        'No
                        Case 1
                            ItemData = {"№", _
                                        "GPNO", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Fix, 0, _
                                         "", "@", True}
                            '項目
                        Case 2
                            ItemData = {"名前", _
                                        "GPNAME", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Fix, 0, _
                                         "", "@", True}


                        Case 3
                            ' Bln_GenkaTanka holds a True/False value, and it is shown through the
                            ' table built below rather than as raw text.
                            ItemData = {"原単価設定有無", _
                                        "Bln_GenkaTanka", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", True}
                            ' A fresh ValueInfo is created here, so this table stays separate from
                            ' the one built for case 24.
                            VInfo = New NSDOut_ItemName_ValueInfo
                            With VInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue
                                ' ValueCount and the ReDim bound must agree. With 2, the array
                                ' gets indexes 0 and 1, which are exactly the two entries assigned
                                ' below; raising the count without adding entries would leave the
                                ' extra slots Nothing.
                                .ValueCount = 2
                                ReDim .ValueEntry(.ValueCount - 1)

                                ' Each entry pairs a stored value with its display text, so a
                                ' stored "True" appears as ○ and a stored "False" as －.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"True", "○"})
                                .ValueEntry(1) = New NSDOut_ItemName_ValueEntry({"False", "－"})
                            End With


                        Case 4
                            ' Cases 4 to 8 are the five 原単価 fields. All of them use the "@" format
                            ' like the text columns, unlike the 単価 fields that follow.
                            ItemData = {"原単価①", _
                                        "Str_GenkaTanka1", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", True}

                        Case 5
                            ItemData = {"原単価②", _
                                        "Str_GenkaTanka2", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", True}

                        Case 6
                            ItemData = {"原単価③", _
                                        "Str_GenkaTanka3", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", True}

                        Case 7
                            ItemData = {"原単価④", _
                                        "Str_GenkaTanka4", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", True}

                        Case 8
                            ItemData = {"原単価⑤", _
                                        "Str_GenkaTanka5", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", True}

                        Case 9
                            ' From case 9, the 単価, 入数 and 単価入数 fields repeat in groups of three
                            ' for sets 1 to 5, so set n starts at case 9 + 3 × (n − 1): set 3
                            ' starts at 15 and set 5 at 21. 単価 uses "#,##0.00" (two decimals), and
                            ' the other two use "#,##0" (whole numbers).
                            ItemData = {"単価1", _
                                        "Str_Tanka1", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0.00", True}

                        Case 10
                            ItemData = {"入数1", _
                                        "Str_Irisuu1", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 11
                            ItemData = {"単価入数1", _
                                        "Str_TankaIrisuu1", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 12
                            ItemData = {"単価2", _
                                        "Str_Tanka2", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0.00", True}

                        Case 13
                            ItemData = {"入数2", _
                                        "Str_Irisuu2", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 14
                            ItemData = {"単価入数2", _
                                        "Str_TankaIrisuu2", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 15
                            ItemData = {"単価3", _
                                        "Str_Tanka3", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0.00", True}

                        Case 16
                            ItemData = {"入数3", _
                                        "Str_Irisuu3", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 17
                            ItemData = {"単価入数3", _
                                        "Str_TankaIrisuu3", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 18
                            ItemData = {"単価4", _
                                        "Str_Tanka4", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0.00", True}

                        Case 19
                            ItemData = {"入数4", _
                                        "Str_Irisuu4", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 20
                            ItemData = {"単価入数4", _
                                        "Str_TankaIrisuu4", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 21
                            ItemData = {"単価5", _
                                        "Str_Tanka5", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0.00", True}

                        Case 22
                            ItemData = {"入数5", _
                                        "Str_Irisuu5", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 23
                            ItemData = {"単価入数5", _
                                        "Str_TankaIrisuu5", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "#,##0", True}

                        Case 24
                            ' Str_TaxKind holds a code, which is turned into display text by the
                            ' table built below.
                            ItemData = {"税金区分", _
                                        "Str_TaxKind", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", True}
                            VInfo = New NSDOut_ItemName_ValueInfo
                            With VInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue
                                .ValueCount = 2
                                ReDim .ValueEntry(.ValueCount - 1)

                                ' The keys are written as the strings "0" and "1", so a stored 0
                                ' is shown as 税込 and a stored 1 as 税抜.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"0", "税込"})
                                .ValueEntry(1) = New NSDOut_ItemName_ValueEntry({"1", "税抜"})
                            End With

                        Case 25
                            ' From case 25 the last element changes from True to False, and it
                            ' stays False through case 29.
                            ItemData = {"掛け率", _
                                         "Str_Rate", -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", False}

                        Case 26
                            ' Cases 26 to 29 take their field names from StrPub_ constants instead
                            ' of literals, so those columns follow whatever names the constants
                            ' hold.
                            ItemData = {"メモ", _
                                         StrPub_Field_Name_Memo, -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", False}

                        Case 27
                            ItemData = {"使用種類", _
                                         StrPub_Field_Name_UseKind, -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "", "@", False}
                            ' Unlike cases 3 and 24, this table comes ready-made from
                            ' NSDOut_ItemNameInfo. If that call returns Nothing, the VInfo check
                            ' below leaves ValueInfo as NSDOut_ItemName set it.
                            VInfo = InfoClass.GetItemNameValueInfo_UseInfo

                        Case 28
                            ' Cases 28 and 29 read the same field and differ only in the two
                            ' format strings. Case 28 shows the date alone and case 29 the date
                            ' with time, so one field yields two columns.
                            ItemData = {"更新日", _
                                         StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "yyyy/MM/dd", "yyyy/m/d", False}

                        Case 29
                            ItemData = {"更新日時", _
                                         StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                         NSD_OutItemRunStyle.Run_Normal, 0, _
                                         "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        ' Case Else leaves before the ReDim below, so no empty trailing slot is
                        ' created. The first number without a case, 30, ends the list.
                        Case Else
                            Exit Do

                    End Select

                    '設定情報でＮＳＤを作成()
                    ReDim Preserve Me.Items(Item_Count)
                    ' The ReDim Preserve just above grew the array by one and kept the earlier
                    ' entries; the new last slot is filled from this pass's ItemData.
                    Me.Items(Item_Count) = New NSDOut_ItemName(ItemData)

                    ' When the built descriptor has an empty DispName, OutName is used as the
                    ' heading instead, so the column still gets a name.
                    If String.IsNullOrEmpty(Me.Items(Item_Count).DispName) Then
                        Me.Items(Item_Count).DispName = Me.Items(Item_Count).OutName
                    End If

                    ' The column number is assigned here, after construction, and follows the
                    ' order of the cases rather than anything in ItemData.
                    Me.Items(Item_Count).ColNo = ColNo

                    ' Only cases 3, 24 and 27 set VInfo. For every other case, ValueInfo stays as
                    ' the NSDOut_ItemName constructor left it.
                    If VInfo IsNot Nothing Then
                        Me.Items(Item_Count).ValueInfo = VInfo
                    End If

                    ' Both counters advance only after the item is stored; if Item_Count were not
                    ' advanced, the same case would be rebuilt without end.
                    ColNo += 1
                    Item_Count += 1

                Loop '終了です
                ' This line is reached only when the loop ends normally; on an exception, control
                ' jumps past it to the empty Catch.
                InfoClass = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class
    ''' <summary>
    ''' Builds the write-side list: one descriptor per text index, with no column numbers, headings
    ''' or value tables attached.
    ''' </summary>
    Public Class NSDWrite_TankaInfo
        ''' <summary>
        ''' Items stays Nothing if the first item fails. Otherwise it holds one NSDWrite_ItemName
        ''' per case reached; with no failure, cases 0 to 28 give 29 entries.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            ' As in the output list, an exception ends the build silently and leaves Items holding
            ' only the entries made before it.
            Try
                Dim Item_Count As Integer
                Dim ColNo As Integer
                Dim InfoClass As NSDOut_ItemNameInfo

                Item_Count = 0
                ColNo = 0
                InfoClass = New NSDOut_ItemNameInfo

                ' This is the same counting loop as in NSDOut_TankaInfo: Item_Count chooses the
                ' case and is also the slot in Items.
                Do
                    ' The initialiser resets ItemData to Nothing on each pass, and every case
                    ' below assigns it before use.
                    Dim ItemData() As Object = Nothing

                    Select Case Item_Count

                        '[ 区分]

                        Case 0
                            ' Every entry is a 7-element array that is identical apart from its
                            ' second element, the NSD_Tanka_TextIndex value. The values 100, 0,
                            ' STYLE_NotChange, False, -1 and -1 repeat in all 29 cases, so
                            ' changing one of them means changing every case.
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_DataKbn, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_CustomerID, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GoodsID, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ' From here on, the case numbers match NSDOut_TankaInfo: case 3 there
                            ' is Bln_GenkaTanka, case 28 there is the update date, and so on.
                            ' Cases 0 to 2 name different fields, and output case 29 has no
                            ' counterpart here.
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Chk_GenkaTanka, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka1, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka2, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka3, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka4, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka5, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}


                        Case 9
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka1, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu1, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu1, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 12
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka2, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu2, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu2, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 15
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka3, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu3, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu3, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 18
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka4, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu4, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu4, 0, _
                                       NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 21
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka5, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu5, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu5, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 24
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TaxKind, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 25
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Rate, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 26
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Memo, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 27
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_UseKind, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 28
                            ' The update date has a single entry here, while the output list shows
                            ' that field twice, as cases 28 and 29.
                            ItemData = {100, _
                                        NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_DataInputLastDay, 0, _
                                        NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' The first number without a case, 29, exits before the ReDim, so Items
                        ' ends at index 28.
                        Case Else
                            Exit Do
                    End Select

                    '設定情報でＮＳＤを作成()
                    ReDim Preserve Me.Items(Item_Count)
                    ' Unlike the output list, nothing is set on the descriptor after construction;
                    ' ItemData alone defines it.
                    Me.Items(Item_Count) = New NSDWrite_ItemName(ItemData)

                    ' Item_Count must advance on every pass, or the same case would repeat without
                    ' end.
                    Item_Count += 1

                Loop '終了です
                InfoClass = Nothing


            Catch ex As Exception

            End Try

        End Sub
    End Class

    Partial Public Class NSDSearch_Bunrui
        ''' <summary>
        ''' Item is declared without a size, so it is Nothing until an array is assigned; check for
        ''' Nothing before reading Length or indexing it.
        ''' </summary>
        Public Item() As NSDSearch_ItemName
    End Class

End Class
