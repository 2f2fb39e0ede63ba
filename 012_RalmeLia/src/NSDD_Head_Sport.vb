''' <summary>
''' Defines a header panel whose entry fields are addressed by the SyneLinIndex enum, with indexed
''' accessors for each field's label, text box and combo box, accessors for its buttons keyed by
''' button kind and index, and events for the help, day-help and input-assist buttons. The enum's
''' declaration order is also the order in which GetUsedTextIndex scans the text boxes, running from
''' 0 up to MaxIndex or back down, to find the first enabled one. If no text box is enabled, or the
''' scan throws, the result falls back to Txt_JisyaDenpyouNo. Ctrl_Label is the default property, so
''' indexing the panel directly yields a label rather than a text box.
''' </summary>
Public Class NSDD_Head_Sport
    ''' <summary>
    ''' Values run from 0 to 31 in declaration order, and the blank lines skip no values.
    ''' GetUsedTextIndex covers only 0 through MaxIndex, so MaxIndex must stay on the last field.
    ''' </summary>
    Public Enum SyneLinIndex
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_SeikyuDay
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
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3

        Txt_DenpyouPrint
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay


        ''' <summary>
        ''' MaxIndex and Cmb_Kyougi reuse existing values. Cmb_Kyougi equals Txt_DenpyouSubKind (3),
        ''' so the scan tests the text box at that index, not a combo box.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay
        ' フォームで使われる項目名
        Cmb_Kyougi = Txt_DenpyouSubKind
    End Enum

    Private IntCls_Btn_Click_Index As NSDD_Head_Sport.SyneLinIndex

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

        ' Txt_JisyaDenpyouNo (0) is returned for a match at 0, and also as the fallback when
        ' nothing enabled is found or an exception ends the scan.
        Dim IntRtn_CtrlIndex As SyneLinIndex = SyneLinIndex.Txt_JisyaDenpyouNo

        Try

            Dim IntLc_RoopStart As Integer = 0
            Dim IntLc_RoopEnd As Integer = SyneLinIndex.MaxIndex
            Dim IntLc_RoopStep As Integer = 1

            Select Case IntVal_Direction
                Case RalmeLia.CYRIBEXDirectionIndex.First_Last
                    'デフォルト値で良し

                Case RalmeLia.CYRIBEXDirectionIndex.Last_First
                    ' The inclusive range is reversed to run from 31 down to 0. With only
                    ' Txt_SeikyuDay (6) and Txt_Total (21) enabled, First_Last returns
                    ' Txt_SeikyuDay and Last_First returns Txt_Total.
                    IntLc_RoopStart = SyneLinIndex.MaxIndex
                    IntLc_RoopEnd = 0
                    IntLc_RoopStep = -1

            End Select

            '最適のコントロールを探す
            For IntCtrlIndex As Integer = IntLc_RoopStart To IntLc_RoopEnd Step IntLc_RoopStep

                ' Only Enabled is tested, not Visible. The Integer loop variable is converted to
                ' SyneLinIndex for the call.
                Dim BoolLc_TempEnabled As Boolean = Me.Ctrl_Txt(IntCtrlIndex).Enabled

                If BoolLc_TempEnabled Then

                    IntRtn_CtrlIndex = IntCtrlIndex
                    ' Exit For keeps the first enabled field met in the chosen direction. An
                    ' exception before this line leaves the fallback in place.
                    Exit For

                End If

            Next IntCtrlIndex


        Catch ex As Exception

        End Try


        Return IntRtn_CtrlIndex

    End Function

#End Region


    ''' <summary>
    ''' Matches the EventHandler signature but has no Handles clause, so it runs only if attached
    ''' with AddHandler.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try


        Catch ex As Exception

        End Try

    End Sub

End Class
