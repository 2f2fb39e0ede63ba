''' <summary>
''' Sets up the data-file layer and the shared table state when the program starts. InitDataFileInfo
''' replaces ClsPub_DataFile and points it at the server and client folders. It reads or creates the
''' company and customer-group info on ClsPub_Table, then works out from the company's slip styles
''' which large kinds, header kinds and tables are in use. It passes the header count to
''' SetFileInfo, which walks the table numbers and fills one NSD_DataFileInfo per known table,
''' either directly or through the customer and goods helpers; it attaches search keys and
''' unique-field info, registers each table and, for output programs, writes default export
''' patterns. Back in InitDataFileInfo, tables that only unused styles name are stopped, and then
''' the management file is opened, which IsUsedDataVersion later reads.
''' </summary>
Public Class Cls_Main_Init

    Implements IDisposable

    ''' <summary>
    ''' There are no resources to release here. ClsPub_DataFile is disposed when InitDataFileInfo
    ''' replaces it.
    ''' </summary>
    Public Overridable Overloads Sub Dispose() Implements System.IDisposable.Dispose

    End Sub

    ''' <summary>
    ''' Returns True only when the data folders are set, the tables are registered and the
    ''' management file opens. The client path is passed to SetDataFolder, and the server path is
    ''' used to look for the company and group files.
    ''' </summary>
    Friend Function InitDataFileInfo(ByVal StrVal_ServerDataPath As String, ByVal StrVal_ClientDataPath As String,
                                     Optional ByVal IntVal_PgStyle As NSD_Program_Style = NSD_Program_Style.PG_DataWrite) As Boolean
        InitDataFileInfo = False

        ' Any exception ends the function silently. The result then stays False, as set at the
        ' top.
        Try
            ' IntLc_UsedHeaderCount is filled only inside the company-info block below. When
            ' ClsPub_Table is Nothing it stays 0, and SetFileInfo receives that 0, although it
            ' returns False at once in that case anyway.
            Dim IntLc_UsedHeaderCount As Integer
            ' Both flag arrays have slots 0 to 38, one per table number. This is the same range as
            ' IntPub_TableFileNo and the bound used to end the loop in SetFileInfo.
            Dim BlnLc_Customer_UsedStyle(38) As Boolean
            ' Both arrays start all False. A slot left False in both means that no style's table
            ' list named that number, and the stop loop after SetFileInfo then leaves that table
            ' as SetFileInfo registered it.
            Dim BlnLc_Goods_UsedStyle(38) As Boolean
            '-------------------------------------------------
            'クラスのインスタンスを作る
            '-------------------------------------------------
            If Not (ClsPub_DataFile Is Nothing) Then
                ' Reached only when an earlier call left an instance behind. On the first call
                ' ClsPub_DataFile is Nothing and this block is skipped. The old instance is
                ' disposed before its reference is cleared, so nothing else may still be using it
                ' at this point.
                ClsPub_DataFile.Dispose()
                ClsPub_DataFile = Nothing
            End If
            ' Table registrations made on the disposed instance belong to that object. Every call
            ' therefore has to run SetFileInfo again to register the tables on this new one.
            ClsPub_DataFile = New NSDDataFile
            ' The server path goes first and the client path second. A False result shows the user
            ' a message and ends the function with False before the company info, group info or
            ' table registrations are touched.
            If ClsPub_DataFile.SetDataFolder(StrVal_ServerDataPath, StrVal_ClientDataPath) = False Then
                NSDMsgBox("プログラムで使用するデータフォルダーが設定できません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            ' The open style is set before any table is registered or opened.
            ClsPub_DataFile.OpenStyle = NSDDataFile.NSD_DATA_OPEN_STYLE.StartOpen_EndClose

            '自社情報が作られていたら、作り直す。
            If Not (ClsPub_Table Is Nothing) Then
                Dim BlnLc_WriteInfo As Boolean

                '-------------------------------------------------------
                '自社情報
                '-------------------------------------------------------
                BlnLc_WriteInfo = True
                ' The file is read only when it already exists. If it is missing or the read
                ' fails, defaults are built and written, so later steps always see a filled
                ' MyCompanyInfo.
                If IsMyCompanyInfo(StrVal_ServerDataPath) = True Then
                    ' Write(保存)されていることは確実なのでここから読む
                    If Read_MyCompanyInfo(ClsPub_Table.MyCompanyInfo) = True Then
                        ' 読み込みできた場合
                        BlnLc_WriteInfo = False
                    End If
                End If

                ' Runs on both paths, after a successful read and before a fresh set-up, so the
                ' buffers have their working size either way.
                ClsPub_Table.MyCompanyInfo.ReSizeBuffer()

                ' Reached when no readable company file existed. The steps run in this order:
                ' defaults are built, the used settings are applied on top of them, and only then
                ' is the result written. The saved file therefore reflects both set-up steps.
                If BlnLc_WriteInfo = True Then
                    'テーブルクラスの初期設定
                    SetInit_MyCompanyInfo()

                    '実際に使うところの設定をする
                    SetUsed_MyCompanyInfo()

                    'ファイルへの書き込み
                    Write_MyCompanyInfo(ClsPub_Table.MyCompanyInfo)

                End If

                '会社情報から伝票種の使用状況を作る
                Dim Wk_Denpyou_ExclusiveDenpyouStyle() As Boolean
                Dim Wk_Denpyou_UsedTableNo() As String
                Dim Wk_Denpyou_DenpyouUsed() As Boolean
                Dim Wk_Denpyou_StyleCount() As Integer
                ' Inside this With block a leading dot means ClsPub_Table.MyCompanyInfo. The Wk_
                ' arrays are local and are assigned to the company info only at the end of the
                ' block, so each call replaces the three stored arrays whole instead of editing
                ' the earlier ones.
                With ClsPub_Table.MyCompanyInfo
                    Dim IntLc_Uriage_ExclusiveStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
                    IntLc_UsedHeaderCount = 0
                    ' Large-kind arrays have 15 slots (0 to 14), indexed by DenpyouLargeStyle.
                    ' Header arrays have 14 slots, indexed by UriageDenpyouHeaderStyle. A stored
                    ' value outside these ranges throws, and InitDataFileInfo returns False.
                    ReDim Wk_Denpyou_ExclusiveDenpyouStyle(14)
                    ReDim Wk_Denpyou_UsedTableNo(14)
                    ReDim Wk_Denpyou_DenpyouUsed(13)
                    ReDim Wk_Denpyou_StyleCount(13)
                    ' D_Unknown is kept when no style is in use. The value is copied to
                    ' IntPub_OneHeaderKind only when the distinct header count comes out as
                    ' exactly 1. In that case at least one used style has overwritten it, so this
                    ' starting value never reaches ClsPub_Table on its own.
                    IntLc_Uriage_ExclusiveStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
                    ' The loop index doubles as an NSD_EXCLUSIVE_DENPYOU_STYLE_NO value, so the
                    ' order of Cls_MyName must match that enum. Empty slots are skipped, which
                    ' covers style numbers SetInit_MyCompanyInfo did not register.
                    For Wk_ExclusiveStyle As Integer = 0 To .Cls_MyName.Length - 1

                        If .Cls_MyName(Wk_ExclusiveStyle) Is Nothing Then
                            Continue For
                        End If

                        '大区分
                        If Wk_Denpyou_UsedTableNo(.Cls_MyName(Wk_ExclusiveStyle).DenpyouLargeStyle) Is Nothing = True Then
                            ' The slot for a large kind takes the list of the first style, in
                            ' style-number order, whose UsedTableNo is not Nothing. Later styles
                            ' of the same kind, used or not, do not change it. For example, if
                            ' styles 3 and 5 both belong to large kind 1 and style 3 has a list,
                            ' slot 1 keeps style 3's list even when only style 5 is used.
                            Wk_Denpyou_UsedTableNo(.Cls_MyName(Wk_ExclusiveStyle).DenpyouLargeStyle) = .Cls_MyName(Wk_ExclusiveStyle).UsedTableNo
                        End If

                        ' A large kind counts as used when any one of its styles is used.
                        If .ExclusiveDenpyouStyle(CType(Wk_ExclusiveStyle, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) = True Then
                            Wk_Denpyou_ExclusiveDenpyouStyle(.Cls_MyName(Wk_ExclusiveStyle).DenpyouLargeStyle) = True
                        End If

                        ' 対象のマスターの使われているテーブルNoを指定する
                        '
                        If String.IsNullOrEmpty(.Cls_MyName(Wk_ExclusiveStyle).UsedTableNo) = False Then
                            Dim StrLc_TblNo() As String
                            ' UsedTableNo is a comma list of table numbers, built in
                            ' SetInit_MyCompanyInfo as customer table then goods table. Carrier
                            ' styles list only their goods table.
                            StrLc_TblNo = .Cls_MyName(Wk_ExclusiveStyle).UsedTableNo.Split(","c)

                            ' Each listed number is marked in one of the two flag arrays, chosen
                            ' by whether this style is used. For a used style with the list
                            ' "11,25", slots 11 and 25 of BlnLc_Customer_UsedStyle become True.
                            ' The same list on an unused style marks slots 11 and 25 of
                            ' BlnLc_Goods_UsedStyle instead.
                            For Wk_TblNo As Integer = 0 To StrLc_TblNo.Length - 1
                                ' Entries that are not numeric are skipped. A numeric entry above
                                ' 38 overruns the 39-slot flag arrays, and the exception ends
                                ' InitDataFileInfo with False.
                                If IsNumeric(StrLc_TblNo(Wk_TblNo)) = True Then

                                    If .ExclusiveDenpyouStyle(CType(Wk_ExclusiveStyle, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) = True Then
                                        ' Despite its name, BlnLc_Customer_UsedStyle marks every
                                        ' table (customer or goods) named by a style the company
                                        ' uses. BlnLc_Goods_UsedStyle marks every table named by a
                                        ' style it does not use. The stop loop after SetFileInfo
                                        ' compares the two.
                                        BlnLc_Customer_UsedStyle(Convert.ToInt32(StrLc_TblNo(Wk_TblNo))) = True
                                    Else
                                        ' A table named by both a used and an unused style ends up
                                        ' True in both arrays. The stop loop tests the used array
                                        ' first, so such a table is not stopped: being needed by
                                        ' one used style outweighs any number of unused ones.
                                        BlnLc_Goods_UsedStyle(Convert.ToInt32(StrLc_TblNo(Wk_TblNo))) = True
                                    End If
                                End If
                            Next
                        End If

                        'ヘッダーのカウント
                        If .ExclusiveDenpyouStyle(CType(Wk_ExclusiveStyle, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) = True Then

                            ' 利用されている伝票の種MAXカウントを指定する
                            '
                            Wk_Denpyou_DenpyouUsed(.Cls_MyName(Wk_ExclusiveStyle).UriageDenpyouHeaderStyle) = True
                            ' The slot is set to 1, not incremented, so several used styles that
                            ' share one header kind count once. The sum below is the number of
                            ' distinct header kinds. Two 5-line department-store styles give 1;
                            ' adding D_Hyakaten_Type2 gives 2, because it maps to D_Hyakaten02.
                            Wk_Denpyou_StyleCount(.Cls_MyName(Wk_ExclusiveStyle).UriageDenpyouHeaderStyle) = 1
                            ' Holds the header kind of the last used style seen. It is stored only
                            ' when exactly one kind is in use, and then every used style has this
                            ' same kind.
                            IntLc_Uriage_ExclusiveStyle = .Cls_MyName(Wk_ExclusiveStyle).UriageDenpyouHeaderStyle

                        End If

                    Next

                    For Wk_Style As Integer = 0 To Wk_Denpyou_StyleCount.Length - 1
                        ' IntLc_UsedHeaderCount is passed to SetFileInfo. There, a count of
                        ' exactly 1 switches the sales-slip date labels to that one header's own
                        ' field names.
                        IntLc_UsedHeaderCount = IntLc_UsedHeaderCount + Wk_Denpyou_StyleCount(Wk_Style)
                    Next
                    ' Stored on ClsPub_Table so the count is kept after this method ends;
                    ' SetFileInfo gets the same value through its parameter. With no used style
                    ' the count is 0. With department-store 5-line and Type 2 styles both used, it
                    ' is 2.
                    ClsPub_Table.IntPub_UsedHeaderCount = IntLc_UsedHeaderCount

                    ' IntPub_OneHeaderKind is left untouched when zero or several header kinds are
                    ' used.
                    If IntLc_UsedHeaderCount = 1 Then
                        ClsPub_Table.IntPub_OneHeaderKind = IntLc_Uriage_ExclusiveStyle
                    End If

                    ' These three arrays are rebuilt from Cls_MyName on every call, after the read
                    ' or write of the company file above.
                    .LargeDenpyouUsed = Wk_Denpyou_ExclusiveDenpyouStyle
                    .UsedTableNo = Wk_Denpyou_UsedTableNo
                    .DenpyouUsedHeader = Wk_Denpyou_DenpyouUsed

                End With

                Dim BlnLc_WriteGroupInfo As Boolean

                '-------------------------------------------------------
                '得意先グループ情報
                '-------------------------------------------------------
                BlnLc_WriteGroupInfo = True
                ' Same read-or-create rule as the company info: customer groups are reset with
                ' AllInit and written only when no readable file exists.
                If IsCustomerGroupInfo(StrVal_ServerDataPath) = True Then
                    ' Write(保存)されていることは確実なのでここから読む
                    If Read_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo) = True Then
                        ' 読み込みできた場合
                        BlnLc_WriteGroupInfo = False
                    End If
                End If

                If BlnLc_WriteGroupInfo = True Then
                    'テーブルクラスの初期設定
                    ClsPub_Table.MyCustomerGroupInfo.AllInit()

                    'ファイルへの書き込み
                    Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo)
                End If

            End If

            'ファイル情報の設定
            If SetFileInfo(IntVal_PgStyle, IntLc_UsedHeaderCount) = False AndAlso Not (ClsPub_Table Is Nothing) Then
                ' Leaving here returns False: the unused tables are not stopped and the management
                ' file is not opened. When ClsPub_Table is Nothing, the AndAlso condition is
                ' False, so execution goes on with both flag arrays still all False, and the loop
                ' below stops nothing.
                Exit Function
            End If

            '使わない得意先・商品のテーブルは使えなくする
            For Wk_FileNo As Integer = 0 To BlnLc_Customer_UsedStyle.Length - 1
                ' Worked cases for one table number, say 11. If only unused styles name it, the
                ' used flag is False and the unused flag True, so it is stopped. If one used and
                ' one unused style name it, the used flag is True, so it is kept. If no style
                ' names it, both flags are False, so it is kept. The loop covers slots 0 to 38.
                If BlnLc_Customer_UsedStyle(Wk_FileNo) = False AndAlso _
                    BlnLc_Goods_UsedStyle(Wk_FileNo) = True Then
                    ' UseTableName is read by the slot number here. If the item at that position
                    ' is not an NSD_DataFileInfoName, DirectCast throws, and the Catch below ends
                    ' InitDataFileInfo with False without opening the management file.
                    DirectCast(ClsPub_DataFile.UseTableName.Item(Wk_FileNo), NSDDataFile.NSD_DataFileInfoName).UsedStyle = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                End If
            Next

            ' Opened only after every table has been registered and the unused ones stopped.
            If (ClsPub_DataFile.OpenFile_Management = False) Then
                NSDMsgBox("管理ファイルがオープンできません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            ' This is the only Return True in the method. Every other way out, including the
            ' silent Catch, leaves the False set at the top.
            Return True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Reads the management record into a new record-info object, then returns True when its major
    ''' version equals IntPub64_DataVersion_Major. There is no Try here, so an exception from the
    ''' read goes to the caller instead of becoming a False result.
    ''' </summary>
    Friend Function IsUsedDataVersion() As Boolean
        IsUsedDataVersion = False
        Dim ClsLc_Info As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, ClsLc_Info)

        ' Only the major data version is compared, so files that differ in minor version are
        ' accepted. ClsPub_DataFile must already be set up by InitDataFileInfo.
        If ClsLc_Info.Int64_Version_Major = IntPub64_DataVersion_Major Then
            Return True
        Else
            Return False
        End If

    End Function

#Region " サブルーチン "
    ''' <summary>
    ''' Returns False at once when ClsPub_Table is Nothing, and InitDataFileInfo then goes on. Any
    ''' other False ends InitDataFileInfo with False. On success, every known table is registered
    ''' with ClsPub_DataFile.
    ''' </summary>
    Private Function SetFileInfo(ByVal IntVal_PgStyle As NSD_Program_Style, ByVal IntVal_UsedHeaderCount As Integer) As Boolean
        SetFileInfo = False

        ' Any exception inside the walk or the pattern writing ends SetFileInfo with False.
        ' InitDataFileInfo then returns False too, because ClsPub_Table is set at that point.
        ' Tables registered before the exception stay registered on ClsPub_DataFile.
        Try

            If ClsPub_Table Is Nothing Then
                Exit Function
            End If

            Dim StrLc_Point As String
            Dim ClsLc_DataFileInfo As NSDDataFile.NSD_DataFileInfo
            Dim StrLc_FileName As String
            Dim StrLc_ManagementName As String
            Dim AryLc_FileClass() As System.Type
            Dim BlnLc_UniqueOK As Boolean

            ' The dot and "Management" are the fixed pieces. After the per-table Select they are
            ' joined with each table's base name to form the data file name and the search
            ' management file name.
            StrLc_Point = "."
            StrLc_ManagementName = "Management"
            ' Slots 0 to 38, one per table number. Every table number given a case here or in the
            ' customer and goods helpers must stay within this range.
            ReDim ClsPub_Table.IntPub_TableFileNo(39 - 1)
            '-------------------------------------------------
            'プログラムがそのテーブルに対してデータの出力をする時、
            'データの加工用データとして使う為の、分集計する事の出来るテーブルNo
            '-------------------------------------------------
            If ClsPub_Table.ClsPub_OutInfoClassList Is Nothing = True Then
                ' Created only when missing. An empty string goes in for each management table.
                ' For output programs, one entry per registered table follows, in the order the
                ' tables are visited. The pattern writer below reads this list by the same index
                ' it uses for UseTableName.
                ClsPub_Table.ClsPub_OutInfoClassList = New System.Collections.ArrayList
            End If

            '----------------------------------
            '外出しファイルの作成
            '----------------------------------
            Dim Wk_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
            ' The walk starts at Tbl_ServerKanri and moves one table number per pass. It ends only
            ' through the Exit Do in Case Else, at the first number above 38 that neither a case
            ' nor a helper knows. Every path that skips the rest of a pass must therefore advance
            ' Wk_TableNo first, or the loop would visit the same number forever.
            Do

                Select Case Wk_TableNo
                    Case NSDSystemTable.TableNo.Tbl_ServerKanri
                        ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_ServerKanri) = NSDDataFile.NSD_FILE_NO.File_Management

                        'その他出力時のためのセット
                        ClsPub_Table.ClsPub_OutInfoClassList.Add("")
                        ' The management tables use fixed file numbers and leave before a
                        ' NSD_DataFileInfo is built or registered.
                        Wk_TableNo = CType(Wk_TableNo + 1, NSDSystemTable.TableNo)
                        Continue Do
                    Case NSDSystemTable.TableNo.Tbl_ClientKanri
                        ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_ClientKanri) = NSDDataFile.NSD_FILE_NO.File_ClientManagement

                        'その他出力時のためのセット
                        ClsPub_Table.ClsPub_OutInfoClassList.Add("")
                        Wk_TableNo = CType(Wk_TableNo + 1, NSDSystemTable.TableNo)
                        Continue Do
                End Select

                ' A new file info is made on every pass, so no setting from the previous table
                ' carries over. Only tables that reach ClsPub_DataFile.SetFileInfo at the end of
                ' the pass keep theirs.
                ClsLc_DataFileInfo = New NSDDataFile.NSD_DataFileInfo
                ' Cleared so that the only base name joined into the file names is the one a case
                ' or helper sets for this table.
                StrLc_FileName = Nothing
                ' Erased so a case never sees the previous table's type array.
                Erase AryLc_FileClass
                ' Unique-field info is on by default. Only tables that clear this flag skip it.
                BlnLc_UniqueOK = True

                ' Inside this With a leading dot means the new file info. The defaults set just
                ' below apply to every table. The cases and helpers then override what differs,
                ' before the shared naming, search and unique-field steps after the Select.
                With ClsLc_DataFileInfo

                    ' The registered name comes from ClsPub_Table's table-name list for this table
                    ' number, so renaming a table there changes the name it is registered under.
                    .Name = ClsPub_Table.TableName.GetTableName(Wk_TableNo)

                    ' Default record block size. Slip tables raise it to 2048, the customer common
                    ' table to 1280 and the goods common table to 768.
                    .OneDataBlockSize = 512
                    ' Every table records its last input day in the same field,
                    ' StrPub_Field_Name_DataInputLastDay. No case or helper overrides it.
                    .LastWriteDayFieldName = StrPub_Field_Name_DataInputLastDay
                    .InitFolderStyle = NSDDataFile.NSD_DataFileInfo.NSD_DATAFILE_INIT_FOLDER_STYLE.STYLE_Index


                    ' Each case sets up one fixed table. The multi-class cases fill FileType,
                    ' FileClass and FileClassSubName in the same class order, and the two slip
                    ' header cases also attach a style info whose indexes follow that order.
                    Select Case Wk_TableNo

                        Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                            StrLc_FileName = "Otodoke01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Customer)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "お届先№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_15
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            ' A single-class master gets a one-item Type array in FileType, but a
                            ' single instance rather than an array in FileClass. The slip cases
                            ' instead pass Object arrays to FileClass together with
                            ' FileClassSubName.
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_OtodokeInfo)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.NSDTbl_OtodokeInfo

                        Case NSDSystemTable.TableNo.Tbl_Tantousya
                            StrLc_FileName = "Tantousya01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Other)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "担当者№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_16
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_Tantousya)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.NSDTbl_Tantousya

                        Case NSDSystemTable.TableNo.Tbl_Bikou
                            StrLc_FileName = "Bikou01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Other)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "備考№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_17
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_Bikou)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.NSDTbl_Bikou

                        Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                            StrLc_FileName = "NyuukinStyle01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "入金区分№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_18
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.CYRIBEXTbl_NyuukinStyle)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.CYRIBEXTbl_NyuukinStyle

                        Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                            StrLc_FileName = "NyuukinDenpyou01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                            .CountSpecifyFieldName = StrPub_Field_Name_JisyaDenpyouNo
                            .CountSpecifyFieldDispName = "伝票№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouHead02
                            .SetMasterDefaltFileNo()

                            ' Index 0 is the payment header class and index 1 is its detail class.
                            ' The header table lists both types, while the detail table registered
                            ' next lists only the detail type.
                            ReDim AryLc_FileClass(1)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_NyuukinDenpyou)
                            AryLc_FileClass(1) = GetType(NSDSystemTable.NSDTbl_NyuukinMeisai)
                            .FileType = AryLc_FileClass

                            '伝票クラス、明細クラスの実態を作る
                            Dim AryLc_Classinfo(4) As Object
                            Dim AryLc_ClassSubName(4) As String

                            ' One style entry per header class. Payment slips have a single header
                            ' class (index 0), and the detail class is not counted.
                            Dim ClsLc_DenpyouInfo As New NSD_DenpyoDataInfo.NSD_DenpyouStyleInfo(0)

                            AryLc_ClassSubName(0) = "入金伝票"
                            AryLc_Classinfo(0) = New NSDSystemTable.NSDTbl_NyuukinDenpyou

                            AryLc_ClassSubName(1) = "入金明細"
                            AryLc_Classinfo(1) = New NSDSystemTable.NSDTbl_NyuukinMeisai
                            .FileClass = AryLc_Classinfo

                            .FileClassSubName = AryLc_ClassSubName

                            .OneDataBlockSize = 2048

                            With ClsLc_DenpyouInfo
                                .Int_ExclusiveDenpyouLargeKindNo(0) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
                                .Int_DenpyouSaikenStyle(0) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin

                                ' Inside the nested With, "." refers to ClsLc_DenpyouInfo, so the
                                ' file info's own FileNo is named explicitly.
                                .Int_Denpyou_HeaderFileNo(0) = ClsLc_DataFileInfo.FileNo

                                ' Must equal the FileNo given to the Tbl_NyukinMeisai case, so
                                ' that payment headers find their detail lines.
                                .Int_Denpyou_MeisaiFileNo(0) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai02

                            End With

                            ' Only the two slip header tables attach a style info through
                            ' DataObject. The detail tables, the fixed masters and every table
                            ' built by the helpers leave it unset.
                            .DataObject = ClsLc_DenpyouInfo
                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind
                            .DataUseFieldName = Nothing

                        Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                            StrLc_FileName = "NyuukinMeisai01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            ' The detail table has empty count field names, while its header
                            ' counts records by the own slip number field. It shares the header's
                            ' folder and its header-detail style.
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai02
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_NyuukinMeisai)
                            .FileType = AryLc_FileClass

                            '伝票クラス、明細クラスの実態を作る
                            Dim AryLc_Classinfo(0) As Object
                            Dim AryLc_ClassSubName(0) As String

                            AryLc_ClassSubName(0) = "入金明細"
                            AryLc_Classinfo(0) = New NSDSystemTable.NSDTbl_NyuukinMeisai
                            .FileClass = AryLc_Classinfo

                            .FileClassSubName = AryLc_ClassSubName

                            .OneDataBlockSize = 2048

                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind
                            .DataUseFieldName = Nothing

                        Case NSDSystemTable.TableNo.Tbl_Saiken
                            StrLc_FileName = "Saiken01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Nyuukin)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_19
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.CYRIBEXTbl_Saiken)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.CYRIBEXTbl_Saiken
                            ' Payment balance records register no unique-field info.
                            BlnLc_UniqueOK = False

                        Case NSDSystemTable.TableNo.Tbl_Tanka
                            StrLc_FileName = "Tanka01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Goods)
                            ' Link master style. This puts unit prices among the tables that get a
                            ' default export pattern.
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER
                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_41
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_Tanka)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.NSDTbl_Tanka
                        Case NSDSystemTable.TableNo.Tbl_Bunrui
                            StrLc_FileName = "Bunrui01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Other)
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "分類№"

                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "分類№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_42
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_Bunrui)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.NSDTbl_Bunrui
                        Case NSDSystemTable.TableNo.Tbl_ZipCode
                            StrLc_FileName = "ZipCode01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Zip)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_ZipCode01
                            .SetMasterDefaltFileNo()

                            ReDim AryLc_FileClass(0)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_ZipCode)
                            .FileType = AryLc_FileClass
                            .FileClass = New NSDSystemTable.NSDTbl_ZipCode
                            ' Zip codes register no unique-field info.
                            BlnLc_UniqueOK = False

                        Case NSDSystemTable.TableNo.Tbl_UriageDenpyou

                            StrLc_FileName = "UriageDenInfo01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Denpyou)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                            ' The sales pair uses STYLE_HEAD_MEISAI_ANY_STYLE where the payment
                            ' pair uses STYLE_HEAD_MEISAI. The sales tables are the ones that
                            ' carry ten classes each: one common class and one class per header
                            ' kind.
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE
                            .CountSpecifyFieldName = StrPub_Field_Name_JisyaDenpyouNo
                            .CountSpecifyFieldDispName = "自社伝票№"

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouHead01
                            .SetMasterDefaltFileNo()

                            ' The order of FileType, AryLc_Classinfo, AryLc_ClassSubName and the
                            ' ClsLc_DenpyouInfo indexes must stay the same. Index 0 is the common
                            ' header, and 1 to 9 are the slip-specific headers.
                            ReDim AryLc_FileClass(9)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.CYRIBEXTbl_UriageCommonHeader)
                            AryLc_FileClass(1) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info)
                            AryLc_FileClass(2) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info)
                            AryLc_FileClass(3) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info)
                            AryLc_FileClass(4) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info)
                            AryLc_FileClass(5) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info)
                            AryLc_FileClass(6) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info)
                            AryLc_FileClass(7) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info)
                            AryLc_FileClass(8) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info)
                            AryLc_FileClass(9) = GetType(NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info)
                            .FileType = AryLc_FileClass

                            Dim AryLc_Classinfo(9) As Object
                            Dim AryLc_ClassSubName(9) As String

                            ' Ten entries (0 to 9), one per header class listed above.
                            Dim ClsLc_DenpyouInfo As New NSD_DenpyoDataInfo.NSD_DenpyouStyleInfo(9)
                            Dim IntLc_ClassCount As Integer
                            IntLc_ClassCount = 0

                            ' IntLc_ClassCount is set to a fixed value before each block rather
                            ' than incremented, so each block writes to the slot named in its own
                            ' first line. Moving a block does not shift the others, but its index
                            ' must still match the FileType entry for the same class.
                            IntLc_ClassCount = 0
                            AryLc_ClassSubName(IntLc_ClassCount) = "売上伝票"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.CYRIBEXTbl_UriageCommonHeader
                            ' The common header belongs to no large kind and no header kind, so
                            ' both stay D_Unknown.
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ' The dot here still means the file info, so .FileNo is
                            ' File_DenpyouHead01. All ten header classes record this table as
                            ' their header file.
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ' Every sales header class points to File_DenpyouMeisai01, the FileNo
                            ' of the Tbl_UriageMeisai case.
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 1
                            AryLc_ClassSubName(IntLc_ClassCount) = "百貨店統一伝票(仕入用)"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
                            ' Both department-store classes share the large kind D_Hyakaten but
                            ' carry different header kinds, D_Hyakaten01 and D_Hyakaten02. A
                            ' company that uses both therefore counts two header kinds in
                            ' InitDataFileInfo.
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 2
                            AryLc_ClassSubName(IntLc_ClassCount) = "百貨店統一伝票(仕入タイプ用)"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 3
                            AryLc_ClassSubName(IntLc_ClassCount) = "家具統一伝票"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 4
                            AryLc_ClassSubName(IntLc_ClassCount) = "菓子統一伝票"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 5
                            AryLc_ClassSubName(IntLc_ClassCount) = "業際統一伝票"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 6
                            AryLc_ClassSubName(IntLc_ClassCount) = "統一伝票C様式"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 7
                            AryLc_ClassSubName(IntLc_ClassCount) = "統一伝票E様式"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 8
                            AryLc_ClassSubName(IntLc_ClassCount) = "スポーツ統一伝票"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            IntLc_ClassCount = 9
                            AryLc_ClassSubName(IntLc_ClassCount) = "ターンアラウンド用"
                            AryLc_Classinfo(IntLc_ClassCount) = New NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
                            ClsLc_DenpyouInfo.Int_ExclusiveDenpyouLargeKindNo(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                            ClsLc_DenpyouInfo.Int_DenpyouHeaderKind(IntLc_ClassCount) = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                            ClsLc_DenpyouInfo.Int_DenpyouSaikenStyle(IntLc_ClassCount) = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            ClsLc_DenpyouInfo.Int_Denpyou_HeaderFileNo(IntLc_ClassCount) = .FileNo
                            ClsLc_DenpyouInfo.Int_Denpyou_MeisaiFileNo(IntLc_ClassCount) = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01

                            ' FileClass takes the Object array of instances, while FileType took
                            ' the Type array. Both run from 0 to 9, and index N of each is the
                            ' same class.
                            .FileClass = AryLc_Classinfo
                            .FileClassSubName = AryLc_ClassSubName

                            .OneDataBlockSize = 2048

                            .DataObject = ClsLc_DenpyouInfo
                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind
                            .DataUseFieldName = Nothing

                            ' Comma list of field names that may hold line breaks. The memo field
                            ' is appended after the cases, for both slip header tables.
                            .CrLf_FieldNames = "Str_BR,Str_CustomerName1,Str_EigyousyoName,Str_Field_A,Str_Field_B,Str_Field_C," & _
                                        "Str_Field_D,Str_Field_E,Str_Field_F,Str_Field_G,Str_Field_H,Str_Field_I,Str_Field_J,Str_Field_K,Str_Field_L," & _
                                        "Str_HinbetuNo,Str_HinNo,Str_HyakatenCode,Str_HyakatenName,Str_IDCode,Str_MiseBetu,Str_MiseCode,Str_MisedasiArea,Str_Nefuda," & _
                                        "Str_NouhinArea,Str_OkuriBikou,Str_OtodokesakiAddress,Str_SiireKeitai,Str_Syubetu1,Str_Syubetu2,Str_TaxKind,Str_Tekiyo,Str_Tekiyo1," & _
                                        "Str_Tekiyo2,Str_Tekiyou1,Str_Tekiyou2,Str_TokuisakiName,Str_TokuisakiName2,Str_TorihikisakiCode,Str_TorihikisakiName"


                        Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                            StrLc_FileName = "UriageMeisai01"
                            .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Denpyou)
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                            .DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE
                            .CountSpecifyFieldName = ""
                            .CountSpecifyFieldDispName = ""

                            .FileNo = NSDDataFile.NSD_FILE_NO.File_DenpyouMeisai01
                            .SetMasterDefaltFileNo()

                            ' Same class order as the sales header table: common first, then
                            ' department store 01 and 02, furniture, confectionery, Gyousai, C, E,
                            ' sports and turnaround. This lets class N of the header pair with
                            ' class N of the detail table.
                            ReDim AryLc_FileClass(9)
                            AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info)
                            AryLc_FileClass(1) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)
                            AryLc_FileClass(2) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)
                            AryLc_FileClass(3) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)
                            AryLc_FileClass(4) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)
                            AryLc_FileClass(5) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)
                            AryLc_FileClass(6) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)
                            AryLc_FileClass(7) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)
                            AryLc_FileClass(8) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info)
                            AryLc_FileClass(9) = GetType(NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info)
                            .FileType = AryLc_FileClass

                            '伝票クラス、明細クラスの実態を作る
                            Dim AryLc_Classinfo(9) As Object
                            Dim AryLc_ClassSubName(9) As String

                            AryLc_ClassSubName(0) = "売上伝票明細)"
                            AryLc_Classinfo(0) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info
                            AryLc_ClassSubName(1) = "売上伝票明細(百貨店 [仕入伝票])"
                            AryLc_Classinfo(1) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
                            AryLc_ClassSubName(2) = "売上伝票明細(百貨店 [仕入伝票(タイプ用Ⅱ型)])"
                            AryLc_Classinfo(2) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
                            AryLc_ClassSubName(3) = "売上伝票明細(家具統一伝票)"
                            AryLc_Classinfo(3) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
                            AryLc_ClassSubName(4) = "売上伝票明細(菓子統一伝票)"
                            AryLc_Classinfo(4) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
                            AryLc_ClassSubName(5) = "売上伝票明細(業際統一伝票)"
                            AryLc_Classinfo(5) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
                            AryLc_ClassSubName(6) = "売上伝票明細(統一伝票C様式)"
                            AryLc_Classinfo(6) = New NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info
                            AryLc_ClassSubName(7) = "売上伝票明細(統一伝票E様式)"
                            AryLc_Classinfo(7) = New NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
                            AryLc_ClassSubName(8) = "売上伝票明細(スポーツ統一伝票型)"
                            AryLc_Classinfo(8) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
                            AryLc_ClassSubName(9) = "売上伝票明細(ターンアラウンド用)"
                            AryLc_Classinfo(9) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info

                            .FileClass = AryLc_Classinfo

                            .FileClassSubName = AryLc_ClassSubName

                            .OneDataBlockSize = 2048

                            .DenpyouKindFieldName = StrPub_Field_Name_DenpyouKind
                            .DataUseFieldName = Nothing

                            ' The detail table's line-break list is complete at this point. The
                            ' memo field is appended after the Select only for the two header
                            ' tables.
                            .CrLf_FieldNames = "Str_Bikou,Str_CommonCode,Str_Field_A,Str_Field_D,Str_GoodsCode,Str_Hikiai,Str_HinName,Str_MeisaiCheck,Str_OderNo,Str_Tekiyo"

                        Case Else

                            '取引先系のテーブル、商品系のテーブルの設定
                            If SetFileInfo_Customer(Wk_TableNo, ClsLc_DataFileInfo, StrLc_FileName) = True Then
                                ' The helpers set no folder, so the caller assigns it here:
                                ' customer tables go under the customer info folder and goods
                                ' tables under the goods info folder.
                                .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Customer)
                            ElseIf SetFileInfo_Goods(Wk_TableNo, ClsLc_DataFileInfo, StrLc_FileName) = True Then
                                .Folder = GetSystemInfoFolder(NSD_SystemInfoFolder_No.Info_Goods)
                            Else
                                ' When no case, customer helper or goods helper knows a table
                                ' number, that number is skipped. The walk ends at the first
                                ' unknown number above 38. Known numbers must therefore stay at or
                                ' below 38, or the walk would index past IntPub_TableFileNo.
                                If Wk_TableNo > 38 Then
                                    ' The unused info object is released before leaving the loop.
                                    ClsLc_DataFileInfo.Dispose()
                                    Exit Do
                                End If
                                ' Unknown numbers at or below 38 just move on, so gaps in the
                                ' table numbering are allowed. Such numbers keep the 0 that the
                                ' ReDim gave them in IntPub_TableFileNo.
                                Wk_TableNo = CType(Wk_TableNo + 1, NSDSystemTable.TableNo)
                                Continue Do
                            End If

                    End Select

                    ' The file names follow the table's base name. For "Tanka01" they are
                    ' "Tanka01." plus the data extension, and "Tanka01_SManagement." plus the same
                    ' extension for the search management file.
                    .FileName = StrLc_FileName & StrLc_Point & StrPub_DataFileExt_NSD
                    .SearchManagementFileName = StrLc_FileName & "_S" & StrLc_ManagementName & StrLc_Point & StrPub_DataFileExt_NSD

                    If (Wk_TableNo = NSDSystemTable.TableNo.Tbl_NyukinDenpyou OrElse Wk_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou) Then
                        ' A comma is added only when a list already exists. The payment slip
                        ' header sets no list, so it ends up with the memo field alone.
                        If String.IsNullOrEmpty(.CrLf_FieldNames) = False Then .CrLf_FieldNames &= ","
                        .CrLf_FieldNames &= StrPub_Field_Name_Memo
                    End If

                    '検索情報の作成___________________________
                    Dim AryLc_SearchNameItem() As NSDSystemTable.NSDSearch_ItemName
                    ' These are the search items for class 0 of this table. The same array is
                    ' renamed below and then passed to SetSearchAndHelpInfo, and its first item
                    ' feeds the unique-field step, so date labels changed here reach both.
                    AryLc_SearchNameItem = ClsPub_Table.GetSearchInfoNameItem(Wk_TableNo, 0)

                    ' Only when exactly one sales header kind is in use are the generic date
                    ' placeholders in search and export names replaced by that header's own date
                    ' labels.
                    If Wk_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou AndAlso IntVal_UsedHeaderCount = 1 Then
                        '売上伝票のヘッダーが一つの場合は
                        Dim StrLc_SearchDateValue As String = Nothing
                        Dim StrLc_SearchDate2Value As String = Nothing
                        Dim ClsLc_YMD As NSDSystemTable.NSD_UriageCommonNameInfo
                        '伝票の中で売上伝票の使われている一つの年月日の場合、問題ない
                        Dim BlnLc_SearchDate2 As Boolean = True

                        '一つのヘッダーの時、特殊処理(今は)  2008.09.22
                        For WK_HeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = 0 To ClsPub_Table.MyCompanyInfo.DenpyouUsedHeader.Length - 1
                            ' Reads the per-header used flags that InitDataFileInfo assigned to
                            ' DenpyouUsedHeader just before it called SetFileInfo.
                            If ClsPub_Table.MyCompanyInfo.DenpyouUsedHeader(WK_HeaderKind) = True Then
                                ' A used kind that matches no case leaves both labels Nothing. The
                                ' Replace calls below then remove the placeholders from the names
                                ' instead of filling them.
                                Select Case WK_HeaderKind
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                                        StrLc_SearchDateValue = "日付"
                                        StrLc_SearchDate2Value = "納期"
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                                        StrLc_SearchDateValue = "発注日"
                                        StrLc_SearchDate2Value = "納品予定日"
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                                        StrLc_SearchDateValue = "発行年月日"
                                        StrLc_SearchDate2Value = "日付2"
                                        ' Header kinds that set this flag to False have no second
                                        ' date. Names that carried the second-date placeholder are
                                        ' hidden from lists and left off default exports.
                                        BlnLc_SearchDate2 = False
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                                        StrLc_SearchDateValue = "仕入年月日"
                                        StrLc_SearchDate2Value = "卸年月日"
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                                        StrLc_SearchDateValue = "発注日"
                                        StrLc_SearchDate2Value = "年月日"
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                                        StrLc_SearchDateValue = "年月日"
                                        StrLc_SearchDate2Value = "日付2"
                                        BlnLc_SearchDate2 = False
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                                        StrLc_SearchDateValue = "出荷日"
                                        StrLc_SearchDate2Value = "日付2"
                                        BlnLc_SearchDate2 = False
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                                        StrLc_SearchDateValue = "年月日"
                                        StrLc_SearchDate2Value = "日付2"
                                        BlnLc_SearchDate2 = False
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                                        StrLc_SearchDateValue = "発注日"
                                        StrLc_SearchDate2Value = "納品日"
                                End Select
                                Exit For
                            End If
                        Next WK_HeaderKind

                        ' Supplies the two placeholder strings that the item names carry:
                        ' StrPub_YMD1 for the first date and StrPub_YMD2 for the second.
                        ClsLc_YMD = New NSDSystemTable.NSD_UriageCommonNameInfo

                        Dim StrLc_OLDDispName As String
                        Dim StrLc_NewDispName As String

                        ' Every search item of class 0 is checked, not only the date items. Names
                        ' that contain neither placeholder pass through unchanged and keep their
                        ' list style.
                        For Wk_Count As Integer = 0 To AryLc_SearchNameItem.Length - 1
                            With AryLc_SearchNameItem(Wk_Count)
                                StrLc_OLDDispName = CloneStringValue(.DispName)
                                ' The name with the second-date placeholder removed. It differs
                                ' from the original name only when the original contained that
                                ' placeholder. That is how items tied to the second date are
                                ' found.
                                StrLc_NewDispName = CloneStringValue(.DispName).Replace(ClsLc_YMD.StrPub_YMD2, Nothing)
                                ' YMD1 is replaced before YMD2. Worked case with a Kagu header: a
                                ' name that holds the second-date placeholder gets "日付2" in its
                                ' place, differs from StrLc_NewDispName, and is hidden below
                                ' because BlnLc_SearchDate2 is False. With a Kashi header the same
                                ' name gets "卸年月日" and stays listed.
                                .DispName = .DispName.Replace(ClsLc_YMD.StrPub_YMD1, StrLc_SearchDateValue)
                                .DispName = .DispName.Replace(ClsLc_YMD.StrPub_YMD2, StrLc_SearchDate2Value)
                                ' Hides the item from the search list only for headers without a
                                ' second date.
                                If StrLc_OLDDispName <> StrLc_NewDispName AndAlso BlnLc_SearchDate2 = False Then
                                    .DispListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_Unknown
                                End If
                            End With
                        Next

                        '出力情報のセット
                        Dim ClsLc_UriageOutInfo As NSDSystemTable.NSDOut_UriageCommonHeaderInfo

                        ' Only class 0, the common header, gets its export names relabelled.
                        ClsLc_UriageOutInfo = ClsPub_Table.GetOutInfoName(Wk_TableNo, 0)
                        ' Applies the same rename as for the search items, here to both the
                        ' display name and the export column name of class 0's output items. The
                        ' test for a second-date item still compares display names only.
                        For Wk_Cnt As Integer = 0 To ClsLc_UriageOutInfo.Items.Length - 1
                            With ClsLc_UriageOutInfo.Items(Wk_Cnt)
                                StrLc_OLDDispName = CloneStringValue(.DispName)
                                StrLc_NewDispName = CloneStringValue(.DispName).Replace(ClsLc_YMD.StrPub_YMD2, Nothing)
                                .DispName = .DispName.Replace(ClsLc_YMD.StrPub_YMD1, StrLc_SearchDateValue)
                                .DispName = .DispName.Replace(ClsLc_YMD.StrPub_YMD2, StrLc_SearchDate2Value)
                                .OutName = .OutName.Replace(ClsLc_YMD.StrPub_YMD1, StrLc_SearchDateValue)
                                .OutName = .OutName.Replace(ClsLc_YMD.StrPub_YMD2, StrLc_SearchDate2Value)
                                ' Items tied to a missing second date stay available but are off
                                ' in the default export.
                                If StrLc_OLDDispName <> StrLc_NewDispName AndAlso BlnLc_SearchDate2 = False Then
                                    .DefaultOnOff = False
                                End If
                            End With
                        Next

                        ClsLc_YMD = Nothing

                    End If

                    ' New objects are made for each table, so search keys and unique-field
                    ' settings never carry over from one table to the next.
                    Dim ClsRef_MemorySearchInfo As New NSDDataFile.NSD_MEMORY_SEARCH_INFO
                    Dim ClsRef_UniqedInfo As New NSDDataFile.NSD_UNIQUEDATA_FIELD_INFO

                    '検索キーの設定
                    SetSearchAndHelpInfo(ClsLc_DataFileInfo, StrLc_FileName, AryLc_SearchNameItem _
                                         , ClsRef_MemorySearchInfo)
                    ' The search keys and help lists built above are copied onto the file info
                    ' here, before the table is registered.
                    .SearchInfo() = ClsRef_MemorySearchInfo.SearchNameInfo
                    .SearchHelpDispInfo = ClsRef_MemorySearchInfo.SearchDispNameInfo
                    .MemoryOrFileSearch = False '文字列優先検索

                    '一意になる情報の設定
                    Dim StrLc_DispName As String
                    Dim StrLc_FieldName As String


                    ' The unique field is always the first search item, so GetSearchInfoNameItem
                    ' must return at least one item for tables that keep this flag.
                    If BlnLc_UniqueOK = True Then

                        ' Uniqueness is defined by the first search item. Its display name and its
                        ' full InsideName, which may be a comma list, go to AddUniqueInfo together
                        ' with the file info.
                        StrLc_DispName = AryLc_SearchNameItem(0).DispName
                        StrLc_FieldName = AryLc_SearchNameItem(0).InsideName
                        ClsRef_UniqedInfo.AddUniqueInfo(ClsLc_DataFileInfo, StrLc_DispName, StrLc_FieldName)
                        .UniqueDataFieldInfo = ClsRef_UniqedInfo

                    Else

                        ' Only Tbl_Saiken and Tbl_ZipCode clear the flag, so they are the only
                        ' tables that reach this branch. Every customer and goods table keeps
                        ' unique info, because the helpers cannot change this local flag.
                        .UniqueDataFieldInfo = Nothing
                    End If

                End With

                ' PG_DataOut is a bit flag. A style value of 3 (write plus output) passes this
                ' test, and a value of 1 does not.
                If (IntVal_PgStyle And NSD_Program_Style.PG_DataOut) Then
                    ' Single-class tables store their output info directly. Multi-class tables
                    ' store an ArrayList with one entry per class, in FileType order, which the
                    ' pattern writer above reads back by class index.
                    If ClsLc_DataFileInfo.FileType.Length = 1 Then
                        ClsPub_Table.ClsPub_OutInfoClassList.Add(ClsPub_Table.GetOutInfoName(Wk_TableNo, 0))
                    Else
                        Dim IntLc_Loop As Integer
                        Dim ClsLc_OutInfoList As New System.Collections.ArrayList
                        ' For the sales header table this adds ten entries, indexes 0 to 9 in
                        ' FileType order. The payment header adds two.
                        For IntLc_Loop = 0 To ClsLc_DataFileInfo.FileType.Length - 1
                            ClsLc_OutInfoList.Add(ClsPub_Table.GetOutInfoName(Wk_TableNo, IntLc_Loop))
                        Next

                        ClsPub_Table.ClsPub_OutInfoClassList.Add(ClsLc_OutInfoList)
                    End If
                End If

                ' Records the data file number for each table number, so later lookups by table
                ' find the file.
                ClsPub_Table.IntPub_TableFileNo(Wk_TableNo) = ClsLc_DataFileInfo.FileNo
                ' Tables reach ClsPub_DataFile only here. The two management tables and any table
                ' number with no case skip this step.
                ClsPub_DataFile.SetFileInfo(ClsLc_DataFileInfo)
                Wk_TableNo = CType(Wk_TableNo + 1, NSDSystemTable.TableNo)
            Loop


            ' Default patterns are written only when the client data folder exists and the program
            ' has PG_DataOut set.
            If IsFolder(ClsPub_PgInfo.Str_SystemClientDataFolder) = True Then
                If (IntVal_PgStyle And NSD_Program_Style.PG_DataOut) Then

                    Dim StrLc_OutPattenFileName As String
                    Dim StrLc_OutFolderName As String = ClsPub_PgInfo.Str_SystemClientDataFolder
                    ' Adds a trailing separator when missing, so the folder name is appended as a
                    ' subfolder rather than joined onto the last path segment.
                    If StrLc_OutFolderName.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
                        StrLc_OutFolderName &= IO.Path.DirectorySeparatorChar
                    End If
                    StrLc_OutFolderName &= ClsPub_Table.CstClsStr_OutInfo_FolderName

                    Dim IntLc_FileNo As Integer

                    Dim Wk_Count As Integer
                    ' Each registered table is looked up by its file number through
                    ' ClsPub_DataFile.Item to read its table style and class count. Wk_Count also
                    ' picks the matching entry in ClsPub_OutInfoClassList below.
                    For Wk_Count = 0 To ClsPub_DataFile.UseTableName.Count - 1
                        IntLc_FileNo = DirectCast(ClsPub_DataFile.UseTableName.Item(Wk_Count), NSDDataFile.NSD_DataFileInfoName).FileNo

                        ' Only source, sub and link master tables get a default export pattern.
                        ' Plain masters and slip tables are skipped.
                        Select Case ClsPub_DataFile.Item(CType(IntLc_FileNo, NSDDataFile.NSD_FILE_NO)).DataTableStyle
                            Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub _
                                , NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER_SOURCE, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER_SUB
                                Dim Wk_Cnt_2 As Integer
                                ' One default pattern is made per class of the table. A
                                ' single-class table such as Tanka gives one pass, with class
                                ' index 0.
                                For Wk_Cnt_2 = 0 To ClsPub_DataFile.Item(CType(IntLc_FileNo, NSDDataFile.NSD_FILE_NO)).FileType.Length - 1

                                    ' This path is used twice: as the existence test just below,
                                    ' and as the file that Write_PatternList writes at the end of
                                    ' the pass.
                                    StrLc_OutPattenFileName = ClsPub_Table.GetPattenFileName(IntLc_FileNo, Wk_Cnt_2, Nothing, True)
                                    ' An existing pattern file is never overwritten, so patterns
                                    ' the user has edited survive a restart. Only missing defaults
                                    ' are created.
                                    If IsFile(StrLc_OutPattenFileName) = True Then
                                        Continue For
                                    End If

                                    ' Using disposes the pattern info at the end of each class
                                    ' pass, including when Continue For leaves the block early for
                                    ' a class without output info.
                                    Using ClsLc_OutPattenInfo As New NSDClass.NSD_OutPatternInfo

                                        Dim StrLc_PattenFileName As String
                                        ' Pattern data files get the base name plus "0001", so the
                                        ' default pattern is always the first one.
                                        StrLc_PattenFileName = ClsPub_Table.CstClsStr_OutInfo_FileName & "0001"

                                        Dim IntLc_ItemCount As Integer = 0
                                        ' Starts as Nothing. Each class either gets an item array
                                        ' from its entry below or leaves the pass through Continue
                                        ' For before the counting loop reads it.
                                        Dim AryLc_Name() As NSDSystemTable.NSDOut_ItemName = Nothing
                                        Dim ClsLc_OutName As NSDSystemTable.NSDOut_ItemNames
                                        ' Wk_Count indexes both UseTableName and
                                        ' ClsPub_OutInfoClassList, so both lists must hold the
                                        ' tables in the same order. An entry is an ArrayList for
                                        ' multi-class tables, and a single output-info object
                                        ' otherwise.
                                        If TypeOf ClsPub_Table.ClsPub_OutInfoClassList.Item(Wk_Count) Is System.Collections.ArrayList Then
                                            ' A class with no output info gets no default pattern.
                                            If ClsPub_Table.ClsPub_OutInfoClassList.Item(Wk_Count).Item(Wk_Cnt_2) Is Nothing = False Then
                                                ' ArrayList items are typed Object, so .Item and
                                                ' .Items on the entry are resolved at run time. A
                                                ' multi-class entry must therefore hold objects that
                                                ' expose Items.
                                                AryLc_Name = ClsPub_Table.ClsPub_OutInfoClassList.Item(Wk_Count).Item(Wk_Cnt_2).Items

                                            Else
                                                Continue For
                                            End If
                                        Else
                                            ' A single-class entry is the output-info object
                                            ' itself, read through its Items.
                                            AryLc_Name = ClsPub_Table.ClsPub_OutInfoClassList.Item(Wk_Count).Items
                                        End If

                                        ' Two passes: first count the items that are on by
                                        ' default, then copy them. When none are on, Items becomes
                                        ' an empty array (upper bound -1).
                                        For Wk_Item As Integer = 0 To AryLc_Name.Length - 1
                                            ' Worked count: a class with 12 items, 5 of them on by
                                            ' default, gives IntLc_ItemCount 5. Items then gets
                                            ' slots 0 to 4, and the second pass fills them in item
                                            ' order.
                                            If AryLc_Name(Wk_Item).DefaultOnOff = True Then IntLc_ItemCount += 1
                                        Next

                                        ClsLc_OutName = New NSDSystemTable.NSDOut_ItemNames
                                        ReDim ClsLc_OutName.Items(IntLc_ItemCount - 1)

                                        IntLc_ItemCount = 0
                                        For Wk_Item As Integer = 0 To AryLc_Name.Length - 1
                                            If AryLc_Name(Wk_Item).DefaultOnOff = True Then
                                                ClsLc_OutName.Items(IntLc_ItemCount) = New NSDSystemTable.NSDOut_ItemName
                                                ClsLc_OutName.Items(IntLc_ItemCount) = AryLc_Name(Wk_Item)
                                                IntLc_ItemCount += 1
                                            End If
                                        Next

                                        ' The pattern data file, named with the "0001" suffix, is
                                        ' written before the pattern list that names it.
                                        ClsPub_Table.Write_OutInfo _
                                            (ClsPub_Table.GetPattenFileName(IntLc_FileNo, Wk_Cnt_2, StrLc_PattenFileName, True), ClsLc_OutName)

                                        ' Registers the default pattern under its display name and
                                        ' data file, and then writes the pattern list file checked
                                        ' above.
                                        ClsLc_OutPattenInfo.AddItem("パターン1", StrLc_PattenFileName, AryLc_Name.Length)

                                        ' The pattern added just above carries AryLc_Name.Length,
                                        ' the count of all items of the class, not only the ones
                                        ' copied into the pattern. The list is written to the path
                                        ' tested at the start of the pass.
                                        ClsLc_OutPattenInfo.Write_PatternList(StrLc_OutPattenFileName, ClsLc_OutPattenInfo)
                                    End Using
                                Next

                            Case Else
                                Continue For

                        End Select
                    Next
                End If


            End If
            ' Also reached when the client data folder is missing or the program is not an output
            ' program. Pattern writing is then skipped, and the result is still True.
            Return True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 得意先関係のテーブル新設
    ''' </summary>
    Private Function SetFileInfo_Customer(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByRef ClsRef_DataFileInfo As NSDDataFile.NSD_DataFileInfo _
                                          , ByRef StrRef_FileName As String) As Boolean
        SetFileInfo_Customer = False

        ' An exception leaves the result False. SetFileInfo then offers the same file info to the
        ' goods helper, with whatever this helper had set before the failure still on it.
        Try

            Dim AryLc_FileClass() As System.Type

            With ClsRef_DataFileInfo

                ' Numbers outside this list fall through the Select: the file info is not changed
                ' and the result stays False.
                Select Case IntVal_TableNo

                    Case _
                        NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info, _
                        NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info, _
                        NSDSystemTable.TableNo.Tbl_CustomerKaguInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerKashiInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerSportsInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo, _
                        NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo

                        ' Each customer table has one class. AryLc_FileClass(0) is filled in the
                        ' inner case and assigned to FileType after it.
                        ReDim AryLc_FileClass(0)

                        ' The inner With names the same file info as the outer one, so both dots
                        ' refer to ClsRef_DataFileInfo.
                        With ClsRef_DataFileInfo
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub
                            ' These defaults apply to every customer sub table. The common
                            ' customer table overrides them just below, so they must be set before
                            ' the inner Select.
                            .SourceNo = 3
                            .LinkDataParentIDFieldName = "Int64_LinkDataParentID"

                            Select Case IntVal_TableNo
                                '親の得意先
                                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

                                    ' The common customer table is the source record. It has no
                                    ' parent link and carries the link ID that the sub tables
                                    ' refer to.
                                    .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                                    .SourceNo = -1
                                    .LinkDataParentIDFieldName = Nothing

                                    StrRef_FileName = "CustomerCommonInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_01
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerCommonInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerCommonInfo

                                    .LinkDataIDFieldName = StrPub_Field_Name_LinkDataID

                                    ' The common customer table is the only customer table given a
                                    ' larger block, 1280, and here its address and shipping-label
                                    ' name are marked as fields that may hold line breaks.
                                    .CrLf_FieldNames = "Str_Address,Str_Okurijyou_Name"
                                    .OneDataBlockSize = 1280

                                ' The delivery list table sets no line-break fields and keeps the
                                ' 512 block size set in SetFileInfo.
                                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo

                                    StrRef_FileName = "CustomerOtodokeList01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_02
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerOtodokeListInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerOtodokeListInfo

                                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info

                                    StrRef_FileName = "CustomerHyakaten1Info01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_03
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerHyakaten1Info)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerHyakaten1Info

                                    .CrLf_FieldNames = "Str_Name,Str_HCode,Str_MiseBetu,Str_HinbetuNo,Str_TCode,Str_TName,Str_TaxKind,Str_NouhinArea,Str_MisedashiArea,Str_ColumnB,Str_ColumnC,Str_ColumnD"

                                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info

                                    StrRef_FileName = "CustomerHyakaten02Info01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_04
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerHyakaten02Info)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerHyakaten02Info

                                    .CrLf_FieldNames = "Str_Name,Str_IDCode,Str_HCode,Str_MiseCode,Str_SiireKeitai,Str_HinbetuNo,Str_A,Str_Nefuda,Str_TaxKind,Str_TCode,Str_BR,Str_TName,Str_ColumnB,Str_ColumnC,Str_ColumnD"


                                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo

                                    StrRef_FileName = "CustomerKaguInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_05
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerKaguInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerKaguInfo

                                    .CrLf_FieldNames = "Str_Name,Str_EigyousyoName,Str_TName"

                                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo

                                    StrRef_FileName = "CustomerKashiInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_06
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerKashiInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerKashiInfo

                                    .CrLf_FieldNames = "Str_OtodokeAddress,Str_TName"

                                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo

                                    StrRef_FileName = "CustomerGyousaiInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_07
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerGyousaiInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerGyousaiInfo

                                    .CrLf_FieldNames = "Str_Name,Str_OtodokeAddress,Str_TName"


                                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo

                                    StrRef_FileName = "CustomerTypeCInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_08
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerTypeCInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerTypeCInfo
                                    .CrLf_FieldNames = "Str_Name,Str_TName"


                                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo

                                    StrRef_FileName = "CustomerTypeEInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_09
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerTypeEInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerTypeEInfo

                                    .CrLf_FieldNames = "Str_NouhinArea,Str_TName"


                                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo

                                    StrRef_FileName = "CustomerSportInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_10
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerSportsInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerSportsInfo

                                    .CrLf_FieldNames = "Str_Name,Str_TName"

                                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo

                                    StrRef_FileName = "CustomerTurnaroundInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_11
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_CustomerTurnaroundInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_CustomerTurnaroundInfo
                                    .CrLf_FieldNames = "Str_Field_A,Str_Field_B,Str_Field_C,Str_Field_D,Str_Field_E,Str_Field_F,Str_Field_G,Str_Field_K,Str_Field_H,Str_Field_I,Str_Field_J,Str_Field_L,Str_TName"

                            End Select
                            ' Applied to every customer table after its case, so all of them count
                            ' records by the same number field.
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "取引先№"

                            ' Called after the inner Select, once FileNo holds this table's
                            ' number, in the same order as in the fixed cases of SetFileInfo.
                            .SetMasterDefaltFileNo()
                            ' FileType is assigned last, after the inner case has filled slot 0 of
                            ' the array.
                            .FileType = AryLc_FileClass

                        End With

                        ' True tells SetFileInfo this was a customer table. Any other table number
                        ' returns False, and the goods helper is tried next.
                        Return True

                End Select

            End With

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 商品関係のテーブル新設
    ''' </summary>
    Private Function SetFileInfo_Goods(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByRef ClsRef_DataFileInfo As NSDDataFile.NSD_DataFileInfo _
                                         , ByRef StrRef_FileName As String) As Boolean
        SetFileInfo_Goods = False

        ' An exception leaves the result False. SetFileInfo then treats the number as unknown and
        ' either moves on or ends the walk.
        Try

            Dim AryLc_FileClass() As System.Type

            With ClsRef_DataFileInfo

                Select Case IntVal_TableNo

                    ' Fourteen numbers: the common goods table, nine slip-kind goods tables and
                    ' four carrier tables.
                    Case _
                        NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info, _
                        NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info, _
                        NSDSystemTable.TableNo.Tbl_GoodsKaguInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsKashiInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsSportsInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo, _
                        NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                        ReDim AryLc_FileClass(0)

                        With ClsRef_DataFileInfo
                            ' Goods sub-table defaults, overridden below for the common goods
                            ' table in the same way as for customers.
                            .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub
                            ' Goods sub tables use source number 14, where customer sub tables use
                            ' 3. The common goods table overrides this with -1 below.
                            .SourceNo = 14
                            .LinkDataParentIDFieldName = "Int64_LinkDataParentID"

                            Select Case IntVal_TableNo
                                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo

                                    ' The common goods table is the source record for the goods
                                    ' sub tables and carries the link ID they refer to.
                                    .DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                                    .SourceNo = -1
                                    .LinkDataParentIDFieldName = Nothing

                                    StrRef_FileName = "GoodsCommonInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_21
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsCommonInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsCommonInfo
                                    .LinkDataIDFieldName = StrPub_Field_Name_LinkDataID
                                    ' The common goods table is the only goods table given a
                                    ' larger block, and it sets no line-break fields.
                                    .OneDataBlockSize = 768

                                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info

                                    StrRef_FileName = "GoodsHyakaten1Info01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_22
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsHyakaten1Info)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsHyakaten1Info

                                    .CrLf_FieldNames = "Str_HinName,Str_A,Str_Hikiai,Str_MeisaiD,Str_Bikou"

                                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info

                                    StrRef_FileName = "GoodsHyakaten02Info01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_23
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsHyakaten02Info)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsHyakaten02Info

                                    .CrLf_FieldNames = "Str_HinName,Str_SCode,Str_Check,Str_MeisaiBikou,Str_Bikou"

                                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo

                                    StrRef_FileName = "GoodsKaguInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_24
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsKaguInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsKaguInfo

                                    .CrLf_FieldNames = "Str_Reference,Str_MeisaiBikou,Str_Bikou"

                                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo

                                    StrRef_FileName = "GoodsKashiInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_25
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsKashiInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsKashiInfo

                                    .CrLf_FieldNames = "Str_HinName,Str_CommonCode,Str_Reference,Str_MeisaiBikou,Str_Bikou"

                                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo

                                    StrRef_FileName = "GoodsGyousaiInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_26
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsGyousaiInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsGyousaiInfo

                                    .CrLf_FieldNames = "Str_HinName,Str_MisaiBikou,Str_Bikou"


                                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo

                                    StrRef_FileName = "GoodsTypeCInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_27
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsTypeCInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsTypeCInfo

                                    .CrLf_FieldNames = "Str_HinName,Str_Reference,Str_MeisaiBikou,Str_Bikou"

                                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo

                                    StrRef_FileName = "GoodsTypeEInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_28
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsTypeEInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsTypeEInfo

                                    .CrLf_FieldNames = "Str_Code,Str_HatyuNo,Str_MeisaiCheck,Str_MeisaiTekiyou,Str_Bikou"

                                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo

                                    StrRef_FileName = "GoodsSportsInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_29
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsSportsInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsSportsInfo

                                    .CrLf_FieldNames = "Str_Kuran,Str_MeisaiBikou,Str_Bikou"


                                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo

                                    StrRef_FileName = "GoodsTurnaroundInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_30
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsTurnaroundInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsTurnaroundInfo

                                    .CrLf_FieldNames = "Str_SCode"

                                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo

                                    StrRef_FileName = "GoodsGaldenexInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_31
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsGaldenexInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsGaldenexInfo

                                    .CrLf_FieldNames = "Str_HinName"


                                ' The Sagawa, Seinou and Yubin tables set no line-break fields and
                                ' keep the 512 block size set in SetFileInfo.
                                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo

                                    StrRef_FileName = "GoodsSagawaInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_32
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsSagawaInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsSagawaInfo

                                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo

                                    StrRef_FileName = "GoodsSeinouInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_33
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsSeinouInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsSeinouInfo

                                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo

                                    StrRef_FileName = "GoodsYubinInfo01"

                                    .FileNo = NSDDataFile.NSD_FILE_NO.File_Master_34
                                    AryLc_FileClass(0) = GetType(NSDSystemTable.NSDTbl_GoodsYubinInfo)
                                    .FileClass = New NSDSystemTable.NSDTbl_GoodsYubinInfo


                            End Select

                            ' Applied after the inner Select to every goods table: the same count
                            ' field as for customers, with a goods display label.
                            .CountSpecifyFieldName = StrPub_Field_Name_No
                            .CountSpecifyFieldDispName = "商品№"

                            .SetMasterDefaltFileNo()
                            .FileType = AryLc_FileClass

                        End With

                        ' True tells SetFileInfo this was a goods table. Otherwise the table
                        ' number is skipped.
                        Return True

                End Select

            End With

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds one search key and one help-list layout per search item, in item order, and adds them
    ''' to ClsRef_MemorySearchInfo. Returns True only when all items are done.
    ''' </summary>
    Private Function SetSearchAndHelpInfo(ByVal ClsVal_DataFileInfo As NSDDataFile.NSD_DataFileInfo, _
                                      ByVal StrVal_FileName As String, _
                                      ByVal ClsVal_Item() As NSDSystemTable.NSDSearch_ItemName, _
                                      ByRef ClsRef_MemorySearchInfo As NSDDataFile.NSD_MEMORY_SEARCH_INFO) As Boolean


        SetSearchAndHelpInfo = False
        Try
            Dim StrLc_SearchKey() As String = Nothing

            Dim ClsLc_SearchKeySetting As NSDDataFile.NSD_SEARCH_KEY_SETTING_INFO
            Dim ClsLc_DispInfo As NSDDataFile.NSD_SEARCH_DATA_DISPLAY_NAME_INFO

            ' An empty item array skips the loop and returns True with nothing added.
            For Wk_Loop As Integer = 0 To ClsVal_Item.Length - 1
                ClsLc_SearchKeySetting = New NSDDataFile.NSD_SEARCH_KEY_SETTING_INFO
                ClsLc_DispInfo = New NSDDataFile.NSD_SEARCH_DATA_DISPLAY_NAME_INFO
                With ClsLc_SearchKeySetting
                    ' Empty strings become Nothing here, never empty text. The same rule applies
                    ' to the four settings that follow.
                    If String.IsNullOrEmpty(ClsVal_Item(Wk_Loop).DispName) = False Then
                        .SearchName = CStr(ClsVal_Item(Wk_Loop).DispName.Clone())
                    Else
                        .SearchName = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(Wk_Loop).InsideName) = False Then
                        .SearchKeyNames = CStr(ClsVal_Item(Wk_Loop).InsideName.Clone())
                    Else
                        .SearchKeyNames = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(Wk_Loop).SettingLength) = False Then
                        .SearchKeySettingLength = CStr(ClsVal_Item(Wk_Loop).SettingLength.Clone())
                    Else
                        .SearchKeySettingLength = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(Wk_Loop).SearchKeyDataStyle) = False Then
                        .SearchKeyDataStyle = CStr(ClsVal_Item(Wk_Loop).SearchKeyDataStyle.Clone())
                    Else
                        .SearchKeyDataStyle = Nothing
                    End If

                    If String.IsNullOrEmpty(ClsVal_Item(Wk_Loop).InsideSearchStyle) = False Then
                        .SearchKeySearchStyles = CStr(ClsVal_Item(Wk_Loop).InsideSearchStyle.Clone())
                    Else
                        .SearchKeySearchStyles = Nothing
                    End If

                    ' All keys of one table share its single search management file; only the key
                    ' file name differs per item.
                    .SearchKeyManagementFileName = ClsVal_DataFileInfo.SearchManagementFileName

                    ' One search key file per search item, numbered from 0 in item order. For
                    ' "Tanka01" these are "Tanka01_Key0.NSD", "Tanka01_Key1.NSD" and so on.
                    .SearchKeyFileName = StrVal_FileName & "_Key" & CStr(Wk_Loop) & ".NSD"
                    ' A new option object is made per key, so the comparison setting belongs to
                    ' this key alone.
                    .SearchOption = New NSDDataFile.NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION
                    ' Key matching ignores case under the current culture.
                    .SearchOption.Int_ComparisonType = StringComparison.CurrentCultureIgnoreCase
                End With

                With ClsLc_DispInfo
                    ' Every help layout gets one column per search item, so each key's list shows
                    ' all items of the table.
                    ReDim .DispNames(0 To ClsVal_Item.Length - 1)
                    ReDim .FieldNames(0 To ClsVal_Item.Length - 1)
                    ReDim .Width(0 To ClsVal_Item.Length - 1)
                    ReDim .MainDispNames(0 To ClsVal_Item.Length - 1)
                    ReDim .SubDispNames(0 To ClsVal_Item.Length - 1)
                    ReDim .DispListStyle(0 To ClsVal_Item.Length - 1)
                    ReDim .HelpReturnValueField(0 To ClsVal_Item.Length - 1)
                    ReDim .HelpListTableNo(0 To ClsVal_Item.Length - 1)
                    ReDim .HelpValueField(0 To ClsVal_Item.Length - 1)
                    ReDim .InsideSearchStyle(0 To ClsVal_Item.Length - 1)
                    ReDim .DispDataStyle(0 To ClsVal_Item.Length - 1)
                    ReDim .SettingLength(0 To ClsVal_Item.Length - 1)

                    Dim IntLc_WkCount As Integer
                    'まず、キー情報から作る
                    IntLc_WkCount = 0
                    ' Every item must have DispName and InsideName set. If either is Nothing, the
                    ' call here or in the loop below throws, and the method returns False through
                    ' the Catch.
                    .DispNames(IntLc_WkCount) = CStr(ClsVal_Item(Wk_Loop).DispName.Clone())

                    ' A key over several fields keeps the full comma list in SearchKeyNames, while
                    ' the help column gets only the first field. For an InsideName of "A,B" the
                    ' column field is "A".
                    StrLc_SearchKey = ClsVal_Item(Wk_Loop).InsideName.Split(","c)
                    ' Only the first field of a comma list in InsideName is shown in the help
                    ' list, while the whole list is kept as the search key.
                    .FieldNames(IntLc_WkCount) = StrLc_SearchKey(0)

                    .Width(IntLc_WkCount) = ClsVal_Item(Wk_Loop).DispWidth

                    ' Main and sub names, help value field and inside search style are filled only
                    ' for the key's own column. The other columns leave them Nothing.
                    If ClsVal_Item(Wk_Loop).MainDispName Is Nothing = False Then
                        .MainDispNames(IntLc_WkCount) = CStr(ClsVal_Item(Wk_Loop).MainDispName.Clone())
                    End If

                    If ClsVal_Item(Wk_Loop).SubDispName Is Nothing = False Then
                        .SubDispNames(IntLc_WkCount) = CStr(ClsVal_Item(Wk_Loop).SubDispName.Clone())
                    End If

                    ' A DispListStyle of Style_Unknown, set in SetFileInfo for items tied to a
                    ' missing second date, reaches the help layout here and in the loop below.
                    .DispListStyle(IntLc_WkCount) = CInt(ClsVal_Item(Wk_Loop).DispListStyle)
                    .HelpReturnValueField(IntLc_WkCount) = ClsVal_Item(Wk_Loop).HelpReturnValueField
                    .HelpListTableNo(IntLc_WkCount) = CInt(ClsVal_Item(Wk_Loop).HelpListTableNo)

                    If ClsVal_Item(Wk_Loop).HelpValueField Is Nothing = False Then
                        .HelpValueField(IntLc_WkCount) = CStr(ClsVal_Item(Wk_Loop).HelpValueField.Clone())
                    End If

                    If ClsVal_Item(Wk_Loop).InsideSearchStyle Is Nothing = False Then
                        .InsideSearchStyle(IntLc_WkCount) = CStr(ClsVal_Item(Wk_Loop).InsideSearchStyle.Clone())
                    End If

                    .DispDataStyle(IntLc_WkCount) = CInt(ClsVal_Item(Wk_Loop).DispDataStyle)

                    If ClsVal_Item(Wk_Loop).SettingLength Is Nothing = False Then
                        .SettingLength(IntLc_WkCount) = CStr(ClsVal_Item(Wk_Loop).SettingLength.Clone())
                    End If

                    ' The help list puts the key's own item first, then all other items in their
                    ' original order. For items A, B and C, key 1 lists B, A, C.
                    For Wk_Loop2 As Integer = 0 To ClsVal_Item.Length - 1
                        If Wk_Loop2 = Wk_Loop Then Continue For
                        ' The counter runs from 1 to one less than the item count over the other
                        ' items, so every column is filled exactly once.
                        IntLc_WkCount = IntLc_WkCount + 1
                        .DispNames(IntLc_WkCount) = CStr(ClsVal_Item(Wk_Loop2).DispName.Clone())
                        StrLc_SearchKey = ClsVal_Item(Wk_Loop2).InsideName.Split(","c)
                        'キー情報を入れる
                        .FieldNames(IntLc_WkCount) = StrLc_SearchKey(0)
                        .Width(IntLc_WkCount) = ClsVal_Item(Wk_Loop2).DispWidth
                        .DispListStyle(IntLc_WkCount) = CInt(ClsVal_Item(Wk_Loop2).DispListStyle)
                        .HelpReturnValueField(IntLc_WkCount) = ClsVal_Item(Wk_Loop2).HelpReturnValueField

                        .DispDataStyle(IntLc_WkCount) = CInt(ClsVal_Item(Wk_Loop2).DispDataStyle)

                        .SettingLength(IntLc_WkCount) = ClsVal_Item(Wk_Loop2).SettingLength

                    Next
                End With
                ' The key setting and the help layout are added as a pair per item, so key N and
                ' help layout N describe the same item.
                ClsRef_MemorySearchInfo.AddSearchKeyAndDispInfo(ClsLc_SearchKeySetting, ClsLc_DispInfo)
            Next

            SetSearchAndHelpInfo = True
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Builds the default company info for first use: the slip style, large kind, header kind,
    ''' print style, used tables and title lines for each registered style number.
    ''' </summary>
    Private Function SetInit_MyCompanyInfo() As Boolean
        SetInit_MyCompanyInfo = False

        Dim ClsLc_Denpyou_Style As NSD_DenpyoDataInfo = Nothing
        Dim StrRef_PrintName As String
        Dim IntRef_PrintStyle As NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle
        Dim IntLc_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO ' 2007.6.21
        Dim IntLc_UriageHeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        Dim StrLc_TitleName() As String = Nothing
        Dim StrLc_DenpyouUsedTableNo As String

        Try
            ' One lookup object serves every GetDenpyouName call in the loop.
            ClsLc_Denpyou_Style = New NSD_DenpyoDataInfo

            With ClsPub_Table.MyCompanyInfo

                ' Style numbers 0 to 70 are visited, so Cls_MyName must have a slot for each of
                ' them.
                For Wk_ExclusiveStyle As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO = 0 To 70
                    'クリア
                    StrLc_DenpyouUsedTableNo = Nothing
                    ' Reset on each pass, so a case that sets no header kind, such as the carrier
                    ' cases, leaves D_Unknown.
                    IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

                    ' For its group of style numbers, each case sets the print name, the print
                    ' style, the title lines, the large kind, the table list and, for sales slips,
                    ' the header kind.
                    Select Case Wk_ExclusiveStyle

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_6Line

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(2)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            ' Written as "customer table,goods table". InitDataFileInfo splits
                            ' this string on commas to mark which tables a used style needs.
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info))
                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01


                        ' These three department-store styles get two title lines, where the first
                        ' group gets three. Their tables and header kind are the same as the first
                        ' group's.
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_6Line _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_6Line _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Tegaki6Line

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(1)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(1)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            ' Type 2 names the second department-store customer and goods tables
                            ' and the header kind D_Hyakaten02. That makes it a header kind
                            ' separate from the other department-store styles.
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_OtodokeList_01
                            StrRef_PrintName = "取引先名"
                            ' The delivery list prints no company name, names only its customer
                            ' table and sets no header kind.
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint

                            ReDim StrLc_TitleName(0)
                            StrLc_TitleName(0) = "お届け先"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo))

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(2)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerKaguInfo))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsKaguInfo))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kashi

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(2)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerKashiInfo))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsKashiInfo))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Gyousai

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(2)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_C

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(4)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"
                            StrLc_TitleName(3) = "取引先名④" : StrLc_TitleName(4) = "取引先名⑤"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_E

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(2)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E

                        Case _
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(5)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"
                            StrLc_TitleName(3) = "取引先名④" : StrLc_TitleName(4) = "取引先名⑤" : StrLc_TitleName(5) = "取引先名⑥"
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerSportsInfo))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsSportsInfo))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports

                        Case _
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4

                            StrRef_PrintName = "取引先名"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(2)
                            StrLc_TitleName(0) = "取引先名①" : StrLc_TitleName(1) = "取引先名②" : StrLc_TitleName(2) = "取引先名③"
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo))
                            StrLc_DenpyouUsedTableNo = StrLc_DenpyouUsedTableNo & "," & IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo))

                            IntLc_UriageHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_Wastes
                            ' The manifest cases set only the large kind. This Select gives them
                            ' no print name, title lines or table list.
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_A_Nonstop
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_A_Transshipment
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_Construction_Relation_Waste
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_01
                            StrRef_PrintName = "ご依頼主"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(4)
                            StrLc_TitleName(0) = "郵便番号" : StrLc_TitleName(1) = "電話番号" : StrLc_TitleName(2) = "住所①"
                            StrLc_TitleName(3) = "住所②" : StrLc_TitleName(4) = "氏名"
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                            ' Carrier styles list only their goods table, since they use no
                            ' customer table.
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo))

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                            StrRef_PrintName = "ご依頼主"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(4)
                            StrLc_TitleName(0) = "郵便番号" : StrLc_TitleName(1) = "電話番号" : StrLc_TitleName(2) = "住所①"
                            StrLc_TitleName(3) = "住所②" : StrLc_TitleName(4) = "氏名"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo))

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_03
                            ' This carrier case sets the large kind and the table list, but no
                            ' print name or title lines.
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo))

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_04
                            StrRef_PrintName = "ご依頼主"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(4)
                            StrLc_TitleName(0) = "郵便番号" : StrLc_TitleName(1) = "電話番号" : StrLc_TitleName(2) = "住所①"
                            StrLc_TitleName(3) = "住所②" : StrLc_TitleName(4) = "氏名"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo))

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_05
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_06
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_07
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_08
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_09
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_10
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex

                        Case _
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_01 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_02 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_03 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_04 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_05 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_06

                            StrRef_PrintName = "ご依頼主"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(5)
                            StrLc_TitleName(0) = "郵便番号" : StrLc_TitleName(1) = "住所①" : StrLc_TitleName(2) = "住所②"
                            StrLc_TitleName(3) = "氏名①" : StrLc_TitleName(4) = "氏名②" : StrLc_TitleName(5) = "電話番号"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo))

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_07
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_08
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_09
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_10
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa

                        Case _
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_01 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_02 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_03 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_04 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_05 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_06 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_07

                            StrRef_PrintName = "荷主"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(6)
                            StrLc_TitleName(0) = "電話番号" : StrLc_TitleName(1) = "郵便番号" : StrLc_TitleName(2) = "住所①"
                            StrLc_TitleName(3) = "住所②" : StrLc_TitleName(4) = "住所③" : StrLc_TitleName(5) = "氏名①"
                            StrLc_TitleName(6) = "氏名②"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo))


                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_08
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_09
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_10
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou

                        Case _
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_01 _
                            , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_02

                            StrRef_PrintName = "ご依頼主"
                            IntRef_PrintStyle = NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo

                            ReDim StrLc_TitleName(7)
                            StrLc_TitleName(0) = "郵便番号" : StrLc_TitleName(1) = "住所①" : StrLc_TitleName(2) = "住所②"
                            StrLc_TitleName(3) = "住所③" : StrLc_TitleName(4) = "住所④" : StrLc_TitleName(5) = "氏名①"
                            StrLc_TitleName(6) = "氏名②" : StrLc_TitleName(7) = "電話番号"

                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                            StrLc_DenpyouUsedTableNo = IntToString(CInt(NSDSystemTable.TableNo.Tbl_GoodsYubinInfo))


                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_03
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_04
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_05
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_06
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_07
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_08
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_09
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_10
                            IntLc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                    End Select


                    ' A style is registered only once a print name has been set, and its entry is
                    ' filled only when title names exist.
                    If String.IsNullOrEmpty(StrRef_PrintName) = False Then

                        ' StrCls_MyInfoName is set whenever a print name exists. The Cls_MyName
                        ' entry is filled only when title names exist as well.
                        .StrCls_MyInfoName(Wk_ExclusiveStyle) = StrRef_PrintName

                        If StrLc_TitleName Is Nothing = False Then
                            ' The entry is written to here but not created, so
                            ' Cls_MyName(Wk_ExclusiveStyle) must already exist. If it is Nothing,
                            ' the call throws and the Catch ends set-up with False at that style.
                            .Cls_MyName(Wk_ExclusiveStyle).DenpyouLargeStyle = IntLc_DenpyouKind

                            .Cls_MyName(Wk_ExclusiveStyle).UriageDenpyouHeaderStyle = IntLc_UriageHeaderKind

                            Dim StrLc_OutName As String = Nothing
                            ' The slip name is looked up from the style number and its large kind.
                            .Cls_MyName(Wk_ExclusiveStyle).DenpyouName = ClsLc_Denpyou_Style.GetDenpyouName _
                               (Wk_ExclusiveStyle, IntLc_DenpyouKind, StrLc_OutName, False)
                            .Cls_MyName(Wk_ExclusiveStyle).MyPrintStyle = IntRef_PrintStyle
                            .Cls_MyName(Wk_ExclusiveStyle).UsedTableNo = StrLc_DenpyouUsedTableNo

                            .Cls_MyName(Wk_ExclusiveStyle).DenpyouStyleNo = Wk_ExclusiveStyle


                            ' One print item per title name. The count ranges from one for the
                            ' delivery list to eight for the Yu-Pack styles.
                            ReDim .Cls_MyName(Wk_ExclusiveStyle).Cls_PrintInfo(StrLc_TitleName.Length - 1)

                            ' Worked case for a Seinou style: seven items are made, titled 電話番号,
                            ' 郵便番号, 住所① to 住所③, 氏名① and 氏名②, in that order.
                            For Wk_Print As Integer = 0 To .Cls_MyName(Wk_ExclusiveStyle).Cls_PrintInfo.Length - 1

                                .Cls_MyName(Wk_ExclusiveStyle).Cls_PrintInfo(Wk_Print) = New NSDSystemTable.NSDMyCompany_Info.CYRIBEXMyInfo_ItemInfo

                                .Cls_MyName(Wk_ExclusiveStyle).Cls_PrintInfo(Wk_Print).Str_TitleName = CStr(StrLc_TitleName(Wk_Print).Clone())

                            Next
                        End If
                    End If
                Next

            End With

        Catch ex As Exception

        Finally
            ' The lookup object is only referenced here, and the reference is dropped once set-up
            ' ends.
            If ClsLc_Denpyou_Style Is Nothing = False Then ClsLc_Denpyou_Style = Nothing
        End Try

    End Function

    Private Function SetInit_MyCustomerGroupInfo() As Boolean
        SetInit_MyCustomerGroupInfo = False

        Try

        Catch ex As Exception

        End Try
    End Function
#End Region

    ''' <summary>
    ''' PG_DataWrite is the style InitDataFileInfo uses when none is passed. On its own it does not
    ''' include PG_DataOut, so export-pattern set-up is skipped.
    ''' </summary>
    Public Enum NSD_Program_Style
        ''' <summary>
        ''' Values are bit flags. They can be combined with Or and are tested with And, as
        ''' SetFileInfo does for PG_DataOut.
        ''' </summary>
        PG_UnKnown = &H0
        PG_DataWrite = &H1 '0: データを書き込めるプログラム   1:データの書き込みは出来ないプログラム
        PG_DataOut = &H2  '0:データ出力するプログラム 1: データ出力はしないプログラム
        PG_DataPrint = &H4 ' 0: 印刷出力をするプログラム 1: 印刷しないプログラム
    End Enum

End Class
