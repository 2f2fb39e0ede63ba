' Supplies the numbering the rest of CYRIBEXSystemTableWrite works from: private Group enums
' number the field groups of the industrial waste manifests, payment slips, delivery, PB and sales
' layouts from 1 upward. Several of these have a companion Skip enum, numbered on its own, for the
' groups jumped past when there is no data. Public TextIndex enums give zero-based positions of
' table columns and form fields. Each TextIndex enum closes with StartIndex, MaxIndex and
' TextBoxCount, derived from its first and last field, plus CheckBoxCount, and the sales header
' enums add fixed Meisai limits. Every value follows from declaration order alone, so a new member
' shifts all later numbers.
Option Strict Off
Option Explicit On

Partial Public Class CYRIBEXSystemTableWrite
    Implements IDisposable

    ''' <summary>
    ''' 産廃マニフェスト_Ａ票_Ｄ票_特管_積替保管情報：グループ番号
    ''' </summary>
    Private Enum CYRIBEX_PG_Manifest_IndustrialWaste_A_Transshipment_Info_GroupNo
        ''' <summary>
        ''' Group numbers start at 1 and follow declaration order, so inserting, removing or
        ''' reordering a member renumbers every group after it. These enums are Private, so only
        ''' code of CYRIBEXSystemTableWrite, in any of its partial files, can use them.
        ''' </summary>
        Group_GrantTantousya = 1
        Group_Entrepreneur
        Group_Office
        Group_IndustrialWaste_Kind
        Group_IndustrialWaste_Suu
        Group_IndustrialWaste_Nisugata
        Group_IndustrialWaste_Name
        Group_IndustrialWaste_YuugaiBussitu
        Group_IndustrialWaste_SyobunHouhou
        Group_IntermediateTreatmentIndustrialWaste_Name      '中間処理産業廃棄物_名称
        Group_PlaceFinalDisposal                                 '最終処分を行う場所
        Group_ConveyanceTrustee_1                           '運搬受託者1
        Group_ConveyanceTrustee_1_Office                    '運搬受託者_事業場1
        Group_ConveyanceTrustee_2                           '運搬受託者2
        Group_ConveyanceTrustee_2_Office                    '運搬受託者_事業場2
        Group_ConveyanceTrustee_3                           '運搬受託者3
        Group_ConveyanceTrustee_3_Office                    '運搬受託者_事業場3
        Group_DisposalTrustee                               '処分受託者
        Group_TrustOfConveyance_1_Name1         '運搬_受託者1
        Group_TrustOfConveyance_1_Name2         '運搬_事業場1
        Group_TrustOfConveyance_2_Name1         '運搬_受託者2
        Group_TrustOfConveyance_2_Name2         '運搬_事業場2
        Group_TrustOfConveyance_3_Name1         '運搬_受託者3
        Group_TrustOfConveyance_3_Name2         '運搬_事業場3
        ''' <summary>
        ''' Name2 is declared before Name1 here, so Group_CommissionOfDisposal_Name2 is 25 and
        ''' Group_CommissionOfDisposal_Name1 is 26; number order differs from suffix order.
        ''' </summary>
        Group_CommissionOfDisposal_Name2    '処分＿受託者
        Group_CommissionOfDisposal_Name1    '処分＿事業場
        Group_PlaceWhichPerformedFinalDisposal  '最終処分を行った場所
        Group_Bikou
    End Enum

    '産廃マニフェスト_Ａ票_Ｄ票_特管_積替保管情報：グループ番号_データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Manifest_IndustrialWaste_A_Transshipment_Info_Skip_GroupNo
        ''' <summary>
        ''' Numbered independently of the group enum above. Group_Entrepreneur and Group_Office are
        ''' 2 and 3 in both, but after that the values part: Group_PlaceFinalDisposal is 11 above
        ''' and 6 here. A value of one enum therefore can't be turned into the other by a cast;
        ''' match members by name.
        ''' </summary>
        Group_Grant = 1
        Group_Entrepreneur
        Group_Office
        ''' <summary>
        ''' This enum has one IndustrialWaste member where the group enum has six (Kind through
        ''' SyobunHouhou, 4 to 9). So each member from here to Group_DisposalTrustee is five lower
        ''' than its namesake there: for example, Group_DisposalTrustee is 18 above and 13 here.
        ''' </summary>
        Group_IndustrialWaste
        Group_IntermediateTreatmentIndustrialWaste
        Group_PlaceFinalDisposal
        Group_ConveyanceTrustee_1                           '運搬受託者1
        Group_ConveyanceTrustee_1_Office                    '運搬受託者_事業場1
        Group_ConveyanceTrustee_2                           '運搬受託者2
        Group_ConveyanceTrustee_2_Office                    '運搬受託者_事業場2
        Group_ConveyanceTrustee_3                           '運搬受託者3
        Group_ConveyanceTrustee_3_Office                    '運搬受託者_事業場3
        Group_DisposalTrustee                               '処分受託者
        ''' <summary>
        ''' Each Name1/Name2 pair of TrustOfConveyance groups above has a single member here, so the
        ''' offset grows: Group_TrustOfConveyance_1 is 14, while its namesakes above are 19 and 20.
        ''' </summary>
        Group_TrustOfConveyance_1
        Group_TrustOfConveyance_2
        Group_TrustOfConveyance_3
        Group_CommissionOfDisposal
        Group_PlaceWhichPerformedFinalDisposal
        ''' <summary>
        ''' Group_CollationCheck_Date, 19, has no namesake in the group enum, and the group enum's
        ''' Group_Bikou, 28, has none here.
        ''' </summary>
        Group_CollationCheck_Date
    End Enum

    ''' <summary>
    ''' 産廃マニフェスト_建廃情報：グループ番号
    ''' </summary>
    Private Enum CYRIBEX_PG_Manifest_IndustrialWaste_Construction_Relation_Waste_Data_Info_GroupNo
        ''' <summary>
        ''' There are no IndustrialWaste groups in this construction enum, so
        ''' Group_IntermediateTreatmentIndustrialWaste_Name is 4 here rather than 10 as in the
        ''' transshipment enum.
        ''' </summary>
        Group_GrantTantousya = 1
        Group_Entrepreneur
        Group_Office
        Group_IntermediateTreatmentIndustrialWaste_Name      '中間処理産業廃棄物_名称
        Group_PlaceFinalDisposal                                 '最終処分を行う場所
        Group_ConveyanceTrustee_1                           '運搬受託者1
        ''' <summary>
        ''' Each of the two conveyance trustees takes four consecutive numbers (trustee, car, Name1,
        ''' Name2): 6 to 9 for the first and 10 to 13 for the second.
        ''' </summary>
        Group_ConveyanceTrustee_1_Car                       '運搬受託者１＿車番号
        Group_ConveyanceTrustee_1_Name1         '運搬_受託者1
        Group_ConveyanceTrustee_1_Name2         '運搬_事業場1
        Group_ConveyanceTrustee_2                           '運搬受託者2
        Group_ConveyanceTrustee_2_Car                       '運搬受託者2＿車番号
        Group_ConveyanceTrustee_2_Name1         '運搬_受託者2
        Group_ConveyanceTrustee_2_Name2         '運搬_事業場2
        Group_ConveyanceTrustee_Office                      '運搬受託者_事業場
        Group_DisposalTrustee                               '処分受託者
        Group_Transshipment                                 '積替え、保管するもの
        ''' <summary>
        ''' The four disposal groups run 17 to 20 in declared order, followed by the two
        ''' FinalDisposal groups at 21 and 22 and Group_Bikou at 23.
        ''' </summary>
        Group_CommissionOfDisposal_1_Name1    '処分＿事業場1
        Group_CommissionOfDisposal_1_Name2    '処分＿事業場2
        Group_CommissionOfDisposal_2_Name1    '処分＿事業場3
        Group_CommissionOfDisposal_2_Name2    '処分＿事業場4
        Group_ConveyanceTrustee_Office_FinalDisposal_Name  '運搬_設定モードによって変化（最終処分運搬者２_事業場１）
        Group_ConveyanceTrustee_Office_FinalDisposal       '運搬_設定モードによって変化（最終処分運搬者２_事業場５）
        Group_Bikou
    End Enum

    '産廃マニフェスト_建設関連廃棄物データ情報：グループ番号_データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Manifest_IndustrialWaste_Construction_Relation_Waste_Data_Info_Skip_GroupNo
        ''' <summary>
        ''' Group_Grant takes 1 here, so Group_GrantTantousya is 2 in this skip enum but 1 in the
        ''' construction group enum; shared names have to be matched by name, not value.
        ''' </summary>
        Group_Grant = 1
        Group_GrantTantousya
        Group_Entrepreneur
        Group_Office
        ''' <summary>
        ''' The five IndustrialWaste members, 5 to 9, have no namesake in the construction group
        ''' enum, which carries no IndustrialWaste groups.
        ''' </summary>
        Group_IndustrialWaste_StableType                    '産廃種類
        Group_IndustrialWaste_ManagedType                   '産廃管理型
        Group_IndustrialWaste_ManagesSpecially              '産廃特別管理型
        Group_IndustrialWaste_Form                          '産廃性状
        Group_IndustrialWaste_Nisugata                      '産廃荷姿
        Group_IntermediateTreatmentIndustrialWaste          '中間処理産業廃棄物_名称
        Group_PlaceFinalDisposal                            '最終処分を行う場所
        Group_ConveyanceTrustee_1                           '運搬受託者1
        Group_ConveyanceTrustee_1_1                         '運搬_受託者1
        Group_ConveyanceTrustee_2                           '運搬受託者2
        Group_ConveyanceTrustee_2_2                         '運搬_受託者2
        Group_ConveyanceTrustee_Office                      '運搬受託者_事業場
        ''' <summary>
        ''' Group_ConveyanceTrustee_Office_IntermediateTreatment, 17, exists only here.
        ''' Group_ConveyanceTrustee_Office_FinalDisposal is 18 here against 22 in the group enum.
        ''' </summary>
        Group_ConveyanceTrustee_Office_IntermediateTreatment    '運搬_設定モードによって変化（中間処理運搬者１_事業場２）
        Group_ConveyanceTrustee_Office_FinalDisposal            '運搬_設定モードによって変化（最終処分運搬者２_事業場１）
        Group_DisposalTrustee                               '処分受託者
        Group_Transshipment
        Group_CommissionOfDisposal_1
        Group_CommissionOfDisposal_2
        ''' <summary>
        ''' FinalDisposal2 and FinalDisposal3 take 23 and 24. Group_Bikou follows at 25, and
        ''' Group_CollationCheck_Date, which appears only in skip enums, ends the list at 26.
        ''' </summary>
        Group_ConveyanceTrustee_Office_FinalDisposal2    '運搬_設定モードによって変化（最終処分運搬者２_事業場２）
        Group_ConveyanceTrustee_Office_FinalDisposal3    '運搬_設定モードによって変化（最終処分運搬者２_事業場２）
        Group_Bikou
        Group_CollationCheck_Date
    End Enum

    '産廃マニフェスト_廃棄物情報：グループ番号
    Private Enum CYRIBEX_PG_Manifest_Wastes_Info_GroupNo
        ''' <summary>
        ''' Waste information groups run 1 to 6, with Group_Collection_Driver and
        ''' Group_Collection_Car directly after Group_Collection.
        ''' </summary>
        Group_DischargeEntrepreneur = 1
        Group_DischargeEntrepreneur_Place
        Group_GrantTantousya
        Group_Collection
        Group_Collection_Driver
        Group_Collection_Car
    End Enum

    '産廃マニフェスト_廃棄物情報：_データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Manifest_Wastes_Info_Skip_GroupNo
        ''' <summary>
        ''' Group_Create takes 1, pushing the shared names up: Group_DischargeEntrepreneur is 1 in
        ''' the group enum and 2 here, and Group_GrantTantousya is 3 there and 4 here.
        ''' Group_Quantity, 5, has no namesake there, and Group_Collection moves from 4 to 6.
        ''' </summary>
        Group_Create = 1
        Group_DischargeEntrepreneur
        Group_DischargeEntrepreneur_Place
        Group_GrantTantousya
        Group_Quantity
        Group_Collection
    End Enum

    '入金伝票明細_区分 ：グループ番号
    Private Enum CYRIBEX_PG_NyuukinDenpyouMeisai_GroupNo
        ''' <summary>
        ''' A single group, so 1 is the only valid value.
        ''' </summary>
        Group_Kbn = 1
    End Enum

    '入金伝票明細_区分：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_NyuukinDenpyouMeisai_Skip_GroupNo
        ''' <summary>
        ''' Row-level skip pair, Group_Gyo 1 and Group_GyoContent 2; the same pair with the same
        ''' values recurs in every sales detail skip enum below.
        ''' </summary>
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '入金伝票　：グループ番号
    Private Enum CYRIBEX_PG_NyuukinDenpyou_GroupNo
        ''' <summary>
        ''' Two payment slip groups, Group_Customer 1 and Group_Tantousya 2.
        ''' </summary>
        Group_Customer = 1
        Group_Tantousya
    End Enum

    '送り状情報、送り状詳細情報：グループ番号
    Private Enum CYRIBEX_PG_OtodokeInfo_GroupNo
        ''' <summary>
        ''' Group_Address follows Group_Customer as 2.
        ''' </summary>
        Group_Customer = 1   '取引先
        Group_Address        '住所
    End Enum

    ''' <summary>
    ''' PB送情報：グループ番号
    ''' </summary>
    Private Enum CYRIBEX_PG_PBInfo_GroupNo
        ''' <summary>
        ''' Only one group is defined; a further member would take 2.
        ''' </summary>
        Group_Gyousyu = 1
    End Enum

    '売上_行内(電販)伝票情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Gyousai_Info_Skip_GroupNo
        ''' <summary>
        ''' Slip section order is header 1, detail 2, footer 3. The Gyousai, Hyakaten01, Hyakaten02,
        ''' Kagu, Kashi, Sports, Turnaround, TypeC and TypeE skip enums all declare these three
        ''' names with these values.
        ''' </summary>
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_ヘッダー行内：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_Gyousai_Info_GroupNo
        ''' <summary>
        ''' Group_Otodokesaki follows Group_Customer as 2.
        ''' </summary>
        Group_Customer = 1
        Group_Otodokesaki
    End Enum

    '売上_ヘッダー百貨店01：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_Hyakaten01_Info_GroupNo
        ''' <summary>
        ''' Group_Header_Customer, 2, is a group distinct from Group_Customer, 1.
        ''' </summary>
        Group_Customer = 1
        Group_Header_Customer
    End Enum

    '売上_ヘッダー百貨店02：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_Hyakaten02_Info_GroupNo
        Group_Customer = 1
    End Enum

    '売上_ヘッダー家具：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_Kagu_Info_GroupNo
        Group_Customer = 1
    End Enum

    '売上_ヘッダー貸紙：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_Kashi_Info_GroupNo
        ''' <summary>
        ''' After Group_Customer come four code groups, 2 to 5. Their names echo the Txt_1Code,
        ''' Txt_3Code, Txt_OtodokeCode and Txt_ChainCode fields of the Kashi header TextIndex enum,
        ''' but the numbers are unrelated (those fields sit at 11 to 14).
        ''' </summary>
        Group_Customer = 1
        Group_1Code
        Group_3Code
        Group_Otodoke
        Group_ChainCode
    End Enum

    '売上_ヘッダースポーツ：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_Sports_Info_GroupNo
        ''' <summary>
        ''' The Sports, Turnaround, TypeC and TypeE headers each define only Group_Customer = 1.
        ''' </summary>
        Group_Customer = 1
    End Enum

    '売上_ヘッダー輸市向け：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_Turnaround_Info_GroupNo
        Group_Customer = 1
    End Enum

    '売上_ヘッダーTypeC：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_TypeC_Info_GroupNo
        Group_Customer = 1
    End Enum

    '売上_ヘッダーTypeE：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Header_TypeE_Info_GroupNo
        Group_Customer = 1
    End Enum

    '売上_百貨店01：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Hyakaten01_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_百貨店02：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Hyakaten02_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_家具：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Kagu_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_貸紙：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Kashi_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_明細行内情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_Gyousai_Info_GroupNo
        ''' <summary>
        ''' Each detail-line group enum has the single Group_Goods = 1, and each detail skip enum
        ''' uses Gyo 1 and GyoContent 2.
        ''' </summary>
        Group_Goods = 1
    End Enum

    '売上_明細行内情報：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_Gyousai_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細百貨店01情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_Hyakaten01_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細百貨店01：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_Hyakaten01_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細百貨店02情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_Hyakaten02_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細百貨店02：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_Hyakaten02_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細家具情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_Kagu_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細家具：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_Kagu_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細貸紙情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_Kashi_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細貸紙：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_Kashi_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細スポーツ情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_Sports_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細スポーツ：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_Sports_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細輸市向け情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_Turnaround_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細輸市向け：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_Turnaround_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細TypeC情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_TypeC_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細TypeC：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_TypeC_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_明細TypeE情報：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Meisai_TypeE_Info_GroupNo
        Group_Goods = 1
    End Enum

    '売上_明細TypeE：データ無しの場合に処理端へスキップするグループ
    Private Enum CYRIBEX_PG_Uriage_Meisai_TypeE_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent
    End Enum

    '売上_スポーツ：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Sports_Info_Skip_GroupNo
        ''' <summary>
        ''' The Sports, Turnaround, TypeC and TypeE layouts reuse header 1, detail 2, footer 3.
        ''' </summary>
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_輸市向け：グループ番号
    Private Enum CYRIBEX_PG_Uriage_Turnaround_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_TypeC：グループ番号
    Private Enum CYRIBEX_PG_Uriage_TypeC_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum

    '売上_TypeE：グループ番号
    Private Enum CYRIBEX_PG_Uriage_TypeE_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai
        Group_Footer
    End Enum


    '--------------------------------------------
    'テーブル：SR_Seikyu_Table のテーブル構造

    Public Enum CYRIBEX_Saiken_TextIndex
        ''' <summary>
        ''' Column positions start at 0, unlike the 1-based group enums, so the fields here run from
        ''' 0 (Txt_Seikyu_LinkNo) to 23 (Txt_DataInputLastDay).
        ''' </summary>
        Txt_Seikyu_LinkNo = 0     '連番
        Txt_Seikyu_StartDay
        Txt_Seikyu_EndDay
        Txt_Seikyu_ProcessDay
        Txt_UriageCount
        Txt_NyukinCount
        Txt_KurikosiMoney
        Txt_NyuukinMoney1
        Txt_NyuukinMoney2
        Txt_NyuukinMoney3
        Txt_UriagekinMoney1
        Txt_UriagekinMoney2
        Txt_UriagekinMoney3
        Txt_UriagekinMoney4
        Txt_UriageTax
        Txt_UriageTax1
        Txt_UriageTax2
        Txt_UriageTax3
        Txt_TotalNyuukinMoney
        Txt_TotalUriagekinMoney
        Txt_SeikyuMoney
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        ''' <summary>
        ''' The trailing members alias existing values rather than add fields. A field inserted
        ''' after Txt_DataInputLastDay would get 24, equal to TextBoxCount, and would fall outside
        ''' StartIndex to MaxIndex unless MaxIndex is moved to it.
        ''' </summary>
        StartIndex = Txt_Seikyu_LinkNo
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' TextBoxCount = 23 + 1 = 24, one per position from 0 to 23. All of them are text fields,
        ''' since CheckBoxCount is 0.
        ''' </summary>
        TextBoxCount = MaxIndex + 1
        ''' <summary>
        ''' CheckBoxCount, StartIndex and Txt_Seikyu_LinkNo all equal 0. With several names on one
        ''' value, Enum.ToString or Enum.GetName for 0 may return any of them, and Enum.GetValues
        ''' lists the aliases too, so loops over fields use StartIndex to MaxIndex.
        ''' </summary>
        CheckBoxCount = 0
    End Enum

    '--------------------------------------------
    'テーブル：Syaryou_Table のテーブル構造

    Public Enum CYRIBEX_Syaryou_TextIndex
        ''' <summary>
        ''' Eight positions, 0 to 7, so TextBoxCount comes to 8.
        ''' </summary>
        Txt_No = 0     '連番
        Txt_SyaryouBangou
        Txt_Syasyu
        Txt_SyasyuNo
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0
    End Enum

    '--------------------------------------------
    'テーブル：SR_Tanka_Table のテーブル構造
    Public Enum CYRIBEX_Tanka_TextIndex
        ''' <summary>
        ''' Index 3 is a check box, Chk_GenkaTanka, placed among the text positions. The numbering
        ''' still runs 0 to 28 without a gap, so Txt_GenkaTanka1 is 4.
        ''' </summary>
        Txt_DataKbn = 0     '連番
        Txt_CustomerID
        Txt_GoodsID
        Chk_GenkaTanka
        Txt_GenkaTanka1
        Txt_GenkaTanka2
        Txt_GenkaTanka3
        Txt_GenkaTanka4
        Txt_GenkaTanka5
        ''' <summary>
        ''' Five price groups follow, each Tanka, Irisuu, TankaIrisuu in that order, from 9 to 23;
        ''' group n starts at 9 + 3 × (n − 1), so Txt_Tanka5 is 21.
        ''' </summary>
        Txt_Tanka1
        Txt_Irisuu1
        Txt_TankaIrisuu1
        Txt_Tanka2
        Txt_Irisuu2
        Txt_TankaIrisuu2
        Txt_Tanka3
        Txt_Irisuu3
        Txt_TankaIrisuu3
        Txt_Tanka4
        Txt_Irisuu4
        Txt_TankaIrisuu4
        Txt_Tanka5
        Txt_Irisuu5
        Txt_TankaIrisuu5
        Txt_TaxKind
        Txt_Rate
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        StartIndex = Txt_DataKbn
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' TextBoxCount is MaxIndex without + 1 because one of the 29 positions (0 to 28) is the
        ''' check box: 28 text fields plus CheckBoxCount 1 make 29. Any change to the fields has to
        ''' keep TextBoxCount + CheckBoxCount equal to MaxIndex + 1.
        ''' </summary>
        TextBoxCount = MaxIndex
        CheckBoxCount = 1

    End Enum

    '--------------------------------------------
    'テーブル：SR_Tantousya_Table のテーブル構造
    Public Enum CYRIBEX_Tantousya_TextIndex
        ''' <summary>
        ''' Nine positions, 0 to 8, so TextBoxCount is 9.
        ''' </summary>
        Txt_No = 0     '連番
        Txt_Syozoku
        Txt_PersonalName
        Txt_KanaName
        Txt_Tel_1
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0
    End Enum

    '--------------------------------------------
    'テーブル：ToxicSubstance_Table のテーブル構造
    Public Enum CYRIBEX_ToxicSubstance_TextIndex
        ''' <summary>
        ''' Seven positions, 0 to 6, so TextBoxCount is 7.
        ''' </summary>
        Txt_No = 0     '連番
        Txt_Contents1
        Txt_Contents2
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0
    End Enum

    '--------------------------------------------
    'テーブル：SR_Unit_Table のテーブル構造

    Public Enum CYRIBEX_Unit_TextIndex
        ''' <summary>
        ''' Seven positions, 0 to 6, so TextBoxCount is 7.
        ''' </summary>
        Txt_No = 0     '連番
        Txt_UnitMark
        Txt_UnitName
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0
    End Enum

    '--------------------------------------------
    '売上_共通項目：構成定義
    Public Enum CYRIBEX_UriageCommonHeader_TextIndex
        ''' <summary>
        ''' Fields shared by the sales layouts, 0 to 11, with TextBoxCount 12. The same names sit at
        ''' other positions in the header enums below: Txt_CustomerLinkNo is 3 here but 1 in each
        ''' header enum, so a position from this enum can't index a header layout.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0       '自社伝票№
        Txt_AitesakiDenpyouNo        '相手先伝票№
        Txt_AitesakiDenpyouNo2       '相手先伝票№2
        Txt_CustomerLinkNo           '取引先コード
        Txt_Customer_LinkNo2
        Txt_Day01                    '入力日
        Txt_Day02                    '納品日
        Txt_Day3                     '受領日
        Txt_SeikyuDay
        Txt_DenpyouPrint             '伝票印刷（検索条件にのみ使用）
        Txt_DenpyouWriteStyle        '「記載形式」”A～M”の一文字表示(検索条件にのみ使用)
        Txt_DataInputLastDay

        ''' <summary>
        ''' Txt_DenpyouPrint and Txt_DenpyouWriteStyle, 9 and 10, lie inside StartIndex to MaxIndex,
        ''' so a loop over that range includes them.
        ''' </summary>
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0
    End Enum

    '--------------------------------------------
    '売上_ヘッダー行内情報：構成定義
    '--------------------------------------------
    Public Enum CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex
        ''' <summary>
        ''' Positions 0 to 38, TextBoxCount 39. In every header enum, Txt_JisyaDenpyouNo through
        ''' Txt_Day01 are 0 to 5. Each also ends with Txt_DenpyouPrint, Txt_DenpyouWriteStyle,
        ''' Txt_MeisaiID and Txt_DataInputLastDay, but that tail moves with the layout: here it is
        ''' 35 to 38.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0       '自社伝票№
        Txt_CustomerLinkNo           '取引先コード
        Txt_CustomerName             '取引先名
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo        '相手先伝票№
        Txt_Day01                    '入力日
        Txt_Day02                    '納品日
        Txt_JitunouhinDay            '実納品日
        Txt_TCode1                   'T-1コード
        Txt_TokuisakiName
        Txt_TCode2                   'T-2コード
        Txt_TokuisakiName2
        Txt_OtodokesakiCode          'お届け先コード
        Txt_OtodokesakiName          'お届け先名
        Txt_OtodokesakiAddress       'お届け先住所
        Txt_TorihikisakiName
        Txt_TorihikisakiCode
        Txt_BunruiCode
        Txt_DenpyouKbn
        Txt_TorihikisakiKbun
        Txt_OderNo                   'オーダ№
        Txt_MeisaiBikou              '明細備考
        Txt_DenpyouKindName
        Txt_Tekiyo
        Txt_TotalCaseSuu
        Txt_TotalSuu
        Txt_TotalNouhinSuu
        Txt_TotalKin
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint             '伝票印刷（検索条件にのみ使用）
        Txt_DenpyouWriteStyle        '「記載形式」”A～M”の一文字表示(検索条件にのみ使用)
        Txt_MeisaiID
        Txt_DataInputLastDay

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0

        ''' <summary>
        ''' MaxMeisaiIDCount and MaxMeisaiCount are literal constants, not derived from the fields.
        ''' Their value 8 also belongs to Txt_TCode1, so looking up the name for 8 is as ambiguous
        ''' as for 0.
        ''' </summary>
        MaxMeisaiIDCount = 8
        MaxMeisaiCount = 8
    End Enum

    '--------------------------------------------
    '売上_ヘッダー百貨店01情報：構成定義
    Public Enum CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex
        ''' <summary>
        ''' Positions 0 to 41, TextBoxCount 42, with the six tax amount fields at 32 to 37.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0       '自社伝票№
        Txt_CustomerLinkNo           '取引先コード
        Txt_CustomerName             '取引先名
        Txt_DenpyouSubKind           '伝票区分
        Txt_AitesakiDenpyouNo        '相手先伝票№
        Txt_Day01                    '入力日
        Txt_Day02                    '納品日
        Txt_HyakatenCode             '百貨店コード
        Txt_MiseBetu                 '店別
        Txt_HyakatenName             '百貨店名
        Txt_HinbetuNo                '品別№
        Txt_TaxKind                  '課否（内税、外税、非課税
        Txt_Syubetu1
        Txt_Syubetu2
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_NouhinArea               '納品エリア
        Txt_MisedasiArea             '見出し
        Txt_UribaArea                '売場エリア
        Txt_NaisenTEL
        Txt_Tantousya
        Txt_Meisai_Field_A           'A○：伝票明細に反映はない
        Txt_Field_B                  'B○：伝票明細に反映はない（発注№　入力）
        Txt_Field_C                  'C○：伝票明細に反映はない（締切日　入力）
        Txt_Tekiyo
        Txt_TotalSuu
        Txt_TeiseiTotalSuu
        Txt_TotalGenka
        Txt_TeiseiTotalGenka
        Txt_TotalBaika
        Txt_TeiseiTotalBaika
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint             '伝票印刷（検索条件にのみ使用）
        Txt_DenpyouWriteStyle        '「記載形式」”A～M”の一文字表示(検索条件にのみ使用)
        Txt_MeisaiID
        Txt_DataInputLastDay

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0

        ''' <summary>
        ''' Both Meisai limits are 6 here, against 8 for the Gyousai header; 6 is also Txt_Day02's
        ''' value in this enum.
        ''' </summary>
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum

    '--------------------------------------------
    '売上_ヘッダー百貨店02情報：構成定義
    Public Enum CYRIBEX_Uriage_Header_Hyakaten02_Info_TextIndex
        ''' <summary>
        ''' Positions 0 to 46, TextBoxCount 47, the second-largest header layout after Kashi.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0       '自社伝票№
        Txt_CustomerLinkNo           '取引先コード
        Txt_CustomerName             '取引先名
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo        '相手先伝票№
        Txt_Day01                    '入力日
        Txt_Day02                    '納品日
        Txt_IDCode
        Txt_HyakatenCode
        Txt_MiseCode
        Txt_HyakatenName
        Txt_SiireKeitai
        Txt_HinNo
        Txt_Field_A
        Txt_Nefuda
        Txt_TaxKind
        Txt_TorihikisakiCode
        Txt_BR
        Txt_TorihikisakiName
        Txt_NouhinArea
        Txt_MisedashiArea
        Txt_UribaArea
        Txt_Tantousya
        Txt_NaisenTEL
        Txt_NefudaHouhou
        Txt_Field_B
        Txt_Field_C
        Txt_Field_D
        Txt_TotalOderSuu
        Txt_TotalTeiseiSuu
        Txt_TotalGenka
        Txt_TotalTax
        Txt_TotalTeiseiGenka
        Txt_TotalBaika
        Txt_TotalNoTax
        Txt_TotalTeiseiBaika
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint             '伝票印刷（検索条件にのみ使用）
        Txt_DenpyouWriteStyle        '「記載形式」”A～M”の一文字表示(検索条件にのみ使用)
        Txt_MeisaiID
        Txt_DataInputLastDay


        ''' <summary>
        ''' The aliases follow the same pattern as the other enums. The limit 8 here coincides with
        ''' Txt_HyakatenCode.
        ''' </summary>
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0
        MaxMeisaiIDCount = 8
        MaxMeisaiCount = 8
    End Enum

    '--------------------------------------------
    '売上_ヘッダー家具情報：構成定義
    Public Enum CYRIBEX_Uriage_Header_Kagu_Info_TextIndex
        ''' <summary>
        ''' Positions 0 to 34, TextBoxCount 35. This layout has no Txt_Day02 member, so Txt_OderNo
        ''' follows Txt_Day01 at 6.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0       '自社伝票№
        Txt_CustomerLinkNo           '取引先コード
        Txt_CustomerName             '取引先名
        Txt_DenpyouSubKind           '伝票区分
        Txt_AitesakiDenpyouNo        '相手先伝票№
        Txt_Day01                    '入力日
        Txt_OderNo
        Txt_OderName                 '発注者名
        Txt_CustomerName1
        Txt_EigyousyoCode
        Txt_EigyousyoName            '営業所名
        Txt_TorihikiKbun
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_MeisaiBikou              '明細備考
        Txt_Tekiyo1                  '摘要1（品名）
        Txt_Tekiyo2                  '摘要1（色柄）
        Txt_TotalSuu
        Txt_TotalTeiseiSuu
        Txt_TotalGenka
        Txt_TotalTeiseiGenka
        Txt_TotalBaika
        Txt_TotalTeiseiBaika
        Txt_JyuryouDay
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint             '伝票印刷（検索条件にのみ使用）
        Txt_DenpyouWriteStyle        '「記載形式」”A～M”の一文字表示(検索条件にのみ使用)
        Txt_MeisaiID
        Txt_DataInputLastDay

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0

        ''' <summary>
        ''' Both limits are 6, the same value as Txt_OderNo in this enum.
        ''' </summary>
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum

    '--------------------------------------------
    '売上_ヘッダー貸紙情報：構成定義
    Public Enum CYRIBEX_Uriage_Header_Kashi_Info_TextIndex
        ''' <summary>
        ''' The largest layout: positions 0 to 64, TextBoxCount 65. Txt_Day02 comes at 7 here, after
        ''' Txt_ShiireDenpyouNo, rather than at 6 as in the Gyousai and Hyakaten layouts.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0       '自社伝票№
        Txt_CustomerLinkNo           '取引先コード
        Txt_CustomerName             '取引先名
        Txt_DenpyouSubKind           '伝票区分
        Txt_AitesakiDenpyouNo        '相手先伝票№
        Txt_Day01                    '入力日
        Txt_ShiireDenpyouNo          '仕入伝票№
        Txt_Day02                    '納品日
        Txt_OroshiDenpyouNo          '卸伝票№
        Txt_MakerCode                'メーカーコード
        Txt_TokuisakiName            '得意先
        Txt_1Code                    '①コード
        Txt_3Code                    '③コード
        Txt_OtodokeCode
        Txt_ChainCode              'チェーンコード
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_CalcStyle                '計算式
        Txt_TorihikiKbn              '取引区分
        Txt_TeibanTokubaiKbn         '定番特売区分
        Txt_SenyouDenpyoDay          '専用伝票日付
        Txt_SenyouDenpyoNo           '専用伝票№
        Txt_MakerTeiseiDay           'メーカー訂正日
        Txt_MakerTeiseiDNo           'メーカー訂正伝票№
        Txt_OroshiTeiseiDay          '卸訂正日
        Txt_OroshiTeiseiDNo          '卸訂正伝票№
        Txt_Tekiyou1                 '摘要1（品名）
        Txt_Tekiyou2
        Txt_TotalCaseSuu
        Txt_TotalNiawaseCaseSuu
        Txt_TotalBallSuu
        Txt_TotalNiawaseBallSuu
        Txt_TotalBaraSuu
        Txt_TotalKin
        Txt_TotalTeiseiKin
        Txt_TotalBakiaKin
        Txt_TotalBakiaTax
        Txt_TotalTeiseiBakiaKin
        Txt_TotalTeiseiBakiaTax
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        ''' <summary>
        ''' Positions 46 to 60 hold per-code fields. Txt_TokuisakiNameECode comes first, then
        ''' No/Name/ECode triples for 1Code (47 to 49) and 3Code (50 to 52), five Otodoke fields (53
        ''' to 57) and a ChainCode triple (58 to 60).
        ''' </summary>
        Txt_TokuisakiNameECode
        Txt_1CodeNo
        Txt_1CodeName
        Txt_1CodeECode
        Txt_3CodeNo
        Txt_3CodeName
        Txt_3CodeECode
        Txt_OtodokeCodeNo
        Txt_OtodokeCodeName
        Txt_OtodokeCodeECode
        Txt_OtodokeCodeAddress
        Txt_OtodokeCodeTEL
        Txt_ChainCodeNo
        Txt_ChainCodeName
        Txt_ChainCodeECode
        Txt_DenpyouPrint             '伝票印刷（検索条件にのみ使用）
        Txt_DenpyouWriteStyle        '「記載形式」”A～M”の一文字表示(検索条件にのみ使用)
        Txt_MeisaiID
        Txt_DataInputLastDay

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0

        ''' <summary>
        ''' Both limits are 6, which is Txt_ShiireDenpyouNo's value here.
        ''' </summary>
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum

    '--------------------------------------------
    '売上_ヘッダースポーツ情報：構成定義
    Public Enum CYRIBEX_Uriage_Header_Sports_Info_TextIndex
        ''' <summary>
        ''' Positions 0 to 31, TextBoxCount 32, the smallest header layout, with Txt_TokuisakiName
        ''' following Txt_Day01 at 6.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0       '自社伝票№
        Txt_CustomerLinkNo           '取引先コード
        Txt_CustomerName             '取引先名
        Txt_DenpyouSubKind           '伝票区分
        Txt_AitesakiDenpyouNo        '相手先伝票№
        Txt_Day01                    '入力日
        Txt_TokuisakiName
        Txt_Title_Field_A
        Txt_Contens_Field_A
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_OkuriBikou
        Txt_UnsouHouhou
        Txt_Field_d
        Txt_Syogakari
        Txt_TotalSuu
        Txt_Untin
        Txt_UntinKbn
        Txt_TotalKin
        Txt_TotalTax
        Txt_Total
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint             '伝票印刷（検索条件にのみ使用）
        Txt_DenpyouWriteStyle        '「記載形式」”A～M”の一文字表示(検索条件にのみ使用)
        Txt_MeisaiID
        Txt_DataInputLastDay

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex + 1
        CheckBoxCount = 0

        ''' <summary>
        ''' Both limits are 8, shared with Txt_Contens_Field_A. Of the six header layouts, Gyousai,
        ''' Hyakaten02 and Sports use 8, and Hyakaten01, Kagu and Kashi use 6.
        ''' </summary>
        MaxMeisaiIDCount = 8
        MaxMeisaiCount = 8
    End Enum


End Class
