''' <summary>
''' Sets up the program's data files at start and keeps ClsPub_DataFile and ClsPub_Table in step
''' with each other. InitDataFileInfo creates a fresh NSDDataFile and loads or rebuilds the company
''' and customer group settings. From the used slip styles it works out which tables and sales
''' header kinds are in play, then calls SetFileInfo and finally opens the management file.
''' SetFileInfo walks the table numbers and fills one NSD_DataFileInfo per table, directly or
''' through the customer and goods helpers. It adds search keys through SetSearchAndHelpInfo and,
''' for output programs, writes default export patterns. InitDataFileInfo must succeed before
''' IsUsedDataVersion is called.
''' </summary>
Public Class Cls_Main_Init
    Implements IDisposable


    ''' <summary>
    ''' Values are bit flags, so a program can combine them with Or. SetFileInfo tests PG_DataOut
    ''' with And, and PG_UnKnown matches no flag.
    ''' </summary>
    Public Enum NSD_Program_Style
        ''' <summary>
        ''' Only PG_DataOut is tested in this class. PG_UnKnown, PG_DataWrite (the default of
        ''' InitDataFileInfo) and PG_DataPrint all register the same tables and skip the output info
        ''' and pattern files. Only a value that carries the PG_DataOut bit builds them.
        ''' </summary>
        PG_UnKnown = 0

        '■データ入力
        PG_DataWrite = &H1

        '■データ出力
        PG_DataOut = &H2

        '■印刷
        PG_DataPrint = &H4

    End Enum

#Region "  ■ Implements IDisposable"


    ''' <summary>
    ''' オブジェクトの後始末処理
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose

        Try

        Catch ex As Exception
            '解放済みエラーは無視

        End Try

    End Sub
#End Region

#Region "  ■Public Function"

    ''' <summary>
    ''' Rebuilds ClsPub_DataFile in this order: dispose any earlier instance, set the server and
    ''' client data folders, load or create the company and customer group settings, register every
    ''' table, stop tables used only by unused slip styles, and open the management file. Returns
    ''' True only when all of these finish. A failed step or a caught exception returns False.
    ''' </summary>
    Friend Function InitDataFileInfo(ByVal StrVal_ServerDataPath As String,
                                     ByVal StrVal_ClientDataPath As String,
                                     Optional ByVal IntVal_PgStyle As NSD_Program_Style = NSD_Program_Style.PG_DataWrite) As Boolean
        ' Starts False. Only the final step, after the management file opens, sets it True, so
        ' every Exit Try and any caught exception return False.
        Dim Bln_Ret As Boolean = False

        ' A single Try covers every step. An exception anywhere, such as an index past the end of
        ' one of the style arrays, jumps to the empty Catch. The method then returns False, and
        ' whatever was set up so far is left in place.
        Try

            '前準備
            If ClsPub_DataFile IsNot Nothing Then
                ' An earlier instance is disposed and cleared first so that a repeated call starts
                ' from a fresh NSDDataFile.
                ClsPub_DataFile.Dispose()
                ClsPub_DataFile = Nothing

            End If

            ' The new object is stored before the folders are checked. A failed call therefore
            ' still leaves this fresh, unconfigured NSDDataFile in ClsPub_DataFile, not the
            ' earlier one.
            ClsPub_DataFile = New NSDDataFile()

            'データファイルパスを設定します

            If ClsPub_DataFile.SetDataFolder(StrVal_ServerDataPath, StrVal_ClientDataPath) = False Then
                ' The user is told before the method leaves with False, so callers see only the
                ' False result for this case.
                NSDMsgBox("プログラムで使用するデータフォルダーが設定できません。")
                Exit Try

            End If
            ' Set once, before SetFileInfo registers any table, so every table is registered under
            ' this open style.
            ClsPub_DataFile.OpenStyle = NSDDataFile.NSD_DATA_OPEN_STYLE.StartOpen_EndClose

            ' Declared outside the ClsPub_Table block because SetFileInfo takes it as an argument.
            ' When the block is skipped, it is passed as 0 and no date captions are tailored.
            Dim IntVal_UsedHeaderCount As Integer = 0

            'この時点で使用しない伝票ヘッダーは削除（伝票ヘッダーｙのみ）
            'IntPub_TableFileNo（メモリー上のテーブル）を繰り返し処理
            '使用しない伝票ヘッダーのデータファイル（テーブル）は使用停止にする
            Dim ary_Chk_ExclusiveDes_Header As Boolean() = New Boolean(38) {}
            ' Both flag arrays hold 39 entries, indexes 0 to 38, the same range as the table
            ' numbers and as IntPub_TableFileNo. The first marks tables listed by a used slip
            ' style, and the second marks tables listed by an unused one.
            Dim ary_Chk_EasyDes_Header As Boolean() = New Boolean(38) {}

            ' Without ClsPub_Table the header count stays 0, no table is stopped by style, and
            ' SetFileInfo returns at once.
            If ClsPub_Table IsNot Nothing Then

                Dim Bln_NoRead_MyCompany_Info As Boolean = True

                ' Stored settings are read only when the file exists. A missing file or a failed
                ' read leaves the flag True, and the defaults are then built and written back so
                ' the next start finds a file.
                If IsMyCompanyInfo(StrVal_ServerDataPath) Then
                    ' Read_MyCompanyInfo fills ClsPub_Table.MyCompanyInfo in place. Its result is
                    ' negated, so a successful read sets the flag False and the stored settings
                    ' are kept as read.
                    Bln_NoRead_MyCompany_Info = Not Read_MyCompanyInfo(ClsPub_Table.MyCompanyInfo)

                End If

                ' Runs before SetInit_MyCompanyInfo, which writes into .Cls_MyName and
                ' .StrCls_MyInfoName by slip style number.
                ClsPub_Table.MyCompanyInfo.ReSizeBuffer()
                If Bln_NoRead_MyCompany_Info Then
                    ' Fills the per-style defaults. Its result is not checked, so the write below
                    ' goes ahead even if filling stopped early on an exception.
                    SetInit_MyCompanyInfo()
                    ' Runs after the defaults are filled and before they are written, so whatever
                    ' it changes is part of the saved settings.
                    SetUsed_MyCompanyInfo()
                    Write_MyCompanyInfo(ClsPub_Table.MyCompanyInfo)
                End If

                ' The first two arrays are indexed by DenpyouLargeStyle and the last two by
                ' UriageDenpyouHeaderStyle. An enum value past the last index (14 or 13) throws,
                ' and the whole method then returns False.
                Dim ary_Used_MyName As Boolean() = New Boolean(14) {}
                ' Holds one comma list of table numbers per large kind. A large kind that no style
                ' carries keeps Nothing.
                Dim ary_TableNo As String() = New String(14) {}
                ' A header kind slot turns True only through a used style. Unused styles never set
                ' it, even when they share the kind.
                Dim ary_Uriage_Denpyou As Boolean() = New Boolean(13) {}
                Dim ary_Uriage_Count As Integer() = New Integer(13) {}

                With ClsPub_Table.MyCompanyInfo
                    Dim ind As Integer = 0
                    ' Starts at D_Unknown and is read only when exactly one header kind is
                    ' counted, so this starting value never reaches IntPub_OneHeaderKind.
                    Dim Stnd_Head As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
                    ' Walks every style slot of Cls_MyName. DenpyouUsed is read with the same
                    ' index, so it must have at least as many entries as Cls_MyName.
                    For ind = 0 To .Cls_MyName.Length - 1
                        ' An empty slot is skipped completely: it lists no tables, marks no large
                        ' kind and counts no header kind.
                        If .Cls_MyName(ind) IsNot Nothing Then
                            ' Only the first style met for each large kind sets its table list;
                            ' later styles of the same kind do not replace it.
                            If ary_TableNo(CInt(.Cls_MyName(ind).DenpyouLargeStyle)) Is Nothing Then
                                ary_TableNo(CInt(.Cls_MyName(ind).DenpyouLargeStyle)) = .Cls_MyName(ind).UsedTableNo
                            End If
                            ' A large kind is marked used when any used style of that kind exists,
                            ' even if an unused style of the same kind supplied its table list.
                            If .DenpyouUsed(ind) Then
                                ary_Used_MyName(CInt(.Cls_MyName(ind).DenpyouLargeStyle)) = True
                            End If
                            ' Styles saved with no table list add no flags to either array. This
                            ' includes every style whose default case sets none.
                            If String.IsNullOrEmpty(.Cls_MyName(ind).UsedTableNo) = False Then
                                ' UsedTableNo is the comma list of table numbers built in
                                ' SetInit_MyCompanyInfo. Each numeric entry must be 0 to 38 to fit
                                ' the two flag arrays.
                                Dim ary_UsedTable_No() As String = .Cls_MyName(ind).UsedTableNo.Split(CChar(","))
                                Dim ind_2 As Integer
                                For ind_2 = 0 To ary_UsedTable_No.Length - 1
                                    '2022/09/21 ⇓  数値かチェックせず排他チェックすると例外になる
                                    If IsNumeric(ary_UsedTable_No(ind_2)) = True Then
                                        If .DenpyouUsed(ind) = True Then
                                            ' Used styles mark the first array and unused styles
                                            ' mark the second, so the same table can be flagged in
                                            ' both.
                                            ary_Chk_ExclusiveDes_Header(Convert.ToInt32(ary_UsedTable_No(ind_2))) = True
                                        Else
                                            ' Convert.ToInt32 on a piece outside 0 to 38 indexes
                                            ' past the flag arrays and throws, which ends the
                                            ' whole initialisation with False.
                                            ary_Chk_EasyDes_Header(Convert.ToInt32(ary_UsedTable_No(ind_2))) = True
                                        End If
                                    End If
                                    '2022/09/21 ⇑

                                Next


                            End If
                            If .DenpyouUsed(ind) = True Then


                                ' A used style whose header kind is D_Unknown, such as one with no
                                ' sales header, is treated like any other kind here. Its slot is
                                ' flagged and later counted, so it raises the header kind count.
                                ary_Uriage_Denpyou(CInt(.Cls_MyName(ind).UriageDenpyouHeaderStyle)) = True

                                ' The count is set to 1, not incremented, so each header kind
                                ' counts once however many used styles share it. Example: two used
                                ' styles with D_Hyakaten01 and one with D_Kagu give a total of 2.
                                ary_Uriage_Count(CInt(.Cls_MyName(ind).UriageDenpyouHeaderStyle)) = 1
                                ' Holds the header kind of the last used style seen. It is only
                                ' read when exactly one header kind is in use, so in that case it
                                ' does not matter which style set it.
                                Stnd_Head = .Cls_MyName(ind).UriageDenpyouHeaderStyle

                            End If
                        End If
                    Next


                    Dim ind_3 As Integer = 0
                    For ind_3 = 0 To ary_Uriage_Count.Length - 1
                        ' The sum is the number of distinct header kinds in use.
                        IntVal_UsedHeaderCount += ary_Uriage_Count(ind_3)

                    Next

                    ' Stored even when it is 0, so code reading IntPub_UsedHeaderCount always sees
                    ' the result of this pass.
                    ClsPub_Table.IntPub_UsedHeaderCount = IntVal_UsedHeaderCount

                    ' Only with exactly one header kind does SetFileInfo tailor the date captions.
                    ' With zero or several kinds, IntPub_OneHeaderKind is left as it was.
                    If IntVal_UsedHeaderCount = 1 Then

                        ' Example: two used styles that both carry D_Kashi give a count of 1.
                        ' IntPub_OneHeaderKind then becomes D_Kashi, and SetFileInfo names the
                        ' sales slip dates for that kind.
                        ClsPub_Table.IntPub_OneHeaderKind = Stnd_Head

                    End If

                    ' These replace the arrays on MyCompanyInfo as a whole, so later reads see
                    ' only the values from this pass.
                    .LargeDenpyouUsed = ary_Used_MyName
                    ' This is MyCompanyInfo's own UsedTableNo, indexed by large kind. The
                    ' per-style lists on each Cls_MyName entry are left as they were.
                    .UsedTableNo = ary_TableNo
                    .DenpyouUsedHeader = ary_Uriage_Denpyou
                End With

            End If


            ' A separate block with the same guard. The customer group settings do not depend on
            ' the slip-style work above and are only loaded or rebuilt here.
            If ClsPub_Table IsNot Nothing Then

                Dim Bln_NoRead_MyCustomerGroupInfo As Boolean = True

                ' Same pattern as the company settings: read when present, otherwise AllInit and
                ' write.
                If IsCustomerGroupInfo(StrVal_ServerDataPath) Then
                    ' Read_CustomerGroupInfo fills ClsPub_Table.MyCustomerGroupInfo in place
                    ' before the flag is set from its negated result.
                    Bln_NoRead_MyCustomerGroupInfo = Not Read_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo)

                End If

                If Bln_NoRead_MyCustomerGroupInfo Then
                    ClsPub_Table.MyCustomerGroupInfo.AllInit()
                    Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo)
                End If

            End If


            ' SetFileInfo fills ClsPub_DataFile.UseTableName, which the stop loop below reads by
            ' position ind_4, so this call must come first. The header count passed in decides
            ' whether the sales slip date captions are tailored.
            If SetFileInfo(IntVal_PgStyle, IntVal_UsedHeaderCount) = False AndAlso ClsPub_Table IsNot Nothing Then
                ' Only a failed registration with ClsPub_Table present stops here. When
                ' ClsPub_Table is Nothing, SetFileInfo returns False but the method goes on. Both
                ' flag arrays are then all False, so the stop loop changes nothing and only the
                ' management file is opened.
                Exit Try
            End If

            Dim ind_4 As Integer = 0
            For ind_4 = 0 To ary_Chk_ExclusiveDes_Header.Length - 1
                ' A table is stopped only when no used slip style lists it and at least one unused
                ' style does. Example: a used style lists 4 and 15 and an unused one lists 4 and
                ' 16, so table 16 is stopped while 4 and 15 stay active. Tables that no style
                ' lists keep whatever use state SetFileInfo gave them.
                If ary_Chk_ExclusiveDes_Header(ind_4) = False AndAlso ary_Chk_EasyDes_Header(ind_4) = True Then
                    ' The entry stays in UseTableName with only its UsedStyle changed to USE_STOP,
                    ' so the list keeps its length and order.
                    DirectCast(ClsPub_DataFile.UseTableName(ind_4), NSDDataFile.NSD_DataFileInfoName).UsedStyle = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                End If
            Next

            ' The management file is opened only after every table is registered and the stop
            ' flags are set.
            If ClsPub_DataFile.OpenFile_Management() = False Then
                ' Ends with False after the message. The tables registered by SetFileInfo and the
                ' stop flags stay set on ClsPub_DataFile.
                NSDMsgBox("管理ファイルがオープンできません。")
                Exit Try
            End If

            ' The single place True is set. It is reached only after registration and the
            ' management file open both succeed.
            Bln_Ret = True

        Catch ex As Exception

        Finally

        End Try
NCPCheck_NG:
        Return Bln_Ret

    End Function


    ''' <summary>
    ''' 使用されているプログラムのデータバージョンをチェックする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' プログラムのバージョンより大きければ、アップデート済みと判断します
    ''' </remarks>
    Friend Function IsUsedDataVersion() As Boolean
        ' Returns True only when the stored major version equals IntPub64_DataVersion_Major; a
        ' stored value that is larger or smaller gives False. There is no Try here, so
        ' ClsPub_DataFile must already be set by InitDataFileInfo.
        Dim Bln_Ret As Boolean = False

        ' A fresh record object that the read call below fills through its argument.
        Dim ClsLoc_Version As New NSDDataFile.NSD_DATA_ManagementRecodeInfo

        ' The read call's own result is not looked at. If the call leaves the record unfilled, the
        ' comparison uses the value the new object started with.
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, ClsLoc_Version)

        ' Example: a stored major version of 5 against a program value of 5 gives True, and 4 or 6
        ' gives False.
        If ClsLoc_Version.Int64_Version_Major = IntPub64_DataVersion_Major Then

            Bln_Ret = True

        End If

        Return Bln_Ret

    End Function

