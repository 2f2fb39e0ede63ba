' Builds fixed column tables for goods data: each nested class fills its array in its constructor
' by stepping an index through a Select Case. Each case's Object array becomes one item object,
' and the loop stops at the first index that has no case. Out classes describe export columns and
' number them with ColNo. Write classes bind the same fields, in the same order, to text box
' indexes, and Search classes list the fields offered for lookup. Every constructor swallows
' exceptions, so a failure leaves the array holding only the rows built before it.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports System.Resources

Imports KanriIn.ClsMain.Data


Partial Public Class CYRIBEXSystemTable

#Region "NSDデータ情報「商品№」"

    ''' <summary>
    ''' 商品№
    ''' </summary>
    Partial Public Class CYRIBEXOut_GoodsTurnaroundInfoInfo

        ''' <summary>
        ''' Export column rows in the order the constructor builds them; after a full run it holds
        ''' 14 rows, indexes 0 to 13, and it stays Nothing if construction fails before the first
        ''' row.
        ''' </summary>
        Public Items As CYRIBEXOut_ItemName()

        Sub New()
            Dim WorkItemNameInfo As CYRIBEXOut_ItemNameInfo
            Dim I, J As Integer
            Dim Work() As Object
            Dim WorkNameValueInfo As CYRIBEXOut_ItemName_ValueInfo

            ' The empty Catch swallows any exception, so the instance is still created, with Items
            ' holding only the rows finished before the failure, or Nothing.
            Try

                I = 0
                J = 0

                ' Supplies the ValueInfo attached to the 使用種類 row below.
                WorkItemNameInfo = New CYRIBEXOut_ItemNameInfo

                Do While True

                    ' Both are reset on each pass so a ValueInfo picked for one row is never
                    ' carried into the next row.
                    Work = Nothing
                    WorkNameValueInfo = Nothing

                    Select Case I
                        ' Slots run display name, field name (from Mdl_Common here, a literal in
                        ' several other rows), two -1 values and an empty string. All rows share
                        ' Run_Normal and 0; every row except the two date rows uses the "" and "@"
                        ' format pair.
                        Case 0
                            '商品№
                            Work = {"商品№",
                                    Mdl_Common.StrPub_Field_Name_No,
                                    -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 1
                            '商品名
                            Work = {"品名", "Str_HinName", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 2
                            '規格
                            Work = {"規格", "Str_Kikaku", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 3
                            '商品コード
                            Work = {"商品コード", "Str_SCode", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 4
                            '色
                            Work = {"色", "Str_Color", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 5
                            'サイズ
                            Work = {"サイズ", "Str_Size", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 6
                            '単位
                            Work = {"単位", "Str_Tani", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 7
                            '明細備考
                            Work = {"明細備考", "Str_MeisaiBikou", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 8
                            'データ取込コード
                            Work = {"データ取込コード", "Str_DGetCode", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 9
                            'メモ
                            Work = {"メモ",
                                    Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 10
                            '使用種類
                            Work = {"使用種類",
                                    Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                            ' Only this row receives a ValueInfo, taken from the helper; every
                            ' other row keeps whatever ValueInfo its constructor set.
                            WorkNameValueInfo = WorkItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 11
                            '連動親データID
                            Work = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        ' Both date rows read the same DataInputLastDay field. They differ only in
                        ' the two format strings (date only here, date and time in the next row)
                        ' and the final flag, which is True here and False for 更新日時.
                        Case 12
                            '更新日
                            Work = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 13
                            '更新日時
                            Work = {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        ' Reached at I = 14; a new row needs case 14, because a number past a gap
                        ' is never reached.
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items to I + 1 slots while keeping earlier rows, so its length always
                    ' equals the rows built so far; the first pass turns Nothing into a
                    ' one-element array.
                    ReDim Preserve Items(I)

                    Items(I) = New CYRIBEXOut_ItemName(Work)

                    ' When the row's DispName comes out empty or Nothing, OutName is used as the
                    ' display name instead.
                    If String.IsNullOrEmpty(Items(I).DispName) = True Then
                        Items(I).DispName = Items(I).OutName
                    End If

                    Items(I).ColNo = J

                    If Not WorkNameValueInfo Is Nothing Then

                        Items(I).ValueInfo = WorkNameValueInfo

                    End If

                    J += 1
                    I += 1

                Loop

                WorkItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class


    '書き取り
    ''' <summary>
    ''' 商品№
    ''' </summary>
    Public Class CYRIBEXWrite_GoodsTurnaroundInfoInfo

        ''' <summary>
        ''' Edit rows for the fields of CYRIBEXOut_GoodsTurnaroundInfoInfo, in the same order as its
        ''' export rows 0 to 12; 更新日時 has no row here, so a full run leaves 13 entries.
        ''' </summary>
        Public Items As CYRIBEXWrite_ItemName()

        ''' <summary>
        ''' Uses the same loop as the export table but does less. Each seven-element array starts
        ''' with 100 and a GoodsTurnaroundInfo TextIndex value, and all rows share 0,
        ''' STYLE_NotChange, False, -1 and -1. No ColNo or display-name fallback is set.
        ''' </summary>
        Sub New()
            Dim WorkItemNameInfo As CYRIBEXOut_ItemNameInfo
            Dim I, J As Integer
            Dim Work() As Object

            Try

                I = 0
                J = 0

                WorkItemNameInfo = New CYRIBEXOut_ItemNameInfo

                Do While True

                    Work = Nothing

                    Select Case I
                        ' Case numbers follow the export table, so Txt_No sits at index 0 like 商品№
                        ' there; Case 12 binds the one date field that both date export rows read.
                        Case 0 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Kikaku, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_SCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Color, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Size, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Tani, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_MeisaiBikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_DGetCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Reached at I = 13.
                        Case Else : Exit Do
                    End Select

                    ' Same growth rule as the export table: the array's length equals the number
                    ' of rows built.
                    ReDim Preserve Items(I)

                    Items(I) = New CYRIBEXWrite_ItemName(Work)

                    I += 1

                Loop

                WorkItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class


    ''' <summary>
    ''' Search fields for the goods table, each pairing a display label with a field name.
    ''' </summary>
    Public Class CYRIBEXSearch_GoodsGaldenexInfo


        ''' <summary>
        ''' Starts as Nothing, so a constructor failing before its first row leaves no array; a full
        ''' run leaves 3 entries.
        ''' </summary>
        Public Item As CYRIBEXSearch_ItemName() = Nothing

        Sub New()
            Dim I As Integer
            Dim Work() As Object
            Dim DispListStyle As CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle

            Try

                I = 0

                ' Set once before the loop, so every search row gets Style_All; giving one row a
                ' different style would need its own value in that row's array.
                DispListStyle = CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All

                Do While True

                    Work = Nothing

                    ' Galdenex search offers only 商品№, 品名 and クール. The case numbers must stay
                    ' consecutive, or the later rows are dropped.
                    Select Case I
                        ' Each six-slot array holds display label, field name, 100, two empty
                        ' strings and the list style; 商品№ is the only name taken from Mdl_Common.
                        Case 0 : Work = {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1 : Work = {"品名", "Str_HinName", 100, "", "", DispListStyle}
                        Case 2 : Work = {"クール", "Str_Cool", 100, "", "", DispListStyle}

                        Case Else
                            Exit Do
                    End Select

                    ' Search classes name their array Item, not Items, and set neither ColNo nor a
                    ' display fallback.
                    ReDim Preserve Item(I)
                    Item(I) = New CYRIBEXSearch_ItemName(Work)

                    I += 1

                Loop

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' ヤマト
    ''' </summary>
    Public Class CYRIBEXOut_GoodsGaldenexInfoInfo

        ''' <summary>
        ''' Export rows 商品№, 品名 and クール, then the same trailing rows as the first export table (メモ
        ''' through 更新日時), numbered 0 to 7 here.
        ''' </summary>
        Public Items As CYRIBEXOut_ItemName()

        ''' <summary>
        ''' Works like the first export constructor; the loop stops at I = 8, so Items ends with 8
        ''' rows and ColNo values 0 to 7.
        ''' </summary>
        Sub New()
            Dim WorkItemNameInfo As CYRIBEXOut_ItemNameInfo
            Dim I, J As Integer
            Dim Work() As Object
            Dim WorkNameValueInfo As CYRIBEXOut_ItemName_ValueInfo

            Try

                I = 0
                J = 0

                WorkItemNameInfo = New CYRIBEXOut_ItemNameInfo

                Do While True

                    Work = Nothing
                    WorkNameValueInfo = Nothing

                    Select Case I
                        ' These one-line cases carry the same values as Case 0 and Case 1 of the
                        ' first export table.
                        Case 0 : Work = {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : Work = {"品名", "Str_HinName", -1, -1, "", CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            'クール
                            Work = {"クール", "Str_Cool", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}


                        Case 3
                            'メモ
                            Work = {"メモ",
                                    Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 4
                            '使用種類
                            Work = {"使用種類",
                                    Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                            ' 使用種類 is again the only row given a ValueInfo; its ColNo is 4 here
                            ' but 10 in the first export table.
                            WorkNameValueInfo = WorkItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 5
                            '連動親データID
                            Work = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 6
                            '更新日
                            Work = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "yyyy/MM/dd", "yyyy/m/d", True}


                        ' The second date row re-reads DataInputLastDay with the date-and-time
                        ' formats and a False final flag.
                        Case 7
                            '更新日時
                            Work = {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                    CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                    0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(I)

                    Items(I) = New CYRIBEXOut_ItemName(Work)

                    If String.IsNullOrEmpty(Items(I).DispName) = True Then
                        Items(I).DispName = Items(I).OutName
                    End If

                    ' ColNo again equals the row index; for example, クール gets 2.
                    Items(I).ColNo = J

                    If Not WorkNameValueInfo Is Nothing Then

                        Items(I).ValueInfo = WorkNameValueInfo

                    End If

                    J += 1
                    I += 1

                Loop

                WorkItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class


    Public Class CYRIBEXWrite_GoodsGaldenexInfoInfo

        ''' <summary>
        ''' Filled only by the constructor below; a full run leaves 7 entries, indexes 0 to 6.
        ''' </summary>
        Public Items As CYRIBEXWrite_ItemName()

        ''' <summary>
        ''' The loop and row shape match the first write table; only the TextIndex enum and the set
        ''' of rows differ.
        ''' </summary>
        Sub New()
            Dim WorkItemNameInfo As CYRIBEXOut_ItemNameInfo
            Dim I, J As Integer
            Dim Work() As Object

            Try

                I = 0
                J = 0

                WorkItemNameInfo = New CYRIBEXOut_ItemNameInfo

                Do While True

                    Work = Nothing

                    ' Seven edit fields match the export rows, except that 更新日時 has no field of
                    ' its own. Each field binds to its GoodsGaldenexInfo TextIndex value.
                    Select Case I
                        Case 0 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_Cool, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : Work = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Reached at I = 7.
                        Case Else : Exit Do
                    End Select

                    ReDim Preserve Items(I)

                    Items(I) = New CYRIBEXWrite_ItemName(Work)

                    I += 1

                Loop

                WorkItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Search fields for a goods table with nine entries, all shown with Style_All.
    ''' </summary>
    Public Class CYRIBEXSearch_GoodsSagawaInfo

        ''' <summary>
        ''' Starts as Nothing; after a full run it holds 9 entries.
        ''' </summary>
        Public Item As CYRIBEXSearch_ItemName() = Nothing

        Sub New()
            Dim I As Integer
            Dim Work() As Object
            Dim DispListStyle As CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle

            Try

                I = 0

                DispListStyle = CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All

                Do While True

                    Work = Nothing

                    Select Case I
                        Case 0 : Work = {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1 : Work = {"品名", "Str_HinName", 100, "", "", DispListStyle}
                        ' Rows 2 to 5 are separate handling fields (ワレモノ, 精密機器, 食品, その他), each
                        ' with its own Str_ field, and they come before クール and the two 容量 fields.
                        Case 2 : Work = {"ワレモノ", "Str_Waremono", 100, "", "", DispListStyle}
                        Case 3 : Work = {"精密機器", "Str_Seimitu", 100, "", "", DispListStyle}
                        Case 4 : Work = {"食品", "Str_Syokuhin", 100, "", "", DispListStyle}
                        Case 5 : Work = {"その他", "Str_Sonota", 100, "", "", DispListStyle}


                        Case 6
                            'クール
                            Work = {"クール", "Str_Cool", 100, "", "", DispListStyle}

                        Case 7
                            '容量区分
                            Work = {"容量区分", "Str_YouryouKbn", 100, "", "", DispListStyle}

                        Case 8
                            '容量
                            Work = {"容量", "Str_Youryou", 100, "", "", DispListStyle}


                        ' Reached at I = 9, leaving Item with 9 entries.
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Item by one slot per matched case and keeps the earlier rows.
                    ReDim Preserve Item(I)
                    Item(I) = New CYRIBEXSearch_ItemName(Work)

                    I += 1

                Loop

            Catch ex As Exception

            End Try
        End Sub

    End Class

    Partial Public Class CYRIBEXOut_GoodsSagawaInfoInfo

        ''' <summary>
        ''' Export row array for this goods table; this declaration gives it no value, so it is
        ''' Nothing until something assigns it.
        ''' </summary>
        Public Items As CYRIBEXOut_ItemName()

    End Class


#End Region


End Class
