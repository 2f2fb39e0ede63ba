Partial Public Class NSDSystemTableWrite

    ''' <summary>台帳の入力項目情報(台帳番号・データスタイル番号毎。NSD_ControlToBuffer_Info が初期値を読む)</summary>
    Public ReadOnly Property TableInfo(ByVal IntVal_TableNo As Integer, ByVal IntVal_DataStyleNo As Integer) As NSDTableItemInputInfo
        Get
            Return Cls_TableInputInfo(IntVal_TableNo).List(IntVal_DataStyleNo)
        End Get
    End Property

End Class
