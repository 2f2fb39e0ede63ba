Imports Xunit
Imports Menu

' The core's data files, settings and company files on a data folder the test makes,
' set up and used the way the programs do (Cls_Main_Init, ClsPub_DataFile, Mdl_SystemMain).
Public Class CoreDataTests

    ''' <summary>
    ''' Each test gets its own empty folder under the temp path, named by a new GUID, and fresh
    ''' ClsPub_PgInfo and ClsPub_Table globals, so no records or settings carry over from another
    ''' test; the assertion stops the test at once if InitDataFileInfo fails in data-write mode.
    ''' </summary>
    Private Shared Function NewDataFolder() As String
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "coredata_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        ClsPub_Table = New NSDSystemTable
        Using ClsInit As New Cls_Main_Init
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
        Return StrFolder
    End Function

    ' Record numbers whose first search key equals the value (active records), as the help lists look them up.
    Private Shared Function SearchByKey(ByVal IntTableNo As NSDSystemTable.TableNo, ByVal StrValue As String) As Long()
        Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(CInt(IntTableNo))
        ' Only the table's first search definition is used, and every one of its key fields gets
        ' the same value.
        Dim ClsSearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = ClsFileInfo.SearchInfo(0)
        Dim ClsKeyFields As New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
        ReDim ClsKeyFields.Item(ClsSearchInfo.FieldNames.Length - 1)
        Dim IntGetStyle(ClsSearchInfo.FieldNames.Length - 1) As NSDDataFile.NSD_SEARCH_GET_STYLE
        For I As Integer = 0 To ClsKeyFields.Item.Length - 1
            ClsKeyFields.Item(I) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
            ClsKeyFields.Item(I).FieldName = ClsSearchInfo.FieldNames(I)
            ' Each key is the USE_OK use kind as a two-digit, zero-padded number followed by the
            ' value, so a use kind of 1 with "000123" would give "01000123"; because of this
            ' prefix, only active records can match.
            ClsKeyFields.Item(I).SearchData = New Object() {CInt(NSDDataFile.NSD_DATA_USE_KIND.USE_OK).ToString.PadLeft(2, "0"c) & StrValue}
            ' GET_EQUAL on every field asks for exact matches only, not the nearest key.
            IntGetStyle(I) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
        Next
        Dim ObjKey As Object = ClsPub_DataFile.SetDataClassSearchKeyData(ClsFileInfo, ClsKeyFields)
        Dim ClsArgument As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = ClsPub_DataFile.GetArgumentInfo(ClsFileInfo, 0, 0, ObjKey, ClsSearchInfo, Nothing, -1)
        Dim ClsFound() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
        Dim LstNo As New List(Of Long)
        ' A failed search and a search with no hits both end in an empty array, so Assert.Empty
        ' covers a missing key as well.
        If ClsPub_DataFile.GetInputSearchKeyData(ClsArgument, IntGetStyle, ClsSearchInfo, 0, ClsFound, 1, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) AndAlso ClsFound IsNot Nothing Then
            For Each ClsOne As NSDDataFile.NSD_DATA_SearchKeyInfo In ClsFound
                LstNo.Add(ClsOne.Int64_RecodeNo)
            Next
        End If
        Return LstNo.ToArray
    End Function

    <Fact>
    Public Sub CustomerRecordIsWrittenFoundUpdatedAndDeleted()
        NewDataFolder()
        ' The table number is mapped to its data file number, which every read, write and delete
        ' below takes.
        Dim IntFileNo As NSDDataFile.NSD_FILE_NO = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim ClsCustomer As New NSDSystemTable.NSDTbl_CustomerCommonInfo With {.Str_No = "000123", .Str_RName = "山田商店", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        Dim IntChange As Integer = 0
        Dim LngNo As Long = 0
        ' LngNo goes in as 0 and is expected to come back holding the number of the new record,
        ' which is never 0.
        Assert.True(ClsPub_DataFile.Write_DataFile(CObj(ClsCustomer), IntChange, IntFileNo, LngNo))
        Assert.NotEqual(0L, LngNo)

        ' Exactly one hit for the customer number shows the record was stored under that key.
        Assert.Equal(New Long() {LngNo}, SearchByKey(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, "000123"))
        Dim ObjRead As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo
        Assert.True(ClsPub_DataFile.Read_DataFile(ObjRead, IntChange, IntFileNo, LngNo))
        Assert.Equal("山田商店", CType(ObjRead, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_RName)

        CType(ObjRead, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_RName = "山田商事"
        ' Writing with the record number just read is expected to change that record in place; the
        ' read-back below checks that the new name replaced the old one.
        Assert.True(ClsPub_DataFile.Write_DataFile(ObjRead, IntChange, IntFileNo, LngNo))
        Dim ObjAgain As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo
        Assert.True(ClsPub_DataFile.Read_DataFile(ObjAgain, IntChange, IntFileNo, LngNo))
        Assert.Equal("山田商事", CType(ObjAgain, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_RName)

        ' A second customer with the same number is refused as a duplicate.
        Dim ClsSame As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo With {.Str_No = "000123", .Str_RName = "別の店", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        Dim LngNewNo As Long = 0
        Dim IntNewChange As Integer = 0
        ' ErrNo is reset to ERR_SUCCESS first, so the error checked below can only have been set
        ' by this write; the flag is switched off again after the check.
        ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
        ClsPub_DataFile.ErrNo = NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
        Assert.False(ClsPub_DataFile.Write_DataFile(ClsSame, IntNewChange, IntFileNo, LngNewNo))
        Assert.Equal(NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA, ClsPub_DataFile.ErrNo)
        ClsPub_DataFile.NOTSET_ERR_SUCCESS = False

        ' The search matches only the active prefix, so after the delete it is expected to find
        ' nothing under the old number.
        Assert.True(ClsPub_DataFile.Delete_DataFile(IntFileNo, LngNo))
        Assert.Empty(SearchByKey(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, "000123"))
    End Sub

    <Fact>
    Public Sub GoodsRecordIsWrittenAndAMissingOneReadsEmpty()
        NewDataFolder()
        Dim IntFileNo As NSDDataFile.NSD_FILE_NO = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        Dim ClsGoods As Object = New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "A-01", .Str_RName = "机", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        Dim IntChange As Integer = 0
        Dim LngNo As Long = 0
        Assert.True(ClsPub_DataFile.Write_DataFile(ClsGoods, IntChange, IntFileNo, LngNo))
        Assert.Equal(New Long() {LngNo}, SearchByKey(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, "A-01"))
        ' "B-02" was never written in this fresh folder, so its search must come back empty.
        Assert.Empty(SearchByKey(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, "B-02"))

        ' A record number past the last one reads back an empty record with ID 0.
        Dim ObjMissing As Object = New NSDSystemTable.NSDTbl_GoodsCommonInfo
        Dim LngIds() As Long = Nothing
        ' LngNo + 100 lies past the only record written; Read_DataFile still reports success here,
        ' so only the returned ID tells an existing record from a missing one.
        Assert.True(ClsPub_DataFile.Read_DataFile(ObjMissing, IntChange, IntFileNo, LngNo + 100, LngIds))
        Assert.Equal(0L, LngIds(0))
        Assert.True(String.IsNullOrEmpty(CType(ObjMissing, NSDSystemTable.NSDTbl_GoodsCommonInfo).Str_No))
    End Sub

    <Fact>
    Public Sub SystemSettingsAreWrittenAndReadBack()
        Dim StrFolder As String = NewDataFolder()
        ' The settings file goes into the test's own data folder, so the read below cannot pick up
        ' another test's file.
        Dim StrPgFile As String = IO.Path.Combine(StrFolder, "Test.In2")
        ClsPub_PgInfo.Cls_SystemInfo.Int_DenpyouNoAutoSettingKetaNo = 8
        ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_GetSearchCount = 250
        WriteProgramIni(ClsPub_PgInfo, StrPgFile, "Test.NSD")

        Dim ClsRead As New ClsSystemMain.NSDPgInfo
        ' The global is pointed at the empty object as well, so the object that was written is no
        ' longer reachable through ClsPub_PgInfo while reading.
        ClsPub_PgInfo = ClsRead
        ReadProgramIni(StrPgFile, "Test.NSD", ClsRead)
        Assert.Equal(StrFolder, ClsRead.Str_SystemDataFolder)
        Assert.Equal(8, ClsRead.Cls_SystemInfo.Int_DenpyouNoAutoSettingKetaNo)
        Assert.Equal(250, ClsRead.Cls_SystemInfo.Cls_SystemCliantInfo.Int_GetSearchCount)
        ' The test never sets the end key, so F9 has to come from defaults filled in along the
        ' write or the read.
        Assert.Equal(Keys.F9, ClsRead.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END)
    End Sub

    ' A settings file from an older version holds 30 master-count entries: the newer ones get the defaults.
    <Fact>
    Public Sub OlderSettingsWithFewerMasterEntriesGetTheDefaults()
        Dim StrFolder As String = NewDataFolder()
        Dim ClsOld As New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo = ClsOld
        ' The defaults fill every setting first; the two ReDim Preserve calls then cut the
        ' master-count arrays to 30 entries (indexes 0 to 29), as an older file would hold them.
        SetDefaultPgInfo(ClsOld)
        ClsOld.Str_SystemDataFolder = StrFolder
        ReDim Preserve ClsOld.Cls_SystemInfo.Int_MasterTable_MasterCountNo(29)
        ReDim Preserve ClsOld.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(29)
        ' Written under the program's own settings file names, so that SetDefaultPgInfo finds this
        ' file on its next call.
        WriteProgramIni(ClsOld, StrPub_ProgramIniFileName, StrPub_SystemIniFileName)

        Dim ClsRead As New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo = ClsRead
        ' On a new object, SetDefaultPgInfo is expected to read the file just written (the data
        ' folder matches) and fill the missing entries with defaults: 3 at index 31, and 5 and
        ' True at index 35.
        Assert.True(SetDefaultPgInfo(ClsRead))
        Assert.Equal(StrFolder, ClsRead.Str_SystemDataFolder)
        Assert.Equal(3, ClsRead.Cls_SystemInfo.Int_MasterTable_MasterCountNo(31))
        Assert.Equal(5, ClsRead.Cls_SystemInfo.Int_MasterTable_MasterCountNo(35))
        Assert.True(ClsRead.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(35))
    End Sub

    ' 字句解析の分割(スキップ範囲つき): 本当の区切りの前にスキップ範囲がいくつあっても、その中では切らない
    <Fact>
    Public Sub SplitSkipsEveryBlockBeforeTheDivider()
        Using ClsString As New NSDClass.NSD_StringInfo
            ' Each skip entry gives its opening and closing mark separated by a comma, so "(,)"
            ' means parentheses; the commas inside "(b,c)" and "(d,e)" are skipped and only the
            ' one after "f" splits.
            Assert.Equal(New String() {"a(b,c)(d,e)f", "g"}, ClsString.NSDSplit("a(b,c)(d,e)f,g", ",", {"(,)"}))
            Assert.Equal(New String() {"(a)(b,c)d", "e"}, ClsString.NSDSplit("(a)(b,c)d,e", ",", {"(,)"}))
            ' With a double quote as both opening and closing mark, the quotes stay in the pieces
            ' and only the comma between "c" and the second quoted block splits.
            Assert.Equal(New String() {"""a,b""c", """d,e"""}, ClsString.NSDSplit("""a,b""c,""d,e""", ",", {""","""}))
        End Using
    End Sub

    <Fact>
    Public Sub CompanyAndCustomerGroupFilesAreCreatedWhenAbsent()
        Dim StrFolder As String = NewDataFolder()
        ' Both checks are expected to be true on a folder that holds neither file yet, since the
        ' files are created when absent.
        Assert.True(IsMyCompanyInfo(StrFolder))
        Assert.True(IsCustomerGroupInfo(StrFolder))

        ' Late-bound Object access; the name is set on the table's own company object, which is
        ' then written back whole.
        Dim ObjWrite As Object = ClsPub_Table.MyCompanyInfo
        ObjWrite.StrCls_MyInfoName(0) = "テスト商会"
        Assert.True(Write_MyCompanyInfo(ObjWrite))
        Dim ObjCompany As Object = Nothing
        ' ObjCompany starts as Nothing, and the read is expected to fill in an object holding the
        ' name just written.
        Assert.True(Read_MyCompanyInfo(ObjCompany))
        Assert.Equal("テスト商会", CStr(ObjCompany.StrCls_MyInfoName(0)))

        Dim ObjGroup As Object = Nothing
        Assert.True(Read_CustomerGroupInfo(ObjGroup))
        ' A customer group read from the newly created file is expected to write back unchanged
        ' without error.
        Assert.True(Write_CustomerGroupInfo(ObjGroup))
    End Sub

End Class
