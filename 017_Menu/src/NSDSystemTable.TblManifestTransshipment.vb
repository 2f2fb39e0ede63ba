' Holds the fields of one manifest record for transshipment, as a class nested inside
' NSDSystemTable. The constructor stamps the record kind with a fixed module constant and clears
' every other field, so a new instance starts empty apart from its kind. Clone gives a shallow
' copy typed as the record class, and the ICloneable member forwards to it, so both ways of
' copying give the same result. Callers can fill in a copy without changing the original's own
' field slots.
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable
#Region "外部データベース構造体（電子マニフェスト(積替えＡ)情報）"

    '<summary>
    '外部データベース構造体(電子マニフェスト（積替えＡ）情報)
    '</summary>
    '<remarks></remarks>
    Partial Public Class NSDTbl_Manifest_IndustrialWaste_A_Transshipment_Info
        Implements ICloneable
        '<summary>
        '構造体の初期化
        '</summary>
        '<remarks></remarks>
        Public Sub New()
            ' The kind is the only value not cleared; it comes from the Mdl_SystemMain constant,
            ' so every new instance carries the same kind without the caller setting it.
            Int_DenpyouKind = Mdl_SystemMain.CstIntPub_DStyle_ManifestIndustrialWaste_A_Transshipment
            ' String fields start as Nothing rather than an empty string, so code that reads them
            ' must treat Nothing as "not entered".
            Str_JisyaDenpyouNo = Nothing
            ' Assigning Nothing to a value type in Visual Basic stores that type's default, so if
            ' this is a plain Date it holds the minimum date rather than a missing value, and a
            ' check for "no date" has to compare against that default.
            Date_GrantDay = Nothing
            Str_GrantNo = Nothing
            Str_ReferenceNo = Nothing
            Str_GrantTantousya_LinkNo = Nothing
            Str_Tantousya_Name = Nothing
            Str_Entrepreneur_LinkNo = Nothing
            Str_Entrepreneur_Name = Nothing
            Str_Entrepreneur_ZipCode = Nothing
            Str_Entrepreneur_TelNo = Nothing
            Str_Entrepreneur_Address1 = Nothing
            Str_Entrepreneur_Address2 = Nothing
            Str_Office_LinkNo = Nothing
            Str_Office_Name = Nothing
            Str_Office_ZipCode = Nothing
            Str_Office_TelNo = Nothing
            Str_Office_Address1 = Nothing
            Str_Office_Address2 = Nothing
            Str_IndustrialWaste_Kind1 = Nothing
            Str_IndustrialWaste_Kind2 = Nothing
            Str_IndustrialWaste_Suu = Nothing
            Str_IndustrialWaste_Nisugata = Nothing
            Str_IndustrialWaste_Name = Nothing
            ' Flags start as False, so an unset flag reads the same as an explicit "no".
            Bln_IndustrialWaste_YuugaiBussitu_Syasen = False
            Str_IndustrialWaste_YuugaiBussitu = Nothing
            Str_IndustrialWaste_SyobunHouhou = Nothing
            Bln_IntermediateTreatmentIndustrialWaste_1 = False
            Bln_IntermediateTreatmentIndustrialWaste_2 = False
            Bln_IntermediateTreatmentIndustrialWaste_Syasen = False
            Str_IntermediateTreatmentIndustrialWaste_Name = Nothing
            Str_PlaceFinalDisposal_LinkNo = Nothing
            Str_PlaceFinalDisposal_Name = Nothing
            Bln_PlaceFinalDisposal_1 = False
            Bln_PlaceFinalDisposal_2 = False
            Str_PlaceFinalDisposal_Address = Nothing
            ' The three conveyance trustee blocks (1 to 3) are reset the same way, so a field
            ' added to one block should be cleared in all three to keep them in step.
            Bln_ConveyanceTrustee_1_Syasen = False
            Str_ConveyanceTrustee_1_LinkNo = Nothing
            Str_ConveyanceTrustee_1_Name = Nothing
            Str_ConveyanceTrustee_1_ZipCode = Nothing
            Str_ConveyanceTrustee_1_Tel = Nothing
            Str_ConveyanceTrustee_1_Address1 = Nothing
            Str_ConveyanceTrustee_1_Address2 = Nothing
            Bln_ConveyanceTrustee_1_Office_Syasen = False
            Bln_ConveyanceTrustee_1_Office_DisposalInstitution = False
            Bln_ConveyanceTrustee_1_Office_TransshipmentStorage = False
            Str_ConveyanceTrustee_1_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_1_Office_Name = Nothing
            Str_ConveyanceTrustee_1_Office_ZipCode = Nothing
            Str_ConveyanceTrustee_1_Office_Tel = Nothing
            Str_ConveyanceTrustee_1_Office_Address1 = Nothing
            Str_ConveyanceTrustee_1_Office_Address2 = Nothing
            Bln_ConveyanceTrustee_2_Syasen = False
            Str_ConveyanceTrustee_2_LinkNo = Nothing
            Str_ConveyanceTrustee_2_Name = Nothing
            Str_ConveyanceTrustee_2_ZipCode = Nothing
            Str_ConveyanceTrustee_2_Tel = Nothing
            Str_ConveyanceTrustee_2_Address1 = Nothing
            Str_ConveyanceTrustee_2_Address2 = Nothing
            Bln_ConveyanceTrustee_2_Office_Syasen = False
            Bln_ConveyanceTrustee_2_Office_DisposalInstitution = False
            Bln_ConveyanceTrustee_2_Office_TransshipmentStorage = False
            Str_ConveyanceTrustee_2_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_2_Office_Name = Nothing
            Str_ConveyanceTrustee_2_Office_ZipCode = Nothing
            Str_ConveyanceTrustee_2_Office_Tel = Nothing
            Str_ConveyanceTrustee_2_Office_Address1 = Nothing
            Str_ConveyanceTrustee_2_Office_Address2 = Nothing
            Bln_ConveyanceTrustee_3_Syasen = False
            Str_ConveyanceTrustee_3_LinkNo = Nothing
            Str_ConveyanceTrustee_3_Name = Nothing
            Str_ConveyanceTrustee_3_ZipCode = Nothing
            Str_ConveyanceTrustee_3_Tel = Nothing
            Str_ConveyanceTrustee_3_Address1 = Nothing
            Str_ConveyanceTrustee_3_Address2 = Nothing
            Bln_ConveyanceTrustee_3_Office_Syasen = False
            Bln_ConveyanceTrustee_3_Office_DisposalInstitution = False
            Bln_ConveyanceTrustee_3_Office_TransshipmentStorage = False
            Str_ConveyanceTrustee_3_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_3_Office_Name = Nothing
            Str_ConveyanceTrustee_3_Office_ZipCode = Nothing
            Str_ConveyanceTrustee_3_Office_Tel = Nothing
            Str_ConveyanceTrustee_3_Office_Address1 = Nothing
            Str_ConveyanceTrustee_3_Office_Address2 = Nothing
            Bln_DisposalTrustee_Syasen = False
            Str_DisposalTrustee_LinkNo = Nothing
            Str_DisposalTrustee_Name = Nothing
            Str_DisposalTrustee_ZipCode = Nothing
            Str_DisposalTrustee_Tel = Nothing
            Str_DisposalTrustee_Address1 = Nothing
            Str_DisposalTrustee_Address2 = Nothing
            ' Each of the three trust-of-conveyance slots gets its flag, two names, a date and its
            ' Suu value cleared in the same pattern.
            Bln_TrustOfConveyance_1_Syasen = False
            Str_TrustOfConveyance_1_Name1 = Nothing
            Str_TrustOfConveyance_1_Name2 = Nothing
            Date_TrustOfConveyance_1_Date = Nothing
            Str_TrustOfConveyance_1_Suu = Nothing
            Bln_TrustOfConveyance_2_Syasen = False
            Str_TrustOfConveyance_2_Name1 = Nothing
            Str_TrustOfConveyance_2_Name2 = Nothing
            Date_TrustOfConveyance_2_Date = Nothing
            Str_TrustOfConveyance_2_Suu = Nothing
            Bln_TrustOfConveyance_3_Syasen = False
            Str_TrustOfConveyance_3_Name1 = Nothing
            Str_TrustOfConveyance_3_Name2 = Nothing
            Date_TrustOfConveyance_3_Date = Nothing
            Str_TrustOfConveyance_3_Suu = Nothing
            Bln_CommissionOfDisposal_Syasen = False
            Str_CommissionOfDisposal_Name1 = Nothing
            Str_CommissionOfDisposal_Name2 = Nothing
            Date_CommissionOfDisposal_Date1 = Nothing
            Date_CommissionOfDisposal_Date2 = Nothing
            Str_PlaceWhichPerformedFinalDisposal_LinkNo = Nothing
            Str_PlaceWhichPerformedFinalDisposal_Name = Nothing
            Str_PlaceWhichPerformedFinalDisposal_Address = Nothing
            Str_Bikou = Nothing
            ' The collation check dates are cleared along with the rest, so a fresh record shows
            ' none of them filled.
            Date_CollationCheck_Date_B2 = Nothing
            Date_CollationCheck_Date_B4 = Nothing
            Date_CollationCheck_Date_B6 = Nothing
            Date_CollationCheck_Date_D = Nothing
            Date_CollationCheck_Date_E = Nothing
            ' This flag is set with Nothing instead of False; for a Boolean both give False, so
            ' the result matches the other flags.
            Bln_DenpyouPrint = Nothing
            ' This is the last field reset here. Any field added to the class needs a line in this
            ' constructor, or it keeps its language default instead of being cleared explicitly.
            Date_DataInputLastDay = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies every field slot, so value-typed fields are independent in the
        ''' copy while any reference-typed field points at the same object as the original. The
        ''' DirectCast succeeds because MemberwiseClone returns an object of the instance's own
        ''' runtime type.
        ''' </summary>
        Public Function Clone() As NSDTbl_Manifest_IndustrialWaste_A_Transshipment_Info
            Return DirectCast(MemberwiseClone(), NSDTbl_Manifest_IndustrialWaste_A_Transshipment_Info)
        End Function

        ''' <summary>
        ''' This private explicit implementation is reached only through an ICloneable reference. It
        ''' forwards to the typed Clone, so both give the same shallow copy, returned here as
        ''' Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region
End Class
