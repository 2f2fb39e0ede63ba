' Builds fixed, ordered descriptor tables for Tanka and Bunrui entries and for Uriage header
' search and listing. Each constructor here runs the same loop. A counter selects a Select Case
' branch that builds a positional Object array. The array is wrapped in an item-name object and
' appended with ReDim Preserve, and Case Else ends the loop once the counter passes the last case.
' Array order therefore equals case order, and the listing classes also copy that position into
' ColNo. The Uriage search class ties positions to its NSD_SearchIndexNo enum, and no instance
' state is shared between classes.
Option Explicit On
Partial Public Class NSDSystemTable : Implements IDisposable
    Partial Public Class NSDWrite_TankaInfo

        ''' <summary>
        ''' Fills Me.Items with one NSDWrite_ItemName per Tanka text index, in case order 0 through
        ''' 28, so a completed run leaves a 29-element array with indices 0..28.
        ''' </summary>
        Public Sub New()
            Try
                ' Serves both as the Select Case selector and as the next array index; starting at
                ' 0 makes Txt_DataKbn the first entry.
                Dim int_ItemNameCount As Integer = 0

                Do
                    ' This local Items shadows the Items field inside the loop, so the bare name
                    ' means this array and the field must be reached through Me.
                    Dim Items As Object()

                    ' Each case only chooses the row; building and storing happen once below the
                    ' Select, so a new field needs just one more Case.
                    Select Case int_ItemNameCount
                        Case 0
                            ' Every row here differs only in its second element, the
                            ' NSD_Tanka_TextIndex member; the other six values (100, 0,
                            ' STYLE_NotChange, False, -1, -1) are the same in all 29 rows.
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_DataKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} 'データ区分
                        Case 1
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_CustomerID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} 'お客様ID
                        Case 2
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GoodsID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '商品ID
                        Case 3
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Chk_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '原価単価
                        Case 4
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '原価単価1
                        Case 5
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '原価単価2
                        Case 6
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '原価単価3
                        Case 7
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '原価単価4
                        Case 8
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_GenkaTanka5, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '原価単価5
                        Case 9
                            ' Cases 9 through 23 repeat the triple Tanka n, Irisuu n, TankaIrisuu
                            ' n for n = 1..5, so Tanka n sits at 9 + 3*(n-1); for example Tanka3
                            ' is at 9 + 6 = 15. Inserting a case shifts every later position.
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価1
                        Case 10
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '入数1
                        Case 11
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価1/入数1
                        Case 12
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価2
                        Case 13
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '入数2
                        Case 14
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価2/入数2
                        Case 15
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価3
                        Case 16
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '入数3
                        Case 17
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価3/入数3
                        Case 18
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価4
                        Case 19
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '入数4
                        Case 20
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価4/入数4
                        Case 21
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Tanka5, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価5
                        Case 22
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Irisuu5, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '入数5
                        Case 23
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TankaIrisuu5, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '単価5/入数5
                        Case 24
                            ' Positions 24 to 28 follow the price rows; Txt_DataInputLastDay at 28
                            ' is the last case before the loop ends.
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_TaxKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '課税区分
                        Case 25
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Rate, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '税率
                        Case 26
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} 'メモ
                        Case 27
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '使用種類
                        Case 28
                            Items = {100, NSDSystemTableWrite.NSD_Tanka_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '更新日
                        ' A counter of 29 or more lands here and leaves before ReDim, so no empty
                        ' slot is ever appended after the last real entry.
                        Case Else
                            Exit Do
                    End Select

                    ' Setting the upper bound to the counter grows the array by exactly one slot
                    ' while keeping earlier entries. On the first pass it turns a Nothing field
                    ' into a one-element array.
                    ReDim Preserve Me.Items(int_ItemNameCount)

                    ' NSDWrite_ItemName's constructor decides what each position of the Object
                    ' array means, so element order in every row above must match it.
                    Me.Items(int_ItemNameCount) = New NSDWrite_ItemName(Items)
                    ' Incrementing only after storing keeps the counter equal to the number of
                    ' stored entries, which the next ReDim relies on.
                    int_ItemNameCount += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Holds the Bunrui search descriptors, six NSDSearch_ItemName entries filled by the
    ''' constructor in case order 0..5.
    ''' </summary>
    Public Class NSDSearch_Bunrui
        'Mベッド(分類)検索用
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Uses the same grow-by-one loop as the other constructors, ending at Case Else after case
        ''' 5.
        ''' </summary>
        Public Sub New()
            Try
                Dim SearchItemCount As Integer = 0
                ' Only two display styles are used here. Style_All is applied to every row except
                ' メモ, which gets Style_Unknown.
                Dim StyleDefault As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim StyleNonActive As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown


                '品名と横幅はマスタに設定したものが優先される。

                Do
                    Dim ItemName As Object()
                    Select Case SearchItemCount
                        Case 0 '分類№
                            ' Each row is label, field name, 100, two empty strings and a style.
                            ' Field names come from shared StrPub_ constants or from literals such
                            ' as "Str_Kbun" and "Str_Name".
                            ItemName = {"分類№", StrPub_Field_Name_No, 100, "", "", StyleDefault}
                        Case 1 '区分
                            ItemName = {"区分", "Str_Kbun", 100, "", "", StyleDefault}
                        Case 2 '分類名
                            ItemName = {"分類名", "Str_Name", 100, "", "", StyleDefault}
                        Case 3 'メモ
                            ItemName = {"メモ", StrPub_Field_Name_Memo, 100, "", "", StyleNonActive}
                        Case 4 '使用種類
                            ItemName = {"使用種類", StrPub_Field_Name_UseKind, 100, "", "", StyleDefault}
                        Case 5 '更新日
                            ItemName = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", StyleDefault}
                        Case Else
                            Exit Do
                    End Select
                    ' Uses the same upper-bound-equals-counter growth, so Item ends with six
                    ' elements at indices 0..5.
                    ReDim Preserve Me.Item(SearchItemCount)
                    Me.Item(SearchItemCount) = New NSDSearch_ItemName(ItemName)
                    SearchItemCount += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class
    'Mベッド(分類)一覧用
    Public Class NSDOut_BunruiInfo

        ''' <summary>
        ''' Filled in case order by the constructor, so an element's index is also its column
        ''' number.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Builds seven listing columns for Bunrui data. It sets a display-name fallback, a column
        ''' number and optional value info on each one.
        ''' </summary>
        Public Sub New()
            Try

                Dim int_ItemNameCount As Integer = 0
                ' Advances in step with int_ItemNameCount, so the ColNo it supplies always equals
                ' the entry's array index.
                Dim int_SearchOrder As Integer = 0

                ' Created once before the loop and only used in case 4, then released after the
                ' loop.
                Dim NSDOut_ItemNameInfoData As New NSDOut_ItemNameInfo
                Do
                    Dim Items As Object()
                    ' The explicit Nothing initializer matters. A Visual Basic local declared
                    ' inside a loop without one keeps its previous value, so without it 使用種類's
                    ' value info would be copied onto 更新日 and 更新日時.
                    Dim ItemValue As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case int_ItemNameCount
                        Case 0
                            Items = {"分類№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Items = {"区分", "Str_Kbun", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Items = {"分類名", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Items = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Items = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only 使用種類 gets value info, and it comes from the helper instead of
                            ' being built inline.
                            ItemValue = NSDOut_ItemNameInfoData.GetItemNameValueInfo_UseInfo
                        Case 5
                            ' 更新日 and 更新日時 read the same field. They differ in their two format
                            ' strings and in the final Boolean, which is True for the date column
                            ' and False for the date-time column.
                            Items = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            Items = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Me.Items(int_ItemNameCount)
                    Me.Items(int_ItemNameCount) = New NSDOut_ItemName(Items)
                    ' When the item's DispName is null or empty, OutName is copied in as its
                    ' DispName.
                    If String.IsNullOrEmpty(Me.Items(int_ItemNameCount).DispName) = True Then
                        Me.Items(int_ItemNameCount).DispName = Me.Items(int_ItemNameCount).OutName
                    End If
                    ' Gives the column number. For example, 使用種類 at index 4 gets ColNo 4.
                    Me.Items(int_ItemNameCount).ColNo = int_SearchOrder
                    ' ValueInfo is assigned only when a case set ItemValue, so other entries keep
                    ' whatever their constructor gave them.
                    If IsNothing(ItemValue) = False Then
                        Me.Items(int_ItemNameCount).ValueInfo = ItemValue
                    End If
                    int_SearchOrder += 1
                    int_ItemNameCount += 1

                Loop
                ' Drops the reference to the helper once no remaining case can need it.
                NSDOut_ItemNameInfoData = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class
    'Mベッド(分類)納品書一覧用
    Public Class NSDWrite_BunruiInfo

        ''' <summary>
        ''' Receives one NSDWrite_ItemName per Bunrui text index, six in all.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Mirrors the Tanka constructor but indexes NSD_Bunrui_TextIndex. Rows are identical apart
        ''' from that member, from Txt_No at 0 to Txt_DataInputLastDay at 5.
        ''' </summary>
        Public Sub New()
            Try
                Dim int_ItemNameCount As Integer = 0

                Do
                    Dim Items As Object()

                    Select Case int_ItemNameCount
                        Case 0
                            Items = {100, NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '分類№
                        Case 1
                            Items = {100, NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_Kbun, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '区分
                        Case 2
                            Items = {100, NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '分類名
                        Case 3
                            Items = {100, NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} 'メモ
                        Case 4
                            Items = {100, NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '使用種類
                        Case 5
                            Items = {100, NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1} '更新日

                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Me.Items(int_ItemNameCount)

                    Me.Items(int_ItemNameCount) = New NSDWrite_ItemName(Items)
                    int_ItemNameCount += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class

    '売上(ヘッダ)検索用
    Public Class NSD_UriageCommonNameInfo
        ''' <summary>
        ''' These instance fields hold the same strings as the "日付1"/"日付2" labels below, but the
        ''' search and listing rows use literals, so changing these fields does not relabel those
        ''' rows.
        ''' </summary>
        Public StrPub_YMD1 As String = "日付1"
        Public StrPub_YMD2 As String = "日付2"
    End Class
    Public Class NSDSearch_UriageCommonHeader
        '売上共通検索制度名
#Region "売上検索伝票№制度名"
        ''' <summary>
        ''' Members take implicit values 0 through 9 in declaration order. Each value is both a Case
        ''' label and the index of its entry in Item, so reordering or inserting members moves
        ''' entries.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_JisyaDenpyouNo
            Index_AitesakiDenpyouNo
            Index_CustomerLinkNo
            Index_Day01
            Index_Day02
            Index_SeikyuDay
            Index_DenpyouPrint
            Index_DataInputLastDay
            Index_CustomerSeikyuDayDay1
            Index_CustomerSeikyuDayDay2
        End Enum
#End Region

        'Rベッド(売上)検索用
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Builds ten search descriptors whose positions match NSD_SearchIndexNo. For example,
        ''' Item(NSD_SearchIndexNo.Index_SeikyuDay) is Item(5), the 請求日 row.
        ''' </summary>
        Public Sub New()
            Try
                Dim SearchItemCount As Integer = 0
                Dim StyleDefault As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim StyleNonActive As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown
                ' Style_HiddenList is used only by the 得意先 and 発行フラグ rows; the two combined rows
                ' use Style_Unknown.
                Dim StyleHiddenList As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_HiddenList

                '品名と横幅はマスタに設定したものが優先される。

                Do
                    Dim ItemName As Object()
                    Select Case SearchItemCount
                        ' The Integer counter is compared with enum members. Because the values
                        ' run 0..9 with no gaps, counts 0..9 each hit one case and 10 reaches Case
                        ' Else.
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_JisyaDenpyouNo '自社伝票№
                            ItemName = {"自社伝票№", "Str_JisyaDenpyouNo", 100, "", "", StyleDefault}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_AitesakiDenpyouNo '相手先伝票№
                            ItemName = {"相手先伝票№", "Str_AitesakiDenpyouNo", 100, "", "", StyleDefault}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_CustomerLinkNo '得意先
                            ' This row carries trailing elements beyond the usual six, naming
                            ' TableNo.Tbl_CustomerCommonInfo with the fields "Str_RName" and
                            ' "Str_No". The NSDSearch_ItemName constructor therefore accepts rows
                            ' of varying length.
                            ItemName = {"得意先", "Str_CustomerLinkNo", 100, "", "", StyleHiddenList, "", TableNo.Tbl_CustomerCommonInfo, "Str_RName", "0", "", "", "Str_No"}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_Day01
                            ItemName = {"日付1", "Date_Day01", 100, "", "", StyleDefault}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_Day02
                            ItemName = {"日付2", "Date_Day02", 100, "", "", StyleDefault}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_SeikyuDay '請求日
                            ItemName = {"請求日", "Date_SeikyuDay", 100, "", "", StyleDefault}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_DenpyouPrint '伝票発行済み
                            ' This row is twelve elements long, with empty strings after the
                            ' style.
                            ItemName = {"発行フラグ", "Str_DenpyouPrint", 100, "", "", StyleHiddenList, "", "", "", "", "", ""}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_DataInputLastDay '更新日
                            ItemName = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", StyleDefault}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_CustomerSeikyuDayDay1 '得意先 請求日 日付1
                            ' The field name is a comma-separated list of three fields,
                            ' Str_CustomerLinkNo, Date_SeikyuDay and Date_Day01, under one label.
                            ' 275 repeats this with Date_Day02.
                            ItemName = {"請求先+請求日+日付1", "Str_CustomerLinkNo,Date_SeikyuDay,Date_Day01", 100, "", "", StyleNonActive, "", "", "", "0", "", ""}
                        Case NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_CustomerSeikyuDayDay2 '得意先 請求日 日付2
                            ItemName = {"請求先+請求日+日付2", "Str_CustomerLinkNo,Date_SeikyuDay,Date_Day02", 100, "", "", StyleNonActive, "", "", "", "0", "", ""}

                        Case Else
                            Exit Do
                    End Select
                    ' Uses the same growth step as the other loops. After the last case Item holds
                    ' ten entries, one per enum member.
                    ReDim Preserve Me.Item(SearchItemCount)
                    Me.Item(SearchItemCount) = New NSDSearch_ItemName(ItemName)
                    SearchItemCount += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    '売上(ヘッダ)一覧用
    Public Class NSDOut_UriageCommonHeaderInfo
        ''' <summary>
        ''' Filled with sixteen listing columns in case order, indices 0..15.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Ten header columns (cases 0..9) are followed by six more that name
        ''' TableNo.Tbl_UriageMeisai. Link-lookup value info is attached to four of them.
        ''' </summary>
        Public Sub New()
            Try

                Dim int_ItemNameCount As Integer = 0
                Dim int_SearchOrder As Integer = 0

                Do
                    Dim Items As Object()
                    ' Reset to Nothing on every pass so that only cases 2, 3, 12 and 13 end up
                    ' with ValueInfo.
                    Dim ItemValue As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case int_ItemNameCount
                        Case 0
                            Items = {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Items = {"相手先伝票№", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Items = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Builds a single-entry value info of style Value_GetLinkData that
                            ' points at Str_No in Tbl_CustomerCommonInfo.
                            ItemValue = New NSDOut_ItemName_ValueInfo
                            With ItemValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' With ValueCount = 1 the bounds are 0 To 0, which gives exactly
                                ' one slot. ValueCount and the array length must be changed
                                ' together.
                                ReDim .ValueEntry(0 To .ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                    {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                ' Group 0 is shared by cases 2 and 3, which both read
                                ' Str_CustomerLinkNo. The goods pair in cases 12 and 13 uses group
                                ' 1.
                                .Int_GroupNo = 0

                            End With
                        Case 3
                            ' Reads the same source field as 得意先№ and differs only in the linked
                            ' field, Str_RName instead of Str_No.
                            Items = {"得意先名", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ItemValue = New NSDOut_ItemName_ValueInfo
                            With ItemValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(0 To .ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                    {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0

                            End With

                        Case 4
                            ' Date columns use the format pair "yyyy/MM/dd" and "yyyy/m/d", while
                            ' text columns use an empty first format and "@".
                            Items = {"日付1", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 5
                            Items = {"日付2", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            Items = {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            Items = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Items = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 9
                            Items = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case 10
                            ' Cases 10 through 15 extend the row with three empty strings and
                            ' TableNo.Tbl_UriageMeisai, where the header rows stop at ten
                            ' elements.
                            Items = {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False, "", "", "", TableNo.Tbl_UriageMeisai}
                        Case 11
                            Items = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_UriageMeisai}
                        Case 12
                            ' The goods pair repeats the customer pattern against
                            ' Tbl_GoodsCommonInfo. Str_No goes to 商品№ and Str_RName goes to 商品名,
                            ' both reading Str_Goods_LinkNo.
                            Items = {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_UriageMeisai}
                            ItemValue = New NSDOut_ItemName_ValueInfo
                            With ItemValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(0 To .ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                    {"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1

                            End With
                        Case 13
                            Items = {"商品名", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True, "", "", "", TableNo.Tbl_UriageMeisai}
                            ItemValue = New NSDOut_ItemName_ValueInfo
                            With ItemValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(0 To .ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                    {"", "", TableNo.Tbl_GoodsCommonInfo, "Str_RName"})
                                .Int_GroupNo = 1

                            End With

                        Case 14
                            ' Reuses the StrPub_Field_Name_DataInputLastDay field name, but on the
                            ' Tbl_UriageMeisai table; both 明細 rows end their Boolean with False.
                            Items = {"明細更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", False, "", "", "", TableNo.Tbl_UriageMeisai}
                        Case 15
                            Items = {"明細更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False, "", "", "", TableNo.Tbl_UriageMeisai}
                        Case Else
                            Exit Do
                    End Select

                    ' Uses the same grow-by-one step as the other loops, keeping entries already
                    ' built.
                    ReDim Preserve Me.Items(int_ItemNameCount)
                    Me.Items(int_ItemNameCount) = New NSDOut_ItemName(Items)
                    ' When DispName is null or empty, OutName is copied in as its display name.
                    If String.IsNullOrEmpty(Me.Items(int_ItemNameCount).DispName) = True Then
                        Me.Items(int_ItemNameCount).DispName = Me.Items(int_ItemNameCount).OutName
                    End If
                    ' The column number equals the index. For example, 商品名 at index 13 gets ColNo
                    ' 13.
                    Me.Items(int_ItemNameCount).ColNo = int_SearchOrder
                    If IsNothing(ItemValue) = False Then
                        Me.Items(int_ItemNameCount).ValueInfo = ItemValue
                    End If
                    int_SearchOrder += 1
                    int_ItemNameCount += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

    '売上請求(ヘッダ)納品書一覧用
    Partial Public Class NSDWrite_UriageCommonHeaderInfo
        ''' <summary>
        ''' Declared without an initializer, so it stays Nothing until an array is assigned to it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class


End Class
