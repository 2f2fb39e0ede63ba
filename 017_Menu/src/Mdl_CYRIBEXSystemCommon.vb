Option Explicit On
Imports SyneLin

''' <summary>
''' Product-specific settings for the Type C slip edition.
''' </summary>
Module Mdl_CYRIBEXSystemCommon
    '//////////////////////////////////////////////////////////////////////
    '統一伝票Ｃ様式印刷5
    '//////////////////////////////////////////////////////////////////////
    ' ===========================================================================
    '   機能：システム名称
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Friend CstClsStr_SystemName As String = "統一伝票Ｃ様式印刷5"

    ' ===========================================================================
    '   機能：システム運用共有フォルダ選択
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Friend BlnCls_SystemServerDataFolderMyData As Boolean = True

    ' ===========================================================================
    '   機能：ネットワーク上のデータフォルダを直接指定する
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Friend BlnCls_DataFolder_SelectDirect As Boolean = True

    ' ===========================================================================
    '   機能：操作マニュアル(HTML形式)のＵＲＬ
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Friend StrCls_Help_Url As String = "https://www.vendor.example/manual/help.htm"

    ' ===========================================================================
    '   機能：操作動画追加フォルダのＵＲＬ
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Friend StrCls_Used_Move_Url As String = "https://www.youtube.com/playlist?list=PLAYLIST_ID"

    ' ===========================================================================
    '   機能：会社管理を使用するかどうかを確認する   
    ' ---------------------------------------------------------------------------
    '   返値：True:正常 / False:エラー
    ' ===========================================================================
    Public Function SetUsed_MyCompanyInfo() As Boolean
        ' Writes one on/off flag per slip style into ClsPub_Table.MyCompanyInfo.Setting.
        SetUsed_MyCompanyInfo = False
        ' The result is pre-set to False and becomes True only after the loop finishes. The Catch
        ' block is empty, so any exception is discarded and the caller sees only the Boolean, with
        ' no message or log.
        Try

            ' Every enum member is visited. A member with no Case arm keeps the False set just
            ' below, so styles added later stay off unless listed here.
            For Each Val_DenpyouStyle As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO In [Enum].GetValues(GetType(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO))
                ' The explicit "= False" initializer matters in Visual Basic. A Dim inside a loop
                ' without an initializer keeps its value from the previous pass, so an unmatched
                ' style would then inherit the setting of the style visited before it.
                Dim BlnWk_Setting As Boolean = False
                ' The With target is evaluated again on each pass. ExclusiveDenpyouStyle is
                ' indexed by the enum value, so each style writes to its own entry and does not
                ' overwrite another style's entry.
                With ClsPub_Table.MyCompanyInfo

                    ' To switch another style on in this edition, change its arm to assign True.
                    ' The arms that assign False behave exactly like having no arm, because the
                    ' initializer already gives False. For example, D_Sagawa_01 ends up False and
                    ' D_Type_C ends up True.
                    Select Case Val_DenpyouStyle
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_6Line
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_6Line
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_6Line
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Tegaki6Line
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2
                            BlnWk_Setting = False

                        ' Blank lines split the arms into groups, but the grouping has no effect.
                        ' Select Case runs the one matching arm and never falls through into the
                        ' next.
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_OtodokeList_01
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kashi
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Gyousai
                            BlnWk_Setting = False

                        ' This is the only style switched on in this edition.
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_C
                            BlnWk_Setting = True

                        ' D_Type_E sits right after the enabled D_Type_C arm but is written False.
                        ' Enabling a style here does not carry over to a neighbouring arm.
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_E
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1
                            BlnWk_Setting = False

                        ' From here to the end of the Select, every arm assigns False. Removing
                        ' any of them would leave the stored value unchanged, since the
                        ' initializer also yields False.
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_01
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_04
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_01
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_02
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_03
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_04
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_05
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_06
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_01
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_02
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_03
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_04
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_05
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_06
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_07
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_01
                            BlnWk_Setting = False
                        Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_02
                            BlnWk_Setting = False
                    End Select

                    ' Assigned on every pass, so a style enabled earlier is explicitly cleared.
                    .ExclusiveDenpyouStyle(Val_DenpyouStyle) = BlnWk_Setting

                End With

            Next
            ' If ClsPub_Table or MyCompanyInfo throws mid-loop, styles already visited keep their
            ' new values, later ones keep their old values, and False is returned.
            SetUsed_MyCompanyInfo = True
        Catch ex As Exception
        End Try
    End Function

    ' ===========================================================================
    '   機能：システム利用テーブルを返す
    ' ---------------------------------------------------------------------------
    '   引数：IntVal_TableNo        テーブルNO       (必須)
    ' ---------------------------------------------------------------------------
    '   返値：True:対象  / False:対象外
    ' ===========================================================================
    Public Function IsSystemUsedTable(ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo) As Boolean
        ' Whitelist of the data tables this edition uses.
        IsSystemUsedTable = False

        ' The Catch block is empty. If an exception occurred inside, the result would stay at
        ' whatever value was last assigned, not fall back to False.
        Try
            ' True is set before the Select, so a listed table needs an empty Case arm. Only Case
            ' Else turns the result off.
            IsSystemUsedTable = True

            ' Visual Basic Select Case does not fall through. An empty arm leaves the Select with
            ' True still in place. For example, Tbl_ZipCode returns True, while any table with no
            ' arm reaches Case Else and returns False.
            Select Case IntVal_TableNo
            'システム管理
                Case CYRIBEXSystemTable.TableNo.Tbl_ServerKanri
                ' This arm shares the heading above with Tbl_ServerKanri, but each table number
                ' still needs its own arm. Listing one table does not include any other.
                Case CYRIBEXSystemTable.TableNo.Tbl_ClientKanri
                'システム管理 - 郵便番号
                Case CYRIBEXSystemTable.TableNo.Tbl_ZipCode
                'マスタ登録 - 得意先マスタ
                Case CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
                ' Of the style-specific customer and goods tables, only the Type C ones are
                ' listed. Tables for other styles fall to Case Else.
                Case CYRIBEXSystemTable.TableNo.Tbl_CustomerTypeCInfo
                'マスタ登録 - 商品マスタ
                Case CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo

                ' This arm pairs with Tbl_GoodsCommonInfo above. Removing either arm makes only
                ' that table report False, while the other keeps returning True.
                Case CYRIBEXSystemTable.TableNo.Tbl_GoodsTypeCInfo

                'マスタ登録 - 担当者マスタ
                Case CYRIBEXSystemTable.TableNo.Tbl_Tantousya

                'マスタ登録 - 入出金スタイルマスタ
                Case CYRIBEXSystemTable.TableNo.Tbl_NyuukinStyle
                'データ入力 - 入金
                Case CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou
                ' Both tables under the 入金 heading are listed individually. A new table added to
                ' this area must get its own Case arm, or Case Else reports it as unused.
                Case CYRIBEXSystemTable.TableNo.Tbl_NyukinMeisai
                'データ管理 - 集計
                Case CYRIBEXSystemTable.TableNo.Tbl_Saiken
                'データ管理 - 単価別集計
                Case CYRIBEXSystemTable.TableNo.Tbl_Tanka
                'データ管理 - 分類別集計
                Case CYRIBEXSystemTable.TableNo.Tbl_Bunrui

                '売上伝票 
                Case CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                ' This is the last listed table. Any arm added after Case Else could never run, so
                ' new tables must be inserted above it.
                Case CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                ' Case Else also catches integer values cast to TableNo that match no defined
                ' member. Those are reported as not used.
                Case Else
                    IsSystemUsedTable = False
            End Select

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>データフォルダのパスを返す </summary>
    '''<param name="StrVal_AddFolder">対象データフォルダ</param>
    Friend Function Get_MyDataFolder(Optional StrVal_AddFolder As String = Nothing) As String
        ' Example: with StrVal_AddFolder "Layout" the result is
        ' "<ApplicationData>\NSDEV\統一伝票Ｃ様式印刷5\Layout\". With Nothing the result ends at
        ' "…\統一伝票Ｃ様式印刷5\".
        Get_MyDataFolder = Nothing

        ' Nothing is set before the Try. If GetFolderPath throws, the exception is swallowed and
        ' Nothing is returned, so callers should check for Nothing before building a file path
        ' from the result.
        Try

            ' ApplicationData is the current user's roaming profile folder, so each Windows user
            ' gets separate data. The folder is not created here.
            Get_MyDataFolder = System.Environment.GetFolderPath(
                System.Environment.SpecialFolder.ApplicationData)
            ' DirectorySeparatorChar is used instead of a literal backslash. Each segment is
            ' joined by plain concatenation, not Path.Combine, so every separator is added
            ' explicitly.
            Get_MyDataFolder = Get_MyDataFolder &
                System.IO.Path.DirectorySeparatorChar

            ' The fixed folder segment is inserted as it stands. The system name becomes a
            ' subfolder beneath it, not a direct child of the profile folder.
            Get_MyDataFolder = Get_MyDataFolder & "NSDEV"

            Get_MyDataFolder = Get_MyDataFolder &
                System.IO.Path.DirectorySeparatorChar

            ' CstClsStr_SystemName is a Friend field, not a Const. The folder therefore follows
            ' whatever value the field holds at call time, and changing it at run time changes the
            ' path returned.
            Get_MyDataFolder = Get_MyDataFolder & CstClsStr_SystemName

            Get_MyDataFolder = Get_MyDataFolder &
                System.IO.Path.DirectorySeparatorChar
            ' The & operator treats Nothing as an empty string. With no argument, the path
            ' therefore ends with the separator added just above, and the final check adds
            ' nothing. The argument is appended as given, so a value such as "A\B" produces two
            ' nested folder levels.
            Get_MyDataFolder = Get_MyDataFolder & StrVal_AddFolder

            ' Guarantees one trailing separator, so callers can append a file name directly. An
            ' argument that already ends in a separator gets no second one.
            If Not Get_MyDataFolder.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                ' This branch runs only when a non-empty argument was supplied. For example,
                ' "Layout" gains a trailing separator here.
                Get_MyDataFolder = Get_MyDataFolder &
                                     System.IO.Path.DirectorySeparatorChar
            End If
        Catch ex As Exception
        End Try
    End Function

End Module
