' Builds fixed column-definition tables for a classification master and for a shared sales header
' with its detail rows, as classes nested in NSDSystemTable. Each constructor starts an index at
' zero and picks a hard-coded Object array for that index in a Select Case. It grows its array by
' one with ReDim Preserve, hands the array to an item constructor, and stops at the first index
' that has no case. Search classes fill Item with NSDSearch_ItemName entries, and input classes
' fill Items with NSDWrite_ItemName entries. Output classes fill Items with NSDOut_ItemName
' entries, then set a fallback display name, a column number and any link or value information
' prepared in the case. The classes keep no state between instances, and each table is complete
' once its constructor returns.
Option Strict Off
Option Explicit On


Partial Public Class NSDSystemTable
    Implements IDisposable


    '検索可能項目(参照テーブル)情報
    Partial Public Class NSDSearch_Bunrui

        ''' <summary>
        ''' Builds six search entries, indices 0 to 5: number, category, name, memo, usage kind and
        ''' last update day, in that order, so an entry's position in Item equals its index here.
        ''' Each Data array has six positional elements: a display label, a field name, the value
        ''' 100, two empty initial search values and a list display style. When Index reaches 6,
        ''' Case Else leaves the loop before ReDim runs, so Item ends with upper bound 5.
        ''' </summary>
        Public Sub New()
            Dim Index As Integer
            Dim StrPub_DispListStyle As NSDSearch_ItemName.NSDDispListStyle

            ' An exception anywhere in the loop is caught and dropped, so the constructor still
            ' returns and Item keeps only the entries created before the exception.
            Try

                Index = 0
                ' Style_All reaches every entry through this variable except the memo at index 3,
                ' which passes Style_Unknown directly.
                StrPub_DispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

                ' The loop has no fixed count; the number of entries is set only by how many
                ' consecutive Case labels exist from 0. Adding an entry means adding Case 6 before
                ' Case Else, with nothing else to change.
                While (True)
                    ' Reset on each pass; every numbered case replaces it, and Case Else exits
                    ' before it would be used.
                    Dim Data As Object() = Nothing

                    Select Case Index
                        Case 0
                            ' Index 0 takes its field name from the Mdl_Common constant rather
                            ' than a literal, as do the memo, usage kind and update day entries;
                            ' the value 100 in third place is the same for every search entry in
                            ' this file.
                            Data = New Object() {
                                  "分類№" _
                                , Mdl_Common.StrPub_Field_Name_No _
                                , 100 _
                                , "" _                                          'データ入力時の検索初期値(定数 使用時)
                                , "" _                                          'データ入力時の検索初期値(定数 未使用時)
                                , StrPub_DispListStyle _                        'データ一覧表表示時の表示方法
                                }
                        Case 1
                            ' Index 1 and index 2 name their fields with the literals Str_Kbun and
                            ' Str_Name, and the output class below repeats the same literals, so
                            ' renaming either field means changing both classes.
                            Data = New Object() {
                                  "区分" _
                                , "Str_Kbun" _
                                , 100 _
                                , "" _                                          'データ入力時の検索初期値(定数 使用時)
                                , "" _                                          'データ入力時の検索初期値(定数 未使用時)
                                , StrPub_DispListStyle _                        'データ一覧表表示時の表示方法
                                }
                        Case 2
                            Data = New Object() {
                                  "分類名" _
                                , "Str_Name" _
                                , 100 _
                                , "" _                                          'データ入力時の検索初期値(定数 使用時)
                                , "" _                                          'データ入力時の検索初期値(定数 未使用時)
                                , StrPub_DispListStyle _                        'データ一覧表表示時の表示方法
                                }
                        Case 3
                            ' The memo column is the only classification search entry built with
                            ' Style_Unknown instead of Style_All for list display.
                            Data = New Object() {
                                  "メモ" _
                                , Mdl_Common.StrPub_Field_Name_Memo _
                                , 100 _
                                , "" _                                          'データ入力時の検索初期値(定数 使用時)
                                , "" _                                          'データ入力時の検索初期値(定数 未使用時)
                                , NSDSearch_ItemName.NSDDispListStyle.Style_Unknown _  'データ一覧表表示時の表示方法
                                }
                        Case 4
                            ' Usage kind carries no extra information in the search table, while
                            ' the output class pairs the same field with value information from
                            ' GetItemNameValueInfo_UseInfo.
                            Data = New Object() {
                                  "使用種類" _
                                , Mdl_Common.StrPub_Field_Name_UseKind _
                                , 100 _
                                , "" _
                                , "" _                                          'データ入力時の検索初期値(定数 未使用時)
                                , StrPub_DispListStyle _                        'データ一覧表表示時の表示方法
                                }
                        Case 5
                            ' Last update day is the final case, so the loop leaves at index 6
                            ' with six entries built.
                            Data = New Object() {
                                  "更新日" _
                                , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                , 100 _
                                , "" _
                                , "" _                                          'データ入力時の検索初期値(定数 未使用時)
                                , StrPub_DispListStyle _                        'データ一覧表表示時の表示方法
                                }
                        Case Else
                            Exit While
                    End Select

                    ' ReDim Preserve copies the existing entries into a new array one slot longer,
                    ' and on the first pass it creates the array from Nothing, so no separate
                    ' initialisation is needed.
                    ReDim Preserve Item(Index)
                    ' NSDSearch_ItemName reads Data by position, so the element order inside each
                    ' case's array is what gives each value its meaning.
                    Item(Index) = New NSDSearch_ItemName(Data)

                    Index += 1
                End While
            Catch ex As Exception

            End Try

        End Sub

    End Class

    '--------------------------------------------------
    Public Class NSDOut_BunruiInfo

        ' 検索結果出力項目情報
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Builds seven output columns, indices 0 to 6, and gives each a column number equal to its
        ''' index, because ColNo and Index both start at 0 and rise together. Each Data array has
        ''' ten positional elements: the output label, the field name, two -1 values, an empty
        ''' source field name, the run style, length 0, a data type format, a display format and a
        ''' left-justify flag. After each item is made, the loop fills in a missing display name and
        ''' attaches any value information the case prepared.
        ''' </summary>
        Public Sub New()
            Dim Index As Integer
            Dim ColNo As Integer
            Dim TmpClass As NSDOut_ItemNameInfo
            Dim OutItemValueInfo As NSDOut_ItemName_ValueInfo

            ' An exception during construction is caught and dropped, leaving Items with only the
            ' columns built before it.
            Try

                Index = 0
                ColNo = 0
                ' TmpClass is created here only to supply value information for the usage-kind
                ' column at index 4, and it is released after the loop.
                TmpClass = New NSDOut_ItemNameInfo

                While (True)
                    Dim Data As Object() = Nothing
                    ' Cleared on every pass so that value information set for one column, such as
                    ' index 4, is not attached to the next column as well.
                    OutItemValueInfo = Nothing

                    Select Case Index
                        Case 0
                            ' Text columns in this class all use an empty data type with display
                            ' format @, while the two date columns at the end set both a data type
                            ' string and a display format.
                            Data = New Object() {
                                  "分類№" _
                                , Mdl_Common.StrPub_Field_Name_No _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _
                                , 0 _                                          'データの長さ
                                , "" _                                         'データの「型」
                                , "@" _                                        'データの「表示書式」
                                , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                }
                        Case 1
                            Data = New Object() {
                                  "区分" _
                                , "Str_Kbun" _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _
                                , 0 _                                          'データの長さ
                                , "" _                                         'データの「型」
                                , "@" _                                        'データの「表示書式」
                                , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                }
                        Case 2
                            Data = New Object() {
                                  "分類名" _
                                , "Str_Name" _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _             '分類でのみ実行するかどうかを設定する
                                , 0 _                                          'データの長さ
                                , "" _                                         'データの「型」
                                , "@" _                                        'データの「表示書式」
                                , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                }
                        Case 3
                            Data = New Object() {
                                  "メモ" _
                                , Mdl_Common.StrPub_Field_Name_Memo _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _
                                , 0 _                                          'データの長さ
                                , "" _                                         'データの「型」
                                , "@" _                                        'データの「表示書式」
                                , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                }
                        ' Index 4 is the only classification output column with value information:
                        ' after its Data array is set, the case asks
                        ' TmpClass.GetItemNameValueInfo_UseInfo for a value-info object. The code
                        ' after the Select attaches that object to this item, replacing the
                        ' default behaviour.
                        Case 4
                            Data = New Object() {
                                "使用種類" _
                                , Mdl_Common.StrPub_Field_Name_UseKind _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _
                                , 0 _                                          'データの長さ
                                , "" _                                         'データの「型」
                                , "@" _                                        'データの「表示書式」
                                , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                }
                            ' 使用種類
                            OutItemValueInfo = TmpClass.GetItemNameValueInfo_UseInfo()
                        Case 5
                            ' Index 5 and index 6 read the same last-update field; index 5 shows
                            ' only the date, with data type yyyy/MM/dd and display format
                            ' yyyy/m/d.
                            Data = New Object() {
                                                        "更新日" _
                                        , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                        , -1 _
                                        , -1 _
                                        , "" _                                         'データの基になる項目の名称
                                        , NSD_OutItemRunStyle.Run_Normal _
                                        , 0 _                                          'データの長さ
                                        , "yyyy/MM/dd" _                               'データの「型」
                                        , "yyyy/m/d" _                                 'データの「表示書式」
                                        , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                    }
                        Case 6
                            ' Index 6 shows the same field with the time included, and it is the
                            ' only classification output column whose left-justify flag is False.
                            ' As the last case, it leaves Items with seven entries and ColNo
                            ' values 0 to 6.
                            Data = New Object() {
                                        "更新日時" _
                                        , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                        , -1 _
                                        , -1 _
                                        , "" _                                         'データの基になる項目の名称
                                        , NSD_OutItemRunStyle.Run_Normal _
                                        , 0 _                                          'データの長さ
                                        , "yyyy/MM/dd HH:mm:ss" _
                                        , "yyyy/m/d h:mm:ss" _                         'データの「表示書式」
                                        , False _                                      '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                       }
                        Case Else
                            Exit While
                    End Select

                    ' Grows Items by one while keeping the earlier columns; the first pass creates
                    ' the array from Nothing.
                    ReDim Preserve Items(Index)                         ' 配列を再定義する

                    ' NSDOut_ItemName interprets Data by position, so the order of values inside
                    ' each case's array must be kept.
                    Items(Index) = New NSDOut_ItemName(Data)

                    ' デフォルト表示名
                    If (String.IsNullOrEmpty(Items(Index).DispName)) Then
                        ' Runs only when the constructed item has no display name, in which case
                        ' the column falls back to its OutName.
                        Items(Index).DispName = Items(Index).OutName
                    End If

                    ' 列番号を設定する
                    Items(Index).ColNo = ColNo

                    ' 出力項目-出力項目の値の種類情報クラスクラスを設定する
                    ' nothing の場合は 種類:実績表示　で動作する
                    If (OutItemValueInfo IsNot Nothing) Then
                        ' Only columns whose case set OutItemValueInfo get new value information
                        ' here; the others keep what the item constructor gave them, which the
                        ' note above describes as plain actual-value display.
                        Items(Index).ValueInfo = OutItemValueInfo
                    End If

                    ' Column numbers advance once per created column, so they are consecutive from
                    ' 0 in the same order as Items.
                    ColNo += 1
                    Index += 1
                End While

                ' Only the local reference is dropped; any value-info object it returned stays
                ' attached to the index-4 item.
                TmpClass = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class

    ' ----------------------------------------------
    Public Class NSDWrite_BunruiInfo

        ' 入力項目情報
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Builds six input entries, indices 0 to 5, each naming one text index from
        ''' NSD_Bunrui_TextIndex: number, category, name, memo, usage kind and last update day, the
        ''' same order as the search and output columns. Every Data array has seven elements that
        ''' differ only in the text index: 100, the index, 0, STYLE_NotChange, False and two -1
        ''' values. Unlike the output class, this loop sets no display name, column number or value
        ''' information after creating each item.
        ''' </summary>
        Public Sub New()
            Dim Index As Integer
            Dim ColNo As Integer
            Dim TmpClass As NSDOut_ItemNameInfo

            ' As in the other constructors, an exception is caught and dropped, and Items keeps
            ' whatever entries were built before it.
            Try

                Index = 0
                ColNo = 0
                TmpClass = New NSDOut_ItemNameInfo

                ' The same open loop as the other constructors, ended by Case Else when Index
                ' reaches 6.
                While (True)
                    Dim Data As Object() = Nothing

                    Select Case Index
                        Case 0
                            ' Index 0 binds the first input entry to Txt_No; the remaining cases
                            ' follow the column order of the search class above.
                            Data = New Object() {
                                          100 _
                                        , NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_No _
                                        , 0 _
                                        , NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange _
                                        , False _
                                        , -1 _
                                        , -1 _
                            }
                        Case 1
                            Data = New Object() {
                                          100 _
                                        , NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_Kbun _
                                        , 0 _
                                        , NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange _
                                        , False _
                                        , -1 _
                                        , -1 _
                            }
                        Case 2
                            Data = New Object() {
                                          100 _
                                        , NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_Name _
                                        , 0 _
                                        , NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange _
                                        , False _
                                        , -1 _
                                        , -1 _
                            }
                        Case 3
                            Data = New Object() {
                                          100 _
                                        , NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_Memo _
                                        , 0 _
                                        , NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange _
                                        , False _
                                        , -1 _
                                        , -1 _
                            }
                        Case 4
                            ' Usage kind gets value information in the output class, but its input
                            ' entry has the same seven-element shape as every other entry here.
                            Data = New Object() {
                                           100 _
                                            , NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_UseKind _
                                            , 0 _
                                            , NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange _
                                        , False _
                                        , -1 _
                                        , -1 _
                                }
                        Case 5
                            ' Txt_DataInputLastDay is the last input entry; the next pass reaches
                            ' Case Else and ends the loop.
                            Data = New Object() {
                                               100 _
                                                , NSDSystemTableWrite.NSD_Bunrui_TextIndex.Txt_DataInputLastDay _
                                                , 0 _
                                                , NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange _
                                        , False _
                                        , -1 _
                                        , -1 _
                                        }
                        Case Else
                            Exit While
                    End Select

                    ' Items is enlarged by one slot per case while earlier entries are kept, so it
                    ' ends with six entries.
                    ReDim Preserve Items(Index)                         ' 配列を再定義する

                    ' NSDWrite_ItemName reads the seven-element Data array by position.
                    Items(Index) = New NSDWrite_ItemName(Data)

                    Index += 1
                End While

                TmpClass = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class

    '--------------------------------------------------

#Region "売上共通ヘッダー"

    ''' <summary>
    ''' Holds default labels for the two generic date columns of the sales header. The search and
    ''' output classes below write the same text, 日付1 and 日付2, as literals and do not read these
    ''' fields, so changing a field here does not change those labels.
    ''' </summary>
    Public Class NSD_UriageCommonNameInfo
        Public StrPub_YMD1 As String = "日付1"
        Public StrPub_YMD2 As String = "日付2"
    End Class