#End Region

#Region "  ■Public Function"

    ''' <summary>
    ''' 端末で使用するデータファイルの情報をセットします
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetFileInfo(ByVal IntVal_PgStyle As NSD_Program_Style,
                                 ByVal IntVal_UsedHeaderCount As Integer
                                 ) As Boolean
        ' Registers every table with ClsPub_DataFile by walking table numbers from 0 upward, and
        ' builds search, unique key and output metadata for each. When PG_DataOut is set, it also
        ' writes a default export pattern for every table that has none. Returns True when the
        ' walk and the pattern writing finish. A caught exception returns False, and the tables
        ' registered up to that point stay registered.
        Dim Bln_Ret As Boolean = False

        Try


            ' Without ClsPub_Table there is nowhere to keep file numbers or output info. The
            ' method therefore returns False before IntPub_TableFileNo or any list is touched.
            If ClsPub_Table Is Nothing Then
                Exit Try

            End If
            Dim TableNoEnum As NSDSystemTable.TableNo

            Dim Str_Period As String = "."
            ' Visual Basic names ignore case, so this Ind is the same variable as the ind used by
            ' the caption loops and by the pattern loop further down.
            Dim Ind As Integer = 0

            Dim StrA_UseFieldName() As String = Nothing

            '□IntPub_TableFileNoを初期化
            ClsPub_Table.IntPub_TableFileNo = New NSDDataFile.NSD_FILE_NO(38) {}

            ' The list is created only once and is not cleared here. Entries are appended in table
            ' order, with empty strings for the two management tables.
            If (ClsPub_Table.ClsPub_OutInfoClassList Is Nothing) Then
                ClsPub_Table.ClsPub_OutInfoClassList = New ArrayList()
            End If
            ' TableNoEnum starts at 0 as the enum default. Every pass must advance it by exactly
            ' one, and the only way out is the Exit Do at a table number above 38 that no branch
            ' handles.
            Do
                ' Numbers 0 and 1 are handled inline. Every other number goes through Case Else,
                ' which builds, describes and registers one NSD_DataFileInfo.
                Select Case TableNoEnum
                Case NSDSystemTable.TableNo.Tbl_ServerKanri

                    ' Tables 0 and 1 map to the management files and get no NSD_DataFileInfo,
                    ' search metadata or output info.
                    ClsPub_Table.IntPub_TableFileNo(0) = NSDDataFile.NSD_FILE_NO.File_Management
                    ' These empty entries are added whatever the program style, while other tables
                    ' add output info only with PG_DataOut. A call without that flag therefore
                    ' adds just these two entries.
                    ClsPub_Table.ClsPub_OutInfoClassList.Add("")
                    ' Each inline case advances the number itself, because the shared increment
                    ' sits at the end of Case Else and is not reached from here.
                    TableNoEnum += 1

                Case NSDSystemTable.TableNo.Tbl_ClientKanri
                    ClsPub_Table.IntPub_TableFileNo(1) = NSDDataFile.NSD_FILE_NO.File_ClientManagement
                    ClsPub_Table.ClsPub_OutInfoClassList.Add("")
                    TableNoEnum += 1

                Case Else

                    'IntPub_TableFileNoを使用することで数値をセットする
                    '数値をセットしたら、イニシャライズを必ず実行する
                    Dim ClsLoc_DataFileInfo As New NSDDataFile.NSD_DataFileInfo
                    ' Stays Nothing until a branch, or one of the helpers through ByRef, sets it.
                    ' It then names the data file, the search management file and the key files.
                    Dim FileNames As String = Nothing
                    ' One extension for every table. The key files named in SetSearchAndHelpInfo
                    ' write ".NSD" directly, so changing this value would not rename them.
                    Dim StrLoc_FileExt As String = "NSD"
                    ' Starts with one slot; branches that hold several record types ReDim it.
                    Dim Typ_Loc(0) As Type
                    ' Used only by the slip tables, which hold several record types. Master tables
                    ' assign one new instance to FileClass instead of an array.
                    Dim ArCls_Loc() As Object = Nothing
                    Dim StrA_Loc_Sub As String() = Nothing
                    Dim Lng_I As Integer = 0

                    Dim Bln_UniqueDataFieldInfo As Boolean = True

                    With ClsLoc_DataFileInfo
                        ' Runs for every number, including numbers that no branch handles and that
                        ' are then skipped or end the walk.
                        .Name = ClsPub_Table.TableName.GetTableName(TableNoEnum)
                        ' 512 is the default block size. Slip tables raise it to 2048, and the
                        ' customer and goods common tables raise it to 1280 and 768.
                        .OneDataBlockSize = 512
                        ' Every table, master or slip, gets the same last-input-day field name; no
                        ' branch changes it.
                        .LastWriteDayFieldName = StrPub_Field_Name_DataInputLastDay
                        ' No branch changes the folder style, so every table is set up with
                        ' STYLE_Index.
                        .InitFolderStyle = NSDDataFile.NSD_DataFileInfo.NSD_DATAFILE_INIT_FOLDER_STYLE.STYLE_Index
                        Select Case TableNoEnum
                        Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                            'お届け先情報(固定長）
                            FileNames = "Otodoke01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Customer)
                            ' Master tables hold one record type, so FileType gets the one-slot
                            ' Typ_Loc and FileClass gets a single matching instance.
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "お届先№"
                            ' The file number set here is later copied into IntPub_TableFileNo. It
                            ' is then used to look up the table's info and its pattern file names.
                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_15

                            ' Called after .FileNo in every branch, so FileNo is always set first.
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_OtodokeInfo)
                            .FileType = Typ_Loc
                            ' FileClass is a single object for master tables and an Object array
                            ' for slip tables, so code reading it meets two shapes.
                            .FileClass = New NSDSystemTable.NSDTbl_OtodokeInfo

                        Case NSDSystemTable.TableNo.Tbl_Tantousya
                            '担当者情報(固定長）
                            FileNames = "Tantousya01"

                            ' Tbl_Tantousya, Tbl_Bikou and Tbl_Bunrui share the Info_Other folder;
                            ' only their file names keep their files apart.
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Other)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "担当者№"
                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_16
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_Tantousya)
                            .FileType = Typ_Loc
                            .FileClass = New NSDSystemTable.NSDTbl_Tantousya

                        Case NSDSystemTable.TableNo.Tbl_Bikou
                            '備考情報(固定長）
                            FileNames = "Bikou01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Other)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "備考№"
                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_17
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_Bikou)
                            .FileType = Typ_Loc
                            .FileClass = New NSDSystemTable.NSDTbl_Bikou

                        Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                            '入金区分情報(固定長)
                            FileNames = "NyuukinStyle01"

                            ' Tbl_NyuukinStyle, Tbl_NyukinDenpyou, Tbl_NyukinMeisai and Tbl_Saiken
                            ' all use the Info_Nyuukin folder.
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "入金区分№"
                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_18
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_NyuukinStyle)
                            .FileType = Typ_Loc
                            .FileClass = New NSDSystemTable.NSDTbl_NyuukinStyle

                        Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                            '入金伝票
                            FileNames = "NyuukinDenpyou01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                            ' The payment slip uses STYLE_HEAD_MEISAI with a single header type.
                            ' The sales slip below uses STYLE_HEAD_MEISAI_ANY_STYLE with nine
                            ' header kinds after its common header.
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI

                            ' Both slip header tables count by the same JisyaDenpyouNo field. Only
                            ' the caption differs: "伝票№" here and "自社伝票№" for the sales slip.
                            .CountSpecifyFieldName = StrPub_Field_Name_JisyaDenpyouNo
                            .CountSpecifyFieldDispName = "伝票№"
                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouHead02
                            .SetMasterDefaltFileNo()

                            ' The payment slip holds two record types, with the header at index 0
                            ' and the detail at index 1. FileClass and FileClassSubName use the
                            ' same indexes.
                            ReDim Typ_Loc(1)
                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_NyuukinDenpyou)
                            Typ_Loc(1) = GetType(NSDSystemTable.NSDTbl_NyuukinMeisai)
                            .FileType = Typ_Loc

                            ArCls_Loc = New Object(4) {}
                            StrA_Loc_Sub = New String(4) {}
                            StrA_Loc_Sub(0) = "入金伝票" : ArCls_Loc(0) = New NSDSystemTable.NSDTbl_NyuukinDenpyou
                            StrA_Loc_Sub(1) = "入金明細" : ArCls_Loc(1) = New NSDSystemTable.NSDTbl_NyuukinMeisai
                            .FileClass = ArCls_Loc
                            .FileClassSubName = StrA_Loc_Sub


                            .OneDataBlockSize = 2048

                            Dim DenpyouStyleInfo As New NSD_DenpyoDataInfo.NSD_DenpyouStyleInfo(0)
                            ' Only index 0 is filled. It gives the payment header no exclusive
                            ' large kind, the STYLE_Nyukin saiken style, and its header and detail
                            ' file numbers.
                            DenpyouStyleInfo.Int_ExclusiveDenpyouLargeKindNo(0) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown

                            DenpyouStyleInfo.Int_DenpyouSaikenStyle(0) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                            ' The header points at its own file number, and its details point at
                            ' File_DenpyouMeisai02, the file number given to Tbl_NyukinMeisai
                            ' below.
                            DenpyouStyleInfo.Int_Denpyou_HeaderFileNo(0) = .FileNo

                            DenpyouStyleInfo.Int_Denpyou_MeisaiFileNo(0) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai02

                            ' The style info travels in DataObject; the sales slip stores its
                            ' ten-entry style info the same way.
                            .DataObject = DenpyouStyleInfo
                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind
                            ' Both slip header tables and both slip detail tables set
                            ' DataUseFieldName to Nothing.
                            .DataUseFieldName = Nothing

                        Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                            '入金明細
                            FileNames = "NyuukinMeisai01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            ' The detail table uses STYLE_DENPYOU_MEISAI with the same
                            ' STYLE_HEAD_MEISAI form as its header table.
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI

                            ' Empty strings give the detail table no count field or caption of its
                            ' own. The same holds for the sales detail table.
                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai02
                            .SetMasterDefaltFileNo()

                            ReDim Typ_Loc(0)
                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_NyuukinMeisai)
                            .FileType = Typ_Loc

                            ReDim ArCls_Loc(0)
                            ReDim StrA_Loc_Sub(0)
                            ' The single entry carries the same name "入金明細" as slot 1 of the
                            ' payment header table.
                            StrA_Loc_Sub(0) = "入金明細" : ArCls_Loc(0) = New NSDSystemTable.NSDTbl_NyuukinMeisai
                            .FileClass = ArCls_Loc
                            .FileClassSubName = StrA_Loc_Sub

                            .OneDataBlockSize = 2048

                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind
                            .DataUseFieldName = Nothing

                        Case NSDSystemTable.TableNo.Tbl_Saiken
                            '債権情報（固定長）
                            FileNames = "Saiken01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            ' Tbl_Saiken is a master table in the payment folder with no count
                            ' field and, as set below, no unique key.
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""
                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_19
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_Saiken)
                            .FileType = Typ_Loc
                            .FileClass = New NSDSystemTable.NSDTbl_Saiken

                            ' Saiken and ZipCode get no unique key info. Every other table
                            ' registers its first search item as the unique key.
                            Bln_UniqueDataFieldInfo = False

                        Case NSDSystemTable.TableNo.Tbl_Tanka
                            '単価（単価情報固定長＋商品情報１サブデータ）
                            'テーブルは商品情報第１サブデータとのリンクレコード
                            FileNames = "Tanka01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Goods)
                            ' Tbl_Tanka is the only table set to STYLE_LINK_MASTER. The pattern
                            ' loop still writes a default export for it, because that style is in
                            ' its allowed list.
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER

                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_41
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_Tanka)
                            .FileType = Typ_Loc
                            .FileClass = New NSDSystemTable.NSDTbl_Tanka

                        Case NSDSystemTable.TableNo.Tbl_Bunrui
                            '分類
                            FileNames = "Bunrui01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Other)

                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "分類№"

                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "分類№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_42
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_Bunrui)
                            .FileType = Typ_Loc
                            .FileClass = New NSDSystemTable.NSDTbl_Bunrui

                        Case NSDSystemTable.TableNo.Tbl_ZipCode
                            '郵便番号
                            FileNames = "ZipCode01"

                            ' Tbl_ZipCode alone uses the Info_Zip folder, and its file number is
                            ' File_ZipCode01 rather than a File_Master number.
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Zip)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_ZipCode01
                            .SetMasterDefaltFileNo()

                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_ZipCode)
                            .FileType = Typ_Loc
                            .FileClass = New NSDSystemTable.NSDTbl_ZipCode

                            Bln_UniqueDataFieldInfo = False

                        Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                            '売上伝票
                            FileNames = "UriageDenInfo01"

                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Denpyou)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE

                            .CountSpecifyFieldName = StrPub_Field_Name_JisyaDenpyouNo
                            .CountSpecifyFieldDispName = "自社伝票№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouHead01
                            ' Set before the style blocks below, because each block copies .FileNo
                            ' into Int_Denpyou_HeaderFileNo.
                            .SetMasterDefaltFileNo()

                            ' Index 0 is the common header and indexes 1 to 9 are the header
                            ' kinds. FileType, FileClass, FileClassSubName, Dac_DenpyouSimpleInfo
                            ' and the detail types of Tbl_UriageMeisai all use this order, and the
                            ' export loop writes one pattern per index.
                            ReDim Typ_Loc(9)
                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_UriageCommonHeader)
                            Typ_Loc(1) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info)
                            Typ_Loc(2) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info)
                            Typ_Loc(3) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info)
                            Typ_Loc(4) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info)
                            Typ_Loc(5) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info)
                            Typ_Loc(6) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info)
                            Typ_Loc(7) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info)
                            Typ_Loc(8) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info)
                            Typ_Loc(9) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info)
                            .FileType = Typ_Loc

                            ReDim ArCls_Loc(9)
                            ReDim StrA_Loc_Sub(9)

                            ' One entry per record type, 0 to 9, matching Typ_Loc.
                            Dim Dac_DenpyouSimpleInfo As New NSD_DenpyoDataInfo.NSD_DenpyouStyleInfo(9)
                            ' Each block below sets Ind_HedderStyle before filling StrA_Loc_Sub,
                            ' ArCls_Loc and the style arrays. A block's slot number must therefore
                            ' match the type stored at the same index of Typ_Loc.
                            Dim Ind_HedderStyle As Integer = 0

                            Ind_HedderStyle = 0

                            ' Slot 0 is the common header. It gets no exclusive large kind and no
                            ' header kind, only the STYLE_Uriage saiken style and the two file
                            ' numbers.
                            StrA_Loc_Sub(Ind_HedderStyle) = "売上伝票" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_UriageCommonHeader

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            ' Every sales header points at File_DenpyouMeisai01, the file number
                            ' given to Tbl_UriageMeisai below. Changing one means changing the
                            ' other.
                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 1
                            ' Slot 1 carries large kind D_Hyakaten and header kind D_Hyakaten01.
                            StrA_Loc_Sub(Ind_HedderStyle) = "百貨店統一伝票(仕入用)" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 2
                            StrA_Loc_Sub(Ind_HedderStyle) = "百貨店統一伝票(仕入タイプ用)" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info

                            ' Slots 1 and 2 share the large kind D_Hyakaten and differ only in
                            ' header kind, D_Hyakaten01 against D_Hyakaten02.
                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 3
                            ' From slot 3 on, each slot has its own large kind and a header kind
                            ' of the same name, as with D_Kagu here.
                            StrA_Loc_Sub(Ind_HedderStyle) = "家具統一伝票" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 4

                            StrA_Loc_Sub(Ind_HedderStyle) = "菓子統一伝票" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi

                            ' All ten slots use the STYLE_Uriage saiken style and the same two
                            ' file numbers; only names, classes, large kinds and header kinds
                            ' differ.
                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 5
                            StrA_Loc_Sub(Ind_HedderStyle) = "業際統一伝票" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 6
                            StrA_Loc_Sub(Ind_HedderStyle) = "統一伝票C様式" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 7
                            StrA_Loc_Sub(Ind_HedderStyle) = "統一伝票E様式" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 8
                            StrA_Loc_Sub(Ind_HedderStyle) = "スポーツ統一伝票" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            '----------------------------------------------------------------
                            Ind_HedderStyle = 9
                            ' Slot 9 is the last slot of arrays sized to 9. Another header kind
                            ' would need every ReDim, the style info size and the detail table's
                            ' arrays raised together.
                            StrA_Loc_Sub(Ind_HedderStyle) = "ターンアラウンド用" : ArCls_Loc(Ind_HedderStyle) = New NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info

                            Dac_DenpyouSimpleInfo.Int_ExclusiveDenpyouLargeKindNo(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround

                            Dac_DenpyouSimpleInfo.Int_DenpyouHeaderKind(Ind_HedderStyle) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround

                            Dac_DenpyouSimpleInfo.Int_DenpyouSaikenStyle(Ind_HedderStyle) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            Dac_DenpyouSimpleInfo.Int_Denpyou_HeaderFileNo(Ind_HedderStyle) = .FileNo

                            Dac_DenpyouSimpleInfo.Int_Denpyou_MeisaiFileNo(Ind_HedderStyle) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01
                            '----------------------------------------------------------------

                            .FileClass = ArCls_Loc
                            ' Names line up with ArCls_Loc by index, with slot 0 being "売上伝票".
                            .FileClassSubName = StrA_Loc_Sub


                            .OneDataBlockSize = 2048
                            'Blockに対するサブデータ数をDictionaryListにセット（OneDataBlockSizeを変更した場合は対象箇所を変更してください
                            .DataObject = Dac_DenpyouSimpleInfo

                            ' Both slip header tables and both detail tables use the same
                            ' DenpyouKind field name.
                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind

                            .DataUseFieldName = Nothing

                            ' Comma-separated field names. The memo field is appended after the
                            ' Select for both slip header tables.
                            .CrLf_FieldNames = "Str_BR," & "Str_CustomerName1," & "Str_EigyousyoName," & "Str_Field_A," & "Str_Field_B," & "Str_Field_C," & "Str_Field_D," & "Str_Field_E," & "Str_Field_F," & "Str_Field_G," & "Str_Field_H," & "Str_Field_I," & "Str_Field_J," & "Str_Field_K," & "Str_Field_L," & "Str_HinbetuNo," & "Str_HinNo," & "Str_HyakatenCode," & "Str_HyakatenName," & "Str_IDCode," & "Str_MiseBetu," & "Str_MiseCode," & "Str_MisedasiArea," & "Str_Nefuda," & "Str_NouhinArea," & "Str_OkuriBikou," & "Str_OtodokesakiAddress," & "Str_SiireKeitai," & "Str_Syubetu1," & "Str_Syubetu2," & "Str_TaxKind," & "Str_Tekiyo," & "Str_Tekiyo1," & "Str_Tekiyo2," & "Str_Tekiyou1," & "Str_Tekiyou2," & "Str_TokuisakiName," & "Str_TokuisakiName2," & "Str_TorihikisakiCode," & "Str_TorihikisakiName"

                        Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                            '売上伝票明細

                            FileNames = "UriageMeisai01"

                            ' The sales slip header and detail tables share the Info_Denpyou
                            ' folder.
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Denpyou)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE

                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01
                            .SetMasterDefaltFileNo()

                            ' Example: slot 3 holds the Kagu detail type, which pairs with the
                            ' Kagu header at slot 3 of the header table.
                            ReDim Typ_Loc(9)
                            Typ_Loc(0) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info)
                            Typ_Loc(1) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)
                            Typ_Loc(2) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)
                            Typ_Loc(3) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)
                            Typ_Loc(4) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)
                            Typ_Loc(5) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)
                            Typ_Loc(6) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)
                            Typ_Loc(7) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)
                            Typ_Loc(8) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info)
                            Typ_Loc(9) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info)
                            .FileType = Typ_Loc

                            ReDim ArCls_Loc(9)
                            ReDim StrA_Loc_Sub(9)

                            StrA_Loc_Sub(0) = "売上伝票明細)" : ArCls_Loc(0) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info
                            StrA_Loc_Sub(1) = "売上伝票明細(百貨店 [仕入伝票])" : ArCls_Loc(1) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
                            StrA_Loc_Sub(2) = "売上伝票明細(百貨店 [仕入伝票(タイプ用Ⅱ型)])" : ArCls_Loc(2) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
                            StrA_Loc_Sub(3) = "売上伝票明細(家具統一伝票)" : ArCls_Loc(3) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
                            StrA_Loc_Sub(4) = "売上伝票明細(菓子統一伝票)" : ArCls_Loc(4) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
                            StrA_Loc_Sub(5) = "売上伝票明細(業際統一伝票)" : ArCls_Loc(5) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
                            StrA_Loc_Sub(6) = "売上伝票明細(統一伝票C様式)" : ArCls_Loc(6) = New NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info
                            StrA_Loc_Sub(7) = "売上伝票明細(統一伝票E様式)" : ArCls_Loc(7) = New NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
                            StrA_Loc_Sub(8) = "売上伝票明細(スポーツ統一伝票型)" : ArCls_Loc(8) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
                            StrA_Loc_Sub(9) = "売上伝票明細(ターンアラウンド用)" : ArCls_Loc(9) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info

                            .FileClass = ArCls_Loc
                            .FileClassSubName = StrA_Loc_Sub

                            ' Matches the 2048-byte block size of the sales header table.
                            .OneDataBlockSize = 2048
                            'Blockに対するサブデータ数をDictionaryListにセット（OneDataBlockSizeを変更した場合は対象箇所を変更してください

                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind

                            .DataUseFieldName = Nothing

                            ' The memo field appended after the Select applies only to the two
                            ' header tables, so this detail list stays as written.
                            .CrLf_FieldNames = "Str_Bikou," & "Str_CommonCode," & "Str_Field_A," & "Str_Field_D," & "Str_GoodsCode," & "Str_Hikiai," & "Str_HinName," & "Str_MeisaiCheck," & "Str_OderNo," & "Str_Tekiyo"

                        Case Else

                            ' Each helper returns False and leaves the info and FileNames
                            ' untouched for a table it does not own, so trying customer first and
                            ' goods second gives the same result in either order.
                            If SetFileInfo_Customer(TableNoEnum, ClsLoc_DataFileInfo, FileNames) = True Then
                                '得意先情報・取引先情報

                                .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Customer)

                            ElseIf SetFileInfo_Goods(TableNoEnum, ClsLoc_DataFileInfo, FileNames) = True Then
                                '商品情報


                                .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Goods)


                            Else

                                ' A number above 38 with no handler ends the walk, and its unused
                                ' info object is disposed. A number of 38 or below with no handler
                                ' is skipped without being registered, and its IntPub_TableFileNo
                                ' slot keeps its default.
                                If TableNoEnum > 38 Then
                                    ' Disposed here because this object is never handed to
                                    ' ClsPub_DataFile.
                                    ClsLoc_DataFileInfo.Dispose()
                                    Exit Do
                                End If

                                ' The number is advanced before Continue Do; without it the same
                                ' number would be tried forever.
                                TableNoEnum += 1
                                Continue Do

                            End If

                        End Select

                        ' Example: FileNames "Bunrui01" gives "Bunrui01.NSD" and
                        ' "Bunrui01_SManagement.NSD".
                        .FileName = FileNames & Str_Period & StrLoc_FileExt

                        .SearchManagementFileName = FileNames & "_SManagement" & Str_Period & StrLoc_FileExt

                        Select Case TableNoEnum
                        Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou, NSDSystemTable.TableNo.Tbl_UriageDenpyou

                            ' The comma is added only when a list exists, so the payment slip,
                            ' which has no list, ends up with just the memo field name.
                            If String.IsNullOrEmpty(.CrLf_FieldNames) = False Then .CrLf_FieldNames &= ","
                            .CrLf_FieldNames &= StrPub_Field_Name_Memo
                        End Select

                    End With

                    ' Lng_I is 0 here. It is reused later as the loop index over FileType.
                    Dim SchName_Items() As NSDSystemTable.NSDSearch_ItemName = ClsPub_Table.GetSearchInfoNameItem(TableNoEnum, Lng_I)

                    ' Date captions are tailored only when exactly one sales header kind is in
                    ' use; with several kinds, the placeholder captions stay as they are.
                    If (TableNoEnum = NSDSystemTable.TableNo.Tbl_UriageDenpyou) AndAlso (IntVal_UsedHeaderCount = 1) Then
                        ' Both captions start Nothing and get a value only when the first used
                        ' header kind matches a case.
                        Dim StrLoc_YMD1 As String = Nothing
                        Dim StrLoc_YMD2 As String = Nothing
                        ' True keeps second-date items visible. Only the D_Kagu, D_Type_C,
                        ' D_Type_E and D_Sports cases turn it off.
                        Dim Bln_Display As Boolean = True

                        ' Walks DenpyouUsedHeader in enum order and takes the first used kind. If
                        ' that kind matches no case, both captions stay Nothing, and
                        ' String.Replace with Nothing removes the placeholders instead of renaming
                        ' them.
                        For Ind_HeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CType(0, NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND) To CType(ClsPub_Table.MyCompanyInfo.DenpyouUsedHeader.Length - 1, NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)

                            ' DenpyouUsedHeader was set by InitDataFileInfo earlier in the same
                            ' start. With the count at 1, exactly one slot is True, so this test
                            ' finds the one kind in use.
                            If ClsPub_Table.MyCompanyInfo.DenpyouUsedHeader(CInt(Ind_HeaderKind)) Then

                                Select Case Ind_HeaderKind
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                                    ' Example: with only D_Hyakaten01 in use, captions holding the
                                    ' first-date placeholder become "日付" and those holding the
                                    ' second become "納期". All items stay visible.
                                    StrLoc_YMD1 = "日付"
                                    StrLoc_YMD2 = "納期"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                                    StrLoc_YMD1 = "発注日"
                                    StrLoc_YMD2 = "納品予定日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                                    ' For D_Kagu the second date is named "日付2" and its items are
                                    ' hidden, as for D_Type_C, D_Type_E and D_Sports.
                                    StrLoc_YMD1 = "発行年月日"
                                    StrLoc_YMD2 = "日付2"
                                    ' Kinds that set Bln_Display False have their second-date
                                    ' items taken off the search list and turned off in the
                                    ' default export.
                                    Bln_Display = False

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                                    StrLoc_YMD1 = "仕入年月日"
                                    StrLoc_YMD2 = "卸年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                                    StrLoc_YMD1 = "発注日"
                                    StrLoc_YMD2 = "年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                                    StrLoc_YMD1 = "年月日"
                                    StrLoc_YMD2 = "日付2"
                                    Bln_Display = False

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                                    StrLoc_YMD1 = "出荷日"
                                    StrLoc_YMD2 = "日付2"
                                    Bln_Display = False

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                                    StrLoc_YMD1 = "年月日"
                                    StrLoc_YMD2 = "日付2"
                                    Bln_Display = False

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                                    StrLoc_YMD1 = "発注日"
                                    StrLoc_YMD2 = "納品日"
                                End Select

                                ' Stops at the first used kind, so no later slot is looked at.
                                Exit For
                            End If

                        Next

                        ' A new NSD_UriageCommonNameInfo is used only for its two placeholder
                        ' strings, StrPub_YMD1 and StrPub_YMD2.
                        Dim SchHelpInfo As New NSDSystemTable.NSD_UriageCommonNameInfo
                        Dim StrLoc_Before As String = ""
                        Dim StrLoc_After As String = ""
                        ' The replacements change SchName_Items in place, and these changed items
                        ' are what SetSearchAndHelpInfo receives below.
                        For ind = 0 To SchName_Items.Length - 1
                            ' A separate copy of the caption taken before any replacement, kept
                            ' for the comparison.
                            StrLoc_Before = CloneStringValue(SchName_Items(ind).DispName)
                            ' After is the original caption with the second-date placeholder
                            ' removed, so Before <> After means the item names the second date.
                            ' Both are taken before the two replacements below and must stay ahead
                            ' of them.
                            StrLoc_After = CloneStringValue(SchName_Items(ind).DispName).Replace(SchHelpInfo.StrPub_YMD2, CStr(Nothing))
                            ' Example: with D_Kagu in use, a DispName made of the second-date
                            ' placeholder becomes "日付2". Before then differs from After, so the
                            ' item's list style is set to Style_Unknown below.
                            SchName_Items(ind).DispName = SchName_Items(ind).DispName.Replace(SchHelpInfo.StrPub_YMD1, StrLoc_YMD1)
                            SchName_Items(ind).DispName = SchName_Items(ind).DispName.Replace(SchHelpInfo.StrPub_YMD2, StrLoc_YMD2)

                            If StrLoc_Before <> StrLoc_After Then
                                If Bln_Display = False Then
                                    ' The item itself stays in SchName_Items and still becomes a
                                    ' search key; only its DispListStyle changes.
                                    SchName_Items(ind).DispListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_Unknown

                                End If

                            End If

                        Next

                        '出力項目名も変換する

                        Dim OutInfo As NSDSystemTable.NSDOut_UriageCommonHeaderInfo _
                            = CType(ClsPub_Table.GetOutInfoName(TableNoEnum, 0),  _
                                NSDSystemTable.NSDOut_UriageCommonHeaderInfo)

                        ' OutInfo is the common header output info at index 0. The same test
                        ' applies as for the search items, and DefaultOnOff False keeps the item
                        ' out of the default pattern written below.
                        For ind = 0 To OutInfo.Items.Length - 1
                            Dim Str_Before As String = CloneStringValue(OutInfo.Items(ind).DispName)
                            Dim Str_After As String = CloneStringValue(OutInfo.Items(ind).DispName).Replace(SchHelpInfo.StrPub_YMD2, CStr(Nothing))
                            OutInfo.Items(ind).DispName = OutInfo.Items(ind).DispName.Replace(SchHelpInfo.StrPub_YMD1, StrLoc_YMD1)
                            OutInfo.Items(ind).DispName = OutInfo.Items(ind).DispName.Replace(SchHelpInfo.StrPub_YMD2, StrLoc_YMD2)
                            ' OutName gets the same two replacements as DispName, but only
                            ' DispName decides whether the item is turned off.
                            OutInfo.Items(ind).OutName = OutInfo.Items(ind).OutName.Replace(SchHelpInfo.StrPub_YMD1, StrLoc_YMD1)
                            OutInfo.Items(ind).OutName = OutInfo.Items(ind).OutName.Replace(SchHelpInfo.StrPub_YMD2, StrLoc_YMD2)
                            If Str_Before <> Str_After Then
                                If Bln_Display = False Then
                                    OutInfo.Items(ind).DefaultOnOff = False

                                End If

                            End If

                        Next
                    End If

                    ' Filled by SetSearchAndHelpInfo with one key per search item of this table.
                    Dim MemorySearchInfo As New NSDDataFile.NSD_MEMORY_SEARCH_INFO

                    ' Created for every table, but attached only when Bln_UniqueDataFieldInfo is
                    ' True.
                    Dim UniqueDataFieldInfo As New NSDDataFile.NSD_UNIQUEDATA_FIELD_INFO


                    '2016/12/03 追加 ⇓ データファイルからサーチファイル情報への変換用
                    Call SetSearchAndHelpInfo(ClsLoc_DataFileInfo, FileNames, SchName_Items, MemorySearchInfo)

                    ' Copied from MemorySearchInfo, which SetSearchAndHelpInfo filled just above.
                    ' If that call stopped early, only the keys added before the stop are present.
                    ClsLoc_DataFileInfo.SearchInfo = MemorySearchInfo.SearchNameInfo
                    ' The per-key display lists built by SetSearchAndHelpInfo go into
                    ' SearchHelpDispInfo.
                    ClsLoc_DataFileInfo.SearchHelpDispInfo = MemorySearchInfo.SearchDispNameInfo

                    ' Every table is set up with MemoryOrFileSearch False; no branch changes it.
                    ClsLoc_DataFileInfo.MemoryOrFileSearch = False

                    If Bln_UniqueDataFieldInfo = True Then

                        Dim str_Key_Name As String = Nothing
                        Dim str_Key_InsName As String = Nothing
                        ' The unique key is taken from the first search item, so a table with
                        ' unique info needs at least one search item.
                        str_Key_Name = SchName_Items(0).DispName
                        str_Key_InsName = SchName_Items(0).InsideName
                        ' AddUniqueInfo gets the info object with the first item's caption and
                        ' inside name. A comma-joined inside name is passed whole, unlike in the
                        ' display lists, which keep only its first name.
                        UniqueDataFieldInfo.AddUniqueInfo(ClsLoc_DataFileInfo, str_Key_Name, str_Key_InsName)

                        ' Stored on the info, so the table is registered together with its unique
                        ' key.
                        ClsLoc_DataFileInfo.UniqueDataFieldInfo = UniqueDataFieldInfo
                    Else

                        ' Reached only for Tbl_Saiken and Tbl_ZipCode.
                        ClsLoc_DataFileInfo.UniqueDataFieldInfo = Nothing

                    End If


                    'データ出力用
                    If (IntVal_PgStyle And NSD_Program_Style.PG_DataOut) <> 0 Then

                        '出力項目をセット
                        If ClsLoc_DataFileInfo.FileType.Length = 1 Then
                            ' Reached only when PG_DataOut is set. Example: PG_DataWrite Or
                            ' PG_DataOut is 3, and 3 And 2 is 2. A single-type table stores its
                            ' one output info directly.
                            ClsPub_Table.ClsPub_OutInfoClassList.Add(ClsPub_Table.GetOutInfoName(TableNoEnum, 0))
                        Else
                            ' Multi-type tables store an ArrayList with one output info per record
                            ' type, in FileType order. The pattern loop tells the two shapes apart
                            ' with TypeOf.
                            Dim ary_of_ary As New ArrayList()

                            ' Example: the sales slip tables have ten types, so each stores a list
                            ' of ten output infos, indexes 0 to 9.
                            For Lng_I = 0 To ClsLoc_DataFileInfo.FileType.Length - 1
                                ary_of_ary.Add(ClsPub_Table.GetOutInfoName(TableNoEnum, Lng_I))
                            Next
                            ClsPub_Table.ClsPub_OutInfoClassList.Add(ary_of_ary)
                        End If
                    End If

                    ' Maps table number to file number for later lookups by table number.
                    ClsPub_Table.IntPub_TableFileNo(CInt(TableNoEnum)) = ClsLoc_DataFileInfo.FileNo

                    ' Registration comes last in the pass. An exception in any earlier step leaves
                    ' this table unregistered and ends the walk with False.
                    ClsPub_DataFile.SetFileInfo(ClsLoc_DataFileInfo)

                    ' The shared increment for every registered table.
                    TableNoEnum += 1

                End Select
            Loop

            'パターンリストにアイテム追加しちゃう

            If IsFolder(ClsPub_PgInfo.Str_SystemClientDataFolder) = True Then

                ' Patterns are written only for programs with PG_DataOut, and only when the client
                ' data folder exists.
                If (IntVal_PgStyle And NSD_Program_Style.PG_DataOut) <> 0 Then

                    Dim StrLoc_OutInfoFolder As String = ClsPub_PgInfo.Str_SystemClientDataFolder
                    If StrLoc_OutInfoFolder.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                        StrLoc_OutInfoFolder = StrLoc_OutInfoFolder & System.IO.Path.DirectorySeparatorChar
                    End If
                    StrLoc_OutInfoFolder = StrLoc_OutInfoFolder & ClsPub_Table.CstClsStr_OutInfo_FolderName

                    ' ClsPub_OutInfoClassList is read with the same position as UseTableName, so
                    ' both must list tables in the same order.
                    For ind = 0 To ClsPub_DataFile.UseTableName.Count - 1

                        ' UseTableName entries carry the file number, and the loop works by file
                        ' number from here on.
                        Dim FileNo As Integer = CInt(CType(ClsPub_DataFile.UseTableName(ind), NSDDataFile.NSD_DataFileInfoName).FileNo)

                        ' DataFileInfo is looked up by file number, so the table style comes from
                        ' the registered info.
                        Select Case (ClsPub_DataFile.DataFileInfo(CType(FileNo, NSDDataFile.NSD_FILE_NO)).DataTableStyle)

                        ' The empty Case lets these table styles through to pattern writing; any
                        ' other style is skipped.
                        Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER,
                            NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU,
                            NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub,
                            NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER,
                            NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE,
                            NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                        Case Else

                            Continue For

                        End Select

                        ' One pattern file per record type: index 0 only for single-type tables,
                        ' and 0 to 9 for the sales slip tables.
                        Dim Count As Integer = ClsPub_DataFile.DataFileInfo(CType(FileNo, NSDDataFile.NSD_FILE_NO)).FileType.Length - 1
                        For Ind_Info As Integer = 0 To Count
                            ' Ind_Info picks the record type, so each record type of a slip table
                            ' gets its own pattern file path.
                            Dim StrLoc_PatternFilePath As String = ClsPub_Table.GetPattenFileName(FileNo, Ind_Info, Nothing, True)

                            ' Existing pattern files are never overwritten; only missing ones are
                            ' created.
                            If IsFile(StrLoc_PatternFilePath) = False Then

                                'パターンが存在しない場合、パターンファイルを作成する
                                Using Cls_OutPttInfo As New NSDClass.NSD_OutPatternInfo()
                                    Dim StrLoc_OutItemName As String

                                    '通常は.._0001.S2Lになるが最後のファイルの追加がシステムで行われているため_0002になっていないとNG

                                    StrLoc_OutItemName = ClsPub_Table.CstClsStr_OutInfo_FileName & "0001"

                                    ' Used twice: first as the count of default-on items, then,
                                    ' after a reset, as the write position.
                                    Dim Int_Cnt_DefaultOn_Item As Integer = 0
                                    Dim ClsLoc_OutNameTbl As NSDSystemTable.NSDOut_ItemName() = Nothing
                                    ' Ind is the outer loop's position in UseTableName. These
                                    ' members are late bound on Object, so a missing member throws
                                    ' at run time and SetFileInfo returns False.
                                    If TypeOf ClsPub_Table.ClsPub_OutInfoClassList(Ind) Is ArrayList Then
                                        ' A missing output info skips that record type, and Using
                                        ' still disposes the pattern object.
                                        If ClsPub_Table.ClsPub_OutInfoClassList(Ind).Item(Ind_Info) Is Nothing Then
                                            Continue For

                                        End If

                                        ClsLoc_OutNameTbl = ClsPub_Table.ClsPub_OutInfoClassList(Ind).Item(Ind_Info).Items
                                    Else
                                        ' A single-type entry is the output info object itself, so
                                        ' its Items are read straight from the list entry.
                                        ClsLoc_OutNameTbl = ClsPub_Table.ClsPub_OutInfoClassList(Ind).Items

                                    End If
                                    ' The first pass counts the default-on items, and the second
                                    ' pass copies them in their original order.
                                    For ind_2 As Integer = 0 To ClsLoc_OutNameTbl.Length - 1
                                        If ClsLoc_OutNameTbl(ind_2).DefaultOnOff = True Then
                                            Int_Cnt_DefaultOn_Item += 1

                                        End If

                                    Next

                                    ' A new holder per pattern, so items from different record
                                    ' types never mix.
                                    Dim ClsLoc_OutNames As New NSDSystemTable.NSDOut_ItemNames

                                    ' Sized to the default-on count. With no item on, the upper
                                    ' bound is -1 and the array is empty.
                                    ClsLoc_OutNames.Items = New NSDSystemTable.NSDOut_ItemName(Int_Cnt_DefaultOn_Item - 1) {}

                                    ' Reset so that the counter now marks the next slot to fill.
                                    Int_Cnt_DefaultOn_Item = 0
                                    For ind_2 As Integer = 0 To ClsLoc_OutNameTbl.Length - 1
                                        If ClsLoc_OutNameTbl(ind_2).DefaultOnOff = True Then
                                            ClsLoc_OutNames.Items(Int_Cnt_DefaultOn_Item) = New NSDSystemTable.NSDOut_ItemName
                                            ClsLoc_OutNames.Items(Int_Cnt_DefaultOn_Item) = ClsLoc_OutNameTbl(ind_2)
                                            Int_Cnt_DefaultOn_Item += 1
                                        End If

                                    Next


                                    ' The item file is written before the pattern list that names
                                    ' it.
                                    ClsPub_Table.Write_OutInfo(ClsPub_Table.GetPattenFileName(FileNo, Ind_Info, StrLoc_OutItemName, True), ClsLoc_OutNames)

                                    ' The count passed is the full item count of the table, not
                                    ' the number of default-on items written.
                                    Cls_OutPttInfo.AddItem("パターン1",
                                                           StrLoc_OutItemName,
                                                           ClsLoc_OutNameTbl.Length)

                                    ' Written to the same path tested above, so the next start
                                    ' finds the file and skips this table.
                                    Cls_OutPttInfo.Write_PatternList(StrLoc_PatternFilePath, Cls_OutPttInfo)
                                End Using
                            End If

                        Next Ind_Info

                    Next

                End If

            End If

            ' Reached after every table is registered and any missing patterns are written.
            Bln_Ret = True

        Catch ex As Exception

        End Try
