' Holds in-memory records for industrial waste manifest slips inside the NSDSystemTable container.
' The constructor of the nonstop slip record resets it to a blank form, and the slip kind constant
' is its only preset value. Its Clone method hands out field-by-field copies, so a caller can
' reassign members on a copy without touching the source. The transshipment record is an
' XML-serializable type rooted at "N_Denpyo3", with each public field mapped to a short element
' name and an explicit Order from 0 to 121. XmlSerializer writes and expects elements in that
' Order, and once Order is used on one member every serialized member needs one.
Partial Public Class NSDSystemTable
    Implements IDisposable


    Partial Public Class CYRIBEXTbl_DManifest_IndustrialWaste_A_Nonstop_Info
        Implements ICloneable

        ''' <summary>
        ''' Builds a blank nonstop manifest. Every entry is cleared except Int_DenpyouKind, which
        ''' gets CstIntPub_DStyle_ManifestIndustrialWaste_A_Nonstop so a fresh object already names
        ''' its slip kind before any input. In VB, assigning Nothing gives a member its type's
        ''' default: a String becomes a null reference, a Boolean becomes False and a Date becomes
        ''' #1/1/0001#. Code reading these members therefore has to test against those defaults to
        ''' tell an unset entry from real input. Instance fields already hold their defaults before
        ''' this body runs, so each Nothing line keeps that value and overrides any initializer a
        ''' declaration might carry.
        ''' </summary>
        Public Sub New()
            '帳票種類
            Int_DenpyouKind = CstIntPub_DStyle_ManifestIndustrialWaste_A_Nonstop

            '自社伝票番号
            Str_JisyaDenpyouNo = Nothing

            '交付日
            Date_GrantDay = Nothing

            '交付番号
            Str_GrantNo = Nothing

            '参照番号
            Str_ReferenceNo = Nothing

            '交付者担当者コード
            Str_GrantTantousya_LinkNo = Nothing

            '交付者担当者
            Str_Tantousya_Name = Nothing

            '事業者コード
            Str_Entrepreneur_LinkNo = Nothing

            '事業者名
            Str_Entrepreneur_Name = Nothing

            '事業者郵便番号
            Str_Entrepreneur_ZipCode = Nothing

            '事業者電話番号
            Str_Entrepreneur_TelNo = Nothing

            '事業者住所１
            Str_Entrepreneur_Address1 = Nothing

            '事業者住所２
            Str_Entrepreneur_Address2 = Nothing

            '事業場
            '『事業場コード』
            Str_Office_LinkNo = Nothing

            '『事業場名』
            Str_Office_Name = Nothing

            '『郵便番号』
            Str_Office_ZipCode = Nothing

            '『電話番号』
            Str_Office_TelNo = Nothing

            '『住所1』
            Str_Office_Address1 = Nothing

            '『住所2』
            Str_Office_Address2 = Nothing


            '産業廃棄物の種類
            Bln_IndustrialWaste_Kind_ALL_1 = Nothing
            ' The first group of numbered kind flags, 0100 through 1900 and then 4000, is cleared
            ' one member at a time, twenty in all, so a new slip shows none of them ticked. The
            ' suffixes serve only as member names here, and the constructor reads none of them.
            Bln_IndustrialWaste_Kind1_0100 = Nothing
            Bln_IndustrialWaste_Kind1_0200 = Nothing
            Bln_IndustrialWaste_Kind1_0300 = Nothing
            Bln_IndustrialWaste_Kind1_0400 = Nothing
            Bln_IndustrialWaste_Kind1_0500 = Nothing
            Bln_IndustrialWaste_Kind1_0600 = Nothing
            Bln_IndustrialWaste_Kind1_0700 = Nothing
            Bln_IndustrialWaste_Kind1_0800 = Nothing
            Bln_IndustrialWaste_Kind1_0900 = Nothing
            Bln_IndustrialWaste_Kind1_1000 = Nothing
            Bln_IndustrialWaste_Kind1_1100 = Nothing
            Bln_IndustrialWaste_Kind1_1200 = Nothing
            Bln_IndustrialWaste_Kind1_1300 = Nothing
            Bln_IndustrialWaste_Kind1_1400 = Nothing
            Bln_IndustrialWaste_Kind1_1500 = Nothing
            Bln_IndustrialWaste_Kind1_1600 = Nothing
            Bln_IndustrialWaste_Kind1_1700 = Nothing
            Bln_IndustrialWaste_Kind1_1800 = Nothing
            Bln_IndustrialWaste_Kind1_1900 = Nothing
            ' 4000 breaks the step-of-100 run of the earlier flags. It is still reset the same way
            ' and belongs to the same first group, ahead of that group's free slots.
            Bln_IndustrialWaste_Kind1_4000 = Nothing
            ' Each free slot in the first group is a flag paired with a name string, Space1 with
            ' its _Name and Space2 with its _Name. Both halves are cleared together, so a new slip
            ' never carries a slot name without its tick, or a tick without its name.
            Bln_IndustrialWaste_Kind1_Space1 = Nothing
            Str_IndustrialWaste_Kind1_Space1_Name = Nothing
            Bln_IndustrialWaste_Kind1_Space2 = Nothing
            Str_IndustrialWaste_Kind1_Space2_Name = Nothing
            ' Bln_IndustrialWaste_Kind_ALL_2 is the group-level flag for the second set of kinds,
            ' the counterpart of Bln_IndustrialWaste_Kind_ALL_1 for the first set. Both start
            ' cleared, so neither whole group is marked when the slip is created.
            Bln_IndustrialWaste_Kind_ALL_2 = Nothing
            ' The second group's numbered flags run from 7000 to 7430, eighteen in all, with
            ' uneven steps such as 7410 followed by 7421 through 7430. Each is cleared on its own
            ' line, so adding or removing a flag in this group means editing this list by hand.
            Bln_IndustrialWaste_Kind2_7000 = Nothing
            Bln_IndustrialWaste_Kind2_7010 = Nothing
            Bln_IndustrialWaste_Kind2_7100 = Nothing
            Bln_IndustrialWaste_Kind2_7110 = Nothing
            Bln_IndustrialWaste_Kind2_7200 = Nothing
            Bln_IndustrialWaste_Kind2_7210 = Nothing
            Bln_IndustrialWaste_Kind2_7300 = Nothing
            Bln_IndustrialWaste_Kind2_7410 = Nothing
            Bln_IndustrialWaste_Kind2_7421 = Nothing
            Bln_IndustrialWaste_Kind2_7422 = Nothing
            Bln_IndustrialWaste_Kind2_7423 = Nothing
            Bln_IndustrialWaste_Kind2_7424 = Nothing
            Bln_IndustrialWaste_Kind2_7425 = Nothing
            Bln_IndustrialWaste_Kind2_7426 = Nothing
            Bln_IndustrialWaste_Kind2_7427 = Nothing
            Bln_IndustrialWaste_Kind2_7428 = Nothing
            Bln_IndustrialWaste_Kind2_7429 = Nothing
            Bln_IndustrialWaste_Kind2_7430 = Nothing
            ' The second group has four free slots, Space1 to Space4, against two in the first
            ' group. Each Space flag is cleared together with its matching _Name string, so code
            ' that walks the slots has to use a count of four here and two there.
            Bln_IndustrialWaste_Kind2_Space1 = Nothing
            Str_IndustrialWaste_Kind2_Space1_Name = Nothing
            Bln_IndustrialWaste_Kind2_Space2 = Nothing
            Str_IndustrialWaste_Kind2_Space2_Name = Nothing
            Bln_IndustrialWaste_Kind2_Space3 = Nothing
            Str_IndustrialWaste_Kind2_Space3_Name = Nothing
            Bln_IndustrialWaste_Kind2_Space4 = Nothing
            ' This is the last kind-related member cleared. The quantity, packing, name,
            ' hazardous-substance, disposal-method and remarks entries that follow are per-slip
            ' text and flags, not per-kind members.
            Str_IndustrialWaste_Kind2_Space4_Name = Nothing

            '数量１
            Str_Kind_Suu1 = Nothing

            '数量２
            Str_Kind_Suu2 = Nothing

            '荷姿１
            Str_Kind_Nisugata1 = Nothing

            '荷姿２
            Str_Kind_Nisugata2 = Nothing

            '産業廃棄物名
            Str_Kind_SangyouHaikibutu_Name = Nothing

            '有害物質等選択
            Bln_Kind_YuugaiBussitu_Syasen = False

            '有害物質等１
            Str_Kind_YuugaiBussitu1 = Nothing

            '有害物質等２
            Str_Kind_YuugaiBussitu2 = Nothing

            '処分方法１
            Str_Kind_SyobunHouhou1 = Nothing

            '処分方法２
            Str_Kind_SyobunHouhou2 = Nothing

            '備考選択
            Bln_Kind_Bikou_Syasen = False

            '備考１
            Str_Kind_Bikou1 = Nothing

            '備考２
            Str_Kind_Bikou2 = Nothing

            '備考３
            Str_Kind_Bikou3 = Nothing

            '中間処理産業廃棄物
            Bln_IntermediateTreatmentIndustrialWaste_Check1 = Nothing
            ' Both intermediate treatment checks, Check1 and Check2, start cleared, so no option
            ' is chosen until input sets one.
            Bln_IntermediateTreatmentIndustrialWaste_Check2 = Nothing
            ' This selection flag is cleared with Nothing, while the hazardous-substance and
            ' remarks selection flags above are cleared with False. If these members are Boolean,
            ' both forms leave the same value, False.
            Bln_IntermediateTreatmentIndustrialWaste_Syasen = Nothing
            ' The two intermediate treatment names are separate strings cleared side by side. Code
            ' that fills only one of them has to set or clear the other itself.
            Str_IntermediateTreatmentIndustrialWaste_Name1 = Nothing
            Str_IntermediateTreatmentIndustrialWaste_Name2 = Nothing

            '最終処分の場所
            Bln_PlaceFinalDisposal_Check1 = Nothing
            ' The planned final disposal place has two checks followed by its own link number,
            ' name, address and phone. All of them start empty, so a new slip has no place chosen.
            Bln_PlaceFinalDisposal_Check2 = Nothing
            ' The link number is cleared along with the name, address and phone, so a blank slip
            ' holds no code pointing at a place whose details were never loaded.
            Str_PlaceFinalDisposal_LinkNo = Nothing
            Str_PlaceFinalDisposal_Name = Nothing
            Str_PlaceFinalDisposal_Address = Nothing
            ' The phone is its own member here, while the transshipment record's final disposal
            ' place has link number, name, two selections and address but no phone element.
            Str_PlaceFinalDisposal_Tel = Nothing

            '運搬受託者
            Bln_ConveyanceTrustee_Syasen = Nothing
            ' This slip holds a single conveyance trustee: a selection flag, link number, name,
            ' postal code, phone and two address lines, all cleared. The transshipment record
            ' holds three such trustees under _1, _2 and _3.
            Str_ConveyanceTrustee_LinkNo = Nothing
            Str_ConveyanceTrustee_Name = Nothing
            Str_ConveyanceTrustee_ZipCode = Nothing
            Str_ConveyanceTrustee_Tel = Nothing
            ' The address is split into Address1 and Address2, matching the two-line layout used
            ' for the issuer and office above, and both lines start cleared.
            Str_ConveyanceTrustee_Address1 = Nothing
            Str_ConveyanceTrustee_Address2 = Nothing
            '運搬受託者の事業場
            Bln_ConveyanceTrustee_Office_Syasen = Nothing
            ' The trustee's office block repeats the trustee's own shape, with a selection flag,
            ' link number, name, postal code, phone and two address lines. All are cleared, so no
            ' office is selected on a new slip.
            Str_ConveyanceTrustee_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_Office_Name = Nothing
            Str_ConveyanceTrustee_Office_ZipCode = Nothing
            Str_ConveyanceTrustee_Office_Tel = Nothing
            Str_ConveyanceTrustee_Office_Address1 = Nothing
            Str_ConveyanceTrustee_Office_Address2 = Nothing

            '処分受託者
            Bln_DisposalTrustee_Syasen = Nothing
            ' The disposal trustee block has the same seven members, in the same order, as the
            ' conveyance trustee block and is cleared the same way.
            Str_DisposalTrustee_LinkNo = Nothing
            Str_DisposalTrustee_Name = Nothing
            Str_DisposalTrustee_ZipCode = Nothing
            Str_DisposalTrustee_Tel = Nothing
            Str_DisposalTrustee_Address1 = Nothing
            Str_DisposalTrustee_Address2 = Nothing
            '処分受託者の事業場
            Bln_DisposalTrustee_Transshipment_Syasen = Nothing
            ' This block is headed as the disposal trustee's office, but its members carry
            ' Transshipment in their names, and they are used as they stand. Like the other office
            ' block, it holds a flag, link number, name, postal code, phone and two address lines.
            Str_DisposalTrustee_Transshipment_LinkNo = Nothing
            Str_DisposalTrustee_Transshipment_Name = Nothing
            Str_DisposalTrustee_Transshipment_ZipCode = Nothing
            Str_DisposalTrustee_Transshipment_Tel = Nothing
            Str_DisposalTrustee_Transshipment_Address1 = Nothing
            Str_DisposalTrustee_Transshipment_Address2 = Nothing

            '運搬の委託
            Bln_TrustOfConveyance_Syasen = Nothing
            ' The conveyance commission holds a flag, two name lines, one date and a quantity. The
            ' quantity is a string, so nothing here checks it as a number or against a range.
            Str_TrustOfConveyance_Name1 = Nothing
            Str_TrustOfConveyance_Name2 = Nothing
            ' If this member is a Date, Nothing sets it to #1/1/0001#. A test such as
            ' Date_TrustOfConveyance_Day = Nothing is then True on a new slip, which is how an
            ' unset date can be told apart from one that was entered.
            Date_TrustOfConveyance_Day = Nothing
            Str_TrustOfConveyance_Suu = Nothing

            '処分の委託
            Bln_CommissionOfDisposal_Syasen = Nothing
            ' The disposal commission has two name lines and two dates, Day1 and Day2, against the
            ' single date of the conveyance commission above.
            Str_CommissionOfDisposal_Name1 = Nothing
            Str_CommissionOfDisposal_Name2 = Nothing
            ' Both commission dates start from the same default, so on a new slip Day1 = Day2
            ' holds; comparing them only says something once each has been set.
            Date_CommissionOfDisposal_Day1 = Nothing
            Date_CommissionOfDisposal_Day2 = Nothing

            '最終処分を行った場所
            Str_PlaceWhichPerformedFinalDisposal_LinkNo = Nothing
            ' The place where final disposal was performed has a link number, name, address and
            ' phone but no selection flag, unlike the planned final disposal place above, which
            ' has two checks.
            Str_PlaceWhichPerformedFinalDisposal_Name = Nothing
            Str_PlaceWhichPerformedFinalDisposal_Address = Nothing
            Str_PlaceWhichPerformedFinalDisposal_Tel = Nothing

            '照合チェック
            Date_CollationCheck_Day1 = Nothing
            ' Three collation check dates, Day1 to Day3, are kept and each is cleared. On the
            ' transshipment record the matching checks are five dates named B2, B4, B6, D and E.
            Date_CollationCheck_Day2 = Nothing
            Date_CollationCheck_Day3 = Nothing

            '伝票発行の有無
            Bln_DenpyouPrint = Nothing
            ' The input-month date is cleared last, alongside Bln_DenpyouPrint. No value in this
            ' constructor is derived from another, so reordering its lines leaves the same result.
            Date_DataInputLastDay = Nothing
        End Sub

        ''' <summary>
        ''' Returns a typed copy, so callers need no cast. The copy comes from MemberwiseClone
        ''' without running New, so Int_DenpyouKind and every other value come from the source, not
        ''' from the defaults set in the constructor.
        ''' </summary>
        Public Function Clone() As CYRIBEXTbl_DManifest_IndustrialWaste_A_Nonstop_Info

            ' MemberwiseClone copies values field by field, so String and Date members end up
            ' equal in both objects, and reassigning one on the copy leaves the source unchanged.
            ' Any member that refers to a mutable object would be shared by both. The CType only
            ' narrows the Object result, and it succeeds because MemberwiseClone returns an object
            ' of the same runtime type as Me.
            Return CType(Me.MemberwiseClone, CYRIBEXTbl_DManifest_IndustrialWaste_A_Nonstop_Info)

        End Function

        ''' <summary>
        ''' This is a private explicit implementation of ICloneable.Clone. Code holding the object
        ''' as ICloneable still gets a copy, while code holding the class type sees only the typed
        ''' Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone

            ' Delegates to the typed Clone, so both paths produce the same shallow copy, and the
            ' copying rule lives in one method only.
            Return Me.Clone

        End Function


    End Class


#Region "マニ参照"

    '2012/10/29 追加

    <System.Xml.Serialization.XmlRoot("N_Denpyo3")>
    Partial Public Class NSDTbl_Manifest_IndustrialWaste_A_Transshipment_Info
        Implements ICloneable


        '帳票種類
        <System.Xml.Serialization.XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As Integer

        '自社伝票番号
        <System.Xml.Serialization.XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String

        '交付日
        <System.Xml.Serialization.XmlElement(ElementName:="GDAY", Order:=2)>
        Public Date_GrantDay As Date

        '交付番号
        <System.Xml.Serialization.XmlElement(ElementName:="GNO", Order:=3)>
        Public Str_GrantNo As String

        '参照番号
        <System.Xml.Serialization.XmlElement(ElementName:="RNO", Order:=4)>
        Public Str_ReferenceNo As String

        '交付者担当者コード
        <System.Xml.Serialization.XmlElement(ElementName:="GTNO", Order:=5)>
        Public Str_GrantTantousya_LinkNo As String

        '交付者担当者
        <System.Xml.Serialization.XmlElement(ElementName:="TNAME", Order:=6)>
        Public Str_Tantousya_Name As String

        '事業者コード
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT007", Order:=7)>
        Public Str_Entrepreneur_LinkNo As String

        '事業者名
        <System.Xml.Serialization.XmlElement(ElementName:="GNAME", Order:=8)>
        Public Str_Entrepreneur_Name As String

        '事業者郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT009", Order:=9)>
        Public Str_Entrepreneur_ZipCode As String

        '事業者電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT010", Order:=10)>
        Public Str_Entrepreneur_TelNo As String

        '事業者住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT011", Order:=11)>
        Public Str_Entrepreneur_Address1 As String

        '事業者住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT012", Order:=12)>
        Public Str_Entrepreneur_Address2 As String

        '事業場
        '『事業場コード』
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT013", Order:=13)>
        Public Str_Office_LinkNo As String

        '『事業場名』
        <System.Xml.Serialization.XmlElement(ElementName:="ONAME", Order:=14)>
        Public Str_Office_Name As String

        '『郵便番号』
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT015", Order:=15)>
        Public Str_Office_ZipCode As String

        '『電話番号』
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT016", Order:=16)>
        Public Str_Office_TelNo As String

        '『住所1』
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT017", Order:=17)>
        Public Str_Office_Address1 As String

        '『住所2』
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT018", Order:=18)>
        Public Str_Office_Address2 As String

        '種類１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT019", Order:=19)>
        Public Str_IndustrialWaste_Kind1 As String

        '種類２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT020", Order:=20)>
        Public Str_IndustrialWaste_Kind2 As String

        '産業廃棄物(数量)
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT021", Order:=21)>
        Public Str_IndustrialWaste_Suu As String

        '産業廃棄物(荷姿)
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT022", Order:=22)>
        Public Str_IndustrialWaste_Nisugata As String

        '産業廃棄物(産業廃棄物の名称)
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT023", Order:=23)>
        Public Str_IndustrialWaste_Name As String

        '有害物質選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT024", Order:=24)>
        Public Bln_IndustrialWaste_YuugaiBussitu_Syasen As Boolean

        '有害物質等
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT025", Order:=25)>
        Public Str_IndustrialWaste_YuugaiBussitu As String

        '処分方法
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT026", Order:=26)>
        Public Str_IndustrialWaste_SyobunHouhou As String

        '中間処理
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT027", Order:=27)>
        Public Bln_IntermediateTreatmentIndustrialWaste_1 As Boolean

        '中間処理
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT028", Order:=28)>
        Public Bln_IntermediateTreatmentIndustrialWaste_2 As Boolean

        '中間処理産選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT029", Order:=29)>
        Public Bln_IntermediateTreatmentIndustrialWaste_Syasen As Boolean

        '中間処理産
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT030", Order:=30)>
        Public Str_IntermediateTreatmentIndustrialWaste_Name As String

        '最終処分の場所   No.をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT031", Order:=31)>
        Public Str_PlaceFinalDisposal_LinkNo As String

        '最終処分の場所   正式名称をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT032", Order:=32)>
        Public Str_PlaceFinalDisposal_Name As String

        '最終処分の場所   選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT033", Order:=33)>
        Public Bln_PlaceFinalDisposal_1 As Boolean

        '最終処分の場所   選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT034", Order:=34)>
        Public Bln_PlaceFinalDisposal_2 As Boolean

        '最終処分の場所   住所表示
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT035", Order:=35)>
        Public Str_PlaceFinalDisposal_Address As String

        '運搬受託者1 選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT036", Order:=36)>
        Public Bln_ConveyanceTrustee_1_Syasen As Boolean

        '運搬受託者1  No.をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT037", Order:=37)>
        Public Str_ConveyanceTrustee_1_LinkNo As String

        '運搬受託者1  正式名称をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT038", Order:=38)>
        Public Str_ConveyanceTrustee_1_Name As String

        '運搬受託者1 郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT039", Order:=39)>
        Public Str_ConveyanceTrustee_1_ZipCode As String

        '運搬受託者1 電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT040", Order:=40)>
        Public Str_ConveyanceTrustee_1_Tel As String

        '運搬受託者1 住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT041", Order:=41)>
        Public Str_ConveyanceTrustee_1_Address1 As String

        '運搬受託者1 住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT042", Order:=42)>
        Public Str_ConveyanceTrustee_1_Address2 As String


        '運搬受託者1 の事業場選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT043", Order:=43)>
        Public Bln_ConveyanceTrustee_1_Office_Syasen As Boolean

        '事業場の区分   処分施設
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT044", Order:=44)>
        Public Bln_ConveyanceTrustee_1_Office_DisposalInstitution As Boolean

        '事業場の区分   保管積替え場所
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT045", Order:=45)>
        Public Bln_ConveyanceTrustee_1_Office_TransshipmentStorage As Boolean


        '運搬受託者1 の事業場No をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT046", Order:=46)>
        Public Str_ConveyanceTrustee_1_Office_LinkNo As String

        '運搬受託者1 の事業場正式名称をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT047", Order:=47)>
        Public Str_ConveyanceTrustee_1_Office_Name As String

        '運搬受託者1 の事業場 郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT048", Order:=48)>
        Public Str_ConveyanceTrustee_1_Office_ZipCode As String

        '運搬受託者1 の事業場 電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT049", Order:=49)>
        Public Str_ConveyanceTrustee_1_Office_Tel As String

        '運搬受託者1の事業場住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT050", Order:=50)>
        Public Str_ConveyanceTrustee_1_Office_Address1 As String

        '運搬受託者1の事業場住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT051", Order:=51)>
        Public Str_ConveyanceTrustee_1_Office_Address2 As String

        '運搬受託者2 選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT052", Order:=52)>
        Public Bln_ConveyanceTrustee_2_Syasen As Boolean

        '運搬受託者2 No.をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT053", Order:=53)>
        Public Str_ConveyanceTrustee_2_LinkNo As String

        '運搬受託者2  正式名称を上記項目で上書きする
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT054", Order:=54)>
        Public Str_ConveyanceTrustee_2_Name As String

        '運搬受託者2 郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT055", Order:=55)>
        Public Str_ConveyanceTrustee_2_ZipCode As String

        '運搬受託者2 電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT056", Order:=56)>
        Public Str_ConveyanceTrustee_2_Tel As String

        '運搬受託者2 住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT057", Order:=57)>
        Public Str_ConveyanceTrustee_2_Address1 As String

        '運搬受託者2 住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT058", Order:=58)>
        Public Str_ConveyanceTrustee_2_Address2 As String

        '運搬受託者2 の事業場選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT059", Order:=59)>
        Public Bln_ConveyanceTrustee_2_Office_Syasen As Boolean

        '事業場の区分   処分施設
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT060", Order:=60)>
        Public Bln_ConveyanceTrustee_2_Office_DisposalInstitution As Boolean

        '事業場の区分   保管積替え場所
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT061", Order:=61)>
        Public Bln_ConveyanceTrustee_2_Office_TransshipmentStorage As Boolean


        '運搬受託者2  の事業場No をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT062", Order:=62)>
        Public Str_ConveyanceTrustee_2_Office_LinkNo As String

        '運搬受託者2  の事業場正式名称をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT063", Order:=63)>
        Public Str_ConveyanceTrustee_2_Office_Name As String

        '運搬受託者2  の事業場 郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT064", Order:=64)>
        Public Str_ConveyanceTrustee_2_Office_ZipCode As String

        '運搬受託者2  の事業場 電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT065", Order:=65)>
        Public Str_ConveyanceTrustee_2_Office_Tel As String

        '運搬受託者2 の事業場住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT066", Order:=66)>
        Public Str_ConveyanceTrustee_2_Office_Address1 As String

        '運搬受託者2 の事業場住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT067", Order:=67)>
        Public Str_ConveyanceTrustee_2_Office_Address2 As String


        '運搬受託者3 選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT068", Order:=68)>
        Public Bln_ConveyanceTrustee_3_Syasen As Boolean

        '運搬受託者3 No.をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT069", Order:=69)>
        Public Str_ConveyanceTrustee_3_LinkNo As String

        '運搬受託者3  正式名称を上記項目で上書きする
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT070", Order:=70)>
        Public Str_ConveyanceTrustee_3_Name As String

        '運搬受託者3 郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT071", Order:=71)>
        Public Str_ConveyanceTrustee_3_ZipCode As String

        '運搬受託者3 電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT072", Order:=72)>
        Public Str_ConveyanceTrustee_3_Tel As String

        '運搬受託者3 住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT073", Order:=73)>
        Public Str_ConveyanceTrustee_3_Address1 As String

        '運搬受託者3 住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT074", Order:=74)>
        Public Str_ConveyanceTrustee_3_Address2 As String

        '運搬受託者3 の事業場選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT075", Order:=75)>
        Public Bln_ConveyanceTrustee_3_Office_Syasen As Boolean

        '事業場の区分   処分施設
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT076", Order:=76)>
        Public Bln_ConveyanceTrustee_3_Office_DisposalInstitution As Boolean

        '事業場の区分   保管積替え場所
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT077", Order:=77)>
        Public Bln_ConveyanceTrustee_3_Office_TransshipmentStorage As Boolean


        '運搬受託者3  の事業場No をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT078", Order:=78)>
        Public Str_ConveyanceTrustee_3_Office_LinkNo As String

        '運搬受託者3  の事業場正式名称をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT079", Order:=79)>
        Public Str_ConveyanceTrustee_3_Office_Name As String

        '運搬受託者3  の事業場 郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT080", Order:=80)>
        Public Str_ConveyanceTrustee_3_Office_ZipCode As String

        '運搬受託者3  の事業場 電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT081", Order:=81)>
        Public Str_ConveyanceTrustee_3_Office_Tel As String

        '運搬受託者3 の事業場住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT082", Order:=82)>
        Public Str_ConveyanceTrustee_3_Office_Address1 As String

        '運搬受託者3 の事業場住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT083", Order:=83)>
        Public Str_ConveyanceTrustee_3_Office_Address2 As String


        '処分受託者 選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT084", Order:=84)>
        Public Bln_DisposalTrustee_Syasen As Boolean

        '処分受託者 No.をinputさせる
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT085", Order:=85)>
        Public Str_DisposalTrustee_LinkNo As String

        '処分受託者  正式名称を上記項目で上書きする
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT086", Order:=86)>
        Public Str_DisposalTrustee_Name As String

        '処分受託者 郵便番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT087", Order:=87)>
        Public Str_DisposalTrustee_ZipCode As String

        '処分受託者 電話番号
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT088", Order:=88)>
        Public Str_DisposalTrustee_Tel As String

        '処分受託者 住所１
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT089", Order:=89)>
        Public Str_DisposalTrustee_Address1 As String

        '処分受託者 住所２
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT090", Order:=90)>
        Public Str_DisposalTrustee_Address2 As String


        '運搬の委託（1）選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT091", Order:=91)>
        Public Bln_TrustOfConveyance_1_Syasen As Boolean

        '運搬の委託（処分の場所名称方法(1)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT092", Order:=92)>
        Public Str_TrustOfConveyance_1_Name1 As String

        '運搬の委託（処分の場所名称方法(2)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT093", Order:=93)>
        Public Str_TrustOfConveyance_1_Name2 As String

        '運搬の委託（1) 年月日
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT094", Order:=94)>
        Public Date_TrustOfConveyance_1_Date As Date

        '運搬の委託（数量）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT095", Order:=95)>
        Public Str_TrustOfConveyance_1_Suu As String


        '運搬の委託（2）選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT096", Order:=96)>
        Public Bln_TrustOfConveyance_2_Syasen As Boolean

        '運搬の委託（処分の場所名称方法(1)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT097", Order:=97)>
        Public Str_TrustOfConveyance_2_Name1 As String

        '運搬の委託（処分の場所名称方法(2)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT098", Order:=98)>
        Public Str_TrustOfConveyance_2_Name2 As String

        '運搬の委託（2) 年月日
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT099", Order:=99)>
        Public Date_TrustOfConveyance_2_Date As Date

        '運搬の委託（数量）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT100", Order:=100)>
        Public Str_TrustOfConveyance_2_Suu As String

        '運搬の委託（3）選択
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT101", Order:=101)>
        Public Bln_TrustOfConveyance_3_Syasen As Boolean

        '運搬の委託（処分の場所名称方法(1)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT102", Order:=102)>
        Public Str_TrustOfConveyance_3_Name1 As String

        '運搬の委託（処分の場所名称方法(2)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT103", Order:=103)>
        Public Str_TrustOfConveyance_3_Name2 As String

        '運搬の委託（3) 年月日
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT104", Order:=104)>
        Public Date_TrustOfConveyance_3_Date As Date

        '運搬の委託（数量）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT105", Order:=105)>
        Public Str_TrustOfConveyance_3_Suu As String

        '処分の委託
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT106", Order:=106)>
        Public Bln_CommissionOfDisposal_Syasen As Boolean

        '処分の委託（処分の場所名称方法(1)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT107", Order:=107)>
        Public Str_CommissionOfDisposal_Name1 As String

        '処分の委託（処分の場所名称方法(2)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT108", Order:=108)>
        Public Str_CommissionOfDisposal_Name2 As String

        '処分の委託（年月日印字欄(a)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT109", Order:=109)>
        Public Date_CommissionOfDisposal_Date1 As Date

        '処分の委託（年月日印字欄(c)）
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT110", Order:=110)>
        Public Date_CommissionOfDisposal_Date2 As Date

        '最終処分を行った場所 No
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT111", Order:=111)>
        Public Str_PlaceWhichPerformedFinalDisposal_LinkNo As String

        '最終処分を行った場所 事業場名
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT112", Order:=112)>
        Public Str_PlaceWhichPerformedFinalDisposal_Name As String

        '最終処分を行った場所 住所
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT113", Order:=113)>
        Public Str_PlaceWhichPerformedFinalDisposal_Address As String

        '備考
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT114", Order:=114)>
        Public Str_Bikou As String

        'チェックマーク B2のみ
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT115", Order:=115)>
        Public Date_CollationCheck_Date_B2 As Date

        'チェックマーク B4のみ
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT116", Order:=116)>
        Public Date_CollationCheck_Date_B4 As Date

        'チェックマーク B6のみ
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT117", Order:=117)>
        Public Date_CollationCheck_Date_B6 As Date

        'チェックマーク D
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT118", Order:=118)>
        Public Date_CollationCheck_Date_D As Date

        'チェックマーク E
        <System.Xml.Serialization.XmlElement(ElementName:="IWAT119", Order:=119)>
        Public Date_CollationCheck_Date_E As Date

        '伝票発行の有無
        <System.Xml.Serialization.XmlElement(ElementName:="PRNT", Order:=120)>
        Public Bln_DenpyouPrint As Boolean

        'データインプット月の最終日  月ごとの抽出に使う
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=121)>
        Public Date_DataInputLastDay As Date


    End Class

#End Region


End Class
