''' <summary>
''' Maps a 28-row form layout (rows 0 to 27) to index enums, with a form-name alias for every row,
''' and provides indexed accessors for each row's Label, TextBox, ComboBox and Button.
''' GetUsedTextIndex scans the rows in the chosen direction through Ctrl_Txt and returns the first
''' one whose text box is enabled. The accessors hold no state: each getter returns Nothing and each
''' setter stores nothing. SyneLinIndex.MaxIndex fixes the search range, so it must track the last
''' row.
''' </summary>
Public Class NSDC_Hyakaten02
#Region "列挙型定数"
#Region "行Index用定数"
    ''' <summary> 
    ''' 行Index用定数 
    ''' </summary>
    Public Enum SyneLinIndex As Integer
        ''' <summary>
        ''' Rows are contiguous from 0 to 27. GetUsedTextIndex casts each integer in that range back
        ''' to this enum, so a gap or a reordering changes which row a number means.
        ''' </summary>
        Index_No = 0    ''番号
        Index_Name = 1    ''行名
        Index_IDCode = 2    ''ID
        Index_HCode = 3    ''本部コード
        Index_MiseCode = 4    ''店別
        Index_SiireKeitai = 5    ''仕入形態
        Index_HinbetuNo = 6    ''品別No.
        Index_A = 7     ''A
        Index_Nefuda = 8    ''値札
        Index_TaxKind = 9    ''税率
        Index_TCode = 10   ''得意先コード
        Index_BR = 11   ''BR
        Index_TName = 12   ''得意先名
        Index_NouhinArea = 13  ''納品地域
        Index_MisedashiArea = 14   ''見出し地域
        Index_UribaName = 15   ''売場名
        Index_NaisenNo = 16   '内線No
        Index_Tantousya = 17  ''担当者
        Index_NefudaHouHou = 18   ''値札方法
        Index_ColumnB = 19  ''欄B
        Index_ColumnC = 20   ''欄C
        Index_ColumnD = 21   ''欄D
        Index_TaxCalc1 = 22   ''税計算１
        Index_TaxCalc2 = 23  ''税計算２
        Index_Memo = 24  ''メモ
        Index_UseKind = 25  ''使用区分
        Index_LinkDataParentID = 26  ''リンクデータ用親ID
        Index_DataInputLastDay = 27  ''データ入力最終日

        ''' <summary>
        ''' MaxIndex is the inclusive search bound in both directions and must equal the last row
        ''' (27).
        ''' </summary>
        MaxIndex = 27
        ' フォームで使われる項目名
        Txt_No = Index_No
        Txt_Name = Index_Name
        Txt_IDCode = Index_IDCode
        Txt_HCode = Index_HCode
        Txt_MiseCode = Index_MiseCode
        Txt_SiireKeitai = Index_SiireKeitai
        Txt_HinbetuNo = Index_HinbetuNo
        Txt_A = Index_A
        Txt_Nefuda = Index_Nefuda
        Txt_TaxKind = Index_TaxKind
        Txt_TCode = Index_TCode
        Txt_BR = Index_BR
        Txt_TName = Index_TName
        Txt_NouhinArea = Index_NouhinArea
        Txt_MisedashiArea = Index_MisedashiArea
        Txt_UribaName = Index_UribaName
        Txt_NaisenNo = Index_NaisenNo
        Txt_Tantousya = Index_Tantousya
        Txt_NefudaHouHou = Index_NefudaHouHou
        Txt_ColumnB = Index_ColumnB
        Txt_ColumnC = Index_ColumnC
        Txt_ColumnD = Index_ColumnD
        Txt_Memo = Index_Memo
        Txt_UseKind = Index_UseKind
        Txt_LinkDataParentID = Index_LinkDataParentID
        Txt_DataInputLastDay = Index_DataInputLastDay
        ''' <summary>
        ''' These two aliases drop the Txt_ prefix but still equal rows 22 and 23.
        ''' </summary>
        TaxCalc1 = Index_TaxCalc1
        TaxCalc2 = Index_TaxCalc2
    End Enum