NCPCheck_NG:

        Return Bln_Ret

    End Function

    ''' <summary>
    ''' レセプションシステムのファイル情報をセットします（得意先情報・取引先情報）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetFileInfo_Customer(ByVal IntVal_TableNo As NSDSystemTable.TableNo,
                                          ByRef ClsRef_DataFileInfo As NSDDataFile.NSD_DataFileInfo,
                                          ByRef StrRef_FileName As String) As Boolean

        ' Fills NSD_DataFileInfo for the customer tables and returns True. For any other table it
        ' returns False without touching the info or the file name.
        Dim Bln_Ret As Boolean = False

        Try

            ' The first Select only filters. Listed numbers fall through the empty Case to the
            ' setup below, and any other number leaves with False.
            Select Case IntVal_TableNo
            Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info _
                    , NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info _
                    , NSDSystemTable.TableNo.Tbl_CustomerKaguInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerKashiInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerSportsInfo _
                    , NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo

            Case Else
                Exit Try

            End Select

            ' One slot, filled by the branch below; every listed number sets slot 0.
            Dim Typ_Goods(0) As System.Type

            With ClsRef_DataFileInfo
                ' Defaults for the per-slip customer sub tables: each links to its parent record
                ' through Int64_LinkDataParentID and uses source number 3.
                .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub
                ' Sub tables start with these three values, and the common table's branch
                ' overrides all three.
                .SourceNo = 3
                .LinkDataParentIDFieldName = "Int64_LinkDataParentID"

                Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                    ' The common customer table is the source itself, so it has source number -1
                    ' and no parent link. It carries the link ID field that the sub tables refer
                    ' to.
                    .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                    .SourceNo = -1
                    .LinkDataParentIDFieldName = Nothing
                    StrRef_FileName = "CustomerCommonInfo01"
                    ' The customer tables take File_Master_01 to File_Master_11 in the listed
                    ' order.
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_01
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerCommonInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerCommonInfo
                    .LinkDataIDFieldName = StrPub_Field_Name_LinkDataID
                    ' CrLf_FieldNames is a comma list of field names, two of them here.
                    .CrLf_FieldNames = "Str_Address," & "Str_Okurijyou_Name"

                    ' The common customer record uses 1280-byte blocks, while the sub tables keep
                    ' the 512 default.
                    .OneDataBlockSize = 1280

                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                    ' Tbl_CustomerOtodokeListInfo is the only customer table that sets no
                    ' CrLf_FieldNames list.
                    StrRef_FileName = "CustomerOtodokeList01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_02
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerOtodokeListInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerOtodokeListInfo

                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                    StrRef_FileName = "CustomerHyakaten1Info01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_03
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerHyakaten1Info)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerHyakaten1Info
                    .CrLf_FieldNames = "Str_Name," & "Str_HCode," & "Str_MiseBetu," & "Str_HinbetuNo," & "Str_TCode," & "Str_TName," & "Str_TaxKind," & "Str_NouhinArea," & "Str_MisedashiArea," & "Str_ColumnB," & "Str_ColumnC," & "Str_ColumnD"

                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                    StrRef_FileName = "CustomerHyakaten02Info01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_04
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerHyakaten02Info)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerHyakaten02Info
                    .CrLf_FieldNames = "Str_Name," & "Str_IDCode," & "Str_HCode," & "Str_MiseCode," & "Str_SiireKeitai," & "Str_HinbetuNo," & "Str_A," & "Str_Nefuda," & "Str_TaxKind," & "Str_TCode," & "Str_BR," & "Str_TName," & "Str_ColumnB," & "Str_ColumnC," & "Str_ColumnD"

                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                    StrRef_FileName = "CustomerKaguInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_05
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerKaguInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerKaguInfo
                    .CrLf_FieldNames = "Str_Name," &
                                       "Str_EigyousyoName," &
                                       "Str_TName"

                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                    StrRef_FileName = "CustomerKashiInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_06
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerKashiInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerKashiInfo
                    .CrLf_FieldNames = "Str_OtodokeAddress," &
                                       "Str_TName"

                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                    StrRef_FileName = "CustomerGyousaiInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_07
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerGyousaiInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerGyousaiInfo
                    .CrLf_FieldNames = "Str_Name," & "Str_OtodokeAddress," & "Str_TName"

                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                    StrRef_FileName = "CustomerTypeCInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_08
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerTypeCInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerTypeCInfo
                    .CrLf_FieldNames = "Str_Name," & "Str_TName"

                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                    StrRef_FileName = "CustomerTypeEInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_09
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerTypeEInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerTypeEInfo
                    .CrLf_FieldNames = "Str_NouhinArea," & "Str_TName"

                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                    ' The file name is "CustomerSportInfo01", without the "s" of the type name.
                    ' Since the file names are built from it, changing it would point at different
                    ' files.
                    StrRef_FileName = "CustomerSportInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_10
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerSportsInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerSportsInfo
                    .CrLf_FieldNames = "Str_Name," & "Str_TName"

                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                    StrRef_FileName = "CustomerTurnaroundInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_11
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_CustomerTurnaroundInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_CustomerTurnaroundInfo
                    .CrLf_FieldNames = "Str_Field_A," &
                                       "Str_Field_B," &
                                       "Str_Field_C," &
                                       "Str_Field_D," &
                                       "Str_Field_E," &
                                       "Str_Field_F," &
                                       "Str_Field_G," &
                                       "Str_Field_K," &
                                       "Str_Field_H," &
                                       "Str_Field_I," &
                                       "Str_Field_J," &
                                       "Str_Field_L," &
                                       "Str_TName"

                End Select

                ' All customer tables share the count field and the caption "取引先№".
                .CountSpecifyFieldName = StrPub_Field_Name_No
                .CountSpecifyFieldDispName = "取引先№"

                ' Called after the branch sets .FileNo, the same order SetFileInfo uses in its own
                ' branches.
                .SetMasterDefaltFileNo()

                ' Typ_Goods has one element, so each of these tables has one record type and one
                ' export pattern.
                .FileType = Typ_Goods

            End With

            ' If a step above throws, the Catch returns False with the info and file name partly
            ' filled. SetFileInfo then tries the goods helper, and with no owner found the number
            ' is skipped or ends the walk.
            Bln_Ret = True

        Catch ex As Exception

        End Try
