Partial Module Mdl_SystemMain

    '納品書(15)の CSV 項目
    Public Enum QSI_NouhinnSyo_15
        NouhinSyo_NouhinDate = 0        '納品日
        NouhinSyo_SupplierNmae = 1      '取引先名
    End Enum

End Module
