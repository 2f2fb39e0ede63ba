' Defines integer index enums that give each input field of the goods, Gyousyu, disposal-method,
' Haikibutu and manifest entries a fixed slot, plus a few small option enums. Each *_TextIndex
' enum numbers its fields from 0 in declared order. Each then adds StartIndex, MaxIndex,
' TextBoxCount and CheckBoxCount, so a caller can size arrays of controls and loop from StartIndex
' to MaxIndex. NSD_GoodsCommonInfo_LinkDataID lists the goods info kinds, one for each Goods*Info
' index enum here. Values come from position, so inserting or reordering a member renumbers every
' later member and shifts any stored value or array index built on it.
Partial Public Class NSDSystemTableWrite
    Implements IDisposable


#Region "列挙"
    ''' <summary>
    ''' リンクデータポインター
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsCommonInfo_TextIndex
        ''' <summary>
        ''' Members without an explicit value take the previous value plus one, so Txt_No is 0 and
        ''' the fields run from 0 to 29 in declared order. Any index built on this enum relies on
        ''' that order, not on the names.
        ''' </summary>
        Txt_No
        Txt_RName
        ''' <summary>
        ''' The five GenkaTanka slots are consecutive, 2 through 6, so GenkaTanka n sits at n + 1.
        ''' For example, Txt_GenkaTanka4 is 5.
        ''' </summary>
        Txt_GenkaTanka1
        Txt_GenkaTanka2
        Txt_GenkaTanka3
        Txt_GenkaTanka4
        Txt_GenkaTanka5
        ''' <summary>
        ''' From here the price fields repeat in groups of three (Tanka, Irisuu, TankaIrisuu) for
        ''' tiers 1 to 5. Tier n's Tanka is at 7 + 3 * (n - 1), so Txt_Tanka3 is 13, Txt_Irisuu3 is
        ''' 14 and Txt_TankaIrisuu3 is 15.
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
        ''' <summary>
        ''' Txt_TankaIrisuu5 closes the five price groups at 21. Adding a sixth group would move
        ''' Txt_TaxKind and every later member up by three.
        ''' </summary>
        Txt_TankaIrisuu5
        ''' <summary>
        ''' Txt_TaxKind is 22, and the three Bunrui ID slots follow at 23, 24 and 25.
        ''' </summary>
        Txt_TaxKind
        Txt_Bunrui1ID
        Txt_Bunrui2ID
        Txt_Bunrui3ID
        ''' <summary>
        ''' Txt_Memo, Txt_UseKind, Txt_LinkDataID and Txt_DataInputLastDay take 26 to 29. This enum
        ''' holds Txt_LinkDataID, while every Goods*Info enum below holds Txt_LinkDataParentID
        ''' instead.
        ''' </summary>
        Txt_Memo
        Txt_UseKind
        Txt_LinkDataID
        ''' <summary>
        ''' Txt_DataInputLastDay (29) is the last data slot, and MaxIndex refers to it by name. A
        ''' new field must go before it or MaxIndex must be repointed; otherwise the new slot gets
        ''' 30 and falls outside StartIndex..MaxIndex.
        ''' </summary>
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsCommonInfo_TextIndex.Txt_No
        ''' <summary>
        ''' StartIndex (0) and MaxIndex (29) are enum members too, equal in value to Txt_No and
        ''' Txt_DataInputLastDay, so listing every value of this type yields them as extra entries.
        ''' TextBoxCount works out to (29 - 0) + 1 = 30. CheckBoxCount is 0, the same value as
        ''' Txt_No.
        ''' </summary>
        MaxIndex = NSD_GoodsCommonInfo_TextIndex.Txt_DataInputLastDay
        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        ''' <remarks></remarks>
        CheckBoxCount = 0

        ''' <summary>
        ''' Linkデータが入る数
        ''' </summary>
        MaxLinkDataIDCount = 14
    End Enum
    ''' <summary>
    ''' ID_UNKNOWN is fixed at -2, so ID_GoodsCommonInfo is -1 and the other thirteen kinds run from
    ''' 0 (ID_GoodsHyakaten1Info) to 12 (ID_GoodsYubinInfo). The members from ID_GoodsCommonInfo on
    ''' number 14, matching MaxLinkDataIDCount above. Nothing ties the two values together, so
    ''' adding a kind here leaves that count at 14.
    ''' </summary>
    Public Enum NSD_GoodsCommonInfo_LinkDataID
        ''' <summary>
        ''' At -2, ID_UNKNOWN stays below every real kind, all of which are -1 or greater.
        ''' </summary>
        ID_UNKNOWN = -2
        ''' <summary>
        ''' ID_GoodsCommonInfo is -1, one past ID_UNKNOWN. A test such as value &gt;= 0 therefore
        ''' selects only the thirteen Goods*Info kinds and excludes both the common info and the
        ''' unknown value.
        ''' </summary>
        ID_GoodsCommonInfo
        ''' <summary>
        ''' ID_GoodsHyakaten1Info is 0, and each following kind is one higher in declared order.
        ''' </summary>
        ID_GoodsHyakaten1Info
        ID_GoodsHyakaten02Info
        ID_GoodsKaguInfo
        ID_GoodsKashiInfo
        ID_GoodsGyousaiInfo
        ''' <summary>
        ''' ID_GoodsTypeCInfo is 5 and ID_GoodsTypeEInfo is 6.
        ''' </summary>
        ID_GoodsTypeCInfo
        ID_GoodsTypeEInfo
        ID_GoodsSportsInfo
        ID_GoodsTurnaroundInfo
        ID_GoodsGaldenexInfo
        ID_GoodsSagawaInfo
        ID_GoodsSeinouInfo
        ''' <summary>
        ''' ID_GoodsYubinInfo is the last kind at 12, so a kind appended after it would take 13.
        ''' </summary>
        ID_GoodsYubinInfo
    End Enum

    ''' <summary>
    ''' リンクデータの選択スタイル
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_FIELDINFO_LINK_SELECT_STYLE
        ''' <summary>置き換え</summary>
        STYLE_CHANGE
        ''' <summary>
        ''' STYLE_CHANGE, STYLE_ADD_Unit and STYLE_ADD_LAST take 0, 1 and 2 in declared order. A
        ''' stored numeric style keeps its meaning only while that order is kept.
        ''' </summary>
        STYLE_ADD_Unit
        ''' <summary>最後に追加（リストの最後に追加）</summary>
        STYLE_ADD_LAST
    End Enum

    ''' <summary>
    ''' Style_Normal, Style_HEADER and Style_FOOTER are 0, 1 and 2. Style_Normal is the value of any
    ''' variable of this type that is never assigned.
    ''' </summary>
    Public Enum NSD_HEADER_FOOTER_MAX_INDEX_STYLE
        Style_Normal
        Style_HEADER
        Style_FOOTER
    End Enum

    ''' <summary>
    ''' コントロールの種類
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_INPUT_CONTROL_KIND
        ''' <summary>
        ''' Kind_TextBox is 0, so it is the default for an unassigned variable of this type;
        ''' Kind_CheckBox is 1.
        ''' </summary>
        Kind_TextBox
        Kind_CheckBox
    End Enum
    ''' <summary>
    ''' JWCADの入力を特殊な形で受け取るかのフラグ。
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_INPUT_SPECIALLY_STYLE
        ''' <summary>通常 </summary>
        Style_Nomal

        ''' <summary>
        ''' コンボボックスの値をセットする
        ''' ('E' &amp; CStr(Me.Tag2))
        ''' </summary>
        ''' <remarks></remarks>
        Style_SetComboBoxValue
        ''' <summary>
        ''' ID付き
        ''' </summary>
        ''' <remarks></remarks>
        Style_SetIDValue

        ''' <summary>
        ''' コードNo
        ''' </summary>
        ''' <remarks></remarks>
        Style_CodeNo = 65536
        ''' <summary>
        ''' メモ欄
        ''' </summary>
        ''' <remarks></remarks>
        Style_Memo = 131072
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_Gyousyu_TextIndex
        ''' <summary>
        ''' Gyousyu slots run as follows: Txt_No at 0, the two classification ID and name pairs at 1
        ''' to 4, and Txt_Bunrui1 at 5.
        ''' </summary>
        Txt_No

        ''' <summary>
        ''' G11 : 1段目の分類名	
        ''' </summary>
        ''' <remarks>Index = 【G11】分類１のID</remarks>
        Txt_Classification01

        ''' <summary>
        ''' G12 : 1段目の分類名	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_Classification_Name01

        ''' <summary>
        ''' G13 : 2段目の分類名	
        ''' </summary>
        ''' <remarks>Index = 【G13】分類２のID</remarks>
        Txt_Classification02

        ''' <summary>
        ''' G14 : 2段目の分類名	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_Classification_Name02

        ''' <summary>
        ''' G15 : 分類	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_Bunrui1
        ''' <summary>
        ''' There is no link-parent slot here, so Txt_Memo follows Txt_Bunrui1 directly at 6, and
        ''' Txt_UseKind is 7.
        ''' </summary>
        Txt_Memo
        Txt_UseKind
        ''' <summary>
        ''' Txt_DataInputLastDay is the last data slot at 8, and MaxIndex points to it by name.
        ''' </summary>
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_Gyousyu_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is 8 and StartIndex is 0, so TextBoxCount is (8 - 0) + 1 = 9. Inserting a field
        ''' before Txt_DataInputLastDay raises MaxIndex and TextBoxCount with no further edit.
        ''' </summary>
        MaxIndex = NSD_Gyousyu_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_DisposalMethod_TextIndex
        ''' <summary>
        ''' Seven slots: Txt_No 0, the two content slots 1 and 2, Txt_Bunrui1 3, Txt_Memo 4,
        ''' Txt_UseKind 5 and Txt_DataInputLastDay 6.
        ''' </summary>
        Txt_No
        Txt_Contents1
        Txt_Contents2
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_DisposalMethod_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex 6 gives a TextBoxCount of (6 - 0) + 1 = 7.
        ''' </summary>
        MaxIndex = NSD_DisposalMethod_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_HaikibutuName_TextIndex
        ''' <summary>
        ''' Matches NSD_DisposalMethod_TextIndex member for member, 0 to 6. The two are separate
        ''' types, so changing one leaves the other as it is.
        ''' </summary>
        Txt_No
        Txt_Contents1
        Txt_Contents2
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_HaikibutuName_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is 6 and TextBoxCount is 7, as in the disposal method enum.
        ''' </summary>
        MaxIndex = NSD_HaikibutuName_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsTypeCInfo_TextIndex
        ''' <summary>
        ''' The Goods*Info index enums share one frame. Txt_No is 0, and in all but the Yubin enum
        ''' Txt_HinName is 1. Kind-specific fields come next, and Txt_Memo, Txt_UseKind,
        ''' Txt_LinkDataParentID and Txt_DataInputLastDay fill the last four slots.
        ''' </summary>
        Txt_No
        ''' <summary>
        ''' Txt_HinName is 1, and the kind-specific fields after it take 2 to 5, ending with
        ''' Txt_DGetCode.
        ''' </summary>
        Txt_HinName

        ''' <summary>参照</summary>
        ''' <remarks> SQLでは[HinName2]</remarks>
        Txt_Reference

        ''' <summary>明細備考</summary>
        ''' <remarks>SQLでは[HinName3]</remarks>
        Txt_MeisaiBikou

        ''' <summary>備考</summary>
        ''' <remarks>SQLでは[HinName4]</remarks>
        Txt_Bikou

        ''' <summary>DGetコード</summary>
        ''' <remarks>SQLでは[DGetCode]</remarks>
        Txt_DGetCode

        ''' <summary>
        ''' Txt_Memo is 6 and Txt_UseKind is 7.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 8, after the memo and use-kind slots and before the last-day
        ''' slot.
        ''' </summary>
        Txt_LinkDataParentID
        ''' <summary>
        ''' Txt_DataInputLastDay is 9.
        ''' </summary>
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsTypeCInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex 9 gives (9 - 0) + 1 = 10 text boxes. CheckBoxCount 0 means no slot in this enum
        ''' is a check box.
        ''' </summary>
        MaxIndex = NSD_GoodsTypeCInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsTypeEInfo_TextIndex
        ''' <summary>
        ''' Five kind-specific slots, from Txt_KataBan at 2 to Txt_MeisaiTekiyou at 6, sit between
        ''' Txt_HinName and Txt_Bikou. The remarks name SQL columns, but each value here comes only
        ''' from position.
        ''' </summary>
        Txt_No
        Txt_HinName

        ''' <summary>形番</summary>
        ''' <remarks>SQLでは[HinName2]</remarks>
        Txt_KataBan

        ''' <summary>コード</summary>
        ''' <remarks>SQLでは[HinName3]</remarks>
        Txt_Code

        ''' <summary>発注ナンバー</summary>
        ''' <remarks>SQLでは[HinName4]</remarks>
        Txt_HatyuNo

        ''' <summary>明細チェック</summary>
        ''' <remarks>SQLでは[Tanka1]</remarks>
        Txt_MeisaiCheck

        ''' <summary>明細摘要</summary>
        ''' <remarks>SQLでは[Irisuu1]</remarks>
        Txt_MeisaiTekiyou

        ''' <summary>
        ''' Txt_Bikou is 7 and Txt_DGetCode is 8.
        ''' </summary>
        Txt_Bikou
        Txt_DGetCode
        ''' <summary>
        ''' The common tail starts here: Txt_Memo is 9 and Txt_UseKind is 10.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 11.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsTypeEInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is Txt_DataInputLastDay at 12, so TextBoxCount is (12 - 0) + 1 = 13.
        ''' </summary>
        MaxIndex = NSD_GoodsTypeEInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsSportsInfo_TextIndex
        ''' <summary>
        ''' Txt_Hinban is 2, and each later field is one higher, up to Txt_DGetCode at 12.
        ''' </summary>
        Txt_No
        Txt_HinName

        ''' <summary>品番</summary>
        ''' <remarks>SQL内では[Genkatanka1]</remarks>
        Txt_Hinban

        ''' <summary>規格</summary>
        ''' <remarks>SQL内では[Genkatanka2]</remarks>
        Txt_Kikaku

        ''' <summary>サイズ1</summary>
        ''' <remarks>SQL内では[Genkatanka3]</remarks>
        Txt_Size1

        ''' <summary>サイズ2</summary>
        ''' <remarks>SQL内では[Genkatanka4]</remarks>
        Txt_Size2

        ''' <summary>サイズ3</summary>
        ''' <remarks>SQL内では[Genkatanka5]</remarks>
        Txt_Size3

        ''' <summary>サイズ4</summary>
        ''' <remarks>SQL内では[Tanka1]</remarks>
        Txt_Size4

        ''' <summary>単位</summary>
        ''' <remarks>SQL内では[Tanka2]</remarks>
        Txt_Tani

        ''' <summary>クラン</summary>
        ''' <remarks>SQL内では[Tanka3]</remarks>
        Txt_Kuran

        ''' <summary>明細備考</summary>
        ''' <remarks>SQL内では[Tanka4]</remarks>
        Txt_MeisaiBikou

        ''' <summary>備考</summary>
        ''' <remarks>SQL内では[Tanka5]</remarks>
        Txt_Bikou

        ''' <summary>DGetコード</summary>
        ''' <remarks>SQL内では[Irisuu1]</remarks>
        Txt_DGetCode

        ''' <summary>
        ''' Txt_Memo is 13 and Txt_UseKind is 14.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 15, and Txt_DataInputLastDay follows at 16.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsSportsInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex 16 makes TextBoxCount 17, the largest count among the Goods*Info enums.
        ''' </summary>
        MaxIndex = NSD_GoodsSportsInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsTurnaroundInfo_TextIndex
        ''' <summary>
        ''' The kind-specific slots run from Txt_Kikaku at 2 to Txt_DGetCode at 8.
        ''' </summary>
        Txt_No
        Txt_HinName

        ''' <summary>規格</summary>
        ''' <remarks>SQLでは[Genkatanka1]</remarks>
        Txt_Kikaku

        ''' <summary>Sコード</summary>
        ''' <remarks>SQLでは[Genkatanka2]</remarks>
        Txt_SCode

        ''' <summary>カラー</summary>
        ''' <remarks>SQLでは[Genkatanka3]</remarks>
        Txt_Color

        ''' <summary>サイズ</summary>
        ''' <remarks>SQLでは[Genkatanka4]</remarks>
        Txt_Size

        ''' <summary>単位</summary>
        ''' <remarks>SQLでは[Genkatanka5]</remarks>
        Txt_Tani

        ''' <summary>明細備考</summary>
        ''' <remarks>SQLでは[Tanka1]</remarks>
        Txt_MeisaiBikou

        ''' <summary>DGetコード</summary>
        ''' <remarks>SQLでは[Tanka2]</remarks>
        Txt_DGetCode

        ''' <summary>
        ''' Txt_Memo is 9 and Txt_UseKind is 10.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 11, and Txt_DataInputLastDay is 12.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsTurnaroundInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex 12 gives a TextBoxCount of 13.
        ''' </summary>
        MaxIndex = NSD_GoodsTurnaroundInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsHyakaten1Info_TextIndex
        ''' <summary>
        ''' The kind-specific slots run from Txt_A at 2 to Txt_DGetCode at 7.
        ''' </summary>
        Txt_No
        Txt_HinName

        ''' <summary>Ａ	</summary>
        ''' <remarks>SQL内では[Genkatanka1]</remarks>
        Txt_A

        ''' <summary>単位	</summary>
        ''' <remarks>SQL内では[Genkatanka2]</remarks>
        Txt_Unit

        ''' <summary>引合</summary>
        ''' <remarks>SQL内では[Genkatanka3]</remarks>
        Txt_Hikiai

        ''' <summary>明細D</summary>
        ''' <remarks>SQL内では[Genkatanka4]</remarks>
        Txt_MeisaiD

        ''' <summary>備考</summary>
        ''' <remarks>SQL内では[Genkatanka5]</remarks>
        Txt_Bikou

        ''' <summary>DGetコード</summary>
        ''' <remarks>SQL内では[Tanka1]</remarks>
        Txt_DGetCode

        ''' <summary>
        ''' Txt_Memo is 8 and Txt_UseKind is 9.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 10, and Txt_DataInputLastDay is 11.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsHyakaten1Info_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is 11, so TextBoxCount is (11 - 0) + 1 = 12.
        ''' </summary>
        MaxIndex = NSD_GoodsHyakaten1Info_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsHyakaten02Info_TextIndex
        ''' <summary>
        ''' Twelve slots, like NSD_GoodsHyakaten1Info_TextIndex. Txt_Unit, Txt_Bikou and
        ''' Txt_DGetCode have the same values (3, 6, 7) in both, but the names at 2, 4 and 5 differ.
        ''' </summary>
        Txt_No
        Txt_HinName

        ''' <summary>
        ''' Ｓコード	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_SCode

        ''' <summary>
        ''' 単位	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_Unit

        ''' <summary>
        ''' チェック	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_Check

        ''' <summary>
        ''' 明細備考	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_MeisaiBikou

        ''' <summary>
        ''' 備考	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_Bikou

        ''' <summary>
        ''' ＤＧｅｔコード	
        ''' </summary>
        ''' <remarks></remarks>
        Txt_DGetCode
        ''' <summary>
        ''' Txt_Memo is 8 and Txt_UseKind is 9.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 10, and Txt_DataInputLastDay is 11.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsHyakaten02Info_TextIndex.Txt_No
        ''' <summary>
        ''' TextBoxCount is (11 - 0) + 1 = 12.
        ''' </summary>
        MaxIndex = NSD_GoodsHyakaten02Info_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsGyousaiInfo_TextIndex
        ''' <summary>
        ''' Ten slots, 0 to 9, in the same order as NSD_GoodsTypeCInfo_TextIndex, so values line up
        ''' slot for slot. For example, Txt_DGetCode is 5 in both.
        ''' </summary>
        Txt_No
        Txt_HinName
        Txt_Reference
        Txt_MisaiBikou
        Txt_Bikou
        Txt_DGetCode
        ''' <summary>
        ''' Txt_Memo is 6 and Txt_UseKind is 7.
        ''' </summary>
        Txt_Memo
        Txt_UseKind
        ''' <summary>
        ''' Txt_LinkDataParentID is 8, and the last slot is 9.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsGyousaiInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is 9, so TextBoxCount is 10.
        ''' </summary>
        MaxIndex = NSD_GoodsGyousaiInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsKashiInfo_TextIndex
        ''' <summary>
        ''' Thirteen slots. Txt_CommonCode (2) and the two content fields (3 and 4) come before
        ''' Txt_Reference at 5.
        ''' </summary>
        Txt_No
        Txt_HinName
        Txt_CommonCode
        Txt_Content1
        Txt_Content2
        Txt_Reference
        ''' <summary>
        ''' Txt_MeisaiBikou is 6, Txt_Bikou is 7 and Txt_DGetCode is 8.
        ''' </summary>
        Txt_MeisaiBikou
        Txt_Bikou
        Txt_DGetCode
        ''' <summary>
        ''' Txt_Memo is 9 and Txt_UseKind is 10.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 11, and Txt_DataInputLastDay is 12.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsKashiInfo_TextIndex.Txt_No
        ''' <summary>
        ''' TextBoxCount is (12 - 0) + 1 = 13.
        ''' </summary>
        MaxIndex = NSD_GoodsKashiInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum


    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsKaguInfo_TextIndex
        ''' <summary>
        ''' Eleven slots. Txt_Kikaku at 2 pushes Txt_Reference to 3, one later than in the TypeC and
        ''' Gyousai enums.
        ''' </summary>
        Txt_No
        Txt_HinName
        Txt_Kikaku
        Txt_Reference
        Txt_MeisaiBikou
        Txt_Bikou
        Txt_DGetCode
        ''' <summary>
        ''' Txt_Memo is 7 and Txt_UseKind is 8.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 9, and Txt_DataInputLastDay is 10.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsKaguInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is 10, so TextBoxCount is 11.
        ''' </summary>
        MaxIndex = NSD_GoodsKaguInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsYubinInfo_TextIndex
        ''' <summary>
        ''' Unlike the other Goods*Info enums, Txt_HinBan takes 1 and Txt_HinName takes 2, so a
        ''' fixed index of 1 for the name does not hold for this kind.
        ''' </summary>
        Txt_No

        ''' <summary>SQL内では[Genkatanka1]</summary>
        Txt_HinBan

        ''' <summary>SQL内では[Genkatanka2]</summary>
        Txt_HinName

        ''' <summary>SQL内では[Genkatanka3]</summary>
        Txt_Color

        ''' <summary>SQL内では[Genkatanka4]</summary>
        Txt_Size

        ''' <summary>SQL内では[Genkatanka5]</summary>
        Txt_Cool

        ''' <summary>SQL内では[Tanka1]</summary>
        Txt_Waremono

        ''' <summary>SQL内では[Tanka2]</summary>
        Txt_Namamono

        ''' <summary>SQL内では[Tanka3]</summary>
        Txt_Bin

        ''' <summary>SQL内では[Tanka4]</summary>
        Txt_Sakasama

        ''' <summary>SQL内では[Tanka5]</summary>
        Txt_Shitazumi

        ''' <summary>SQL内では[Irisuu1]</summary>
        Txt_Security

        ''' <summary>
        ''' Txt_Memo (12) and Txt_UseKind (13) follow Txt_Security at 11.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 14, and Txt_DataInputLastDay is 15.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsYubinInfo_TextIndex.Txt_No
        ''' <summary>
        ''' TextBoxCount is (15 - 0) + 1 = 16.
        ''' </summary>
        MaxIndex = NSD_GoodsYubinInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsGaldenexInfo_TextIndex
        ''' <summary>
        ''' Only Txt_HinName (1) and Txt_Cool (2) come before the common tail, giving seven slots.
        ''' </summary>
        Txt_No

        ''' <summary>SQL内では[HinName]</summary>
        ''' <remarks>商品名</remarks>
        Txt_HinName

        ''' <summary>SQL内では[Waremono]</summary>
        ''' <remarks>クール</remarks>
        Txt_Cool

        ''' <summary>
        ''' Txt_Memo is 3 and Txt_UseKind is 4.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 5, and Txt_DataInputLastDay is 6.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsGaldenexInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is 6, so TextBoxCount is 7.
        ''' </summary>
        MaxIndex = NSD_GoodsGaldenexInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsSagawaInfo_TextIndex
        ''' <summary>
        ''' Slot order follows declaration, not the SQL columns in the remarks. Txt_Cool sits at 6,
        ''' between Txt_Sonota (5) and Txt_YouryouKbn (7), so an index cannot be worked out from its
        ''' column name.
        ''' </summary>
        Txt_No

        ''' <summary>SQL内では[HinName]</summary>
        ''' <remarks>商品名</remarks>
        Txt_HinName

        ''' <summary>SQL内では[Genkatanka1]</summary>
        ''' <remarks>荷物</remarks>
        Txt_Waremono

        ''' <summary>SQL内では[Genkatanka2]</summary>
        ''' <remarks>精密</remarks>
        Txt_Seimitu

        ''' <summary>SQL内では[Tanka1]</summary>
        ''' <remarks>食品</remarks>
        Txt_Syokuhin

        ''' <summary>SQL内では[Tanka2]</summary>
        ''' <remarks>その他</remarks>
        Txt_Sonota

        ''' <summary>SQL内では[Waremono]</summary>
        ''' <remarks>クール</remarks>
        Txt_Cool

        ''' <summary>SQL内では[Genkatanka3]</summary>
        ''' <remarks>容量区分</remarks>
        Txt_YouryouKbn

        ''' <summary>SQL内では[Genkatanka4]</summary>
        ''' <remarks>容量</remarks>
        Txt_Youryou

        ''' <summary>
        ''' Txt_Memo is 9 and Txt_UseKind is 10.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 11, and Txt_DataInputLastDay is 12.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsSagawaInfo_TextIndex.Txt_No
        ''' <summary>
        ''' TextBoxCount is (12 - 0) + 1 = 13.
        ''' </summary>
        MaxIndex = NSD_GoodsSagawaInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_GoodsSeinouInfo_TextIndex
        ''' <summary>
        ''' The smallest Goods*Info enum: Txt_HinName at 1, then the common tail, six slots in all.
        ''' </summary>
        Txt_No

        ''' <summary>SQL内では[HinName]</summary>
        ''' <remarks>商品名</remarks>
        Txt_HinName

        ''' <summary>
        ''' Txt_Memo is 2 and Txt_UseKind is 3.
        ''' </summary>
        Txt_Memo
        Txt_UseKind

        ''' <summary>
        ''' Txt_LinkDataParentID is 4, and Txt_DataInputLastDay is 5.
        ''' </summary>
        Txt_LinkDataParentID
        Txt_DataInputLastDay

        ''' <summary>
        ''' TextBoxIndex用
        ''' </summary>
        ''' <remarks></remarks>
        StartIndex = NSD_GoodsSeinouInfo_TextIndex.Txt_No
        ''' <summary>
        ''' MaxIndex is 5, so TextBoxCount is (5 - 0) + 1 = 6.
        ''' </summary>
        MaxIndex = NSD_GoodsSeinouInfo_TextIndex.Txt_DataInputLastDay

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1

        ''' <summary>チェックボックスがない</summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Grid初期化用（項目が増えたら追加すること）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_DManifest_IndustrialWaste_A_Nonstop_Info_TextIndex
        ''' <summary>自社伝票NO</summary>
        Txt_JisyaDenpyouNo

        ''' <summary>交付年月日</summary>
        Txt_GrantDay

        ''' <summary>交付番号</summary>
        Txt_GrantNo

        ''' <summary>照合No</summary>
        Txt_ReferenceNo

        ''' <summary>交付担当者リンク用</summary>
        Txt_GrantTantousya_LinkNo
        ''' <summary>交付担当者氏名</summary>
        Txt_Tantousya_Name

        ''' <summary>排出事業者リンク用</summary>
        Txt_Entrepreneur_LinkNo
        ''' <summary>排出事業者名称</summary>
        Txt_Entrepreneur_Name
        ''' <summary>排出事業者郵便番号</summary>
        Txt_Entrepreneur_ZipCode
        ''' <summary>排出事業者電話番号</summary>
        Txt_Entrepreneur_TelNo
        ''' <summary>排出事業者住所１</summary>
        Txt_Entrepreneur_Address1
        ''' <summary>排出事業者住所２</summary>
        Txt_Entrepreneur_Address2

        ''' <summary>営業所リンク用</summary>
        Txt_Office_LinkNo
        ''' <summary>営業所名称</summary>
        Txt_Office_Name
        ''' <summary>営業所郵便番号</summary>
        Txt_Office_ZipCode
        ''' <summary>営業所電話番号</summary>
        Txt_Office_TelNo
        ''' <summary>営業所住所１</summary>
        Txt_Office_Address1
        ''' <summary>営業所住所２</summary>
        Txt_Office_Address2

        ''' <summary>産業廃棄物</summary>
        Chk_IndustrialWaste_Kind_ALL_1
        ''' <summary>燃え殻</summary>
        Chk_IndustrialWaste_Kind1_0100
        ''' <summary>汚泥</summary>
        Chk_IndustrialWaste_Kind1_0200
        ''' <summary>廃油</summary>
        Chk_IndustrialWaste_Kind1_0300
        ''' <summary>廃酸</summary>
        Chk_IndustrialWaste_Kind1_0400
        ''' <summary>廃アルカリ</summary>
        Chk_IndustrialWaste_Kind1_0500
        ''' <summary>廃プラスチック類</summary>
        Chk_IndustrialWaste_Kind1_0600
        ''' <summary>紙くず</summary>
        Chk_IndustrialWaste_Kind1_0700
        ''' <summary>木くず</summary>
        Chk_IndustrialWaste_Kind1_0800
        ''' <summary>繊維くず</summary>
        Chk_IndustrialWaste_Kind1_0900
        ''' <summary>動植物性残さ</summary>
        Chk_IndustrialWaste_Kind1_1000
        ''' <summary>動物系固形不要物</summary>
        Chk_IndustrialWaste_Kind1_1100
        ''' <summary>ゴムくず</summary>
        Chk_IndustrialWaste_Kind1_1200
        ''' <summary>金属くず</summary>
        Chk_IndustrialWaste_Kind1_1300
        ''' <summary>ガラスくず、コンクリートくず及び陶磁器くず</summary>
        Chk_IndustrialWaste_Kind1_1400
        ''' <summary>鉱さい</summary>
        Chk_IndustrialWaste_Kind1_1500
        ''' <summary>がれき類</summary>
        Chk_IndustrialWaste_Kind1_1600
        ''' <summary>ばいじん</summary>
        Chk_IndustrialWaste_Kind1_1700
        ''' <summary>13号廃棄物</summary>
        Chk_IndustrialWaste_Kind1_1800
        ''' <summary>輸入廃棄物</summary>
        Chk_IndustrialWaste_Kind1_1900
        ''' <summary>その他</summary>
        Chk_IndustrialWaste_Kind1_4000
        ''' <summary>スペース1</summary>
        Chk_IndustrialWaste_Kind1_Space1
        ''' <summary>スペース1　名称</summary>
        Txt_IndustrialWaste_Kind1_Space1_Name
        ''' <summary>スペース2</summary>
        Chk_IndustrialWaste_Kind1_Space2
        ''' <summary>スペース2　名称</summary>
        Txt_IndustrialWaste_Kind1_Space2_Name

        ''' <summary>特別管理産業廃棄物	</summary>
        Chk_IndustrialWaste_Kind_ALL_2
        ''' <summary>廃ＰＣＢ等</summary>
        Chk_IndustrialWaste_Kind2_7000
        ''' <summary>廃水銀等</summary>
        Chk_IndustrialWaste_Kind2_7010
        ''' <summary>感染性産業廃棄物</summary>
        Chk_IndustrialWaste_Kind2_7100
        ''' <summary>特定有害産業廃棄物（廃石綿等）</summary>
        Chk_IndustrialWaste_Kind2_7110
        ''' <summary>有害産業廃棄物（廃酸）</summary>
        Chk_IndustrialWaste_Kind2_7200
        ''' <summary>有害産業廃棄物（廃アルカリ）</summary>
        Chk_IndustrialWaste_Kind2_7210
        ''' <summary>特定有害産業廃棄物（鉱さい）</summary>
        Chk_IndustrialWaste_Kind2_7300
        ''' <summary>特定有害産業廃棄物（廃ポリ塩化ビフェニル等）</summary>
        Chk_IndustrialWaste_Kind2_7410
        ''' <summary>燃え殻（1号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7421
        ''' <summary>汚泥（2号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7422
        ''' <summary>廃油（3号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7423
        ''' <summary>廃酸（4号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7424
        ''' <summary>廃アルカリ（5号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7425
        ''' <summary>廃プラスチック類(6号廃棄物)</summary>
        Chk_IndustrialWaste_Kind2_7426
        ''' <summary>紙くず（7号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7427
        ''' <summary>木くず（8号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7428
        ''' <summary>繊維くず（9号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7429
        ''' <summary>動植物性残さ（10号廃棄物）</summary>
        Chk_IndustrialWaste_Kind2_7430
        ''' <summary>スペース１</summary>
        Chk_IndustrialWaste_Kind2_Space1
        ''' <summary>スペース１　名称</summary>
        Txt_IndustrialWaste_Kind2_Space1_Name
        ''' <summary>スペース２</summary>
        Chk_IndustrialWaste_Kind2_Space2
        ''' <summary>スペース２　名称</summary>
        Txt_IndustrialWaste_Kind2_Space2_Name
        ''' <summary>スペース3</summary>
        Chk_IndustrialWaste_Kind2_Space3
        ''' <summary>スペース3　名称</summary>
        Txt_IndustrialWaste_Kind2_Space3_Name
        ''' <summary>スペース4</summary>
        Chk_IndustrialWaste_Kind2_Space4
        ''' <summary>スペース4　名称</summary>
        Txt_IndustrialWaste_Kind2_Space4_Name

        ''' <summary>荷姿　数量１</summary>
        Txt_Kind_Suu1
        ''' <summary>荷姿　数量２</summary>
        Txt_Kind_Suu2

        ''' <summary>荷姿　荷姿１</summary>
        Txt_Kind_Nisugata1
        ''' <summary>荷姿　荷姿２</summary>
        Txt_Kind_Nisugata2

        ''' <summary>荷姿　排出物名</summary>
        Txt_Kind_SangyouHaikibutu_Name

        ''' <summary>有害物質</summary>
        Chk_Kind_YuugaiBussitu_Syasen
        ''' <summary>有害物質１</summary>
        Txt_Kind_YuugaiBussitu1
        ''' <summary>有害物質２</summary>
        Txt_Kind_YuugaiBussitu2

        ''' <summary>処分方法１</summary>
        Txt_Kind_SyobunHouhou1
        ''' <summary>処分方法２</summary>
        Txt_Kind_SyobunHouhou2

        ''' <summary>備考</summary>
        Chk_Kind_Bikou_Syasen
        ''' <summary>備考１</summary>
        Txt_Kind_Bikou1
        ''' <summary>備考２</summary>
        Txt_Kind_Bikou2
        ''' <summary>備考３</summary>
        Txt_Kind_Bikou3

        ''' <summary>中間処理産業廃棄物（処分）</summary>
        Chk_IntermediateTreatmentIndustrialWaste_Check1
        ''' <summary>中間処理産業廃棄物（再生）</summary>
        Chk_IntermediateTreatmentIndustrialWaste_Check2

        ''' <summary>車線</summary>
        Chk_IntermediateTreatmentIndustrialWaste_Syasen
        ''' <summary>名称1</summary>
        Txt_IntermediateTreatmentIndustrialWaste_Name1
        ''' <summary>名称2</summary>
        Txt_IntermediateTreatmentIndustrialWaste_Name2

        ''' <summary>最終処分場所</summary>
        ''' <remarks></remarks>
        Chk_PlaceFinalDisposal_Check1
        ''' <summary>最終処分場所</summary>
        ''' <remarks></remarks>
        Chk_PlaceFinalDisposal_Check2

        ''' <summary>リンクNo</summary>
        ''' <remarks></remarks>
        Txt_PlaceFinalDisposal_LinkNo

        ''' <summary>名称</summary>
        ''' <remarks></remarks>
        Txt_PlaceFinalDisposal_Name

        ''' <summary>住所</summary>
        ''' <remarks></remarks>
        Txt_PlaceFinalDisposal_Address

        ''' <summary>電話</summary>
        ''' <remarks></remarks>
        Txt_PlaceFinalDisposal_Tel

        ''' <summary>運搬受託者</summary>
        Chk_ConveyanceTrustee_Syasen

        ''' <summary>リンクNo</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_LinkNo

        ''' <summary>名称</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Name

        ''' <summary>郵便番号</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_ZipCode

        ''' <summary>電話</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Tel

        ''' <summary>住所1</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Address1

        ''' <summary>住所2</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Address2

        ''' <summary>運搬受託者事業所</summary>
        Chk_ConveyanceTrustee_Office_Syasen

        ''' <summary>リンクNo</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Office_LinkNo

        ''' <summary>事業所名称</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Office_Name

        ''' <summary>事業所郵便番号</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Office_ZipCode

        ''' <summary>事業所電話番号</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Office_Tel

        ''' <summary>事業所住所１</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Office_Address1

        ''' <summary>事業所住所２</summary>
        ''' <remarks></remarks>
        Txt_ConveyanceTrustee_Office_Address2

        ''' <summary>処分受託者</summary>
        Chk_DisposalTrustee_Syasen

        ''' <summary>リンクNo</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_LinkNo

        ''' <summary>名称</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Name

        ''' <summary>郵便番号</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_ZipCode

        ''' <summary>電話</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Tel

        ''' <summary>住所1</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Address1

        ''' <summary>住所2</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Address2

        ''' <summary>処分受託者事業所</summary>
        Chk_DisposalTrustee_Transshipment_Syasen

        ''' <summary>リンクNo</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Transshipment_LinkNo

        ''' <summary>事業所名称</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Transshipment_Name

        ''' <summary>事業所郵便番号</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Transshipment_ZipCode

        ''' <summary>事業所電話番号</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Transshipment_Tel

        ''' <summary>事業所住所１</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Transshipment_Address1

        ''' <summary>事業所住所２</summary>
        ''' <remarks></remarks>
        Txt_DisposalTrustee_Transshipment_Address2

        ''' <summary>委託契約期間　車線</summary>
        Chk_TrustOfConveyance_Syasen

        ''' <summary>委託契約期間</summary>
        ''' <remarks>～</remarks>
        Txt_TrustOfConveyance_Name1

        ''' <summary>委託契約期間</summary>
        ''' <remarks>　より</remarks>
        Txt_TrustOfConveyance_Name2

        ''' <summary>委託契約期間</summary>
        ''' <remarks>　　日間 </remarks>
        Txt_TrustOfConveyance_Day

        ''' <summary>委託契約期間</summary>
        ''' <remarks>　　労働生産人数</remarks>
        Txt_TrustOfConveyance_Suu

        ''' <summary>委託契約期間　車線</summary>
        Chk_CommissionOfDisposal_Syasen

        ''' <summary>委託契約期間</summary>
        ''' <remarks>～</remarks>
        Txt_CommissionOfDisposal_Name1

        ''' <summary>委託契約期間</summary>
        ''' <remarks>より</remarks>
        Txt_CommissionOfDisposal_Name2

        ''' <summary>委託契約期間</summary>
        ''' <remarks>より</remarks>
        Txt_CommissionOfDisposal_Day1

        ''' <summary>委託契約期間</summary>
        ''' <remarks>年間</remarks>
        Txt_CommissionOfDisposal_Day2

        ''' <summary>最終処分場所　[運]リンクNo</summary>
        Txt_PlaceWhichPerformedFinalDisposal_LinkNo

        ''' <summary>最終処分場所　名称</summary>
        Txt_PlaceWhichPerformedFinalDisposal_Name

        ''' <summary>最終処分場所　住所</summary>
        Txt_PlaceWhichPerformedFinalDisposal_Address

        ''' <summary>最終処分場所　電話</summary>
        Txt_PlaceWhichPerformedFinalDisposal_Tel

        ''' <summary>照合用確認日① 運搬終了日</summary>
        Txt_CollationCheck_Day1

        ''' <summary>照合用確認日② 中間処理方法等が</summary>
        Txt_CollationCheck_Day2

        ''' <summary>照合用確認日③ 最終処分×月×日日</summary>
        Txt_CollationCheck_Day3

        ''' <summary>TextBoxIndex用</summary>
        ''' <remarks></remarks>
        StartIndex = NSD_DManifest_IndustrialWaste_A_Nonstop_Info_TextIndex.Txt_JisyaDenpyouNo
        ''' <summary>
        ''' MaxIndex resolves to 139, so StartIndex..MaxIndex spans 140 slots, equal to TextBoxCount
        ''' 81 plus CheckBoxCount 59. Txt_ and Chk_ members are interleaved, and both counts are
        ''' literals, so adding or removing either kind requires editing them by hand. The numeric
        ''' suffixes in Chk names are not their values: Chk_IndustrialWaste_Kind1_0100, for example,
        ''' is 19.
        ''' </summary>
        MaxIndex = NSD_DManifest_IndustrialWaste_A_Nonstop_Info_TextIndex.Txt_CollationCheck_Day3

        ''' <summary>テキストボックスの数</summary>
        TextBoxCount = 81

        ''' <summary>チェックボックス数</summary>
        CheckBoxCount = 59
    End Enum
#End Region

End Class
