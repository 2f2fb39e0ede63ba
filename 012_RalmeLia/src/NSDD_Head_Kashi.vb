''' <summary>
''' Header panel for confectionery slips. Each entry field is addressed through SyneLinIndex,
''' and the enum order is also the order in which GetUsedTextIndex scans the fields.
''' </summary>
Public Class NSDD_Head_Kashi
    ''' <summary>
    ''' Members without initializers count up from 0, so Txt_JisyaDenpyouNo is 0 and
    ''' Txt_DataInputLastDay is 64. GetUsedTextIndex walks every value from 0 through MaxIndex, so a
    ''' field added after Txt_DataInputLastDay is scanned only if MaxIndex is moved to it.
    ''' </summary>
    Public Enum SyneLinIndex
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_Day02
        Txt_SeikyuDay
        Txt_TokuisakiName
        Txt_1Code
        Txt_3Code
        Txt_OtodokeCode
        Txt_ChainCode
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_MakerCode
        Txt_CalcStyle
        Txt_ShiireDenpyouNo
        Txt_OroshiDenpyouNo
        Txt_TorihikiKbn
        Txt_SenyouDenpyoDay
        Txt_SenyouDenpyoNo
        Txt_TeibanTokubaiKbn
        Txt_MakerTeiseiDay
        Txt_MakerTeiseiDNo
        Txt_OroshiTeiseiDay
        Txt_OroshiTeiseiDNo
        Txt_Tekiyou1
        Txt_Tekiyou2
        Txt_TotalNiawaseCaseSuu
        Txt_TotalCaseSuu
        Txt_TotalNiawaseBallSuu
        Txt_TotalBallSuu
        Txt_TotalBaraSuu
        Txt_TotalKin
        Txt_TotalTeiseiKin
        Txt_TotalBakiaKin
        Txt_TotalBakiaTax
        Txt_TotalTeiseiBakiaKin
        Txt_TotalTeiseiBakiaTax
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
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
        Txt_DenpyouPrint
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay

        ''' <summary>
        ''' MaxIndex and every name after it reuse existing values and add no new indices. A member
        ''' added below without its own initializer would take the previous value plus one and
        ''' collide with a real field, for example Txt_ChainCodeECode plus one gives
        ''' Txt_DenpyouPrint.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay
        ' フォームで使われる項目名
        Txt_Bukacode = Txt_ChainCode
        Txt_CreditCode1 = Txt_TokuisakiNameECode
        Txt_CreditCode2 = Txt_1CodeNo
        Txt_CreditCode3 = Txt_1CodeName
        Txt_CustomerDay = Txt_TokuisakiName
        Txt_Day = Txt_AitesakiDenpyouNo
        Txt_DenpyouKubun = Txt_DenpyouSubKind
        Txt_GenPyouNo = Txt_ShiireDenpyouNo
        Txt_Jisyadenpyou = Txt_MakerCode
        Txt_MemoNo = Txt_OtodokeCodeECode
        ''' <summary>
        ''' Txt_Month and Txt_DenpyouKubun both resolve to Txt_DenpyouSubKind (3), so both names
        ''' reach the same control.
        ''' </summary>
        Txt_Month = Txt_DenpyouSubKind
        Txt_Name = Txt_TorihikisakiCode
        Txt_Name_Kana = Txt_TorihikisakiName
        Txt_NouKiDay = Txt_3CodeNo
        Txt_NouKiMonth = Txt_1CodeECode
        Txt_NouKiYear = Txt_3CodeName
        Txt_OrosiEndDay = Txt_Day02
        Txt_OrosiNewDay = Txt_Day01
        Txt_Seikyuu_No = Txt_OroshiDenpyouNo
        Txt_ShouhinKubun = Txt_OtodokeCode
        Txt_SiharaiKigenDay = Txt_OtodokeCodeNo
        Txt_SiharaiKigenMonth = Txt_3CodeECode
        Txt_SiharaiKigenYear = Txt_OtodokeCodeName
        Txt_Tantousya = Txt_1Code
        Txt_TantousyaName = Txt_3Code
        Txt_Tekiyou3 = Txt_ChainCodeNo
        Txt_Tekiyou4 = Txt_ChainCodeName
        Txt_Tekiyou5 = Txt_ChainCodeECode
    End Enum

    Private IntCls_Btn_Click_Index As NSDD_Head_Kashi.SyneLinIndex