#Region "売上共通ヘッダー 検索用クラス"
    ''' <summary>
    ''' Searchable columns of the shared sales header; the NSD_SearchIndexNo enum at the end fixes
    ''' both the Case labels and each entry's position in Item.
    ''' </summary>
    Public Class NSDSearch_UriageCommonHeader

        ' 検索可能項目(ユーザー列)
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Builds one search entry for each NSD_SearchIndexNo member. The enum's ten members take
        ''' values 0 to 9, and each Case label is one member cast to Integer, so the loop fills
        ''' Item(0) to Item(9) and exits at 10. Item(CInt(NSD_SearchIndexNo.Index_Day01)) is
        ''' therefore the 日付1 entry. If a member is added to the enum without a matching case, the
        ''' loop stops at that member's value and drops every later entry.
        ''' </summary>
        Public Sub New()
            Dim Index As Integer
            Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle
            Dim Style_UserCol As NSDSearch_ItemName.NSDDispListStyle
            Dim StrPub_DispListStyle As NSDSearch_ItemName.NSDDispListStyle
            Try

                Index = 0
                ' DispListStyle (Style_All) serves the ordinary columns. StrPub_DispListStyle
                ' (Style_Unknown) serves only the two combined-key entries at the end, and
                ' Style_UserCol serves the customer and issue-flag entries.
                DispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                StrPub_DispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown
                ' Combines two NSD_UserColReferenceTable values with a bitwise Or and casts the
                ' result to NSDDispListStyle, so the style carries both flags at once. The cast is
                ' not checked against the enum's named members.
                Style_UserCol = CType(NSD_UserColReferenceTable.SearchList_Style_All Or NSD_UserColReferenceTable.SearchList_Style_Custom, NSDSearch_ItemName.NSDDispListStyle)
                While (True)
                    Dim Data As Object() = Nothing

                    Select Case Index

                        ' Each Case label is an enum member cast to Integer so it compares with
                        ' Index; Select Case matches by value, so only the enum values matter, not
                        ' the order in which the cases are written.
                        Case CType(NSD_SearchIndexNo.Index_JisyaDenpyouNo, Integer)
                            Data = New Object() {
                                    "自社伝票№" _
                                    , "Str_JisyaDenpyouNo" _
                                    , 100 _
                                    , "" _                      'データ入力時の検索初期値(定数 使用時)
                                    , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                    , DispListStyle _
                            }
                        Case CType(NSD_SearchIndexNo.Index_AitesakiDenpyouNo, Integer)
                            Data = New Object() {
                                    "相手先伝票№" _
                                    , "Str_AitesakiDenpyouNo" _
                                    , 100 _
                                    , "" _                      'データ入力時の検索初期値(定数 使用時)
                                    , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                    , DispListStyle _
                            }
                        Case CType(NSD_SearchIndexNo.Index_CustomerLinkNo, Integer)
                            ' The customer entry is the only one here with a thirteen-element
                            ' array. After the six common elements, it names
                            ' Tbl_CustomerCommonInfo as the linked table, Str_RName as the field
                            ' fetched from it and link group "0". It then gives two empty
                            ' index-field names and Str_No as the field used as the index when
                            ' there are several rows. Its list style is Style_UserCol.
                            Data = New Object() {
                                     "得意先" _
                                    , "Str_CustomerLinkNo" _
                                    , 100 _
                                    , "" _                      'データ入力時の検索初期値(定数 使用時)
                                    , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                   , Style_UserCol _
                                    , "" _                      'リンク情報 リンク先テーブル名(内部管理名称)
                                    , TableNo.Tbl_CustomerCommonInfo _      'リンク情報 リンク先テーブル
                                    , "Str_RName" _             'リンク情報 リンク先テーブルから持ってくる項目名
                                    , "0" _                     'リンク情報 リンク先テーブル グループNo(リンク先テーブル参照グループNo)
                                    , "" _                      'リンク元テーブル添え字項目名(リンク元テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                    , "" _                      'リンク先テーブル添え字項目名(リンク先テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                    , "Str_No" _                ' 複数行のとき添え字にする項目名
                            }
                        Case CType(NSD_SearchIndexNo.Index_Day01, Integer)
                            ' CStr on a string literal returns the same string; the labels of the
                            ' two generic date columns match the defaults in
                            ' NSD_UriageCommonNameInfo.
                            Data = New Object() {
                                    CStr("日付1") _
                                    , "Date_Day01" _
                                    , 100 _
                                    , "" _                      'データ入力時の検索初期値(定数 使用時)
                                    , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                    , DispListStyle _
                            }
                        Case CType(NSD_SearchIndexNo.Index_Day02, Integer)
                            Data = New Object() {
                                    CStr("日付2") _
                                    , "Date_Day02" _
                                    , 100 _
                                    , "" _                      'データ入力時の検索初期値(定数 使用時)
                                    , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                    , DispListStyle _
                            }
                        Case CType(NSD_SearchIndexNo.Index_SeikyuDay, Integer)
                            ' The billing date is an ordinary six-element entry with Style_All,
                            ' and its field Date_SeikyuDay is also part of both combined keys
                            ' below.
                            Data = New Object() {
                                    CStr("請求日") _
                                    , "Date_SeikyuDay" _
                                    , 100 _
                                    , "" _                      'データ入力時の検索初期値(定数 使用時)
                                    , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                                , DispListStyle _
                                }
                        Case CType(NSD_SearchIndexNo.Index_DenpyouPrint, Integer)
                            ' The issue-flag entry uses Style_UserCol and passes six empty link
                            ' strings after the common elements: twelve elements in all, without
                            ' naming any linked table.
                            Data = New Object() {
                                    CStr("発行フラグ"), "Str_DenpyouPrint", 100 _
                                    , "" _                      'データ入力時の検索初期値(定数 使用時)
                                    , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                    , Style_UserCol _
                                    , "", "", "", "", "", "" _  'リンク情報
                                        }
                        Case CType(NSD_SearchIndexNo.Index_DataInputLastDay, Integer)
                            ' Last update day uses the same Mdl_Common field-name constant as the
                            ' classification classes.
                            Data = New Object() {
                                                     "更新日" _
                                      , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                      , 100 _
                                      , "" _                      'データ入力時の検索初期値(定数 使用時)
                                      , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                        , DispListStyle _
                                 }
                        Case CType(NSD_SearchIndexNo.Index_CustomerSeikyuDayDay1, Integer)
                            ' The field name is a comma-separated list of three fields: customer
                            ' link, billing date and 日付1, so this entry covers a combined key. It
                            ' uses Style_Unknown and a twelve-element array whose link elements
                            ' are all empty except group "0".
                            Data = New Object() {
                                                     CStr("請求先+請求日+日付1") _
                                      , "Str_CustomerLinkNo,Date_SeikyuDay,Date_Day01" _
                                      , 100 _
                                      , "" _                      'データ入力時の検索初期値(定数 使用時)
                                      , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                      , StrPub_DispListStyle _
                                      , "" _                      'リンク情報 リンク先テーブル名(内部管理名称)
                                      , "" _                      'リンク情報 リンク先テーブル
                                      , "" _                      'リンク情報 リンク先テーブルから持ってくる項目名
                                      , "0" _                     'リンク情報 リンク先テーブル グループNo(リンク先テーブル参照グループNo)
                                    , "" _                        'リンク元テーブル添え字項目名(リンク元テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                    , "" _                        'リンク先テーブル添え字項目名(リンク先テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                    }
                        Case CType(NSD_SearchIndexNo.Index_CustomerSeikyuDayDay2, Integer)
                            ' The same combined key as the previous entry, with 日付2 in place of
                            ' 日付1. As value 9, it is the last case, so the loop exits when Index
                            ' reaches 10.
                            Data = New Object() {
                                                     CStr("請求先+請求日+日付2") _
                                      , "Str_CustomerLinkNo,Date_SeikyuDay,Date_Day02" _
                                      , 100 _
                                      , "" _                      'データ入力時の検索初期値(定数 使用時)
                                      , "" _                      'データ入力時の検索初期値(定数 未使用時)
                                      , StrPub_DispListStyle _
                                      , "" _                      'リンク情報 リンク先テーブル名(内部管理名称)
                                      , "" _                      'リンク情報 リンク先テーブル
                                      , "" _                      'リンク情報 リンク先テーブルから持ってくる項目名
                                      , "0" _                     'リンク情報 リンク先テーブル グループNo(リンク先テーブル参照グループNo)
                                    , "" _                        'リンク元テーブル添え字項目名(リンク元テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                    , "" _                        'リンク先テーブル添え字項目名(リンク先テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                    }
                        Case Else
                            Exit While
                    End Select

                    ' Keeps entries 0 to Index-1 and adds one slot, so Item ends with one entry
                    ' for each consecutive enum value that has a case.
                    ReDim Preserve Item(Index)
                    Item(Index) = New NSDSearch_ItemName(Data)

                    Index += 1
                End While
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Members have no explicit values, so they are numbered 0 to 9 in declaration order. Those
        ''' numbers are the Case labels above and the positions in Item, so reordering the members
        ''' reorders Item.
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

    End Class
#End Region

#Region "売上共通ヘッダー 出力用クラス"
    ''' <summary>
    ''' Output columns for the sales header followed by detail-row columns; the last six entries
    ''' carry Tbl_UriageMeisai as an extra element.
    ''' </summary>
    Public Class NSDOut_UriageCommonHeaderInfo

        ' 検索結果出力項目情報
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Builds sixteen output columns, indices 0 to 15, numbered 0 to 15 in ColNo. Header
        ''' columns 0 to 9 pass ten-element arrays shaped like those of the classification output
        ''' class. Detail columns 10 to 15 pass fourteen elements, adding three empty link index
        ''' names and TableNo.Tbl_UriageMeisai. Columns 2, 3, 12 and 13 also build value information
        ''' of kind Value_GetLinkData, naming a linked table and the field to take from it.
        ''' </summary>
        Public Sub New()
            Dim Index As Integer
            Dim ColNo As Integer
            Dim TmpClass As NSDOut_ItemNameInfo
            Dim OutItemValueInfo As NSDOut_ItemName_ValueInfo

            ' An exception anywhere in the loop is caught and dropped, so Items keeps only the
            ' columns completed before it.
            Try

                Index = 0
                ColNo = 0
                TmpClass = New NSDOut_ItemNameInfo

                While (True)
                    Dim Data As Object() = Nothing
                    ' Cleared on every pass because only four cases set it; without this reset,
                    ' the customer link information from index 3 would also be attached to the
                    ' date column at index 4.
                    OutItemValueInfo = Nothing

                    Select Case Index
                        Case 0
                            ' Index 0 and index 1 are the own-company and partner slip numbers:
                            ' plain text columns with display format @ and no value information.
                            Data = New Object() {
                                    "自社伝票№" _
                                    , "Str_JisyaDenpyouNo" _
                                    , -1 _
                                    , -1 _
                                    , "" _                                         'データの基になる項目の名称
                                    , NSD_OutItemRunStyle.Run_Normal _
                                    , 0 _                                          'データの長さ
                                    , "" _                                         'データの「型」
                                    , "@" _                                        'データの「表示書式」
                                    , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                            }
                        Case 1
                            Data = New Object() {
                                  "相手先伝票№" _
                                , "Str_AitesakiDenpyouNo" _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _
                                , 0 _                                          'データの長さ
                                , "" _                                         'データの「型」
                                , "@" _
                                , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                }
                        Case 2
                            ' Index 2 and index 3 both read Str_CustomerLinkNo. They differ only
                            ' in their label and in which linked field their value information
                            ' names: Str_No for the number column and Str_RName for the name
                            ' column.
                            Data = New Object() {
                                          "得意先№" _
                                        , "Str_CustomerLinkNo" _
                                        , -1 _
                                        , -1 _
                                        , "" _                                         'データの基になる項目の名称
                                        , NSD_OutItemRunStyle.Run_Normal _
                                        , 0 _                                          'データの長さ
                                        , "" _                                         'データの「型」
                                        , "@" _
                                        , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                    }

                            ' Builds link value information with a single entry whose positional
                            ' values are two empty index-field names, the linked table
                            ' Tbl_CustomerCommonInfo and the field Str_No to fetch.
                            OutItemValueInfo = New NSDOut_ItemName_ValueInfo
                            With OutItemValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' VB array bounds are upper bounds, so subtracting one gives
                                ' exactly ValueCount slots; with ValueCount 1 the bound is 0 and
                                ' ValueEntry(0) is the only slot.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {
                                                                                  "" _                            ' リンク元テーブル添え字項目名(リンク元テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , "" _                            ' リンク先テーブル添え字項目名(リンク先テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , TableNo.Tbl_CustomerCommonInfo _ ' リンク先テーブル
                                                                                , "Str_No" _                      ' リンク先テーブルから持ってくる項目名
                                                                            })
                                ' Both customer link columns use group 0, the same group number
                                ' the customer search entry passes as "0"; the goods link columns
                                ' below use group 1 instead.
                                .Int_GroupNo = 0                             ' 検索インデックス(リンク情報用)
                            End With
                        Case 3
                            Data = New Object() {
                                          "得意先名" _
                                        , "Str_CustomerLinkNo" _
                                        , -1 _
                                        , -1 _
                                        , "" _                                         'データの基になる項目の名称
                                        , NSD_OutItemRunStyle.Run_Normal _
                                        , 0 _                                          'データの長さ
                                        , "" _                                         'データの「型」
                                        , "@" _
                                        , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                    }

                            'リンク情報
                            OutItemValueInfo = New NSDOut_ItemName_ValueInfo
                            ' Same shape as index 2, but it fetches Str_RName from
                            ' Tbl_CustomerCommonInfo under the same group number 0.
                            With OutItemValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {
                                                                                  "" _                            ' リンク元テーブル添え字項目名(リンク元テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , "" _                            ' リンク先テーブル添え字項目名(リンク先テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , TableNo.Tbl_CustomerCommonInfo _ ' リンク先テーブル
                                                                                , "Str_RName" _                   ' リンク先テーブルから持ってくる項目名
                                                                            })
                                .Int_GroupNo = 0                             ' 検索インデックス(リンク情報用)
                            End With

                        Case 4
                            ' Header date columns 4 to 6 share data type yyyy/MM/dd and display
                            ' format yyyy/m/d, and all keep the left-justify flag True.
                            Data = New Object() {
                                  "日付1" _
                                , "Date_Day01" _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _
                                , 0 _                                          'データの長さ
                                , "yyyy/MM/dd" _                               'データの「型」
                                , "yyyy/m/d" _                                 'データの「表示書式」
                                , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                }

                        Case 5
                            Data = New Object() {
                                      "日付2" _
                                    , "Date_Day02" _
                                    , -1 _
                                    , -1 _
                                    , "" _                                         'データの基になる項目の名称
                                    , NSD_OutItemRunStyle.Run_Normal _
                                    , 0 _                                          'データの長さ
                                    , "yyyy/MM/dd" _                               'データの「型」
                                    , "yyyy/m/d" _                                 'データの「表示書式」
                                    , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                    }
                        Case 6
                            Data = New Object() {
                                      "請求日" _
                                    , "Date_SeikyuDay" _
                                    , -1 _
                                    , -1 _
                                    , "" _                                         'データの基になる項目の名称
                                    , NSD_OutItemRunStyle.Run_Normal _
                                    , 0 _                                          'データの長さ
                                    , "yyyy/MM/dd" _                               'データの「型」
                                    , "yyyy/m/d" _                                 'データの「表示書式」
                                    , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                    }
                        Case 7
                            ' The issue flag is a plain text column here with no value
                            ' information, even though its search entry uses the user-column list
                            ' style.
                            Data = New Object() {
                                          "発行フラグ" _                              'データの項目名
                                          , "Str_DenpyouPrint" _
                                        , -1 _
                                        , -1 _
                                        , "" _                                         'データの基になる項目の名称
                                        , NSD_OutItemRunStyle.Run_Normal _
                                        , 0 _                                          'データの長さ
                                        , "" _                                         'データの「型」
                                        , "@" _
                                        , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                    }
                        Case 8
                            ' Index 8 and index 9 both read the shared last-update field: index 8
                            ' as a date only, index 9 as date and time with the left-justify flag
                            ' False.
                            Data = New Object() {
                                      "更新日" _
                                    , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                    , -1 _
                                    , -1 _
                                    , "" _                                         'データの基になる項目の名称
                                    , NSD_OutItemRunStyle.Run_Normal _
                                    , 0 _                                          'データの長さ
                                    , "yyyy/MM/dd" _                               'データの「型」
                                    , "yyyy/m/d" _                                 'データの「表示書式」
                                    , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                    }
                        Case 9
                            Data = New Object() {
                                  "更新日時" _
                                , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                , -1 _
                                , -1 _
                                , "" _                                         'データの基になる項目の名称
                                , NSD_OutItemRunStyle.Run_Normal _
                                , 0 _                                          'データの長さ
                                , "yyyy/MM/dd HH:mm:ss" _
                                , "yyyy/m/d h:mm:ss" _                         'データの「表示書式」
                                , False _                                      '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                               }

#Region "明細テーブル"
                        Case 10
                            ' Detail columns start here. Each appends three empty link index names
                            ' and Tbl_UriageMeisai, which the entry comment says hands on the item
                            ' number used to give the row count to the table. The slip ID column
                            ' is one of three detail columns, with index 14 and index 15, whose
                            ' left-justify flag is False.
                            Data = New Object() {
                                                    "伝票ID" _
                                                  , "Str_DAtamagaki_LinkNo" _
                                                  , -1 _
                                                  , -1 _
                                                  , "" _                                         'データの基になる項目の名称
                                                  , NSD_OutItemRunStyle.Run_Normal _
                                                  , 0 _                                          'データの長さ
                                                  , "" _                                         'データの「型」
                                                 , "@" _
                                                  , False _                                      '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                                  , "" _                                         ' リンクテーブル添え字項目名(リンクテーブル に 添え字にあたるテーブル項目名)
                                                  , "" _                                         ' リンクテーブル添え字項目名(リンクテーブルメインテーブル に 添え字にあたるテーブル項目名)
                                                  , "" _                                         ' リンクテーブル内リンクテーブル添え字項目名
                                                  , TableNo.Tbl_UriageMeisai _                   ' 行数を_tableNoに与えるための項目番号を引き継ぐ
                                                }
                        Case 11
                            ' Row number comes from Str_GyouNo with no value information, so it
                            ' keeps the item constructor's default display.
                            Data = New Object() {
                                                            "行番号" _
                                                          , "Str_GyouNo" _
                                                          , -1 _
                                                          , -1 _
                                                          , "" _                                         'データの基になる項目の名称
                                                          , NSD_OutItemRunStyle.Run_Normal _
                                                          , 0 _                                          'データの長さ
                                                          , "" _                                         'データの「型」
                                                 , "@" _
                                                          , True _                                       '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                                          , "" _                                         ' リンクテーブル添え字項目名(リンクテーブル に 添え字にあたるテーブル項目名)
                                                          , "" _                                         ' リンクテーブル添え字項目名(リンクテーブルメインテーブル に 添え字にあたるテーブル項目名)
                                                          , "" _                                         ' リンクテーブル内リンクテーブル添え字項目名
                                                          , TableNo.Tbl_UriageMeisai _
                                                       }
                        Case 12
                            ' Index 12 and index 13 both read Str_Goods_LinkNo and, like the
                            ' customer pair, split into a number column and a name column through
                            ' their value information.
                            Data = New Object() {
                                                              "商品№" _
                                                            , "Str_Goods_LinkNo" _
                                                            , -1 _
                                                            , -1 _
                                                            , "" _                                         'データの基になる項目の名称
                                                            , NSD_OutItemRunStyle.Run_Normal _
                                                            , 0 _                                          'データの長さ
                                                            , "" _                                         'データの「型」
                                                 , "@" _
                                                            , True _                                       ' 半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                                            , "" _                                         ' リンクテーブル添え字項目名(リンクテーブル に 添え字にあたるテーブル項目名)
                                                            , "" _                                         ' リンクテーブル添え字項目名(リンクテーブルメインテーブル に 添え字にあたるテーブル項目名)
                                                            , "" _                                         ' リンクテーブル内リンクテーブル添え字項目名
                                                            , TableNo.Tbl_UriageMeisai _
                                                         }

                            ' Goods link information points at Tbl_GoodsCommonInfo and fetches
                            ' Str_No, using the same one-slot ValueEntry sizing as the customer
                            ' columns.
                            OutItemValueInfo = New NSDOut_ItemName_ValueInfo
                            With OutItemValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {
                                                                                  "" _                            ' リンク元テーブル添え字項目名(リンク元テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , "" _                            ' リンク先テーブル添え字項目名(リンク先テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , TableNo.Tbl_GoodsCommonInfo _   ' リンク先テーブル
                                                                                , "Str_No" _                      ' リンク先テーブルから持ってくる項目名
                                                                            })
                                ' Group 1 sets the goods links apart from the customer links,
                                ' which use group 0.
                                .Int_GroupNo = 1                             ' 検索インデックス(リンク情報用)
                            End With


                        Case 13

                            Data = New Object() {
                                                              "商品名" _
                                                            , "Str_Goods_LinkNo" _
                                                            , -1 _
                                                            , -1 _
                                                            , "" _                                         'データの基になる項目の名称
                                                            , NSD_OutItemRunStyle.Run_Normal _
                                                            , 0 _                                          'データの長さ
                                                            , "" _                                         'データの「型」
                                                 , "@" _
                                                            , True _                                       ' 半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                                            , "" _                                         ' リンクテーブル添え字項目名(リンクテーブル に 添え字にあたるテーブル項目名)
                                                            , "" _                                         ' リンクテーブル添え字項目名(リンクテーブルメインテーブル に 添え字にあたるテーブル項目名)
                                                            , "" _                                         ' リンクテーブル内リンクテーブル添え字項目名
                                                            , TableNo.Tbl_UriageMeisai _
                                                         }

                            ' Same as index 12, but it fetches Str_RName from Tbl_GoodsCommonInfo,
                            ' again under group 1.
                            OutItemValueInfo = New NSDOut_ItemName_ValueInfo
                            With OutItemValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {
                                                                                  "" _ ' リンク元テーブル添え字項目名(リンク元テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , "" _ ' リンク先テーブル添え字項目名(リンク先テーブル にて リンク先テーブル 添え字にあたるテーブル項目名)
                                                                                , TableNo.Tbl_GoodsCommonInfo _ ' リンク先テーブル
                                                                                , "Str_RName"})
                                .Int_GroupNo = 1 ' 検索インデックス(リンク情報用)
                            End With

                        Case 14
                            ' Reads the same last-update field constant as header index 8; the
                            ' trailing Tbl_UriageMeisai element sets it apart from that header
                            ' column.
                            Data = New Object() {
                                                              "明細更新日" _
                                                            , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                                            , -1 _
                                                            , -1 _
                                                            , "" _                                         'データの基になる項目の名称
                                                            , NSD_OutItemRunStyle.Run_Normal _
                                                            , 0 _                                          'データの長さ
                                                            , "yyyy/MM/dd" _
                                                            , "yyyy/m/d" _                                 'データの「表示書式」
                                                            , False _                                      '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                                            , "" _                                         ' リンクテーブル添え字項目名(リンクテーブル に 添え字にあたるテーブル項目名)
                                                            , "" _                                         ' リンクテーブル添え字項目名(リンクテーブルメインテーブル に 添え字にあたるテーブル項目名)
                                                            , "" _                                         ' リンクテーブル内リンクテーブル添え字項目名
                                                            , TableNo.Tbl_UriageMeisai _
                                                        }
                        Case 15
                            ' Detail update date and time; as index 15 it is the last case, so
                            ' Items ends with sixteen entries.
                            Data = New Object() {
                                       "明細更新日時" _
                                     , Mdl_Common.StrPub_Field_Name_DataInputLastDay _
                                     , -1 _
                                     , -1 _
                                     , "" _                                         'データの基になる項目の名称
                                     , NSD_OutItemRunStyle.Run_Normal _
                                     , 0 _                                          'データの長さ
                                     , "yyyy/MM/dd HH:mm:ss" _
                                     , "yyyy/m/d h:mm:ss" _                         'データの「表示書式」
                                     , False _                                      '半角固定後,左詰にする(項目属性や項目の長さが不正確でも)
                                     , "" _                                         ' リンクテーブル添え字項目名(リンクテーブル に 添え字にあたるテーブル項目名)
                                     , "" _                                         ' リンクテーブル添え字項目名(リンクテーブルメインテーブル に 添え字にあたるテーブル項目名)
                                     , "" _                                         ' リンクテーブル内リンクテーブル添え字項目名
                                     , TableNo.Tbl_UriageMeisai _
                                  }
