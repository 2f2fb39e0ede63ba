' Turns slip-kind enumeration values into display names and into coarser kinds, builds and runs
' the read of one stored slip, and declares the XML-serialized settings types for slip file
' reading. Each name or conversion function is a Select Case table. It starts from a default
' (Nothing or D_Unknown), overwrites it only for the listed values, and returns the default for
' any unlisted value or after a swallowed exception. ReadDenpyouData fills a
' NSD_DENPYOU_DATA_STYLE_INFO that describes a single header record plus its detail lines, then
' hands it to Read_DenpyouFile with index 0.
Option Strict On

Imports System.Xml.Serialization

Partial Public Class NSD_DenpyoDataInfo

#Region "定数・Function"
    '伝票種類の大分類名称を取得する
    Public Function GetLargeDenpyouKindName(ByVal IntVal_No As NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO) As String

        ' Nothing stays the result for any value with no case, D_Unknown included, so callers must
        ' test for Nothing rather than an empty string.
        Dim StrLoc_Ans As String = Nothing

        ' An exception here is caught and ignored, so the function returns whatever StrLoc_Ans
        ' held at that point instead of throwing.
        Try

            ' Every value GetHeaderKindToLargeKindNo can return, except D_Unknown, has a case
            ' below, so a header kind converted there and then passed here always gets a name.
            Select Case IntVal_No
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                    StrLoc_Ans = "百貨店統一伝票(仕入伝票)"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                    StrLoc_Ans = "家具統一伝票"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                    StrLoc_Ans = "菓子統一伝票"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                    StrLoc_Ans = "業際統一伝票"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                    StrLoc_Ans = "統一伝票C様式"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                    StrLoc_Ans = "統一伝票E様式"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                    StrLoc_Ans = "スポーツ用品統一伝票"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                    StrLoc_Ans = "ターンアラウンド用"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest
                    StrLoc_Ans = "マニフェスト"
                '配送料伝票------------------------------------------------------------------
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                    ' The carrier cases here are the same large-kind members that
                    ' GetHeaderKindToLargeKindNo produces one-to-one from the carrier header
                    ' kinds.
                    StrLoc_Ans = "ヤマト運輸"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                    StrLoc_Ans = "佐川急便"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                    StrLoc_Ans = "西濃運輸"
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                    StrLoc_Ans = "ゆうパック"
                    'その他---------------------------------------------------------------------
                Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList
                    ' No header kind in GetHeaderKindToLargeKindNo maps to D_OtodokeList, so this
                    ' name appears only when a caller already holds this large kind.
                    StrLoc_Ans = "お届け先リスト"
            End Select

        Catch ex As Exception

        End Try

        ' Nothing is returned for an unlisted value or for a caught exception; the two cases
        ' cannot be told apart.
        Return StrLoc_Ans

    End Function


    '伝票のヘッダーの種類名称を取得する
    Public Function GetDenpyouHeaderKindName(ByVal IntVal_No As NSD_DENPYOU_HEADER_KIND) As String

        ' Only the printed slip kinds have names here. The carrier kinds that exist in this enum
        ' (D_Galdenex, D_Sagawa, D_Seinou, D_Yupack) have no case and return Nothing, as do
        ' D_Unknown and any exception.
        Dim StrLoc_Ans As String = Nothing  '戻り値

        Try

            ' D_Hyakaten01 and D_Hyakaten02 get separate names here, although
            ' GetHeaderKindToLargeKindNo folds both into D_Hyakaten. The header-level name is
            ' therefore the one that tells the two forms apart.
            Select Case IntVal_No
                Case NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    StrLoc_Ans = "百貨店統一伝票(仕入)"
                Case NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    StrLoc_Ans = "百貨店統一伝票(タイプ用)"
                Case NSD_DENPYOU_HEADER_KIND.D_Kagu
                    StrLoc_Ans = "家具統一伝票"
                Case NSD_DENPYOU_HEADER_KIND.D_Kashi
                    StrLoc_Ans = "菓子統一伝票"
                Case NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    StrLoc_Ans = "業際統一伝票"
                Case NSD_DENPYOU_HEADER_KIND.D_Type_C
                    StrLoc_Ans = "統一伝票C様式"
                Case NSD_DENPYOU_HEADER_KIND.D_Type_E
                    StrLoc_Ans = "統一伝票E様式"
                Case NSD_DENPYOU_HEADER_KIND.D_Sports
                    StrLoc_Ans = "スポーツ用品統一伝票"
                Case NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    StrLoc_Ans = "ターンアラウンド用"
            End Select

        Catch ex As Exception

        End Try

        ' Nothing is returned for unlisted kinds or after a caught exception, the same as in
        ' GetLargeDenpyouKindName.
        Return StrLoc_Ans

    End Function


    '伝票データ情報を読み込む
    Public Function ReadDenpyouData(
                    ByVal Int64Val_RecodeNo As Long,
                    ByVal IntVal_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE,
                    ByRef ClsRef_DenpyouDataInfo As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO) As Boolean

        ' False stays the result if an exception occurs before the read or if Read_DenpyouFile
        ' itself throws; otherwise the read's own result is returned.
        Dim BlnLoc_Ans As Boolean = False    '戻り値

        Try

            ' A Nothing ByRef argument is replaced with a new instance so that the caller gets the
            ' filled object back. An existing instance is reused, and the arrays below are
            ' overwritten on it.
            If ClsRef_DenpyouDataInfo Is Nothing = True Then
                ClsRef_DenpyouDataInfo = New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
            End If

            With ClsRef_DenpyouDataInfo

                'ファイルは1種類
                ReDim .Int_HeaderFileNo(0)
                ' ReDim without Preserve recreates each array with a single zeroed slot, index 0,
                ' which matches the 0 passed to Read_DenpyouFile below.
                ReDim .Int_MeisaiFileNo(0)

                ' The read style picks which table entries supply the header and detail file
                ' numbers. For a style outside these four cases both slots keep the 0 left by
                ' ReDim.
                Select Case IntVal_SaikenStyle
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                        ' Each style uses a pair of adjacent table entries with the header entry
                        ' first, for example 37 for the header and 38 for the detail of the sales
                        ' style. A new style needs both slots set here.
                        .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(37)   '売上伝票ヘッダーファイル
                        .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(38)   '売上伝票明細ファイル
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                        .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(32)   '入金伝票ヘッダーファイル
                        .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(33)   '入金伝票明細ファイル
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                        .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(39)   '仕入伝票ヘッダーファイル
                        .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(40)   '仕入伝票明細ファイル
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                        .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(41)   '支払伝票ヘッダーファイル
                        .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(42)   '支払伝票明細ファイル
                End Select


                'レコードNoは
                ReDim .Int64_HeaderRecodeNo(0)

                '検索キーすなわち伝票管理番号
                .Int64_HeaderRecodeNo(0) = Int64Val_RecodeNo        '伝票管理番号

                'データタイプは
                .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI

                'ヘッダーと明細との関係は
                .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                ' This is reset on every call so that a reused instance does not carry a search
                ' number from an earlier read.
                .Int_MeisaiHeaderID_SearchNo = 0
                ' Together with the link style above, this names the detail field that holds the
                ' ID used to tie detail lines to the header record.
                .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID

            End With

            ' Index 0 selects the single file slot and record number prepared above, and the read
            ' style asks for the header and its detail lines in one call. The Boolean result is
            ' passed straight back.
            BlnLoc_Ans = ClsPub_DataFile.Read_DenpyouFile(ClsRef_DenpyouDataInfo _
                                                          , 0 _
                                                          , NSDDataFile.NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI)

        Catch ex As Exception

        End Try

        ' False means either that the read reported failure or that an exception was swallowed;
        ' the caller cannot tell which.
        Return BlnLoc_Ans

    End Function


    'ヘッダー用種類を売上(印刷系)の大分類に変換する
    Public Function GetHeaderKindToLargeKindNo(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND) As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO

        ' D_Unknown is both the default and the explicit result for the D_Unknown header kind, so
        ' an unlisted header kind becomes D_Unknown too.
        Dim IntLoc_Ans As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown

        Try

            Select Case IntVal_Kind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
                ' Two header kinds, D_Hyakaten01 and D_Hyakaten02, collapse into the single large
                ' kind D_Hyakaten, so this conversion cannot be reversed for them.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                ' The four carrier header kinds map one-to-one onto large kinds of the same name.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Galdenex
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sagawa
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Seinou
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Yupack
                    IntLoc_Ans = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
            End Select

        Catch ex As Exception

        End Try

        ' The result can be passed to GetLargeDenpyouKindName. Every value produced here except
        ' D_Unknown has a name there.
        Return IntLoc_Ans

    End Function


    '伝票種類(Int_No)を売上伝票ヘッダー番号に変換する
    Public Function GetNO_DenpyouKindToUriageDenpyouHeaderKind(ByVal IntVal_No As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND) As NSD_URIAGE_DENPYOU_HEADER_KIND

        ' Any slip kind without a case below, for example one added to NSD_DENPYOU_KIND later,
        ' silently becomes D_Unknown rather than raising an error.
        Dim IntLoc_Ans As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

        Try

            Select Case IntVal_No
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                    IntLoc_Ans = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                '----------------------------------------------------------------------------------
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line                   '旧名称"D_Hyakaten_Kaitori_Type5Line"
                    ' All nine 5-line, 6-line, handwritten and external-character variants below,
                    ' plus D_Hyakaten_01 itself, map to D_Hyakaten01, so the detail distinguishing
                    ' them is dropped here.
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line                     '旧名称"D_Hyakaten_Itaku_Type5Line"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line                     '旧名称"D_Hyakaten_Itaku_Type6Line"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing  '旧名称"D_Hyakaten_Kaitori_Type5Line_GaiMoji_Nothing"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing    '旧名称"D_Hyakaten_Itaku_Type5Line_GaiMoji_Nothing"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji         '旧名称"D_Hyakaten_Kaitori_Type5Line_GaiMoji"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line                   '旧名称"D_Hyakaten_Kaitori_Type6Line"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_6Line                           '旧名称"D_Hyakaten_Type6Line"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Tegaki6Line                     '旧名称"D_Hyakaten_Tegaki_Type6Line"
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Type2
                    ' D_Hyakaten02 is produced only from D_Hyakaten_02 and D_Hyakaten_Type2.
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                    '---------------------------------------------------------------------------------------
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                    '------------------------------------------------------------------------------------
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                    ' D_Sports, D_Sports1 and D_Sports2 all collapse into the one D_Sports header
                    ' kind.
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                    '-------------------------------------------------------------------------------------
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                    ' The nine turnaround variants below, including the typed and handwritten
                    ' forms, all map to D_Turnaround.
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                    IntLoc_Ans = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                '------------------------------------------------------------------------------------------------

            End Select

        Catch ex As Exception

        End Try

        ' The result is D_Unknown for unlisted kinds and after a caught exception.
        Return IntLoc_Ans

    End Function

