' Builds fixed column tables for several customer record kinds as nested classes of
' NSDSystemTable. Write tables pair a text index with identical edit settings, search tables name
' a field for list display, and output tables add a column number, a display-name fallback and an
' optional value mapping. Every constructor uses the same pattern: a counter walks a Select Case,
' the matching case fills an untyped Object array, the array grows by one slot with ReDim
' Preserve, and a row object is built from it. The first unmatched number ends the loop. Row
' positions therefore equal case numbers, and each search enum depends on that.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "クラス生成"

    ''' <summary>
    ''' 書き込み用　得意先情報　
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDWrite_CustomerKashiInfo
        ''' <summary>
        ''' After construction Items has fifteen slots, one per case 0 to 14, and Items(n) is the
        ''' row built by Case n; it is still Nothing only if the constructor fails before its first
        ''' ReDim.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' The empty Catch swallows any failure, so a caller gets a shorter array instead of an
            ' exception; if NSDWrite_ItemName threw on row 5, ReDim has already made six slots,
            ' leaving slots 0 to 4 filled and slot 5 Nothing.
            Try
                Dim intloop1 As Integer
                Dim Info As Object() = Nothing

                intloop1 = 0
                ' The loop has no test of its own and stops only at Case Else, so a new row needs
                ' the next unused case number; a gap (cases 0, 1, 3) would exit at 2 and silently
                ' drop every later case.
                Do
                    Info = Nothing
                    Select Case intloop1
                        Case 0 '管理№
                            ' Every row has the same settings apart from its text index. With
                            ' Option Strict Off, a value from another class's TextIndex enum would
                            ' still compile here. Take every index from
                            ' NSD_CustomerKashiInfo_TextIndex.
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 '得意先情報一覧用
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_Name, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 '得意先Eコード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_ECode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 '得意先1コード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_1Code, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 '得意先3コード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_3Code, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 'お届先コード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_OtodokeCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 'チェーンコード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_ChainCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 '取引コード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_TCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 '取引先名
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_TName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 'メーカーコード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_MakerCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10   '計算方法
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_CalcStyle, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 'メモ
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 '使用種類
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13 '連動データID
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14 '更新日付
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve resizes to intloop1 + 1 slots and keeps the rows already
                    ' built; on the first pass it creates the array from Nothing, and after case
                    ' 14 the array holds 15 slots.
                    ReDim Preserve Items(intloop1)
                    ' The seven entries of Info go to NSDWrite_ItemName by position, so their
                    ' order inside each case must stay as written.
                    Items(intloop1) = New NSDWrite_ItemName(Info)
                    intloop1 += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 得意先情報一覧　情報(検索用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXSearch_CustomerGyousaiInfo
        ''' <summary>
        ''' The enum values 0, 1 and 2 are the positions the constructor gives its rows: Index_No
        ''' selects Item(0), the No field; Index_Name selects Item(1); Index_DataInputLastDay
        ''' selects Item(2). Reordering the cases without reordering the enum would point these
        ''' names at the wrong rows.
        ''' </summary>
        Public Enum NSD_SearchIndexNo As Integer
            Index_No
            Index_Name
            Index_DataInputLastDay
        End Enum

        ''' <summary>
        ''' Filled with three rows by the constructor, one per case 0 to 2.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' As in the other constructors, a failure is swallowed and Item keeps only the slots
            ' made so far.
            Try
                Dim intLoop As Integer
                Dim Info As Object() = Nothing

                intLoop = 0
                ' One display style, Style_All, is chosen once before the loop and shared by every
                ' row.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Info = Nothing
                    Select Case intLoop
                        Case 0
                            ' Six positional entries: caption, field name, 100, two empty strings
                            ' and the display style; the No and date fields take their names from
                            ' Mdl_Common constants, while the name field uses the literal
                            ' "Str_Name".
                            Info = {"取引先№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1
                            Info = {"得意先名", "Str_Name", 100, "", "", DispListStyle}
                        Case 2
                            Info = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Item by one slot per matched case, keeping earlier rows; the exit at
                    ' Case Else happens before this line, so no empty trailing slot is added.
                    ReDim Preserve Item(intLoop)
                    Item(intLoop) = New NSDSearch_ItemName(Info)
                    intLoop += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 商品情報一覧　情報(出力用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXOut_CustomerGyousaiInfo
        ''' <summary>
        ''' Holds sixteen output columns, one per case 0 to 15, in case order.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            Try
                Dim intLoop As Integer
                ' ColNo goes up once for each row built, in step with intLoop, so every row's
                ' column number equals its position: the No row is column 0 and the date-time row
                ' is column 15.
                Dim ColNo As Integer = 0
                Dim Info As Object() = Nothing
                ' Holds the value mapping for the current row only; only the UseKind case assigns
                ' it.
                Dim ValueInfo As NSDOut_ItemName_ValueInfo
                ' OutInfo serves only to produce the UseKind mapping and is released after the
                ' loop.
                Dim OutInfo As New NSDOut_ItemNameInfo
                intLoop = 0
                Do
                    Info = Nothing
                    ' Resetting ValueInfo on every pass matters: only case 12 sets it, and without
                    ' the reset rows 13 to 15 would also receive the UseKind mapping through the
                    ' IsNot Nothing check below.
                    ValueInfo = Nothing
                    Select Case intLoop
                        Case 0
                            ' Ten positional entries: caption, field name, -1, -1, an empty
                            ' string, Run_Normal, 0, a pattern left empty on text rows, "@" on
                            ' text rows, and a flag; every text row shares the same tail.
                            Info = {"取引先№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Info = {"得意先名", "Str_Name", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Info = {"お届先コード", "Str_OtodokeCode", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Info = {"お届先名", "Str_OtodokeName", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            Info = {"お届先住所", "Str_OtodokeAddress", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 5
                            Info = {"取引先名", "Str_TName", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6
                            Info = {"取引区分", "Str_TKbn", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Info = {"分類コード", "Str_BunruiCode", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 8
                            Info = {"伝票区分", "Str_DenpyouKbn", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9
                            Info = {"取引コード", "Str_TCode", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 10
                            Info = {"明細備考名", "Str_MeisaiBikou", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 11
                            Info = {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 12
                            Info = {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' This row also gets the value mapping from
                            ' GetItemNameValueInfo_UseInfo, which is attached after the row object
                            ' is built.
                            ValueInfo = OutInfo.GetItemNameValueInfo_UseInfo()

                        Case 13
                            Info = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            ' Cases 14 and 15 read the same DataInputLastDay field: this row uses
                            ' date-only patterns and a True flag, while the next uses
                            ' date-and-time patterns and a False flag.
                            Info = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 15
                            ' The last row: when intLoop reaches 16, Case Else ends the loop with
                            ' ColNo also at 16.
                            Info = {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(intLoop)
                    ' The row is built first and then adjusted below, so the display name, column
                    ' number and value mapping set afterwards take precedence over what came from
                    ' Info.
                    Items(intLoop) = New NSDOut_ItemName(Info)
                    ' When the built row has an empty DispName, its OutName is copied in so the
                    ' column still has a caption; if both are empty, DispName stays empty.
                    If String.IsNullOrEmpty(Items(intLoop).DispName) Then
                        Items(intLoop).DispName = Items(intLoop).OutName
                    End If
                    ' The column number comes from the local counter, not from Info, so the column
                    ' order is the case order.
                    Items(intLoop).ColNo = ColNo
                    ' Only the row with a mapping has its ValueInfo replaced; other rows keep
                    ' whatever NSDOut_ItemName gave them.
                    If ValueInfo IsNot Nothing Then
                        Items(intLoop).ValueInfo = ValueInfo
                    End If
                    ColNo += 1

                    intLoop += 1
                Loop
                ' Reached only when the loop exits normally; an exception skips straight to the
                ' empty Catch.
                OutInfo = Nothing

            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 書き込み用　得意先情報　
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXWrite_CustomerGyousaiInfo
        ''' <summary>
        ''' Fifteen rows in the same field order as the first fifteen rows of
        ''' CYRIBEXOut_CustomerGyousaiInfo, from No through DataInputLastDay; the output table's
        ''' extra date-time row reuses that field, so positions line up only for 0 to 14.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' A failure here is swallowed like the others, leaving Items with the slots created
            ' before it.
            Try
                Dim intloop1 As Integer
                Dim Info As Object() = Nothing

                intloop1 = 0
                ' Ends only at Case Else, so case numbers must stay contiguous from 0 to 14.
                Do
                    Info = Nothing
                    Select Case intloop1
                        Case 0 '管理№
                            ' Every row has the same settings apart from its text index. With
                            ' Option Strict Off, a value from another class's TextIndex enum would
                            ' still compile here. Take every index from
                            ' NSD_CustomerGyousaiInfo_TextIndex.
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 '得意先情報一覧用
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_Name, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 'お届先コード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_OtodokeCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 'お届先名
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_OtodokeName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 'お届先住所
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_OtodokeAddress, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 '取引先名
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_TName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 '取引区分
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_TKbn, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 '分類コード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_BunruiCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 '伝票区分
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_DenpyouKbn, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 '取引コード
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_TCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 '明細備考名
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_MeisaiBikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 'メモ
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 '使用種類
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13 '連動データID
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14 '更新日付
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items to intloop1 + 1 slots while keeping the earlier rows; Items(n)
                    ' is the row from Case n.
                    ReDim Preserve Items(intloop1)
                    Items(intloop1) = New NSDWrite_ItemName(Info)
                    intloop1 += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 得意先情報一覧　情報(検索用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXSearch_CustomerTypeCInfo
        ''' <summary>
        ''' Values 0 to 2 match the positions of the three rows built below, in the same way as the
        ''' Gyousai search enum.
        ''' </summary>
        Public Enum NSD_SearchIndexNo As Integer
            Index_No
            Index_Name
            Index_DataInputLastDay
        End Enum

        ''' <summary>
        ''' Ends with three rows: No, name and update date.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            Try
                Dim intLoop As Integer
                Dim Info As Object() = Nothing

                intLoop = 0
                ' Style_All is shared by all three rows.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Info = Nothing
                    Select Case intLoop
                        Case 0
                            Info = {"取引先№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1
                            ' Same Str_Name field as the Gyousai search table, under a different
                            ' caption.
                            Info = {"お得意先", "Str_Name", 100, "", "", DispListStyle}
                        Case 2
                            Info = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' Adds one slot per matched case, keeping earlier rows; the array ends at
                    ' three slots.
                    ReDim Preserve Item(intLoop)
                    Item(intLoop) = New NSDSearch_ItemName(Info)
                    intLoop += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 商品情報一覧　情報(出力用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXOut_CustomerTypeCInfo
        ''' <summary>
        ''' Holds ten output columns, one per case 0 to 9.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            Try
                Dim intLoop As Integer
                ' Advances with intLoop, so ColNo runs from 0 for the No row to 9 for the
                ' date-time row.
                Dim ColNo As Integer = 0
                Dim Info As Object() = Nothing
                Dim ValueInfo As NSDOut_ItemName_ValueInfo
                ' Used only to get the UseKind mapping in case 6, then released after the loop.
                Dim OutInfo As New NSDOut_ItemNameInfo

                intLoop = 0
                Do
                    Info = Nothing
                    ' Only case 6 sets ValueInfo, so this reset keeps rows 7 to 9 from inheriting
                    ' the UseKind mapping.
                    ValueInfo = Nothing
                    Select Case intLoop
                        Case 0
                            ' Same ten-entry layout as the Gyousai output rows: text rows carry an
                            ' empty pattern, "@" and True.
                            Info = {"取引先№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Info = {"お得意先", "Str_Name", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Info = {"取引先", "Str_TName", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Info = {"分類コードA", "Str_BunruiCodeA", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Info = {"分類コードB", "Str_BunruiCodeB", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Info = {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Info = {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Here the UseKind row is position 6, not 12 as in the Gyousai table,
                            ' so the mapping is tied to the case, not to a fixed index.
                            ValueInfo = OutInfo.GetItemNameValueInfo_UseInfo()
                        Case 7
                            Info = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            ' Cases 8 and 9 both read DataInputLastDay, one as a date only with a
                            ' True flag and one as date and time with a False flag.
                            Info = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 9
                            Info = {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items by one slot per row, keeping the earlier rows.
                    ReDim Preserve Items(intLoop)
                    Items(intLoop) = New NSDOut_ItemName(Info)
                    ' An empty DispName falls back to OutName, as in the Gyousai output table.
                    If String.IsNullOrEmpty(Items(intLoop).DispName) Then
                        Items(intLoop).DispName = Items(intLoop).OutName
                    End If
                    ' Column number equals position because ColNo and intLoop increase together.
                    Items(intLoop).ColNo = ColNo
                    ' Only the UseKind row carries a mapping to attach.
                    If ValueInfo IsNot Nothing Then
                        Items(intLoop).ValueInfo = ValueInfo
                    End If
                    ColNo += 1

                    intLoop += 1
                Loop
                ' Skipped if an exception is thrown, since control jumps to the empty Catch.
                OutInfo = Nothing

            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 書き込み用　得意先情報　
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXWrite_CustomerTypeCInfo
        ''' <summary>
        ''' Nine rows in the same field order as the first nine rows of
        ''' CYRIBEXOut_CustomerTypeCInfo; that table adds a tenth date-time row for the same date
        ''' field.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' The empty Catch hides failures; Items then holds only the slots created before the
            ' error.
            Try
                Dim intloop1 As Integer
                Dim Info As Object() = Nothing

                intloop1 = 0
                ' Stops at Case Else, so rows must use contiguous case numbers 0 to 8.
                Do
                    Info = Nothing
                    Select Case intloop1
                        Case 0 '管理№
                            ' Every row has the same settings apart from its text index. With
                            ' Option Strict Off, a value from another class's TextIndex enum would
                            ' still compile here. Take every index from
                            ' NSD_CustomerTypeCInfo_TextIndex.
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 '得意先情報一覧用
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_Name, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 '取引先名
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_TName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 '分類コードA
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_BunruiCodeA, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 '分類コードB
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_BunruiCodeB, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 'メモ
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 '使用種類
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 '連動データID
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 '更新日付
                            Info = {100, CYRIBEXSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    ' After case 8 Items holds nine slots, and Items(n) is the row from Case n.
                    ReDim Preserve Items(intloop1)
                    Items(intloop1) = New NSDWrite_ItemName(Info)
                    intloop1 += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 得意先情報一覧　情報(検索用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CYRIBEXSearch_CustomerTypeEInfo
        ''' <summary>
        ''' This enum has four values: Index_HatyutenCode is 2 and selects Item(2), the
        ''' Str_HatyutenCode row, which moves Index_DataInputLastDay to 3. Value 2 means the date
        ''' row in the other two search tables but the Hatyuten code row here, so each table must be
        ''' indexed with its own enum.
        ''' </summary>
        Public Enum NSD_SearchIndexNo As Integer
            Index_No
            Index_Name
            Index_HatyutenCode
            Index_DataInputLastDay
        End Enum

        ''' <summary>
        ''' Ends with four rows: No, name, Hatyuten code and update date.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            Try
                Dim intLoop As Integer
                Dim Info As Object() = Nothing

                intLoop = 0
                ' One display style shared by all four rows.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Info = Nothing
                    Select Case intLoop
                        Case 0
                            Info = {"取引先№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1
                            Info = {"お得意先", "Str_Name", 100, "", "", DispListStyle}
                        Case 2
                            ' Inserted before the date row, which is why the date row sits at
                            ' position 3 here.
                            Info = {"発注店コード", "Str_HatyutenCode", 100, "", "", DispListStyle}
                        Case 3
                            Info = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Item to intLoop + 1 slots while keeping earlier rows; Case Else exits
                    ' before this line when intLoop reaches 4.
                    ReDim Preserve Item(intLoop)
                    Item(intLoop) = New NSDSearch_ItemName(Info)
                    intLoop += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 商品情報一覧　情報(出力用)
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CYRIBEXOut_CustomerTypeEInfo

    End Class

#End Region


End Class
