' Builds output file and folder paths for layout and pattern data, and holds the table-name
' objects that the rest of the class reads and writes. GetPattenFileName joins the client data
' folder, the OutInfo folder name, the data file's name, an optional "Type" subfolder and an
' optional file name. It reads the folder and file-name constants from Mdl_Common.ClsPub_Table,
' not from this instance. The Search, Out and Write name objects are created as soon as an
' instance is built. Dispose drops the references of a subset of them, plus the shared list
' fields, so none of those may be used after Dispose.
Imports System.IO

Partial Public Class NSDSystemTable : Implements IDisposable
    ''' <summary>
    ''' Name of the subfolder under the client data folder where output info is kept.
    ''' GetPattenFileName reads it through Mdl_Common.ClsPub_Table, so changing it here only matters
    ''' if this instance is that shared table.
    ''' </summary>
    Public CstClsStr_OutInfo_FolderName As String = "OutInfo"
    Public CstClsStr_OutInfo_FileName As String = "O_LayoutInfo_"
    ''' <summary>
    ''' File name that GetPattenFileName uses when the caller passes no name or an empty one. Like
    ''' the folder name, it is read from Mdl_Common.ClsPub_Table.
    ''' </summary>
    Public CstClsStr_OutPatternList_FileName As String = "O_PatternList"
    ''' <summary>
    ''' Returns a full file path, or only the containing folder when BlnVal_GetFileNameOrFolderName
    ''' is False. IntVal_FileNo must be a valid index into Mdl_Common.ClsPub_DataFile.
    ''' IntVal_DataStyleNo only matters when that data file has more than one file type. On any
    ''' exception the result stays Nothing, so callers must check for it.
    ''' </summary>
    Public Function GetPattenFileName(ByVal IntVal_FileNo As Integer, ByVal IntVal_DataStyleNo As Integer, Optional ByVal StrVal_FileName As String = Nothing, Optional ByVal BlnVal_GetFileNameOrFolderName As Boolean = True) As String
        ' Set first so that a failure anywhere below, such as an invalid file number or a null
        ' folder setting, returns Nothing and not a partial path.
        GetPattenFileName = Nothing

        Try
            ' Root of all returned paths; it comes from the shared program-info object, not from a
            ' parameter.
            Dim StrLoc_Folder As String = Mdl_Common.ClsPub_PgInfo.Str_SystemClientDataFolder
            ' Adds exactly one separator before the OutInfo name. For example, "C:\Data" and
            ' "C:\Data\" both become "C:\Data\OutInfo" on Windows.
            If (StrLoc_Folder.EndsWith(System.IO.Path.DirectorySeparatorChar) = False) Then StrLoc_Folder &= System.IO.Path.DirectorySeparatorChar
            StrLoc_Folder &= Mdl_Common.ClsPub_Table.CstClsStr_OutInfo_FolderName

            ' Adds one folder per data file, named after the file. For example, a file named
            ' "Sales" gives "C:\Data\OutInfo\Sales". No separator check is made here, because the
            ' folder string never ends with one at this point.
            Dim StrLoc_DataFolder As String = StrLoc_Folder & System.IO.Path.DirectorySeparatorChar & Mdl_Common.ClsPub_DataFile(IntVal_FileNo).Name
            Dim StrLoc_SaveFileName As String = StrVal_FileName
            ' Null and empty both fall back to the pattern-list name, so an empty string can never
            ' produce a path that ends with a separator.
            If String.IsNullOrEmpty(StrLoc_SaveFileName) Then StrLoc_SaveFileName = Mdl_Common.ClsPub_Table.CstClsStr_OutPatternList_FileName
            ' Kept unchanged only in the single-file case when only the folder was requested.
            ' Every other branch below overwrites or extends it.
            Dim StrLoc_Return As String = StrLoc_DataFolder

            ' When the data file has exactly one file type, the pattern files sit directly in the
            ' data folder. Otherwise each data style gets its own "Type<n>" subfolder.
            If (Mdl_Common.ClsPub_DataFile(IntVal_FileNo).FileType.Length = 1) Then
                '一つエクセルファイル
                If BlnVal_GetFileNameOrFolderName Then
                    ' With the example above and no file name given, this gives
                    ' "C:\Data\OutInfo\Sales\O_PatternList". No extension is added here.
                    StrLoc_Return = StrLoc_DataFolder & System.IO.Path.DirectorySeparatorChar & StrLoc_SaveFileName
                End If
            Else
                ''複数エクセルファイル 旧ファイル存在状況によって
                StrLoc_Return = StrLoc_DataFolder & System.IO.Path.DirectorySeparatorChar & "Type" & IntVal_DataStyleNo.ToString()
                ' The Type subfolder is always added in the multi-type branch; the flag only
                ' decides whether the file name follows. For example, IntVal_DataStyleNo = 2 gives
                ' "...\Sales\Type2" as the folder, or "...\Sales\Type2\O_PatternList" as the file.
                If BlnVal_GetFileNameOrFolderName Then
                    StrLoc_Return &= System.IO.Path.DirectorySeparatorChar & StrLoc_SaveFileName
                End If
            End If

            ' Reached only when every step above succeeded, so the result is never a half-built
            ' path.
            GetPattenFileName = StrLoc_Return
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>出力業者__帳票番号</summary>
    Public IntPub_UsedHeaderCount As Integer = 0
    ''' <summary>売上帳票データヘッダパターン</summary>
    Public IntPub_OneHeaderKind As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

    ''' <summary>
    ''' Created together with the instance. Dispose does not reset it.
    ''' </summary>
    Public MyCompanyInfo As New NSDMyCompany_Info()

    Public MyCustomerGroupInfo As New NSDCustomerGroup_Info()

    ''' <summary>
    ''' Table-name holder. It is one of the objects Dispose sets to Nothing, so code running after
    ''' Dispose must not read it.
    ''' </summary>
    Public TableName As New CYRIBEXTableNameInfo()

    ''' <summary>一般用　共通項目名称テーブル</summary>
    Public SearchCustomerCommonInfoName As New CYRIBEXSearch_CustomerCommonInfo()
    ''' <summary>
    ''' From here on, each table has three fields: a Search object, an Out object and a Write
    ''' object. All of them are created eagerly when the instance is built, so none is Nothing
    ''' before Dispose.
    ''' </summary>
    Public OutCustomerCommonInfoName As New CYRIBEXOut_CustomerCommonInfo()
    Public WriteCustomerCommonInfoName As New NSDWrite_CustomerCommonInfo()

    ''' <summary>
    ''' For a single table, the three types in a group can come from different families, with either
    ''' the NSD or the CYRIBEX prefix. A change to one role does not carry over to the other two.
    ''' </summary>
    Public SearchCustomerOtodokeListInfoName As New NSDSearch_CustomerOtodokeListInfo()
    Public OutCustomerOtodokeListInfoInfoName As New NSDOut_CustomerOtodokeListInfoInfo()
    Public WriteCustomerOtodokeListInfoInfoName As New NSDWrite_CustomerOtodokeListInfoInfo()

    ''' <summary>
    ''' Customer groups like this one are not touched by Dispose and stay referenced after it.
    ''' </summary>
    Public SearchCustomerHyakaten1InfoName As New NSDSearch_CustomerHyakaten1Info()
    Public OutCustomerHyakaten1InfoName As New NSDOut_CustomerHyakaten1Info()
    Public WriteCustomerHyakaten1InfoName As New NSDWrite_CustomerHyakaten1Info()

    Public SearchCustomerHyakaten02InfoName As New NSDSearch_CustomerHyakaten02Info()
    Public OutCustomerHyakaten02InfoName As New NSDOut_CustomerHyakaten02Info()
    Public WriteCustomerHyakaten02InfoName As New NSDWrite_CustomerHyakaten02Info()

    Public SearchCustomerKaguInfoName As New NSDSearch_CustomerKaguInfo()
    Public OutCustomerKaguInfoName As New NSDOut_CustomerKaguInfo()
    Public WriteCustomerKaguInfoName As New NSDWrite_CustomerKaguInfo()

    Public SearchCustomerKashiInfoName As New NSDSearch_CustomerKashiInfo()
    Public OutCustomerKashiInfoName As New NSDOut_CustomerKashiInfo()
    Public WriteCustomerKashiInfoName As New NSDWrite_CustomerKashiInfo()

    ''' <summary>
    ''' This group uses CYRIBEX types for all three roles.
    ''' </summary>
    Public SearchCustomerGyousaiInfoName As New CYRIBEXSearch_CustomerGyousaiInfo()
    Public OutCustomerGyousaiInfoName As New CYRIBEXOut_CustomerGyousaiInfo()
    Public WriteCustomerGyousaiInfoName As New CYRIBEXWrite_CustomerGyousaiInfo()

    Public SearchCustomerTypeCInfoName As New CYRIBEXSearch_CustomerTypeCInfo()
    Public OutCustomerTypeCInfoName As New CYRIBEXOut_CustomerTypeCInfo()
    Public WriteCustomerTypeCInfoName As New CYRIBEXWrite_CustomerTypeCInfo()

    Public SearchCustomerTypeEInfoName As New CYRIBEXSearch_CustomerTypeEInfo()
    Public OutCustomerTypeEInfoName As New CYRIBEXOut_CustomerTypeEInfo()
    ''' <summary>
    ''' The Write object here is an NSD type, while the Search and Out objects in the same group are
    ''' CYRIBEX types.
    ''' </summary>
    Public WriteCustomerTypeEInfoName As New NSDWrite_CustomerTypeEInfo()

    Public SearchCustomerSportInfoName As New NSDSearch_CustomerSportInfo()
    Public OutCustomerSportInfoName As New NSDOut_CustomerSportInfo()
    Public WriteCustomerSportInfoName As New NSDWrite_CustomerSportInfo()

    Public SearchCustomerTurnaroundInfoName As New NSDSearch_CustomerTurnaroundInfo()
    Public OutCustomerTurnaroundInfoName As New NSDOut_CustomerTurnaroundInfo()
    Public WriteCustomerTurnaroundInfoName As New NSDWrite_CustomerTurnaroundInfo()

    ''' <summary>一般用　共通項目名称テーブル</summary>
    Public SearchGoodsCommonInfoName As New NSDSearch_GoodsCommonInfo()
    ''' <summary>
    ''' The Out and Write goods fields end in "InfoInfoName", unlike the Search field. Code that
    ''' reaches them by name must use these exact spellings.
    ''' </summary>
    Public OutGoodsCommonInfoInfoName As New NSDOut_GoodsCommonInfoInfo()
    Public WriteGoodsCommonInfoInfoName As New NSDWrite_GoodsCommonInfoInfo()

    Public SearchGoodsHyakaten1InfoName As New NSDSearch_GoodsHyakaten1Info()
    Public OutGoodsHyakaten1InfoInfoName As New NSDOut_GoodsHyakaten1InfoInfo()
    Public WriteGoodsHyakaten1InfoInfoName As New NSDWrite_GoodsHyakaten1InfoInfo()

    Public SearchGoodsHyakaten02InfoName As New NSDSearch_GoodsHyakaten02Info()
    Public OutGoodsHyakaten02InfoInfoName As New NSDOut_GoodsHyakaten02InfoInfo()
    Public WriteGoodsHyakaten02InfoInfoName As New NSDWrite_GoodsHyakaten02InfoInfo()

    ''' <summary>
    ''' From here the goods groups switch to CYRIBEX types, apart from the NSD Write type in the
    ''' Galdenex group and the NSD-only groups that follow it.
    ''' </summary>
    Public SearchGoodsKaguInfoName As New CYRIBEXSearch_GoodsKaguInfo()
    Public OutGoodsKaguInfoInfoName As New CYRIBEXOut_GoodsKaguInfoInfo()
    Public WriteGoodsKaguInfoInfoName As New CYRIBEXWrite_GoodsKaguInfoInfo()

    Public SearchGoodsKashiInfoName As New CYRIBEXSearch_GoodsKashiInfo()
    Public OutGoodsKashiInfoInfoName As New CYRIBEXOut_GoodsKashiInfoInfo()
    Public WriteGoodsKashiInfoInfoName As New CYRIBEXWrite_GoodsKashiInfoInfo()

    Public SearchGoodsGyousaiInfoName As New CYRIBEXSearch_GoodsGyousaiInfo()
    Public OutGoodsGyousaiInfoInfoName As New CYRIBEXOut_GoodsGyousaiInfoInfo()
    Public WriteGoodsGyousaiInfoInfoName As New CYRIBEXWrite_GoodsGyousaiInfoInfo()

    Public SearchGoodsTypeCInfoName As New CYRIBEXSearch_GoodsTypeCInfo()
    Public OutGoodsTypeCInfoInfoName As New CYRIBEXOut_GoodsTypeCInfoInfo()
    Public WriteGoodsTypeCInfoInfoName As New CYRIBEXWrite_GoodsTypeCInfoInfo()

    Public SearchGoodsTypeEInfoName As New CYRIBEXSearch_GoodsTypeEInfo()
    Public OutGoodsTypeEInfoInfoName As New CYRIBEXOut_GoodsTypeEInfoInfo()
    Public WriteGoodsTypeEInfoInfoName As New CYRIBEXWrite_GoodsTypeEInfoInfo()

    Public SearchGoodsSportsInfoName As New CYRIBEXSearch_GoodsSportsInfo()
    Public OutGoodsSportsInfoInfoName As New CYRIBEXOut_GoodsSportsInfoInfo()
    Public WriteGoodsSportsInfoInfoName As New CYRIBEXWrite_GoodsSportsInfoInfo()

    Public SearchGoodsTurnaroundInfoName As New CYRIBEXSearch_GoodsTurnaroundInfo()
    Public OutGoodsTurnaroundInfoInfoName As New CYRIBEXOut_GoodsTurnaroundInfoInfo()
    Public WriteGoodsTurnaroundInfoInfoName As New CYRIBEXWrite_GoodsTurnaroundInfoInfo()

    Public SearchGoodsGaldenexInfoName As New CYRIBEXSearch_GoodsGaldenexInfo()
    Public OutGoodsGaldenexInfoInfoName As New CYRIBEXOut_GoodsGaldenexInfoInfo()
    ''' <summary>
    ''' Mixed group: its Search and Out objects are CYRIBEX types, its Write object is an NSD type.
    ''' </summary>
    Public WriteGoodsGaldenexInfoInfoName As New NSDWrite_GoodsGaldenexInfoInfo()

    Public SearchGoodsSagawaInfoName As New NSDSearch_GoodsSagawaInfo()
    Public OutGoodsSagawaInfoInfoName As New NSDOut_GoodsSagawaInfoInfo()
    Public WriteGoodsSagawaInfoInfoName As New NSDWrite_GoodsSagawaInfoInfo()

    Public SearchGoodsSeinouInfoName As New NSDSearch_GoodsSeinouInfo()
    Public OutGoodsSeinouInfoInfoName As New NSDOut_GoodsSeinouInfoInfo()
    Public WriteGoodsSeinouInfoInfoName As New NSDWrite_GoodsSeinouInfoInfo()

    Public SearchGoodsYubinInfoName As New NSDSearch_GoodsYubinInfo()
    Public OutGoodsYubinInfoInfoName As New NSDOut_GoodsYubinInfoInfo()
    Public WriteGoodsYubinInfoInfoName As New NSDWrite_GoodsYubinInfoInfo()

    ''' <summary>
    ''' Delivery-destination (Otodoke) group. Dispose does not reset it.
    ''' </summary>
    Public SearchOtodokeInfoName As New NSDSearch_OtodokeInfo()
    Public OutOtodokeInfoName As New NSDOut_OtodokeInfo()
    Public WriteOtodokeInfoName As New NSDWrite_OtodokeInfo()

    ''' <summary>
    ''' First group that Dispose sets to Nothing. The groups from PB through Gyousyu are all cleared
    ''' there, in this same order.
    ''' </summary>
    Public SearchPBInfoName As New NSDSearch_PBInfo()
    Public OutPBInfoName As New NSDOut_PBInfo()
    Public WritePBInfoName As New NSDWrite_PBInfo()

    Public SearchTantousyaName As New NSDSearch_Tantousya()
    Public OutTantousyaInfoName As New NSDOut_TantousyaInfo()
    Public WriteTantousyaInfoName As New NSDWrite_TantousyaInfo()

    Public SearchSyaryouName As New NSDSearch_Syaryou()
    Public OutSyaryouInfoName As New NSDOut_SyaryouInfo()
    ''' <summary>
    ''' The Write object for this group is a CYRIBEX type, unlike its NSD Search and Out objects.
    ''' </summary>
    Public WriteSyaryouInfoName As New CYRIBEXWrite_SyaryouInfo()

    Public SearchNisugataName As New CYRIBEXSearch_Nisugata()
    Public OutNisugataInfoName As New CYRIBEXOut_NisugataInfo()
    Public WriteNisugataInfoName As New CYRIBEXWrite_NisugataInfo()

    Public SearchHaikibutuName As New CYRIBEXSearch_HaikibutuName()
    Public OutHaikibutuNameInfoName As New CYRIBEXOut_HaikibutuNameInfo()
    Public WriteHaikibutuNameInfoName As New CYRIBEXWrite_HaikibutuNameInfo()

    Public SearchToxicSubstanceName As New CYRIBEXSearch_ToxicSubstance()
    Public OutToxicSubstanceInfoName As New CYRIBEXOut_ToxicSubstanceInfo()
    Public WriteToxicSubstanceInfoName As New CYRIBEXWrite_ToxicSubstanceInfo()

    Public SearchDisposalMethodName As New CYRIBEXSearch_DisposalMethod()
    ''' <summary>
    ''' Its Search object is a CYRIBEX type, while its Out and Write objects are NSD types.
    ''' </summary>
    Public OutDisposalMethodInfoName As New NSDOut_DisposalMethodInfo()
    Public WriteDisposalMethodInfoName As New NSDWrite_DisposalMethodInfo()

    Public SearchKindName As New NSDSearch_Kind()
    Public OutKindInfoName As New NSDOut_KindInfo()
    Public WriteKindInfoName As New NSDWrite_KindInfo()

    Public SearchUnitName As New NSDSearch_Unit()
    Public OutUnitInfoName As New NSDOut_UnitInfo()
    Public WriteUnitInfoName As New NSDWrite_UnitInfo()

    Public SearchBikouName As New NSDSearch_Bikou()
    Public OutBikouInfoName As New NSDOut_BikouInfo()
    Public WriteBikouInfoName As New NSDWrite_BikouInfo()

    ''' <summary>
    ''' Last table group that Dispose sets to Nothing before it moves on to the manifest fields.
    ''' </summary>
    Public SearchGyousyuName As New NSDSearch_Gyousyu()
    Public OutGyousyuInfoName As New NSDOut_GyousyuInfo()
    Public WriteGyousyuInfoName As New NSDWrite_GyousyuInfo()

    ''' <summary>
    ''' The payment (Nyuukin), Saiken, Tanka and Bunrui groups below are not reset by Dispose.
    ''' </summary>
    Public SearchNyuukinStyleInfoName As New NSDSearch_NyuukinStyle()
    Public OutNyuukinStyleInfoName As New NSDOut_NyuukinStyleInfo()
    Public WriteNyuukinStyleInfoName As New NSDWrite_NyuukinStyleInfo()

    Public SearchNyuukinDenpyouInfoName As New NSDSearch_NyuukinDenpyou()
    Public OutNyuukinDenpyouInfoName As New NSDOut_NyuukinDenpyouInfo()
    Public WriteNyuukinDenpyouInfoName As New NSDWrite_NyuukinDenpyouInfo()

    Public SearchNyuukinMeisaiInfoName As New NSDSearch_NyuukinMeisai()
    Public OutNyuukinMeisaiInfoName As New NSDOut_NyuukinMeisaiInfo()
    Public WriteNyuukinMeisaiInfoName As New NSDWrite_NyuukinMeisaiInfo()

    Public SearchSaikenInfoName As New NSDSearch_Saiken()
    Public OutSaikenInfoName As New NSDOut_SaikenInfo()
    Public WriteSaikenInfoName As New NSDWrite_SaikenInfo()

    Public SearchTankaNameInfo As New NSDSearch_Tanka()
    Public OutTankaInfoName As New NSDOut_TankaInfo()
    Public WriteTankaInfoName As New NSDWrite_TankaInfo()

    Public SearchBunruiName As New NSDSearch_Bunrui()
    Public OutBunruiInfoName As New NSDOut_BunruiInfo()
    Public WriteBunruiInfoName As New NSDWrite_BunruiInfo()

    ''' <summary>売上_共通項目名称テーブル</summary>
    Public SearchUriageCommonHeaderName As New NSDSearch_UriageCommonHeader()
    ''' <summary>
    ''' Sales common-header group. Its Out and Write objects come with a set of Out-only header
    ''' objects below, one per business type.
    ''' </summary>
    Public OutUriageCommonHeaderInfoName As New NSDOut_UriageCommonHeaderInfo()
    Public WriteUriageCommonHeaderInfoName As New NSDWrite_UriageCommonHeaderInfo()

    ''' <summary>売上_ヘッダ_共通部_家電</summary>
    Public OutUriage_Header_Hyakaten01_InfoInfoName As New NSDOut_Uriage_Header_Hyakaten01_InfoInfo()
    ''' <summary>売上_ヘッダ_共通部_PC</summary>
    Public OutUriage_Header_Hyakaten02_InfoInfoName As New NSDOut_Uriage_Header_Hyakaten02_InfoInfo()
    ''' <summary>売上_ヘッダ_家具</summary>
    Public OutUriage_Header_Kagu_InfoInfoName As New NSDOut_Uriage_Header_Kagu_InfoInfo()
    ''' <summary>売上_ヘッダ_貸衣装</summary>
    Public OutUriage_Header_Kashi_InfoInfoName As New NSDOut_Uriage_Header_Kashi_InfoInfo()
    ''' <summary>売上_ヘッダ_業務用品</summary>
    Public OutUriage_Header_Gyousai_InfoInfoName As New NSDOut_Uriage_Header_Gyousai_InfoInfo()
    ''' <summary>売上_ヘッダ_タイプ_C</summary>
    Public OutUriage_Header_TypeC_InfoInfoName As New NSDOut_Uriage_Header_TypeC_InfoInfo()
    ''' <summary>売上_ヘッダ_タイプE</summary>
    Public OutUriage_Header_TypeE_InfoInfoName As New NSDOut_Uriage_Header_TypeE_InfoInfo()
    ''' <summary>売上_ヘッダ_スポーツ</summary>
    Public OutUriage_Header_Sport_InfoInfoName As New NSDOut_Uriage_Header_Sport_InfoInfo()
    ''' <summary>売上_ヘッダ_ターンアラウンド</summary>
    Public OutUriage_Header_Turnaround_InfoInfoName As New NSDOut_Uriage_Header_Turnaround_InfoInfo()


    ''' <summary>売上_明細_共通部_一般</summary>
    Public SearchUriage_Meisai_Common_InfoName As New NSDSearch_Uriage_Meisai_Common_Info()
    ''' <summary>
    ''' Sales detail (Meisai) groups follow the same Search/Out/Write pattern, one per business
    ''' type.
    ''' </summary>
    Public OutUriage_Meisai_Common_InfoInfoName As New NSDOut_Uriage_Meisai_Common_InfoInfo()
    Public WriteUriage_Meisai_Common_InfoInfoName As New NSDWrite_Uriage_Meisai_Common_InfoInfo()

    Public SearchUriage_Meisai_Hyakaten01_InfoName As New NSDSearch_Uriage_Meisai_Hyakaten01_Info()
    Public OutUriage_Meisai_Hyakaten01_InfoInfoName As New NSDOut_Uriage_Meisai_Hyakaten01_InfoInfo()
    Public WriteUriage_Meisai_Hyakaten01_InfoInfoName As New NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo()

    Public SearchUriage_Meisai_Hyakaten02_InfoName As New NSDSearch_Uriage_Meisai_Hyakaten02_Info()
    Public OutUriage_Meisai_Hyakaten02_InfoInfoName As New NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo()
    Public WriteUriage_Meisai_Hyakaten02_InfoInfoName As New NSDWrite_Uriage_Meisai_Hyakaten02_InfoInfo()

    ''' <summary>売上_明細_共通部_家具</summary>
    Public SearchUriage_Meisai_Kagu_InfoName As New NSDSearch_Uriage_Meisai_Kagu_Info()
    Public OutUriage_Meisai_Kagu_InfoInfoName As New NSDOut_Uriage_Meisai_Kagu_InfoInfo()
    ''' <summary>
    ''' Here the Write object is a CYRIBEX type, unlike the NSD Search and Out objects in the same
    ''' group.
    ''' </summary>
    Public WriteUriage_Meisai_Kagu_InfoInfoName As New CYRIBEXWrite_Uriage_Meisai_Kagu_InfoInfo()

    ''' <summary>売上_明細_共通部_貸衣装</summary>
    Public SearchUriage_Meisai_Kashi_InfoName As New CYRIBEXSearch_Uriage_Meisai_Kashi_Info()
    ''' <summary>
    ''' All three roles of this group are CYRIBEX types.
    ''' </summary>
    Public OutUriage_Meisai_Kashi_InfoInfoName As New CYRIBEXOut_Uriage_Meisai_Kashi_InfoInfo()
    Public WriteUriage_Meisai_Kashi_InfoInfoName As New CYRIBEXWrite_Uriage_Meisai_Kashi_InfoInfo()

    ''' <summary>売上_明細_共通部_業務用品</summary>
    Public SearchUriage_Meisai_Gyousai_InfoName As New NSDSearch_Uriage_Meisai_Gyousai_Info()
    Public OutUriage_Meisai_Gyousai_InfoInfoName As New NSDOut_Uriage_Meisai_Gyousai_InfoInfo()
    Public WriteUriage_Meisai_Gyousai_InfoInfoName As New NSDWrite_Uriage_Meisai_Gyousai_InfoInfo()

    ''' <summary>売上_明細_共通部_タイプ_C</summary>
    Public SearchUriage_Meisai_TypeC_InfoName As New NSDSearch_Uriage_Meisai_TypeC_Info()
    Public OutUriage_Meisai_TypeC_InfoInfoName As New NSDOut_Uriage_Meisai_TypeC_InfoInfo()
    Public WriteUriage_Meisai_TypeC_InfoInfoName As New NSDWrite_Uriage_Meisai_TypeC_InfoInfo()

    ''' <summary>売上_明細_共通部_タイプE</summary>
    Public SearchUriage_Meisai_TypeE_InfoName As New NSDSearch_Uriage_Meisai_TypeE_Info()
    Public OutUriage_Meisai_TypeE_InfoInfoName As New NSDOut_Uriage_Meisai_TypeE_InfoInfo()
    Public WriteUriage_Meisai_TypeE_InfoInfoName As New NSDWrite_Uriage_Meisai_TypeE_InfoInfo()


    ''' <summary>売上_明細_共通部_スポーツ</summary>
    Public SearchUriage_Meisai_Sports_InfoName As New NSDSearch_Uriage_Meisai_Sports_Info()
    Public OutUriage_Meisai_Sports_InfoInfoName As New NSDOut_Uriage_Meisai_Sports_InfoInfo()
    Public WriteUriage_Meisai_Sports_InfoInfoName As New NSDWrite_Uriage_Meisai_Sports_InfoInfo()


    ''' <summary>売上_明細_共通部_ターンアラウンド</summary>
    Public SearchUriage_Meisai_Turnaround_InfoName As New NSDSearch_Uriage_Meisai_Turnaround_Info()
    Public OutUriage_Meisai_Turnaround_InfoInfoName As New NSDOut_Uriage_Meisai_Turnaround_InfoInfo()
    ''' <summary>
    ''' Last sales detail group. None of the sales header or detail objects are reset by Dispose.
    ''' </summary>
    Public WriteUriage_Meisai_Turnaround_InfoInfoName As New NSDWrite_Uriage_Meisai_Turnaround_InfoInfo()

    ''' <summary>マニフェスト伝票情報</summary>
    Public SearchManifestDenpyouInfoName As New NSDSearch_ManifestDenpyouInfo()
    ''' <summary>
    ''' Unlike its neighbours, this field name has no "Name" suffix. Dispose refers to it by this
    ''' exact name.
    ''' </summary>
    Public OutManifestDenpyouInfo As New NSDOut_ManifestDenpyouInfo()
    ''' <summary>マニフェスト伝票_廃棄物情報</summary>
    Public OutManifest_Wastes_InfoName As New NSDOut_Manifest_Wastes_Info()

    ''' <summary>マニフェスト伝票_産業廃棄物A</summary>
    Public OutDManifest_IndustrialWaste_A_Nonstop_InfoName As New NSDOut_DManifest_IndustrialWaste_A_Nonstop_Info()
    ''' <summary>マニフェスト伝票_産業廃棄物_積み替え_直行_A_産業廃棄物情報部分</summary>
    Public OutManifest_IndustrialWaste_A_Transshipment_InfoName As New NSDOut_Manifest_IndustrialWaste_A_Transshipment_Info()

    ''' <summary>マニフェスト伝票_産業廃棄物_お客様関連廃棄物情報</summary>
    Public OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName As New NSDOut_IndustrialWaste_Construction_Relation_Waste_Data_Info()

    ''' <summary>郵便番号テーブル</summary>
    Public SearchZipCodeInfoName As New NSDSearch_ZipCode()
    ''' <summary>
    ''' Zip-code table group. Dispose leaves it in place.
    ''' </summary>
    Public OutZipCodeInfoName As New NSDOut_ZipCodeInfo()
    Public WriteZipCodeInfoName As New NSDWrite_ZipCodeInfo()


#Region "IDisposable Support"

    ''' <summary>
    ''' Overridable, so a derived class can add its own clean-up; an override should call this one
    ''' so the shared fields still get cleared. Dispose only drops references and does not call
    ''' Dispose on any of the objects it clears.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Any exception part-way through stops the remaining assignments and is not rethrown, so
        ' fields after the failing step keep their objects.
        Try
            ' Resets the table file number to the default value of its type.
            IntPub_TableFileNo = Nothing
            ' The list is emptied before the reference is dropped. Any other code holding the same
            ' list object therefore sees it empty too, not just this instance.
            If (ClsPub_OutInfoClassList Is Nothing = False) Then
                ClsPub_OutInfoClassList.Clear()
                ClsPub_OutInfoClassList = Nothing
            End If
            ' Only the reference is dropped here; the item-list object itself is not emptied, so
            ' other holders of it keep its contents.
            If (ClsPub_WriteTableItemListInfo Is Nothing = False) Then
                ClsPub_WriteTableItemListInfo = Nothing
            End If

            ' Each check below only sets a field to Nothing when it still has a value, so calling
            ' Dispose twice has the same result as calling it once.
            If (TableName Is Nothing = False) Then
                TableName = Nothing
            End If
            ' Clears the PB group first and then each following group, matching the order of the
            ' field declarations.
            If (SearchPBInfoName Is Nothing = False) Then
                SearchPBInfoName = Nothing
            End If
            If (OutPBInfoName Is Nothing = False) Then
                OutPBInfoName = Nothing
            End If
            If (WritePBInfoName Is Nothing = False) Then
                WritePBInfoName = Nothing
            End If

            ' Person-in-charge (Tantousya) group, cleared in the same Search, Out, Write order as
            ' every group here.
            If (SearchTantousyaName Is Nothing = False) Then
                SearchTantousyaName = Nothing
            End If
            If (OutTantousyaInfoName Is Nothing = False) Then
                OutTantousyaInfoName = Nothing
            End If
            If (WriteTantousyaInfoName Is Nothing = False) Then
                WriteTantousyaInfoName = Nothing
            End If

            If (SearchSyaryouName Is Nothing = False) Then
                SearchSyaryouName = Nothing
            End If
            If (OutSyaryouInfoName Is Nothing = False) Then
                OutSyaryouInfoName = Nothing
            End If
            If (WriteSyaryouInfoName Is Nothing = False) Then
                WriteSyaryouInfoName = Nothing
            End If

            If (SearchNisugataName Is Nothing = False) Then
                SearchNisugataName = Nothing
            End If
            If (OutNisugataInfoName Is Nothing = False) Then
                OutNisugataInfoName = Nothing
            End If
            If (WriteNisugataInfoName Is Nothing = False) Then
                WriteNisugataInfoName = Nothing
            End If

            ' Waste-name group. Its Search field has no "Info" in its name, while its Out and
            ' Write fields do.
            If (SearchHaikibutuName Is Nothing = False) Then
                SearchHaikibutuName = Nothing
            End If
            If (OutHaikibutuNameInfoName Is Nothing = False) Then
                OutHaikibutuNameInfoName = Nothing
            End If
            If (WriteHaikibutuNameInfoName Is Nothing = False) Then
                WriteHaikibutuNameInfoName = Nothing
            End If

            If (SearchToxicSubstanceName Is Nothing = False) Then
                SearchToxicSubstanceName = Nothing
            End If
            If (OutToxicSubstanceInfoName Is Nothing = False) Then
                OutToxicSubstanceInfoName = Nothing
            End If
            If (WriteToxicSubstanceInfoName Is Nothing = False) Then
                WriteToxicSubstanceInfoName = Nothing
            End If

            If (SearchDisposalMethodName Is Nothing = False) Then
                SearchDisposalMethodName = Nothing
            End If
            If (OutDisposalMethodInfoName Is Nothing = False) Then
                OutDisposalMethodInfoName = Nothing
            End If
            If (WriteDisposalMethodInfoName Is Nothing = False) Then
                WriteDisposalMethodInfoName = Nothing
            End If

            ' The kind, unit, remarks and industry groups follow, also cleared in Search, Out,
            ' Write order.
            If (SearchKindName Is Nothing = False) Then
                SearchKindName = Nothing
            End If
            If (OutKindInfoName Is Nothing = False) Then
                OutKindInfoName = Nothing
            End If
            If (WriteKindInfoName Is Nothing = False) Then
                WriteKindInfoName = Nothing
            End If

            If (SearchUnitName Is Nothing = False) Then
                SearchUnitName = Nothing
            End If
            If (OutUnitInfoName Is Nothing = False) Then
                OutUnitInfoName = Nothing
            End If
            If (WriteUnitInfoName Is Nothing = False) Then
                WriteUnitInfoName = Nothing
            End If

            If (SearchBikouName Is Nothing = False) Then
                SearchBikouName = Nothing
            End If
            If (OutBikouInfoName Is Nothing = False) Then
                OutBikouInfoName = Nothing
            End If
            If (WriteBikouInfoName Is Nothing = False) Then
                WriteBikouInfoName = Nothing
            End If

            If (SearchGyousyuName Is Nothing = False) Then
                SearchGyousyuName = Nothing
            End If
            If (OutGyousyuInfoName Is Nothing = False) Then
                OutGyousyuInfoName = Nothing
            End If
            If (WriteGyousyuInfoName Is Nothing = False) Then
                WriteGyousyuInfoName = Nothing
            End If

            ' Manifest clean-up starts here. Only the manifest Search object has a Search field;
            ' the other manifest objects are Out-only.
            If (SearchManifestDenpyouInfoName Is Nothing = False) Then
                SearchManifestDenpyouInfoName = Nothing
            End If
            ' Uses the field name without the "Name" suffix, as it is declared.
            If (OutManifestDenpyouInfo Is Nothing = False) Then
                OutManifestDenpyouInfo = Nothing
            End If
            If (OutManifest_Wastes_InfoName Is Nothing = False) Then
                OutManifest_Wastes_InfoName = Nothing
            End If
            ' Industrial-waste manifest objects are cleared after the general waste-info object,
            ' the same order in which they are declared.
            If (OutDManifest_IndustrialWaste_A_Nonstop_InfoName Is Nothing = False) Then
                OutDManifest_IndustrialWaste_A_Nonstop_InfoName = Nothing
            End If
            If (OutManifest_IndustrialWaste_A_Transshipment_InfoName Is Nothing = False) Then
                OutManifest_IndustrialWaste_A_Transshipment_InfoName = Nothing
            End If
            ' Last assignment in Dispose. Fields declared after the manifest group, such as the
            ' zip-code objects, remain set once Dispose returns.
            If (OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName Is Nothing = False) Then
                OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub


#End Region

End Class