#End Region

#Region "読込設定ファイル操作"
    ''' <summary>
    ''' The short XmlRoot and XmlElement names are the tags written to and read from settings files.
    ''' Changing a tag breaks reading existing files, while renaming a field alone does not.
    ''' </summary>
    <XmlRoot("NSD_DSFLI")>
    Public Class CYRIBEX_DenpyouSettingFileListInfo
        Implements ICloneable

        ''' <summary>
        ''' -1 is the value a settings list holds until a start item is assigned. It is serialized
        ''' like any other value.
        ''' </summary>
        <XmlElement("N_00")> Public IntCls_StartItemNo As Integer = -1                                      '開始項目番号
        <XmlElement("N_01")> Public Cls_ItemList() As NSD_DenpyoDataInfo.NSD_DenpyouSettingFileInfo = Nothing   '項目一覧

        Public Function Clone() As Object Implements ICloneable.Clone
            ' MemberwiseClone copies only the references, so the clone shares the same
            ' Cls_ItemList array and item objects with the original.
            Return MemberwiseClone()
        End Function

    End Class

    <XmlRoot("NSD_D_SFI")>
    Partial Public Class NSD_DenpyouSettingFileInfo
        Implements ICloneable

        '定数(ファイルの種類)
        Public Const CstStrCls_DataFileStyle_Name_OneFileOnly As String = "1ファイルを読み込みます。"
        ''' <summary>
        ''' The three file-style texts, one file, several selected files and several auto-selected
        ''' files, run parallel to the _0, _1 and _2 button and function-key texts below.
        ''' </summary>
        Public Const CstStrCls_DataFileStyle_Name_AnyFileSelect As String = "複数ファイルを選択し読み込みます。"
        Public Const CstStrCls_DataFileStyle_Name_AnyFileAutoSelect As String = "複数ファイルを自動選択し読み込みます。"

        ''' <summary>
        ''' The "(&amp;R)" and "(&amp;E)" parts are Windows Forms access-key markers, which give the
        ''' buttons an Alt shortcut. The function-key texts leave them out.
        ''' </summary>
        Public Const CstStrCls_DataRead_ButtonText_0 As String = "データ読込(&R)"
        Public Const CstStrCls_DataRead_ButtonText_1 As String = "複数データ読込(&R)"
        Public Const CstStrCls_DataRead_ButtonText_2 As String = "複数データ自動読込(&R)"

        Public Const CstStrCls_DataRead_FKeyText_0 As String = "データ読込"
        Public Const CstStrCls_DataRead_FKeyText_1 As String = "複数データ読込"
        Public Const CstStrCls_DataRead_FKeyText_2 As String = "複数データ自動読込"

        Public Const CstStrCls_DataReadAndPrint_ButtonText_0 As String = "読込印刷(&E)"
        Public Const CstStrCls_DataReadAndPrint_ButtonText_1 As String = "複数読込印刷(&E)"
        Public Const CstStrCls_DataReadAndPrint_ButtonText_2 As String = "複数自動読込印刷(&E)"

        Public Const CstStrCls_DataReadAndPrint_FKeyText_0 As String = "読込印刷"
        Public Const CstStrCls_DataReadAndPrint_FKeyText_1 As String = "複数読込印刷"
        Public Const CstStrCls_DataReadAndPrint_FKeyText_2 As String = "複数自動読込印刷"

        Public Const CstStrCls_DateCheckStyle_Name_Start As String = "ファイル名の先頭から確認します。"
        Public Const CstStrCls_DateCheckStyle_Name_End As String = "ファイル名の最後から確認します。"

        ''' <summary>
        ''' The extensions are stored without a leading dot. The old "DLF" extension is kept
        ''' alongside the current one so that both can still be named.
        ''' </summary>
        Public Const CstStrCls_DenpyouSettingFileExeName As String = "NDLF"                 '伝票ファイル読込設定ファイル用の拡張子
        Public Const CstStrCls_OLDDenpyouSettingFileExeName As String = "DLF"               '旧仕様の拡張子  
        Public Const CstStrCls_OutDataGetSettingFileExeName As String = "ODGF"              '外部データ収集設定ファイル用の拡張子

        '設定ファイル用の項目
        <XmlElement("NAME")> Public Str_Name As String = Nothing                           '項目名
        <XmlElement("SFNAME")> Public Str_SettingInfoFileName As String = Nothing          '設定ファイル名
        <XmlElement("DFNAME")> Public Str_DataFileName As String = Nothing                 'データファイル名
        <XmlElement("MFNAME")> Public Str_MoveFolderName As String = Nothing              '移動先フォルダー名
        'プリンター用パターン例
        Public Int_PrinterPatternNo As Integer = 0                                                 '伝票プリンター選択パターン番号
        ''' <summary>
        ''' Int_PrinterPatternNo, declared just above, has no XmlElement attribute, so XmlSerializer
        ''' writes it under its own field name. Renaming that field therefore changes the file
        ''' format, unlike renaming the tagged fields.
        ''' </summary>
        <XmlElement("DFRINFO")> Public Int_DataFileStyle As NSD_DENPYOU_READ_DATA_FILE_STYLE = NSD_DENPYOU_READ_DATA_FILE_STYLE.Style_Read_OneFile       '読み込みファイルの種類
        '読込情報には固定値と年月日タイプがある
        <XmlElement("RFI_F_V")> Public Str_ReadFileInfo_Fix_Value As String = Nothing              '読み込みファイル(固定値)の値
        ''' <summary>
        ''' The fixed-value pair gives a text and the position in the file name where it is
        ''' expected. The date fields that follow describe the alternative date-based way of
        ''' matching a file name.
        ''' </summary>
        <XmlElement("RFI_F_SN")> Public Int_ReadFileInfo_Fix_StartNo As Integer = 0                '読み込みファイル(固定値)の開始位置
        <XmlElement("RFI_D_C")> Public Bln_ReadFileInfo_Date_Contained As Boolean = False          '読み込みファイル(年月日タイプ)の年月日タイプ含むか否か
        <XmlElement("RFI_D_F")> Public Int_ReadFileInfo_Date_Format As Integer = 0                 '読み込みファイル(年月日タイプ)の年月日フォーマット
        ''' <summary>
        ''' The format and check-style fields are plain Integers, so the serializer accepts any
        ''' number stored in a file without checking it.
        ''' </summary>
        <XmlElement("RFI_D_CS")> Public Int_ReadFileInfo_Date_CheckStyle As Integer = 0            '読み込みファイル(年月日タイプ)のチェック方法                                       
        <XmlElement("RFI_D_CSN")> Public Int_ReadFileInfo_Date_Check_StartNo As Integer = 0        '読み込みファイル(年月日タイプ)の開始位置
        ''' <summary>
        ''' This extension applies to the date-based matching, separate from the fixed-value text
        ''' above.
        ''' </summary>
        <XmlElement("RFI_D_EN")> Public Str_ReadFileInfo_Date_ExeName As String = Nothing          '読み込みファイル(年月日タイプ)の拡張子

    End Class
#End Region

End Class
