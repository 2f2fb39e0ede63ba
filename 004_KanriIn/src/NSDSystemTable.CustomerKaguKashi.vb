' Builds fixed column tables for two customer record variants, Kagu and Kashi: output columns,
' write-side text-box mappings and search columns, each nested in NSDSystemTable. Every
' constructor steps an Index counter through a Select Case, turns the matching Object array into
' an item object and grows its array with ReDim Preserve until Case Else ends the loop, so the
' Case numbers must run without gaps from zero. The output tables also number each column from
' zero, fall back to the output name when no display name is given, and attach a value mapping to
' the use-kind column. Each instance builds its own array. Exceptions during construction are
' caught and discarded, which leaves whatever entries were already added.
Imports KanriIn.Mdl_Common
Imports KanriIn.NSDSystemTable

Partial Public Class NSDSystemTable

    ''' <summary>
    ''' 得意先、の出力情報[のみ]を保持
    ''' </summary>
    Partial Public Class NSDOut_CustomerKaguInfo

        ''' <summary>
        ''' Fills Items with fourteen output column specs, one per Case 0 to 13, in column order.
        ''' Each array gives the header text, the source field name, two -1 values, an empty string,
        ''' the run style, 0, a display format, a second format and a flag, in that order. The
        ''' NSDOut_ItemName constructor decides how these values are read.
        ''' </summary>
        Public Sub New()
            ' If any step throws, the empty Catch discards the exception and the constructor
            ' returns normally, with Items holding only the entries built before the failure.
            Try
                ' Index picks the Case and is also the slot in Items. ColNo is the column number
                ' stored on each entry. Both start at 0 and rise together, so entry n always gets
                ' ColNo n.
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0

                ' Used here only as the source of the use-kind value mapping in Case 10.
                Dim Item As New NSDOut_ItemNameInfo()
                Do
                    Dim ItemData As Object() = Nothing
                    ' Value is reset to Nothing on every pass, so only the entry whose Case
                    ' assigns it gets a ValueInfo.
                    Dim Value As NSDOut_ItemName_ValueInfo = Nothing

                    ' Cases must stay numbered without gaps. The first missing number falls into
                    ' Case Else and ends the loop, so every later case is dropped.
                    Select Case Index
                        Case 0
                            ItemData = New Object() {
                                "取引先№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 1
                            ItemData = New Object() {
                                "得意先名", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 2
                            ItemData = New Object() {
                                "営業所コード", "Str_EigyousyoCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 3
                            ItemData = New Object() {
                                "営業所名", "Str_EigyousyoName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 4
                            ItemData = New Object() {
                                "取引区分", "Str_TorihikiKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 5
                            ItemData = New Object() {
                                "ご注文者", "Str_OrderName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 6
                            ItemData = New Object() {
                                "取引先コード", "Str_TCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 7
                            ItemData = New Object() {
                                "取引先名", "Str_TName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 8
                            ItemData = New Object() {
                                "明細備考名", "Str_MeisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 9
                            ItemData = New Object() {
                                "メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        ' Case 10 is the only case here that also attaches a value mapping, taken
                        ' from Item.GetItemNameValueInfo_UseInfo, to the use-kind column.
                        Case 10
                            ItemData = New Object() {
                                "使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                            '値の紐づけ
                            Value = Item.GetItemNameValueInfo_UseInfo()

                        Case 11
                            ItemData = New Object() {
                                "連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        ' Case 12 and Case 13 read the same last-input field. They differ only in
                        ' their format strings, date only versus date and time, and in the final
                        ' flag, which is False only for the date-time column.
                        Case 12
                            ItemData = New Object() {
                                "更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True
                            }
                        Case 13
                            ItemData = New Object() {
                                "更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False
                            }
                        ' Exit Do leaves before the ReDim, so Items ends with exactly Index
                        ' entries (14 here) and never gets an empty slot for the terminating
                        ' index.
                        Case Else
                            Exit Do
                    End Select
                    ' Grows the array to Index + 1 slots and keeps the earlier entries; on the
                    ' first pass it creates a one-slot array. For example, at Index 3 the array
                    ' goes from 3 to 4 elements.
                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDOut_ItemName(ItemData)
                    '表示名、
                    If String.IsNullOrEmpty(Items(Index).DispName) Then
                        ' An empty or Nothing display name is replaced by the output name, so the
                        ' entry has a display name whenever it has an output name.
                        Items(Index).DispName = Items(Index).OutName
                    End If
                    Items(Index).ColNo = ColNo

                    ' Assigned only when the case set a mapping, so other entries never have their
                    ' ValueInfo overwritten with Nothing.
                    If Value IsNot Nothing Then
                        Items(Index).ValueInfo = Value
                    End If

                    ColNo += 1
                    Index += 1
                Loop

                Item = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class

    ''' <summary>
    ''' 得意先、の書き込み情報[のみ]を保持
    ''' </summary>
    Public Class NSDWrite_CustomerKaguInfo
        ''' <summary>
        ''' One write mapping per text-box index, in case order. Thirteen entries are built, 0 to
        ''' 12.
        ''' </summary>
        Public Items As NSDWrite_ItemName()

        '得意先（書き込み）
        Public Sub New()
            ' As in the output table, an exception from NSDWrite_ItemName is discarded here and
            ' leaves Items shorter than thirteen entries.
            Try
                ' Only Index is needed here. No column number or display name is set on write
                ' entries, so ColNo is declared but never read.
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0

                Dim Item As New NSDOut_ItemNameInfo()
                Do
                    Dim ItemData As Object() = Nothing

                    Select Case Index
                        Case 0
                            ' Each write array pairs the value 100 with one
                            ' NSD_CustomerKaguInfo_TextIndex member, followed by 0, the NotChange
                            ' style, False and two -1 values. NSDWrite_ItemName decides how these
                            ' values are read.
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 1
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 2
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 3
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 4
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TorihikiKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 5
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_OrderName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 6
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 7
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 8
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_MeisaiBikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 9
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 10
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        Case 11
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        ' The single last-input entry; the output table's separate date and
                        ' date-time columns have no second counterpart here.
                        Case 12
                            ItemData = New Object() {
                                100, NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1
                            }
                        ' Ends the loop at Index 13, so Items has thirteen entries.
                        Case Else
                            Exit Do
                    End Select
                    ' Same growth pattern as the output table: one more slot per pass, earlier
                    ' entries kept.
                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDWrite_ItemName(ItemData)

                    Index += 1
                Loop

                Item = Nothing

            Catch ex As Exception

            End Try

        End Sub
    End Class

    ''' <summary>
    ''' 得意先、の検索情報[のみ]を保持
    ''' </summary>
    Public Class NSDSearch_CustomerKashiInfo
        ''' <summary>
        ''' Holds three search columns whose positions match NSD_SearchIndexNo, so callers can index
        ''' Item with that enum. It stays Nothing if the first entry fails to build.
        ''' </summary>
        Public Item As NSDSearch_ItemName() = Nothing

        ''' <summary>
        ''' Builds the three search columns in the order number, name and last-input date. Each
        ''' array gives the header, the field name, 100, two empty strings and the list style.
        ''' </summary>
        Public Sub New()
            Try
                Dim Index As Integer = 0
                ' Every search column shares Style_All, which is set once outside the loop.
                Dim Style As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim ItemData As Object() = Nothing

                    Select Case Index
                        Case 0
                            ItemData = New Object() {
                                "取引先№", StrPub_Field_Name_No, 100, "", "", Style
                            }
                        Case 1
                            ItemData = New Object() {
                                "得意先名", "Str_Name", 100, "", "", Style
                            }
                        Case 2
                            ItemData = New Object() {
                                "更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Style
                            }
                        Case Else
                            ' Exit Sub is used here rather than Exit Do. Nothing follows the loop,
                            ' so the effect is the same: Item ends with three entries.
                            Exit Sub
                    End Select
                    ' Grows Item by one slot per pass and keeps the earlier columns.
                    ReDim Preserve Item(Index)
                    Item(Index) = New NSDSearch_ItemName(ItemData)

                    Index += 1
                Loop

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' The values mirror the Case numbers in the constructor. If a case is reordered or
        ''' inserted without updating this enum, an index will point at the wrong column.
        ''' </summary>
        Public Enum NSD_SearchIndexNo As Integer
            Index_No = 0
            Index_Name = 1
            Index_DataInputLastDay = 2
        End Enum
    End Class

    ''' <summary>
    ''' 得意先、の出力情報[のみ]を保持
    ''' </summary>
    Public Class NSDOut_CustomerKashiInfo
        ''' <summary>
        ''' Receives sixteen output columns. They use the Kagu output layout but carry different
        ''' customer code fields in slots 2 to 10.
        ''' </summary>
        Public Items As NSDOut_ItemName()

        ''' <summary>
        ''' Uses the same loop as the Kagu output constructor: Index and ColNo stay equal, so entry
        ''' n has ColNo n, and an exception is discarded, leaving a partial array.
        ''' </summary>
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0

                Dim Item As New NSDOut_ItemNameInfo()
                Do
                    Dim ItemData As Object() = Nothing
                    ' Reset on each pass so that only the use-kind case carries a mapping into its
                    ' entry.
                    Dim Value As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Index
                        Case 0
                            ItemData = New Object() {
                                "取引先№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 1
                            ItemData = New Object() {
                                "得意先名", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 2
                            ItemData = New Object() {
                                "得意先eネットコード", "Str_ECode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 3
                            ItemData = New Object() {
                                "請求先", "Str_1Code", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 4
                            ItemData = New Object() {
                                "三次店", "Str_3Code", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 5
                            ItemData = New Object() {
                                "お届先", "Str_OtodokeCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 6
                            ItemData = New Object() {
                                "チェーン店", "Str_ChainCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 7
                            ItemData = New Object() {
                                "取引先コード", "Str_TCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 8
                            ItemData = New Object() {
                                "取引先名", "Str_TName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 9
                            ItemData = New Object() {
                                "メーカーコード", "Str_MakerCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 10
                            ItemData = New Object() {
                                "計算スタイル", "Int_CalcStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 11
                            ItemData = New Object() {
                                "メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        ' Case 12 is the only case here that attaches the use-kind value mapping,
                        ' so Items(12) is the only entry whose ValueInfo is replaced.
                        Case 12
                            ItemData = New Object() {
                                "使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                            '値の紐づけ
                            Value = Item.GetItemNameValueInfo_UseInfo()

                        Case 13
                            ItemData = New Object() {
                                "連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True
                            }
                        Case 14
                            ItemData = New Object() {
                                "更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True
                            }
                        ' Reads the same last-input field as Case 14, with the date-time format
                        ' strings and a False final flag.
                        Case 15
                            ItemData = New Object() {
                                "更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False
                            }
                        ' Ends the loop at Index 16, which leaves sixteen entries in Items.
                        Case Else
                            Exit Do
                    End Select
                    ' Extends Items by one slot and keeps the columns already built.
                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDOut_ItemName(ItemData)
                    '表示名、
                    If String.IsNullOrEmpty(Items(Index).DispName) Then
                        ' Falls back to the output name when no display name was supplied.
                        Items(Index).DispName = Items(Index).OutName
                    End If
                    Items(Index).ColNo = ColNo

                    ' Leaves the ValueInfo from NSDOut_ItemName untouched for every case that set
                    ' no mapping.
                    If Value IsNot Nothing Then
                        Items(Index).ValueInfo = Value
                    End If

                    ColNo += 1
                    Index += 1
                Loop

                Item = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class

    ''' <summary>
    ''' 得意先、の書き込み情報[のみ]を保持
    ''' </summary>
    Partial Public Class NSDWrite_CustomerKashiInfo
        ''' <summary>
        ''' Declared without an initializer, so it stays Nothing until something assigns it.
        ''' </summary>
        Public Items As NSDWrite_ItemName()
    End Class


End Class