#Region "Controlイベント"

    '*****************************************************************************************************
    '*****************************************************************************************************
    '***** Control Event *********************************************************************************
    '*****************************************************************************************************
    '*****************************************************************************************************

    ''ヘルプボタンを押したとき
    Public Event Control_Help_ButtonClick As EventHandler

    ''ヘルプボタンを押したとき
    Public Event Control_DayHelp_ButtonClick As EventHandler

    ''入力補助ボタンを押したとき
    Public Event Control_Write_ButtonClick As EventHandler


    ''' <summary>
    ''' 個別パネルにて、プロパティを公開します。
    ''' </summary>
    ''' <param name="IntVal_Index">対象となるコントラルのIndex</param>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Windows.Forms.Label
        Get
        End Get
        Set(ByVal value As Windows.Forms.Label)
        End Set
    End Property

    ''' <summary>
    ''' 個別パネルにて、プロパティを公開します。
    ''' </summary>
    ''' <param name="IntVal_Index">対象となるコントラルのIndex</param>
    Public Property Ctrl_Label_Help(ByVal IntVal_Index As SyneLinIndex) As Windows.Forms.Label
        Get
        End Get
        Set(ByVal value As Windows.Forms.Label)
        End Set
    End Property

    ''' <summary>
    ''' 個別パネルにて、プロパティを公開します。
    ''' </summary>
    ''' <param name="IntVal_Index">対象となるコントラルのIndex</param>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As Windows.Forms.TextBox
        Get
        End Get
        Set(ByVal value As Windows.Forms.TextBox)
        End Set
    End Property

    ''' <summary>
    ''' 個別パネルにて、プロパティを公開します。
    ''' </summary>
    ''' <param name="IntVal_Index">対象となるコントラルのIndex</param>
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As Windows.Forms.ComboBox
        Get
        End Get
        Set(ByVal value As Windows.Forms.ComboBox)
        End Set
    End Property

    ''' <summary>
    ''' 個別パネルにて、プロパティを公開します。
    ''' </summary>
    ''' <param name="IntVal_Index">対象となるコントラルのIndex</param>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As RalmeLia.CYRIBEXButtonKind, _
                                ByVal IntVal_Index As SyneLinIndex) As Windows.Forms.Button
        Get
        End Get
        Set(ByVal value As Windows.Forms.Button)
        End Set
    End Property

#End Region

#Region "Estimate"

    ''' <summary>
    ''' Estimateパネルへの移動時に、カーソルの位置を決めるために用います。
    ''' </summary>
    ''' <param name="IntVal_Direction">検索方向</param>
    ''' <returns>実際に検索を行い、Enabledなコントロールのインデックスを返します。見つからない場合はTxt_JisyaDenpyouNoのインデックスを返します</returns>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As RalmeLia.CYRIBEXDirectionIndex) As SyneLinIndex

        ' Txt_JisyaDenpyouNo (0) is returned in three cases: when it is the first enabled field,
        ' when no enabled field is found, and when the scan throws. Callers cannot tell these
        ' cases apart.
        Dim IntRtn_CtrlIndex As SyneLinIndex = SyneLinIndex.Txt_JisyaDenpyouNo

        Try

            ' The defaults give an ascending, inclusive scan over 0 to MaxIndex. It is used for
            ' First_Last and for any direction value not matched by the Select Case.
            Dim IntLc_RoopStart As Integer = 0
            Dim IntLc_RoopEnd As Integer = SyneLinIndex.MaxIndex
            Dim IntLc_RoopStep As Integer = 1

            Select Case IntVal_Direction
                Case RalmeLia.CYRIBEXDirectionIndex.First_Last
                    'デフォルト値で良し

                Case RalmeLia.CYRIBEXDirectionIndex.Last_First
                    ' The same inclusive range is reversed. With only Txt_Day01 (5) and
                    ' Txt_TaxGenkaKin1 (40) enabled, the ascending scan returns Txt_Day01, while
                    ' this one starts at 64 and returns Txt_TaxGenkaKin1.
                    IntLc_RoopStart = SyneLinIndex.MaxIndex
                    IntLc_RoopEnd = 0
                    IntLc_RoopStep = -1

            End Select

            '最適のコントロールを探す
            For IntCtrlIndex As Integer = IntLc_RoopStart To IntLc_RoopEnd Step IntLc_RoopStep

                ' The Integer loop variable is converted to SyneLinIndex for the call. Only
                ' Enabled is checked, not Visible.
                Dim BoolLc_TempEnabled As Boolean = Me.Ctrl_Txt(IntCtrlIndex).Enabled

                If BoolLc_TempEnabled Then

                    ' The result is overwritten only after Enabled has been read successfully, and
                    ' Exit For keeps the first match in scan order.
                    IntRtn_CtrlIndex = IntCtrlIndex
                    Exit For

                End If

            Next IntCtrlIndex


        Catch ex As Exception

        End Try


        ' Any exception from Ctrl_Txt or Enabled is swallowed by the empty Catch, which ends the
        ' scan and returns whatever value was set last.
        Return IntRtn_CtrlIndex

    End Function

#End Region

    ''' <summary>
    ''' Has the EventHandler signature but no Handles clause, so it runs only if attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try


        Catch ex As Exception

        End Try

    End Sub

End Class
