''' <summary>
''' Input panel for one goods line item. The accessors and the text scan are all keyed by
''' SyneLinIndex, so control positions follow the enum order below.
''' </summary>
Public Class NSDG_Hyakaten02

#Region "名称定義"

    ''' <summary>
    ''' Implicit numbering gives Index_No = 0 up to Index_DataInputLastDay = 11 in declaration
    ''' order. GetUsedTextIndex iterates these as integers, so positions must stay contiguous from
    ''' 0.
    ''' </summary>
    Public Enum SyneLinIndex    'コントロール配列のインデックス
        Index_No                = 0
        Index_HinName
        Index_SCode
        Index_Unit
        Index_Check
        Index_MeisaiBikou
        Index_Bikou
        Index_DGetCode
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        ''' <summary>
        ''' MaxIndex equals Index_DataInputLastDay (11), making twelve scanned positions. A member
        ''' appended after it is ignored by the scan unless MaxIndex is moved to the new last
        ''' member.
        ''' </summary>
        MaxIndex = Index_DataInputLastDay
    End Enum

    Public Enum CYRIBEXButtonKind    'ある列のボタンが有り得る種類
        ''' <summary>
        ''' Button_Unknown is 0, which is the value an unassigned CYRIBEXButtonKind holds.
        ''' </summary>
        Button_Unknown = 0
        ''' <summary>
        ''' Following Button_Unknown = 0, Button_Help is 1 and Button_Write is 2. Adding a member in
        ''' front of them shifts their values.
        ''' </summary>
        Button_Help
        Button_Write
    End Enum

    Public Enum CYRIBEXDirectionIndex    'テキストコントロールを有効にする方向
        First_Last = 0
        Last_First
        ' フォームで使われる項目名
        NSDcHacchuusya = First_Last
        ''' <summary>
        ''' These names are aliases for the existing values, NSDcHacchuusya = First_Last = 0 and
        ''' NSDcHinmei = Last_First = 1. GetUsedTextIndex matches them through the same Case
        ''' branches.
        ''' </summary>
        NSDcHinmei = Last_First
    End Enum

#End Region

    '-----------------------------------------------------------------------------------------------------
    ''' <summary>コントロール配列(ラベル)へのアクセス</summary>
    ''' <param name="IntVal_Index">(INPUT)コントロール配列のインデックス</param>
    ''' <value>ラベルのインスタンス</value>
    ''' <returns>ラベルのインスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '-----------------------------------------------------------------------------------------------------
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Label
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
        End Set
    End Property
    '-----------------------------------------------------------------------------------------------------
    ''' <summary>コントロール配列(テキストボックス)へのアクセス</summary>
    ''' <param name="IntVal_Index">(INPUT)コントロール配列のインデックス</param>
    ''' <value>テキストボックスのインスタンス</value>
    ''' <returns>テキストボックスのインスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '-----------------------------------------------------------------------------------------------------
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.TextBox
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
        End Set
    End Property
    '-----------------------------------------------------------------------------------------------------
    ''' <summary>コントロール配列(コンボボックス)へのアクセス</summary>
    ''' <param name="IntVal_Index">(INPUT)コントロール配列のインデックス</param>
    ''' <value>コンボボックスのインスタンス</value>
    ''' <returns>コンボボックスのインスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '-----------------------------------------------------------------------------------------------------
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.ComboBox
        Get
            Select Case IntVal_Index
            End Select
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property
    '-----------------------------------------------------------------------------------------------------
    ''' <summary>コントロール配列(ボタン)へのアクセス</summary>
    ''' <param name="IntVal_ButtonKind">(INPUT)ボタンの種類</param>
    ''' <param name="IntVal_Index">(INPUT)コントロール配列のインデックス</param>
    ''' <value>ボタンのインスタンス</value>
    ''' <returns>ボタンのインスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '-----------------------------------------------------------------------------------------------------
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, _
                                ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)
        End Set
    End Property
    '-----------------------------------------------------------------------------------------------------
    ''' <summary>Enabledがtrueであるテキストボックスコントロールの永続的な情報（通し番号など）を求める</summary>
    ''' <param name="IntVal_Direction">(INPUT)First_Last : 通し番号の昇順、Last_First : 通し番号の降順</param>
    ''' <returns>Enabledがtrueであるテキストボックスコントロールの通し番号</returns>
    ''' <remarks></remarks>
    ''' <history></history>
    '-----------------------------------------------------------------------------------------------------
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex
        ' Index_No (0) is returned when no enabled text box is found. That result is
        ' indistinguishable from Index_No itself being the first enabled box.
        Dim T_Function As SyneLinIndex = SyneLinIndex.Index_No
        ' The Catch discards any exception, so the function never throws. T_Function is only set
        ' just before Exit For, so after an exception the result stays Index_No.
        Try
            Dim IntT_CI_Count As Integer    '(WORK)コントロール配列のインデックスのカウンタ
            Dim IntT_CI_Start As Integer = 0    '(WORK)カウンタの開始値
            Dim IntT_CI_End As Integer = CType(SyneLinIndex.MaxIndex, Integer)      '(WORK)カウンタの終了値
            Dim IntT_CI_Step As Integer = 1     '(WORK)カウンタの刻み値
            ' First_Last uses the ascending defaults of 0 to 11 with step 1. Any direction value
            ' not matched here also scans ascending.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                ' Last_First runs from MaxIndex (11) down to 0 with step -1. For...Next with a
                ' negative step loops while the counter is at least the end value.
                Case CYRIBEXDirectionIndex.Last_First : IntT_CI_Start = CType(SyneLinIndex.MaxIndex, Integer) : IntT_CI_End = 0 : IntT_CI_Step = -1
            End Select
            ' Example: with only Index_Unit (3) and Index_Bikou (6) enabled, First_Last returns
            ' Index_Unit and Last_First returns Index_Bikou.
            For IntT_CI_Count = IntT_CI_Start To IntT_CI_End Step IntT_CI_Step
                If Ctrl_Txt(CType(IntT_CI_Count, SyneLinIndex)).Enabled Then
                    ' Exit For ends the scan at the first enabled box, so the result is the
                    ' enabled position nearest the starting end.
                    T_Function = CType(IntT_CI_Count, SyneLinIndex) : Exit For
                End If
            Next
        Catch T_Exception As Exception
        End Try
        Return T_Function
    End Function


End Class