#End Region
#Region "ボタン用定数"
    ''' <summary> 
    ''' ボタン用定数
    ''' </summary>
    Public Enum CYRIBEXButtonKind As Integer
        Button_Unknown = 0
        Button_Help = 1
        Button_Write = 2
    End Enum
#End Region
#Region "コピー用定数"
    ''' <summary> 
    ''' コピー用定数
    ''' </summary>
    Public Enum NSDDirectionIndex
        First_Last
        Last_First
        ' フォームで使われる項目名
        First = First_Last
        Last = Last_First
    End Enum
#End Region
#End Region

    ''' <summary> 
    ''' ラベルコントロール配列用プロパティ
    ''' </summary>
    ''' <param name="IntVal_Index">内部Index</param>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            ' Ctrl_Label is the Default property, reachable as obj(row). It returns Nothing for
            ' any row and does not keep an assigned label.
            Dim Obj_Label As Label = Nothing
            Return Obj_Label
        End Get
        Set(ByVal value As Label)

        End Set
    End Property
#Region "テキストボックスコントロール配列用プロパティ"
    ''' <summary> 
    ''' テキストボックスコントロール配列用プロパティ
    ''' </summary>
    ''' <param name="IntVal_Index">内部Index</param>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            ' Returns Nothing for every row, and that is what GetUsedTextIndex receives when it
            ' asks for a text box.
            Dim Obj_TextBox As TextBox = Nothing
            Return Obj_TextBox
        End Get
        Set(ByVal value As TextBox)

        End Set
    End Property
#End Region
#Region "コンボボックスコントロール配列用プロパティ"
    ''' <summary> 
    ''' 'コンボボックスコントロール配列用プロパティ
    ''' </summary>
    ''' <param name="IntVal_Index">内部Index</param>
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim Obj_ComboBox As ComboBox = Nothing
            Return Obj_ComboBox
        End Get
        Set(ByVal value As ComboBox)
        End Set
    End Property
#End Region
#Region "ボタンコントロール配列用プロパティ"
    ''' <summary> 
    ''' 'ボタンコントロールインデックスのプロパティ
    ''' </summary>
    ''' <param name="IntVal_ButtonKind">ボタンの種類</param>
    ''' <param name="IntVal_Index">内部Index</param>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            ' The button kind and row index are not read, so any pair returns Nothing.
            Dim Obj_Button As Button = Nothing
            Return Obj_Button
        End Get
        Set(ByVal value As Button)

        End Set
    End Property
#End Region
#Region "指定した方向から順に、使用しているテキストボックスを見つける"
    ''' <summary> 
    '''指定した方向から順に、使用しているテキストボックスを見つける
    ''' </summary>
    ''' <param name="IntVal_Direction">検索方向</param>
    ''' <returns>
    ''' 使用していたインデックス値
    ''' 無ければ0
    ''' </returns>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As NSDDirectionIndex) As SyneLinIndex
        ' Index_No (0) is both a real row and the not-found result.
        Dim Ret_Index As SyneLinIndex = SyneLinIndex.Index_No  '' 戻り値を設定
        Dim High As Integer = 0
        Dim Low As Integer = 0
        Dim STP As Integer = 1

        Try


            ' An unmatched direction leaves Low = High = 0 and STP = 1, so only row 0 is checked.
            Select Case IntVal_Direction
                Case NSDDirectionIndex.First_Last
                    Low = 0 '' ループ開始
                    High = SyneLinIndex.MaxIndex '' ループ終了
                    STP = 1 '' ループ増分
                Case NSDDirectionIndex.Last_First
                    Low = SyneLinIndex.MaxIndex '' ループ開始
                    High = 0 '' ループ終了
                    STP = -1 '' ループ増分
            End Select

            ' Example: with rows 4 and 24 enabled, First_Last returns 4 after five checks, while
            ' Last_First checks 27, 26, 25 and 24 and returns 24.
            For i As Integer = Low To High Step STP
                Dim Obj_Text As TextBox = Ctrl_Txt(CType(i, SyneLinIndex))
                ' If the text box is Nothing, this read throws. The empty Catch absorbs the
                ' exception and Ret_Index is returned as it stood.
                If Obj_Text.Enabled = True Then
                    Ret_Index = CType(i, SyneLinIndex)
                    Exit For
                End If
                Obj_Text = Nothing
            Next
        Catch ex As Exception

        End Try

        Return Ret_Index
    End Function
#End Region
End Class
