' Builds and serves per-table lookup data keyed by the TableNo enumeration. Init_WriteTableInfo
' fills the shared ClsPub_WriteTableItemListInfo array with each table's write item names and has
' ClsPub_SystemTableWrite resolve a field name for every item. GetNewTableData hands back a fresh
' table layout object for a table, and GetSearchInfoNameItem returns the search condition names
' for a table. All three map a TableNo through one Select Case, and the sales slip and sales
' detail tables also branch on a data style number from 0 to 9. Init_WriteTableInfo reads
' IntPub_UsedHeaderCount and IntPub_OneHeaderKind, so those must hold their values before it runs,
' and each method catches every Exception and reports failure only as False or Nothing.
Option Explicit On

Partial Public Class NSDSystemTable
    Implements IDisposable

    ''' <summary>
    ''' テーブルから書き込みする為の初期化
    ''' </summary>
    Public Function Init_WriteTableInfo(ByVal BlnVal_WritePg As Boolean) As Boolean

        Const ThisMethodName As String = "Init_WriteTableInfo"

        ' The function name serves as the result variable. It stays False unless the loop
        ' finishes, so an exception caught below makes the call return False even though some
        ' slots of the array may already have been filled.
        Init_WriteTableInfo = False

        Dim ClsLoc_NSDWrite_ItemNames As NSDWrite_ItemNames = Nothing
        Dim IntLoc_RoopCount As Integer
        Dim IntLoc_RoopCount1 As Integer

        Try
            ' ReDim without Preserve discards any earlier contents, so calling this again rebuilds
            ' the whole list from scratch. The bound 38 gives 39 slots, indexes 0 through 38, and
            ' each index is read as a TableNo value; a table whose enumeration value is above 38
            ' is never visited.
            ReDim ClsPub_WriteTableItemListInfo(38)

            ' Iterates over slot indexes rather than over the enumeration, so the slot index and
            ' the TableNo value are the same number. A caller can therefore find a table's item
            ' list at ClsPub_WriteTableItemListInfo(CInt(tableNo)).
            For IntLoc_RoopCount = 0 To ClsPub_WriteTableItemListInfo.Length - 1

                ' Reset on every pass so that an index with no matching case leaves the variable
                ' Nothing and the If further down skips it. Without this, the previous table's
                ' item list would be stored again in this slot.
                ClsLoc_NSDWrite_ItemNames = Nothing

                ' Each case picks the Write...InfoName item list belonging to that table. A
                ' TableNo without a case here, Tbl_UriageMeisai among them, gets no item list from
                ' this method.
                Select Case IntLoc_RoopCount
                    Case TableNo.Tbl_CustomerCommonInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerCommonInfoName.Items
                    Case TableNo.Tbl_CustomerHyakaten1Info
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerHyakaten1InfoName.Items
                    Case TableNo.Tbl_CustomerHyakaten02Info
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerHyakaten02InfoName.Items
                    Case TableNo.Tbl_CustomerKaguInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerKaguInfoName.Items
                    Case TableNo.Tbl_CustomerKashiInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerKashiInfoName.Items
                    Case TableNo.Tbl_CustomerGyousaiInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerGyousaiInfoName.Items
                    Case TableNo.Tbl_CustomerTypeCInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerTypeCInfoName.Items
                    Case TableNo.Tbl_CustomerTypeEInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerTypeEInfoName.Items
                    Case TableNo.Tbl_CustomerSportsInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerSportInfoName.Items
                    Case TableNo.Tbl_CustomerTurnaroundInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerTurnaroundInfoName.Items
                    Case TableNo.Tbl_CustomerOtodokeListInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteCustomerOtodokeListInfoInfoName.Items

                    Case TableNo.Tbl_GoodsCommonInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsCommonInfoInfoName.Items
                    Case TableNo.Tbl_GoodsHyakaten1Info
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsHyakaten1InfoInfoName.Items
                    Case TableNo.Tbl_GoodsHyakaten02Info
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsHyakaten02InfoInfoName.Items
                    Case TableNo.Tbl_GoodsKaguInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsKaguInfoInfoName.Items
                    Case TableNo.Tbl_GoodsKashiInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsKashiInfoInfoName.Items
                    Case TableNo.Tbl_GoodsGyousaiInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsGyousaiInfoInfoName.Items
                    Case TableNo.Tbl_GoodsTypeCInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsTypeCInfoInfoName.Items
                    Case TableNo.Tbl_GoodsTypeEInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsTypeEInfoInfoName.Items
                    Case TableNo.Tbl_GoodsSportsInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsSportsInfoInfoName.Items
                    Case TableNo.Tbl_GoodsTurnaroundInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsTurnaroundInfoInfoName.Items
                    Case TableNo.Tbl_GoodsGALDENEXInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsGaldenexInfoInfoName.Items
                    Case TableNo.Tbl_GoodsSagawaInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsSagawaInfoInfoName.Items
                    Case TableNo.Tbl_GoodsSeinouInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsSeinouInfoInfoName.Items
                    Case TableNo.Tbl_GoodsYubinInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteGoodsYubinInfoInfoName.Items

                    Case TableNo.Tbl_OtodokeInfo
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteOtodokeInfoName.Items
                    Case TableNo.Tbl_Tantousya
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteTantousyaInfoName.Items
                    Case TableNo.Tbl_Bikou
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteBikouInfoName.Items
                    Case TableNo.Tbl_NyuukinStyle
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteNyuukinStyleInfoName.Items
                    Case TableNo.Tbl_NyukinDenpyou
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteNyuukinDenpyouInfoName.Items
                    Case TableNo.Tbl_NyukinMeisai
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteNyuukinMeisaiInfoName.Items
                    Case TableNo.Tbl_Saiken
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteSaikenInfoName.Items
                    Case TableNo.Tbl_Tanka
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteTankaInfoName.Items
                    Case TableNo.Tbl_Bunrui
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteBunruiInfoName.Items

                    Case TableNo.Tbl_ZipCode
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteZipCodeInfoName.Items

                    ' The sales slip table uses the common header item list here. GetNewTableData,
                    ' by contrast, needs a data style from 1 to 9 to build a header layout for the
                    ' same table.
                    Case TableNo.Tbl_UriageDenpyou
                        ClsLoc_NSDWrite_ItemNames = New NSDWrite_ItemNames
                        ClsLoc_NSDWrite_ItemNames.Items = WriteUriageCommonHeaderInfoName.Items

                End Select


                ' Only tables that received an item list reach field name resolution and the array
                ' store. Every other slot keeps the Nothing that the ReDim left in it.
                If ClsLoc_NSDWrite_ItemNames IsNot Nothing Then
                    With ClsPub_SystemTableWrite
                        ' The header count and header kind are copied onto the writer before its
                        ' field lookups for each table. This means IntPub_UsedHeaderCount and
                        ' IntPub_OneHeaderKind must already be set when Init_WriteTableInfo is
                        ' called.
                        .UsedHeaderCount = IntPub_UsedHeaderCount
                        .OneHeaderKind = IntPub_OneHeaderKind

                        ' Makes one GetTableFieldName call per item, passing the table number, the
                        ' item's IndexNo, FieldInfo and DataStyle, and the caller's BlnVal_WritePg
                        ' flag unchanged. A zero-length item list makes no calls but is still
                        ' stored. An Items value of Nothing throws on .Length; the Catch swallows
                        ' that, and the method returns False with the later tables unprocessed.
                        For IntLoc_RoopCount1 = 0 To ClsLoc_NSDWrite_ItemNames.Items.Length - 1
                            .GetTableFieldName(CType(IntLoc_RoopCount, TableNo),
                                               ClsLoc_NSDWrite_ItemNames.Items(IntLoc_RoopCount1).IndexNo,
                                               ClsLoc_NSDWrite_ItemNames.Items(IntLoc_RoopCount1).FieldInfo,
                                               ClsLoc_NSDWrite_ItemNames.Items(IntLoc_RoopCount1).DataStyle,
                                               BlnVal_WritePg)

                        Next
                    End With

                    ' A table's item list is stored only after all of its field lookups have
                    ' returned. A slot is therefore either Nothing or a table whose every item
                    ' went through GetTableFieldName without throwing.
                    ClsPub_WriteTableItemListInfo(IntLoc_RoopCount) = ClsLoc_NSDWrite_ItemNames
                End If

            Next

            ' Reached only when all 39 indexes have been processed without an exception.
            Init_WriteTableInfo = True

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' 新しいテーブルデータクラスを返す(テーブル書き込み用クラス)
    ''' </summary>
    Public Function GetNewTableData(ByVal IntVal_TableNo As TableNo, ByVal IntVal_DataStyle As Integer) As Object

        Const ThisMethodName As String = "GetNewTableData"

        ' Starts as Nothing, which is what the caller receives for an unlisted table, an unlisted
        ' data style, or an exception raised in a constructor.
        Dim ClsLoc_TableLayout As Object = Nothing


        Try
            ' Every call creates a new instance, so each caller gets a layout object of its own.
            ' The return type is Object, so the caller casts it to the NSDTbl_ class that matches
            ' the TableNo it passed. IntVal_DataStyle is ignored for all tables except the sales
            ' slip and sales detail ones.
            Select Case IntVal_TableNo
                Case TableNo.Tbl_CustomerCommonInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerCommonInfo
                Case TableNo.Tbl_CustomerHyakaten1Info
                    ClsLoc_TableLayout = New NSDTbl_CustomerHyakaten1Info
                Case TableNo.Tbl_CustomerHyakaten02Info
                    ClsLoc_TableLayout = New NSDTbl_CustomerHyakaten02Info
                Case TableNo.Tbl_CustomerKaguInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerKaguInfo
                Case TableNo.Tbl_CustomerKashiInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerKashiInfo
                Case TableNo.Tbl_CustomerGyousaiInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerGyousaiInfo
                Case TableNo.Tbl_CustomerTypeCInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerTypeCInfo
                Case TableNo.Tbl_CustomerTypeEInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerTypeEInfo
                Case TableNo.Tbl_CustomerSportsInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerSportsInfo
                Case TableNo.Tbl_CustomerTurnaroundInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerTurnaroundInfo
                Case TableNo.Tbl_CustomerOtodokeListInfo
                    ClsLoc_TableLayout = New NSDTbl_CustomerOtodokeListInfo

                Case TableNo.Tbl_GoodsCommonInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsCommonInfo
                Case TableNo.Tbl_GoodsHyakaten1Info
                    ClsLoc_TableLayout = New NSDTbl_GoodsHyakaten1Info
                Case TableNo.Tbl_GoodsHyakaten02Info
                    ClsLoc_TableLayout = New NSDTbl_GoodsHyakaten02Info
                Case TableNo.Tbl_GoodsKaguInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsKaguInfo
                Case TableNo.Tbl_GoodsKashiInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsKashiInfo
                Case TableNo.Tbl_GoodsGyousaiInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsGyousaiInfo
                Case TableNo.Tbl_GoodsTypeCInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsTypeCInfo
                Case TableNo.Tbl_GoodsTypeEInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsTypeEInfo
                Case TableNo.Tbl_GoodsSportsInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsSportsInfo
                Case TableNo.Tbl_GoodsTurnaroundInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsTurnaroundInfo
                Case TableNo.Tbl_GoodsGALDENEXInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsGaldenexInfo
                Case TableNo.Tbl_GoodsSagawaInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsSagawaInfo
                Case TableNo.Tbl_GoodsSeinouInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsSeinouInfo
                Case TableNo.Tbl_GoodsYubinInfo
                    ClsLoc_TableLayout = New NSDTbl_GoodsYubinInfo

                Case TableNo.Tbl_OtodokeInfo
                    ClsLoc_TableLayout = New NSDTbl_OtodokeInfo
                Case TableNo.Tbl_Tantousya
                    ClsLoc_TableLayout = New NSDTbl_Tantousya
                Case TableNo.Tbl_Bikou
                    ClsLoc_TableLayout = New NSDTbl_Bikou
                Case TableNo.Tbl_NyuukinStyle
                    ClsLoc_TableLayout = New NSDTbl_NyuukinStyle
                Case TableNo.Tbl_NyukinDenpyou
                    ClsLoc_TableLayout = New NSDTbl_NyuukinDenpyou
                Case TableNo.Tbl_NyukinMeisai
                    ClsLoc_TableLayout = New NSDTbl_NyuukinMeisai
                Case TableNo.Tbl_Saiken
                    ClsLoc_TableLayout = New NSDTbl_Saiken
                Case TableNo.Tbl_Tanka
                    ClsLoc_TableLayout = New NSDTbl_Tanka
                Case TableNo.Tbl_Bunrui
                    ClsLoc_TableLayout = New NSDTbl_Bunrui

                Case TableNo.Tbl_ZipCode
                    ClsLoc_TableLayout = New NSDTbl_ZipCode

                ' The sales slip header layout depends on the data style; for example,
                ' IntVal_DataStyle 3 builds NSDTbl_Uriage_Header_Kagu_Info. Style 0 is set to
                ' Nothing explicitly, and any value outside 0 to 9 also falls through to Nothing,
                ' so only styles 1 to 9 produce an object.
                Case TableNo.Tbl_UriageDenpyou
                    Select Case IntVal_DataStyle
                        Case 0
                            ClsLoc_TableLayout = Nothing
                        Case 1
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_Hyakaten01_Info
                        Case 2
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_Hyakaten02_Info
                        Case 3
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_Kagu_Info
                        Case 4
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_Kashi_Info
                        Case 5
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_Gyousai_Info
                        Case 6
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_TypeC_Info
                        Case 7
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_TypeE_Info
                        Case 8
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_Sports_Info
                        Case 9
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Header_Turnaround_Info
                    End Select

                ' Unlike the header table, style 0 of the detail table has its own common layout
                ' class, so all ten styles from 0 to 9 yield an object. For example, style 9 gives
                ' NSDTbl_Uriage_Meisai_Turnaround_Info, while 10 or -1 leave the result Nothing.
                Case TableNo.Tbl_UriageMeisai
                    Select Case IntVal_DataStyle
                        Case 0
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Common_Info
                        Case 1
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Hyakaten01_Info
                        Case 2
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Hyakaten02_Info
                        Case 3
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Kagu_Info
                        Case 4
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Kashi_Info
                        Case 5
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Gyousai_Info
                        Case 6
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_TypeC_Info
                        Case 7
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_TypeE_Info
                        Case 8
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Sports_Info
                        Case 9
                            ClsLoc_TableLayout = New NSDTbl_Uriage_Meisai_Turnaround_Info
                    End Select


            End Select

        Catch ex As Exception

        End Try

        ' Callers must test for Nothing before use, because both a failed lookup and a swallowed
        ' exception end here with Nothing.
        Return ClsLoc_TableLayout

    End Function


    ''' <summary>
    ''' テーブルの条件名称を返す(テーブル書き込み用クラス)
    ''' </summary>
    Public Function GetSearchInfoNameItem(ByVal IntVal_TableNo As TableNo, ByVal IntVal_DataStyle As Integer) As NSDSearch_ItemName()

        ' Stays Nothing unless a case below assigns an array, and it is also the result when a
        ' lookup throws.
        Dim ClsLoc_SearchItemName() As NSDSearch_ItemName = Nothing

        Try

            ' Hands back the Item array of the matching Search...Name object. The data style
            ' matters only for the sales detail table.
            Select Case IntVal_TableNo
                Case TableNo.Tbl_CustomerCommonInfo
                    ClsLoc_SearchItemName = SearchCustomerCommonInfoName.Item
                Case TableNo.Tbl_CustomerHyakaten1Info
                    ClsLoc_SearchItemName = SearchCustomerHyakaten1InfoName.Item
                Case TableNo.Tbl_CustomerHyakaten02Info
                    ClsLoc_SearchItemName = SearchCustomerHyakaten02InfoName.Item
                Case TableNo.Tbl_CustomerKaguInfo
                    ClsLoc_SearchItemName = SearchCustomerKaguInfoName.Item
                Case TableNo.Tbl_CustomerKashiInfo
                    ClsLoc_SearchItemName = SearchCustomerKashiInfoName.Item
                Case TableNo.Tbl_CustomerGyousaiInfo
                    ClsLoc_SearchItemName = SearchCustomerGyousaiInfoName.Item
                Case TableNo.Tbl_CustomerTypeCInfo
                    ClsLoc_SearchItemName = SearchCustomerTypeCInfoName.Item
                Case TableNo.Tbl_CustomerTypeEInfo
                    ClsLoc_SearchItemName = SearchCustomerTypeEInfoName.Item
                Case TableNo.Tbl_CustomerSportsInfo
                    ClsLoc_SearchItemName = SearchCustomerSportInfoName.Item
                Case TableNo.Tbl_CustomerTurnaroundInfo
                    ClsLoc_SearchItemName = SearchCustomerTurnaroundInfoName.Item
                Case TableNo.Tbl_CustomerOtodokeListInfo
                    ClsLoc_SearchItemName = SearchCustomerOtodokeListInfoName.Item

                Case TableNo.Tbl_GoodsCommonInfo
                    ClsLoc_SearchItemName = SearchGoodsCommonInfoName.Item
                Case TableNo.Tbl_GoodsHyakaten1Info
                    ClsLoc_SearchItemName = SearchGoodsHyakaten1InfoName.Item
                Case TableNo.Tbl_GoodsHyakaten02Info
                    ClsLoc_SearchItemName = SearchGoodsHyakaten02InfoName.Item
                Case TableNo.Tbl_GoodsKaguInfo
                    ClsLoc_SearchItemName = SearchGoodsKaguInfoName.Item
                Case TableNo.Tbl_GoodsKashiInfo
                    ClsLoc_SearchItemName = SearchGoodsKashiInfoName.Item
                Case TableNo.Tbl_GoodsGyousaiInfo
                    ClsLoc_SearchItemName = SearchGoodsGyousaiInfoName.Item
                Case TableNo.Tbl_GoodsTypeCInfo
                    ClsLoc_SearchItemName = SearchGoodsTypeCInfoName.Item
                Case TableNo.Tbl_GoodsTypeEInfo
                    ClsLoc_SearchItemName = SearchGoodsTypeEInfoName.Item
                Case TableNo.Tbl_GoodsSportsInfo
                    ClsLoc_SearchItemName = SearchGoodsSportsInfoName.Item
                Case TableNo.Tbl_GoodsTurnaroundInfo
                    ClsLoc_SearchItemName = SearchGoodsTurnaroundInfoName.Item
                Case TableNo.Tbl_GoodsGALDENEXInfo
                    ClsLoc_SearchItemName = SearchGoodsGaldenexInfoName.Item
                Case TableNo.Tbl_GoodsSagawaInfo
                    ClsLoc_SearchItemName = SearchGoodsSagawaInfoName.Item
                Case TableNo.Tbl_GoodsSeinouInfo
                    ClsLoc_SearchItemName = SearchGoodsSeinouInfoName.Item
                Case TableNo.Tbl_GoodsYubinInfo
                    ClsLoc_SearchItemName = SearchGoodsYubinInfoName.Item

                Case TableNo.Tbl_OtodokeInfo
                    ClsLoc_SearchItemName = SearchOtodokeInfoName.Item
                Case TableNo.Tbl_Tantousya
                    ClsLoc_SearchItemName = SearchTantousyaName.Item
                Case TableNo.Tbl_Bikou
                    ClsLoc_SearchItemName = SearchBikouName.Item
                Case TableNo.Tbl_NyuukinStyle
                    ClsLoc_SearchItemName = SearchNyuukinStyleInfoName.Item
                Case TableNo.Tbl_NyukinDenpyou
                    ClsLoc_SearchItemName = SearchNyuukinDenpyouInfoName.Item
                Case TableNo.Tbl_NyukinMeisai
                    ClsLoc_SearchItemName = SearchNyuukinMeisaiInfoName.Item
                Case TableNo.Tbl_Saiken
                    ClsLoc_SearchItemName = SearchSaikenInfoName.Item
                Case TableNo.Tbl_Tanka
                    ClsLoc_SearchItemName = SearchTankaNameInfo.Item
                Case TableNo.Tbl_Bunrui
                    ClsLoc_SearchItemName = SearchBunruiName.Item

                Case TableNo.Tbl_ZipCode
                    ClsLoc_SearchItemName = SearchZipCodeInfoName.Item

                ' The sales slip table always returns the common header condition names, whatever
                ' IntVal_DataStyle holds. GetNewTableData, by contrast, needs a style from 1 to 9
                ' for this same table.
                Case TableNo.Tbl_UriageDenpyou
                    ClsLoc_SearchItemName = SearchUriageCommonHeaderName.Item

                ' Uses the same 0 to 9 style numbering that GetNewTableData uses for the detail
                ' table, so a style that produces a layout there produces matching condition names
                ' here. For example, style 4 gives SearchUriage_Meisai_Kashi_InfoName.Item, and
                ' any style outside 0 to 9 gives Nothing.
                Case TableNo.Tbl_UriageMeisai
                    Select Case IntVal_DataStyle
                        Case 0
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Common_InfoName.Item
                        Case 1
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Hyakaten01_InfoName.Item
                        Case 2
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Hyakaten02_InfoName.Item
                        Case 3
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Kagu_InfoName.Item
                        Case 4
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Kashi_InfoName.Item
                        Case 5
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Gyousai_InfoName.Item
                        Case 6
                            ClsLoc_SearchItemName = SearchUriage_Meisai_TypeC_InfoName.Item
                        Case 7
                            ClsLoc_SearchItemName = SearchUriage_Meisai_TypeE_InfoName.Item
                        Case 8
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Sports_InfoName.Item
                        Case 9
                            ClsLoc_SearchItemName = SearchUriage_Meisai_Turnaround_InfoName.Item
                    End Select

            End Select

        Catch ex As Exception

        End Try

        ' The result is Nothing for any TableNo without a case, for an unknown detail style, or
        ' after a swallowed exception. Callers should check for Nothing before reading the array's
        ' length or elements.
        Return ClsLoc_SearchItemName

    End Function


End Class