NCPCheck_NG:

        Return Bln_Ret

    End Function


    ''' <summary>
    ''' レセプションシステムのファイル情報をセットします
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetFileInfo_Goods(ByVal IntVal_TableNo As NSDSystemTable.TableNo,
                                       ByRef ClsRef_DataFileInfo As NSDDataFile.NSD_DataFileInfo,
                                       ByRef StrRef_FileName As String
                                      ) As Boolean
        ' Same contract as SetFileInfo_Customer, for the goods tables.
        Dim Bln_Ret As Boolean = False

        Try

            ' Same filter as the customer helper, for the goods table numbers.
            Select Case IntVal_TableNo
            Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info _
                  , NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info _
                  , NSDSystemTable.TableNo.Tbl_GoodsKaguInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsKashiInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsSportsInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo _
                  , NSDSystemTable.TableNo.Tbl_GoodsYubinInfo

            Case Else
                Exit Try

            End Select

            Dim Typ_Goods(0) As System.Type

            With ClsRef_DataFileInfo
                ' Defaults for the goods sub tables: each uses the parent link field and source
                ' number 14.
                .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub
                ' Goods sub tables use source number 14, where the customer sub tables use 3. The
                ' common goods branch overrides it with -1.
                .SourceNo = 14
                .LinkDataParentIDFieldName = "Int64_LinkDataParentID"

                Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                    ' The common goods table is the source, with source number -1, no parent link,
                    ' and 768-byte blocks.
                    .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                    .SourceNo = -1
                    .LinkDataParentIDFieldName = Nothing
                    StrRef_FileName = "GoodsCommonInfo01"
                    ' The goods tables take File_Master_21 to File_Master_34 in the listed order.
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_21
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsCommonInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsCommonInfo
                    .LinkDataIDFieldName = StrPub_Field_Name_LinkDataID
                    .OneDataBlockSize = 768

                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                    StrRef_FileName = "GoodsHyakaten1Info01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_22
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsHyakaten1Info)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsHyakaten1Info
                    .CrLf_FieldNames = "Str_HinName," & "Str_A," & "Str_Hikiai," & "Str_MeisaiD," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                    StrRef_FileName = "GoodsHyakaten02Info01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_23
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsHyakaten02Info)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsHyakaten02Info
                    .CrLf_FieldNames = "Str_HinName," & "Str_SCode," & "Str_Check," & "Str_MeisaiBikou," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                    StrRef_FileName = "GoodsKaguInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_24
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsKaguInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsKaguInfo
                    .CrLf_FieldNames = "Str_Reference," & "Str_MeisaiBikou," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                    StrRef_FileName = "GoodsKashiInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_25
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsKashiInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsKashiInfo
                    .CrLf_FieldNames = "Str_HinName," & "Str_CommonCode," & "Str_Reference," & "Str_MeisaiBikou," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                    StrRef_FileName = "GoodsGyousaiInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_26
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsGyousaiInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsGyousaiInfo
                    .CrLf_FieldNames = "Str_HinName," & "Str_MisaiBikou," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                    StrRef_FileName = "GoodsTypeCInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_27
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsTypeCInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsTypeCInfo
                    .CrLf_FieldNames = "Str_HinName," & "Str_Reference," & "Str_MeisaiBikou," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                    StrRef_FileName = "GoodsTypeEInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_28
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsTypeEInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsTypeEInfo
                    .CrLf_FieldNames = "Str_Code," & "Str_HatyuNo," & "Str_MeisaiCheck," & "Str_MeisaiTekiyou," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                    StrRef_FileName = "GoodsSportsInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_29
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsSportsInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsSportsInfo
                    .CrLf_FieldNames = "Str_Kuran," & "Str_MeisaiBikou," & "Str_Bikou"

                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                    StrRef_FileName = "GoodsTurnaroundInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_30
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsTurnaroundInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsTurnaroundInfo
                    ' A single field name with no comma.
                    .CrLf_FieldNames = "Str_SCode"

                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo
                    StrRef_FileName = "GoodsGaldenexInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_31
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsGaldenexInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsGaldenexInfo
                    .CrLf_FieldNames = "Str_HinName"

                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo
                    StrRef_FileName = "GoodsSagawaInfo01"
                    ' The last three goods tables, File_Master_32 to 34, set no CrLf_FieldNames
                    ' list.
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_32
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsSagawaInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsSagawaInfo

                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo
                    StrRef_FileName = "GoodsSeinouInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_33
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsSeinouInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsSeinouInfo

                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                    StrRef_FileName = "GoodsYubinInfo01"
                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_34
                    Typ_Goods(0) = GetType(NSDSystemTable.NSDTbl_GoodsYubinInfo)
                    .FileClass = New NSDSystemTable.NSDTbl_GoodsYubinInfo

                End Select

                ' All goods tables share the count field and the caption "商品№".
                .CountSpecifyFieldName = StrPub_Field_Name_No
                .CountSpecifyFieldDispName = "商品№"

                .SetMasterDefaltFileNo()

                ' As in the customer helper, every goods table gets one record type and so one
                ' export pattern.
                .FileType = Typ_Goods

            End With

            Bln_Ret = True

        Catch ex As Exception

        End Try
