' Builds fixed item tables for goods records: a write layout for one goods variant, search, output
' and write layouts for a second, and a search layout for a third. Each constructor runs a counter
' from zero through a Select Case and builds one Object array per case. It then grows its member
' array by one with ReDim Preserve and wraps the array in an item object, so array order always
' equals case order. Search and output entries name record fields by string or by Mdl_Common
' constants, while write entries name text boxes through NSDSystemTableWrite enum members. Each
' instance fills only its own array, once, inside its constructor, and an exception there is
' caught silently, leaving whatever entries were already added.
Option Explicit On

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "　集計表ID(102)"

    '１項目ごとの情報
    '検索情報--集計情報１
    Partial Public Class NSDWrite_GoodsHyakaten02InfoInfo
        ''' <summary>
        ''' Fills Items with twelve write entries, indexes 0 to 11, one per case. Every entry uses
        ''' the same pattern: the value 100, a text box index, 0, STYLE_NotChange, False, -1, -1.
        ''' Only the second element differs between entries.
        ''' </summary>
        Public Sub New()
            Try
                Dim L_Cnt As Integer = 0
                Dim SetNo As Integer = 0
                Dim GetInfo As New NSDOut_ItemNameInfo
                ' The literal 1 converts to True, so the loop has no end condition of its own and
                ' stops only through Exit While in Case Else.
                While (1)
                    Dim Info As Object() = Nothing
                    '順番通りに項目情報を記述する
                    Select Case L_Cnt
                        Case 0
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_No,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 1
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_HinName,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 2
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_SCode,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 3
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Unit,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 4
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Check,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 5
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_MeisaiBikou,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 6
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Bikou,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 7
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_DGetCode,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 8
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Memo,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 9
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_UseKind,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 10
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_LinkDataParentID,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 11
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_DataInputLastDay,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}

                        ' The first counter value without a case, here 12, ends the loop before
                        ' the array is grown, so no empty trailing slot is added. A new entry
                        ' needs its own Case with the next free number, because a gap would stop
                        ' the loop at the gap.
                        Case Else

                            Exit While

                    End Select
                    ' ReDim Preserve keeps the earlier entries and raises the upper bound to the
                    ' counter, so after the pass for counter 3 the array holds four entries, 0 to
                    ' 3.
                    ReDim Preserve Me.Items(L_Cnt)
                    ' Info is always set here, because the only path that leaves it Nothing exits
                    ' the loop first.
                    Me.Items(L_Cnt) = New NSDWrite_ItemName(Info)
                    L_Cnt += 1
                End While
                GetInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "　集計表ID(201)"

    ''' <summary>
    ''' Search layout for the second goods variant, listing the fields that can be searched and
    ''' their display captions.
    ''' </summary>
    Public Class NSDSearch_GoodsKaguInfo
        '102　固定検索
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' The members take the implicit values 0 to 3, which the constructor compares with its
        ''' counter. Adding or reordering a member therefore changes which case matches each counter
        ''' value and so changes the order of Item. A member with no matching Case stops the loop at
        ''' its value.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No
            Index_HinName
            Index_Kikaku
            Index_DGetCode
        End Enum
        ''' <summary>
        ''' Fills Item with four entries. Each entry holds a caption, a field name, 100, two empty
        ''' strings and the display style. Every entry gets the same Style_All style.
        ''' </summary>
        Public Sub New()
            Try
                Dim L_Cnt As Integer = 0
                Dim GetStyle As NSDSearch_ItemName.NSDDispListStyle
                GetStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' The counter runs 0, 1, 2, 3 through the matching enum cases. The value 4 reaches
                ' Case Else and ends the loop, leaving Item with upper bound 3.
                While (1)
                    Dim L_objInfo As Object() = Nothing
                    '順番通りに項目情報を記述する
                    Select Case L_Cnt
                        ' The number field name comes from Mdl_Common, while the other fields here
                        ' are named by literal strings.
                        Case NSD_SearchIndexNo.Index_No
                            L_objInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No,
                                  100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_HinName
                            L_objInfo = New Object() {"品名", "Str_HinName",
                                                  100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_Kikaku
                            L_objInfo = New Object() {"規格", "Str_Kikaku",
                              100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_DGetCode
                            L_objInfo = New Object() {"データ取込コード", "Str_DGetCode",
                              100, "", "", GetStyle}
                        ' Reached at the first counter value past the last enum member, before any
                        ' growth, so Item ends exactly one entry per member.
                        Case Else
                            Exit While
                    End Select
                    ' Each pass grows Item by one and keeps the earlier entries, so an entry's
                    ' index equals its enum value.
                    ReDim Preserve Me.Item(L_Cnt)
                    Me.Item(L_Cnt) = New NSDSearch_ItemName(L_objInfo)
                    L_Cnt += 1
                End While


            Catch ex As Exception

            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Output layout for the second goods variant, twelve columns in order, each with a caption, a
    ''' record field name and format settings.
    ''' </summary>
    Public Class NSDOut_GoodsKaguInfoInfo
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Beyond building the entries, the constructor gives each one a fallback display name, a
        ''' column number and, for the usage kind column only, a value list.
        ''' </summary>
        Public Sub New()
            Try
                Dim L_Cnt As Integer = 0
                Dim SetNo As Integer = 0
                Dim GetInfo As New NSDOut_ItemNameInfo
                ' GetValueInfo carries a value list from the Select Case to the code after it that
                ' attaches it to the entry.
                Dim GetValueInfo As NSDOut_ItemName_ValueInfo
                While (1)
                    Dim Info As Object() = Nothing
                    ' Cleared at the start of every pass, so a value list set in one case cannot
                    ' carry over to the next entry.
                    GetValueInfo = Nothing
                    '順番通りに項目情報を記述する
                    Select Case L_Cnt
                        Case 0
                            Info = New Object() _
                                 {"商品№", Mdl_Common.StrPub_Field_Name_No,
                                 -1, -1, "",
                                 NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Info = New Object() _
                                 {"品名", "Str_HinName",
                                 -1, -1, "",
                                 NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Info = New Object() _
                               {"規格", "Str_Kikaku",
                               -1, -1, "",
                               NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Info = New Object() _
                              {"引合", "Str_Reference",
                              -1, -1, "",
                              NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Info = New Object() _
                                {"明細備考", "Str_MeisaiBikou",
                                -1, -1, "",
                                NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Info = New Object() _
                                {"備考", "Str_Bikou",
                                -1, -1, "",
                                NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Info = New Object() _
                              {"データ取込コード", "Str_DGetCode",
                              -1, -1, "",
                              NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Info = New Object() _
                               {"メモ", Mdl_Common.StrPub_Field_Name_Memo,
                               -1, -1, "",
                               NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Only this entry takes a value list, read from GetInfo, which was created
                        ' once before the loop and is released after it.
                        Case 8

                            Info = New Object() _
                              {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind,
                              -1, -1, "",
                              NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            GetValueInfo = GetInfo.GetItemNameValueInfo_UseInfo

                        ' The field is named by a literal string here rather than by a Mdl_Common
                        ' constant.
                        Case 9
                            Info = New Object() {"連動親データID", "Int64_LinkDataParentID",
                                                 -1, -1, "",
                                                 NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Entries 10 and 11 read the same last-input field. This one has the
                        ' date-only formats yyyy/MM/dd and yyyy/m/d and True as its last element.
                        Case 10
                            Info = New Object() _
                              {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay,
                              -1, -1, "",
                              NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        ' Same field as entry 10, with formats that add hours, minutes and
                        ' seconds, and False as its last element. Only the format strings and that
                        ' flag tell the two columns apart.
                        Case 11
                            Info = New Object() _
              {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay,
              -1, -1, "",
              NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        ' Counter value 12 ends the loop, so Items holds twelve entries, 0 to 11.
                        Case Else
                            Exit While
                    End Select
                    ' The array is grown before the entry is built, so Items(L_Cnt) exists for the
                    ' assignments that follow.
                    ReDim Preserve Me.Items(L_Cnt)
                    Me.Items(L_Cnt) = New NSDOut_ItemName(Info)
                    ' Where the entry built from Info has an empty or Nothing DispName, OutName is
                    ' copied into it, so every entry has a display name.
                    If String.IsNullOrEmpty(Me.Items(L_Cnt).DispName) = True Then Me.Items(L_Cnt).DispName = Me.Items(L_Cnt).OutName
                    '列順を入れておく
                    Me.Items(L_Cnt).ColNo = SetNo
                    ' Attaches the value list only when the current case set one. In this table
                    ' that is entry 8 alone.
                    If Not GetValueInfo Is Nothing Then Me.Items(L_Cnt).ValueInfo = GetValueInfo
                    ' SetNo and L_Cnt both start at 0 and rise together, so each column number
                    ' equals the entry's index, for example 10 for the date-only column.
                    SetNo += 1
                    L_Cnt += 1
                End While
                GetInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub

    End Class
#End Region

#Region "　集計表ID(202)"
    ''' <summary>
    ''' Write layout for the second goods variant. Its eleven entries follow the output layout's
    ''' entries 0 to 10 in the same order.
    ''' </summary>
    Public Class NSDWrite_GoodsKaguInfoInfo
        '１項目ごとの情報
        '検索情報--集計情報１
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Fills Items with eleven entries, 0 to 10, in the same fixed pattern as the earlier write
        ''' table. Each entry takes its text box index from NSD_GoodsKaguInfo_TextIndex.
        ''' </summary>
        Public Sub New()
            Try
                Dim L_Cnt As Integer = 0
                Dim SetNo As Integer = 0
                Dim GetInfo As New NSDOut_ItemNameInfo
                While (1)
                    Dim Info As Object() = Nothing
                    '順番通りに項目情報を記述する
                    Select Case L_Cnt
                        Case 0
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_No,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                 False, -1, -1}
                        Case 1
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_HinName,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Kikaku,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Reference,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_MeisaiBikou,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Bikou,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_DGetCode,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Memo,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_UseKind,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' The enum member chosen for each case decides which text box the entry
                        ' points to. The case number only decides its position in Items.
                        Case 9
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_LinkDataParentID,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_DataInputLastDay,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Counter value 11 ends the loop. This table has one entry fewer than the
                        ' output layout, because the date-and-time column has no matching entry
                        ' here.
                        Case Else

                            Exit While

                    End Select
                    ' Grows by one per pass and keeps the earlier entries, so Items(10) is the
                    ' last-input-day entry.
                    ReDim Preserve Me.Items(L_Cnt)
                    Me.Items(L_Cnt) = New NSDWrite_ItemName(Info)
                    L_Cnt += 1
                End While
                GetInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub

    End Class
#End Region

#Region "　集計表ID(203)"
    ''' <summary>
    ''' Search layout for the third goods variant. It lists the number, name, common code, two
    ''' content fields and the data import code.
    ''' </summary>
    Public Class NSDSearch_GoodsKashiInfo
        '102　固定検索
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' The six members take the values 0 to 5 in declaration order. The constructor relies on
        ''' that numbering, so inserting a member shifts the index of every entry after it.
        ''' </summary>
        Public Enum NSD_SearchIndexNo

            Index_No
            Index_HinName
            Index_CommonCode
            Index_Content1
            Index_Content2
            Index_DGetCode

        End Enum
        ''' <summary>
        ''' Fills Item with six entries, built the same way as the second variant's search layout
        ''' and sharing the single Style_All style.
        ''' </summary>
        Public Sub New()
            Try
                Dim L_Cnt As Integer = 0
                Dim GetStyle As NSDSearch_ItemName.NSDDispListStyle
                GetStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' Runs the counter from 0 to 5 through the enum cases. The value 6 falls to Case
                ' Else, so Item ends with upper bound 5.
                While (1)
                    Dim L_objInfo As Object() = Nothing
                    '順番通りに項目情報を記述する
                    Select Case L_Cnt
                        Case NSD_SearchIndexNo.Index_No
                            L_objInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No,
                                  100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_HinName
                            L_objInfo = New Object() {"品名", "Str_HinName",
                                                  100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_CommonCode
                            L_objInfo = New Object() {"共通コード", "Str_CommonCode",
                              100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_Content1
                            L_objInfo = New Object() {"ボール内容", "Str_Content1",
                              100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_Content2
                            L_objInfo = New Object() {"ケース内容", "Str_Content2",
                              100, "", "", GetStyle}
                        Case NSD_SearchIndexNo.Index_DGetCode
                            L_objInfo = New Object() {"データ取込コード", "Str_DGetCode",
                              100, "", "", GetStyle}
                        ' Leaves the loop before growing the array, so no unset trailing entry is
                        ' ever added.
                        Case Else
                            Exit While
                    End Select
                    ' The entry's index equals its enum value, so code can address Item by
                    ' NSD_SearchIndexNo.
                    ReDim Preserve Me.Item(L_Cnt)
                    Me.Item(L_Cnt) = New NSDSearch_ItemName(L_objInfo)
                    L_Cnt += 1
                End While


            Catch ex As Exception

            End Try
        End Sub

    End Class
    Partial Public Class NSDOut_GoodsKashiInfoInfo

        ''' <summary>
        ''' Output item array for the third goods variant. Nothing in this class fills it, so it
        ''' stays Nothing until it is assigned.
        ''' </summary>
        Public Items() As NSDOut_ItemName


    End Class


#End Region
End Class