#End Region

                        Case Else
                            Exit While
                    End Select

                    ' Adds one slot per case while keeping earlier columns; Case Else at index 16
                    ' stops the growth.
                    ReDim Preserve Items(Index)                         ' 配列を再定義する

                    Items(Index) = New NSDOut_ItemName(Data)

                    ' デフォルト表示名
                    If (String.IsNullOrEmpty(Items(Index).DispName)) Then
                        ' Falls back to OutName only when the constructed item has no display
                        ' name.
                        Items(Index).DispName = Items(Index).OutName
                    End If

                    ' 列番号を設定する
                    Items(Index).ColNo = ColNo

                    ' 出力項目-出力項目の値の種類情報クラスクラスを設定する
                    ' nothing の場合は 種類:実績表示　で動作する
                    If (OutItemValueInfo IsNot Nothing) Then
                        ' Only columns 2, 3, 12 and 13 reach this assignment with a value; all
                        ' other columns keep the value information set by the NSDOut_ItemName
                        ' constructor.
                        Items(Index).ValueInfo = OutItemValueInfo
                    End If

                    ' ColNo and Index advance together, so Items(i).ColNo equals i for every one
                    ' of the sixteen columns.
                    ColNo += 1
                    Index += 1
                End While

                TmpClass = Nothing

            Catch ex As Exception

            End Try

        End Sub

    End Class
#End Region

#Region "売上共通ヘッダー 入力用クラス"
    Partial Public Class NSDWrite_UriageCommonHeaderInfo

        ' 入力項目情報
        Public Items() As NSDWrite_ItemName

    End Class
#End Region

#End Region

End Class