NCPCheck_NG:

        Return Bln_Ret

    End Function

    ''' <summary>
    ''' Called once per table by SetFileInfo, after any date captions are tailored and list styles
    ''' changed, so the search keys and display lists take those changed values.
    ''' </summary>
    Private Function SetSearchAndHelpInfo(ByVal ClsVal_DataFileInfo As NSDDataFile.NSD_DataFileInfo,
                             ByVal StrVal_FileName As String,
                             ByVal ClsVal_Item() As NSDSystemTable.NSDSearch_ItemName,
                             ByRef ClsRef_MemorySearchInfo As NSDDataFile.NSD_MEMORY_SEARCH_INFO
                                          ) As Boolean
        ' Adds one search key per item to ClsRef_MemorySearchInfo. Each key gets its own display
        ' list with the key item first and the other items after it in their original order.
        ' Example: items A, B and C give the lists A,B,C, then B,A,C, then C,A,B. An exception
        ' stops the loop and returns False, and the keys added before it stay.
        Dim Bln_Ret As Boolean = False
        Try

            ' Reused for each item's split; only its first piece is ever read.
            Dim Ary_InsName() As String = Nothing
            Dim Ary_DispInfo() As String = Nothing


            ' With no items the loop does nothing, and True is returned with no keys. A Nothing
            ' array throws on Length, and the method returns False.
            For ind As Integer = 0 To ClsVal_Item.Length - 1

                ' Fresh key and display objects are made per item, so each key owns its own
                ' arrays.
                Dim ClsLoc_SchKeySetInfo As New NSDDataFile.NSD_SEARCH_KEY_SETTING_INFO
                Dim ClsLoc_SchDpyInfo As New NSDDataFile.NSD_SEARCH_DATA_DISPLAY_NAME_INFO

                With ClsLoc_SchKeySetInfo
                    ' Empty strings are stored as Nothing, and non-empty ones are stored as
                    ' clones.
                    If String.IsNullOrEmpty(ClsVal_Item(ind).DispName) = False Then
                        ' String.Clone returns the same instance, so each clone here stores the
                        ' item's own string.
                        .SearchName = CStr(ClsVal_Item(ind).DispName.Clone())
                    Else
                        .SearchName = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(ind).InsideName) = False Then
                        .SearchKeyNames = CStr(ClsVal_Item(ind).InsideName.Clone())
                    Else
                        .SearchKeyNames = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(ind).SettingLength) = False Then
                        .SearchKeySettingLength = CStr(ClsVal_Item(ind).SettingLength.Clone())
                    Else
                        .SearchKeySettingLength = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(ind).SearchKeyDataStyle) = False Then
                        .SearchKeyDataStyle = CStr(ClsVal_Item(ind).SearchKeyDataStyle.Clone())
                    Else
                        .SearchKeyDataStyle = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(ind).InsideSearchStyle) = False Then
                        .SearchKeySearchStyles = CStr(ClsVal_Item(ind).InsideSearchStyle.Clone())
                    Else
                        .SearchKeySearchStyles = Nothing
                    End If

                    ' Every key of a table shares the table's one search management file.
                    .SearchKeyManagementFileName = ClsVal_DataFileInfo.SearchManagementFileName

                    ' Key files are named by item position, as in "Bunrui01_Key0.NSD" and
                    ' "Bunrui01_Key1.NSD". Reordering the search items changes which file serves
                    ' which key.
                    .SearchKeyFileName = StrVal_FileName & "_Key" & ind & ".NSD"

                    ' Each key gets its own option object.
                    .SearchOption = New NSDDataFile.NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION()

                    ' Key comparison ignores case and uses the current culture.
                    .SearchOption.Int_ComparisonType = StringComparison.CurrentCultureIgnoreCase

                End With

                With ClsLoc_SchDpyInfo
                    'インデックス検索で検索に利用する項目を使用しサーチリストの項目名とキー名ら集める
                    ReDim .DispNames(ClsVal_Item.Length - 1)
                    ' Every display array gets one slot per item, so each key's list shows all
                    ' items.
                    ReDim .FieldNames(ClsVal_Item.Length - 1)
                    ReDim .Width(ClsVal_Item.Length - 1)

                    ReDim .MainDispNames(ClsVal_Item.Length - 1)
                    ReDim .SubDispNames(ClsVal_Item.Length - 1)

                    ReDim .DispListStyle(ClsVal_Item.Length - 1)
                    ReDim .HelpReturnValueField(ClsVal_Item.Length - 1)

                    ReDim .HelpListTableNo(ClsVal_Item.Length - 1)
                    ReDim .HelpValueField(ClsVal_Item.Length - 1)

                    ReDim .InsideSearchStyle(ClsVal_Item.Length - 1)
                    ReDim .DispDataStyle(ClsVal_Item.Length - 1)

                    ReDim .SettingLength(ClsVal_Item.Length - 1)

                    ' int_i is the slot in the display list, and slot 0 always holds the key item.
                    Dim int_i As Integer = 0  'サーチの数だけループ

                    Dim int_keyno As Integer 'キーに使っているのは１つより大きいかも

                    'キーが連結されている場合

                    .DispNames(int_i) = CStr(ClsVal_Item(ind).DispName.Clone())
                    ' From here on, DispName and InsideName must be non-null for every item,
                    ' unlike in the checks above. Only the first name of a comma-joined key is
                    ' shown.
                    Ary_InsName = ClsVal_Item(ind).InsideName.Split(CChar(","))

                    int_keyno = 0
                    ' Example: an InsideName of "Str_Code,Str_Name" gives the field name
                    ' "Str_Code".
                    .FieldNames(int_i) = Ary_InsName((int_keyno))
                    ' Width, list style, help return field and display style are copied for the
                    ' key slot and for every other slot alike.
                    .Width(int_i) = ClsVal_Item(ind).DispWidth

                    ' Main and sub names, help table, help value and search style are copied only
                    ' for the key slot.
                    If ClsVal_Item(ind).MainDispName IsNot Nothing Then
                        .MainDispNames(int_i) = CStr(ClsVal_Item(ind).MainDispName.Clone())
                    End If

                    If ClsVal_Item(ind).SubDispName IsNot Nothing Then
                        .SubDispNames(int_i) = CStr(ClsVal_Item(ind).SubDispName.Clone())
                    End If

                    .DispListStyle(int_i) = CInt(ClsVal_Item(ind).DispListStyle)
                    .HelpReturnValueField(int_i) = ClsVal_Item(ind).HelpReturnValueField

                    .HelpListTableNo(int_i) = CInt(ClsVal_Item(ind).HelpListTableNo)

                    If (ClsVal_Item(ind).HelpValueField IsNot Nothing) Then
                        .HelpValueField(int_i) = CType(ClsVal_Item(ind).HelpValueField.Clone(), String)
                    End If

                    If ClsVal_Item(ind).InsideSearchStyle IsNot Nothing Then
                        .InsideSearchStyle(int_i) = CStr(ClsVal_Item(ind).InsideSearchStyle.Clone())
                    End If

                    .DispDataStyle(int_i) = CInt(ClsVal_Item(ind).DispDataStyle)

                    If ClsVal_Item(ind).SettingLength IsNot Nothing Then

                        .SettingLength(int_i) = CStr(ClsVal_Item(ind).SettingLength.Clone())

                    End If

                    ' The other items fill slots 1 to n-1 and get no main name, sub name, help
                    ' table, help value or search style; those slots keep Nothing or 0.
                    For ind2 As Integer = 0 To ClsVal_Item.Length - 1
                        If ind2 <> ind Then

                            ' Advanced before the write, so the other items fill slots 1 to n-1
                            ' and slot 0 stays with the key item.
                            int_i += 1

                            .DispNames(int_i) = CStr(ClsVal_Item(ind2).DispName.Clone())
                            Ary_InsName = ClsVal_Item(ind2).InsideName.Split(CChar(","))

                            .FieldNames(int_i) = Ary_InsName(0)
                            .Width(int_i) = ClsVal_Item(ind2).DispWidth

                            .DispListStyle(int_i) = CInt(ClsVal_Item(ind2).DispListStyle)
                            .HelpReturnValueField(int_i) = ClsVal_Item(ind2).HelpReturnValueField

                            .DispDataStyle(int_i) = CInt(ClsVal_Item(ind2).DispDataStyle)

                            ' Assigned directly here, while the key slot takes a clone; both hold
                            ' the same string.
                            .SettingLength(int_i) = ClsVal_Item(ind2).SettingLength

                        End If
                    Next

                End With

                ' One key and its display list are added per item, in item order.
                ClsRef_MemorySearchInfo.AddSearchKeyAndDispInfo(ClsLoc_SchKeySetInfo, ClsLoc_SchDpyInfo)

            Next

            ' Reached only when every item was added.
            Bln_Ret = True

        Catch ex As Exception


        End Try

        Return Bln_Ret

    End Function


    ''' <summary>
    ''' Called by InitDataFileInfo only when no stored company settings could be read, after
    ''' MyCompanyInfo's buffers are resized.
    ''' </summary>
    Private Function SetInit_MyCompanyInfo() As Boolean

        ' Fills default settings for each slip style number, from D_Unknown up to 70, into
        ' ClsPub_Table.MyCompanyInfo.
        Dim Bln_Ret As Boolean = False

        ' Used only to look up each style's name through GetDenpyouName.
        Dim ClsLoc_Denpyou As NSD_DenpyoDataInfo = Nothing

        Try
            ' StrLoc_General, StrA_Table, SeniKousei and ExclusivLargeKind are not reset on each
            ' pass. A style whose case sets none of them, or that matches no case, is written with
            ' the values left by the last style that set them.
            Dim StrLoc_General As String = Nothing
            Dim SeniKousei As NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
            Dim ExclusivLargeKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
            Dim eHeadStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
            Dim StrA_Table As String() = Nothing
            Dim Exclusiv As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
            Dim StrLoc_TableNo As String
            Dim StrLoc_HeaderTitle As String

            ClsLoc_Denpyou = New NSD_DenpyoDataInfo

            ' Starts at D_Unknown and advances by one each pass, so every number up to 71 is
            ' visited.
            Exclusiv = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Unknown

            With ClsPub_Table.MyCompanyInfo

                Do

                    ' Cleared on each pass, so a style whose case sets no table list stores
                    ' Nothing.
                    StrLoc_TableNo = Nothing
                    ' Reset each pass, so styles with no sales header get D_Unknown.
                    eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

                    Select Case Exclusiv
                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_6Line

                        ' Every case in this first group uses the caption "取引先名" and the
                        ' Style_DenpyoMyInfo print style.
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        ' Three titles give this style three print items.
                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten

                        ' Table numbers are joined with a comma. InitDataFileInfo splits this list
                        ' and flags each number, so every number must stay within 0 to 38.
                        StrLoc_TableNo = Mdl_Common.IntToString(4)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(15)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_6Line, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_6Line,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Tegaki6Line
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten

                        StrLoc_TableNo = Mdl_Common.IntToString(4)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(15)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01


                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten

                        ' Example: if the styles of the first group are used and D_Hyakaten_Type2
                        ' is not, InitDataFileInfo stops tables 5 and 16, while tables 4 and 15
                        ' stay active.
                        StrLoc_TableNo = Mdl_Common.IntToString(5)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(16)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02


                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_OtodokeList_01
                        StrLoc_General = "取引先名"
                        ' This style uses Style_NoPrint and lists table 13 only, with no sales
                        ' header kind.
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint

                        StrA_Table = {"お届け先"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList

                        StrLoc_TableNo = Mdl_Common.IntToString(13)

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu

                        StrLoc_TableNo = Mdl_Common.IntToString(6)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(17)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kashi
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi

                        StrLoc_TableNo = Mdl_Common.IntToString(7)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(18)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Gyousai
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai

                        StrLoc_TableNo = Mdl_Common.IntToString(8)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(19)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_C
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③", "取引先名④", "取引先名⑤"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C

                        StrLoc_TableNo = Mdl_Common.IntToString(9)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(20)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_E
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E

                        StrLoc_TableNo = Mdl_Common.IntToString(10)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(21)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③", "取引先名④", "取引先名⑤", "取引先名⑥"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports

                        StrLoc_TableNo = Mdl_Common.IntToString(11)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(22)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4
                        StrLoc_General = "取引先名"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"取引先名①", "取引先名②", "取引先名③"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround

                        StrLoc_TableNo = Mdl_Common.IntToString(12)
                        StrLoc_TableNo = StrLoc_TableNo & "," & Mdl_Common.IntToString(23)
                        eHeadStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_Wastes
                        ' Sets only the large kind. The caption, titles and print style carried
                        ' from an earlier style decide whether and how it is written, and it gets
                        ' no table list.
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_A_Nonstop
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_A_Transshipment
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_Construction_Relation_Waste
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_01
                        'ご依頼主
                        StrLoc_General = "ご依頼主"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"郵便番号", "電話番号", "住所①", "住所②", "氏名"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        ' Several styles of one large kind can list the same single table.
                        StrLoc_TableNo = Mdl_Common.IntToString(24)


                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                        'ご依頼主
                        StrLoc_General = "ご依頼主"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"郵便番号", "電話番号", "住所①", "住所②", "氏名"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        StrLoc_TableNo = Mdl_Common.IntToString(24)

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_03
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        ' Sets a table list but no caption or titles, so it is written with those
                        ' left by the last earlier style that set them.
                        StrLoc_TableNo = Mdl_Common.IntToString(24)

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_04
                        'ご依頼主
                        StrLoc_General = "ご依頼主"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"郵便番号", "電話番号", "住所①", "住所②", "氏名"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        StrLoc_TableNo = Mdl_Common.IntToString(24)

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_05
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_06
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_07
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_08
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_09
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_10
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_01, _
                        NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_02, _
                        NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_03, _
                        NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_04, _
                        NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_05, _
                        NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_06
                        'ご依頼主
                        StrLoc_General = "ご依頼主"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        ' Title lists differ per style group, from one to eight titles, and decide
                        ' how many print items each style gets.
                        StrA_Table = {"郵便番号", "住所①", "住所②", "氏名①", "氏名②", "電話番号"}

                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa

                        StrLoc_TableNo = Mdl_Common.IntToString(25)

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_07
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa


                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_08

                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa


                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_09

                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa


                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_10

                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_01, _
                         NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_02, _
                         NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_03, _
                         NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_04, _
                         NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_05, _
                         NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_06, _
                         NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_07

                        '荷主
                        StrLoc_General = "荷主"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"電話番号", "郵便番号", "住所①", "住所②", "住所③", "氏名①", "氏名②"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou

                        StrLoc_TableNo = Mdl_Common.IntToString(26)

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_08
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_09
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_10
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_01, _
                         NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_02
                        'ご依頼主
                        StrLoc_General = "ご依頼主"
                        SeniKousei = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                        StrA_Table = {"郵便番号", "住所①", "住所②", "住所③", "住所④", "氏名①", "氏名②", "電話番号"}
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        StrLoc_TableNo = Mdl_Common.IntToString(27)

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_03
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_04
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_05
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_06
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_07
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_08
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_09
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_10
                        ExclusivLargeKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    End Select

                    ' The check runs after the Select, so style 71 still passes through it before
                    ' the loop ends; the last style written is 70.
                    If Exclusiv > 70 Then
                        ' Leaves before anything is written for the current number.
                        Exit Do
                    End If

                    ' Entries are written only when a caption and a title list are set.
                    If String.IsNullOrEmpty(StrLoc_General) = False Then

                        ' Indexed by style number, so .StrCls_MyInfoName and .Cls_MyName must
                        ' cover styles up to 70.
                        .StrCls_MyInfoName(CInt(Exclusiv)) = StrLoc_General

                        ' Every case that sets a caption also sets a title list, so once a caption
                        ' exists this test passes.
                        If StrA_Table IsNot Nothing Then

                            ' InitDataFileInfo later reads these two values and UsedTableNo. From
                            ' them it builds the large-kind flags, the table flags and the
                            ' header-kind count.
                            .Cls_MyName(CInt(Exclusiv)).DenpyouLargeStyle = ExclusivLargeKind
                            .Cls_MyName(CInt(Exclusiv)).UriageDenpyouHeaderStyle = eHeadStyle

                            ' Reset before each call to GetDenpyouName.
                            StrLoc_HeaderTitle = Nothing

                            .Cls_MyName(CInt(Exclusiv)).DenpyouName = ClsLoc_Denpyou.GetDenpyouName(Exclusiv, ExclusivLargeKind, StrLoc_HeaderTitle, False)

                            .Cls_MyName(CInt(Exclusiv)).MyPrintStyle = SeniKousei

                            ' Nothing for styles whose case sets no table list; InitDataFileInfo
                            ' then adds no table flags for the style.
                            .Cls_MyName(CInt(Exclusiv)).UsedTableNo = StrLoc_TableNo

                            ' Stores the style number itself, so each entry carries its own slot
                            ' number.
                            .Cls_MyName(CInt(Exclusiv)).DenpyouStyleNo = Exclusiv

                            ' One print item per title; a style with three titles gets
                            ' Cls_PrintInfo(0 to 2).
                            .Cls_MyName(CInt(Exclusiv)).Cls_PrintInfo = New NSDSystemTable.NSDMyCompany_Info.NSDMyInfo_ItemInfo(StrA_Table.Length - 1) {}
                            For ind As Integer = 0 To .Cls_MyName(CInt(Exclusiv)).Cls_PrintInfo.Length - 1
                                .Cls_MyName(CInt(Exclusiv)).Cls_PrintInfo(ind) = New NSDSystemTable.NSDMyCompany_Info.NSDMyInfo_ItemInfo
                                ' Each print item starts with only its title name set.
                                .Cls_MyName(CInt(Exclusiv)).Cls_PrintInfo(ind).Str_TitleName = CType(StrA_Table(ind).Clone(), String)

                            Next

                        End If


                    End If

                    ' Numbers that no case names are visited too, and once a caption exists they
                    ' are written with the carried values.
                    Exclusiv += 1

                Loop

            End With

        Catch ex As Exception
        Finally
            If ClsLoc_Denpyou IsNot Nothing Then
                ' Only the reference is dropped; the object is not disposed here.
                ClsLoc_Denpyou = Nothing

            End If
        End Try
NCPCheck_NG:

        Return Bln_Ret

    End Function

    Private Function SetInit_MyCustomerGroupInfo() As Boolean

        Dim Bln_Ret As Boolean = False
        Try

        Catch ex As Exception

        Finally

        End Try
NCPCheck_NG:

        Return Bln_Ret

    End Function

#End Region

End Class
