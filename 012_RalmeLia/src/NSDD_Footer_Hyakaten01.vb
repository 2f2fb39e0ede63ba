''' <summary>
''' Indexes the 42 text fields of a slip footer (slip numbers, codes and names, dates, areas, free
''' fields, original and corrected totals, tax amounts, status and creation date) and adds alias
''' names that reuse those positions under the names the form uses. Indexed properties take a
''' position, and for buttons also a RalmeLia.NSDButtonKind, and give a Label, TextBox, ComboBox or
''' Button. GetUsedTextIndex scans positions 0 to MaxIndex through Ctrl_Txt for the first enabled
''' box. Btn_Click forwards a click as Control_DayHelp_ButtonClick, and ClickButtonIndex exposes the
''' stored clicked position.
''' </summary>
Public Class NSDD_Footer_Hyakaten01
    '無名化サンプル_行間付属テキストIndex
    Public Enum SyneLinIndex
        Txt_JisyaDenpyouNo          'Index| 0:自社伝票№
        Txt_CustomerLinkNo          '     1:得意先NSコード
        Txt_CustomerName            '     2:得意先名称
        Txt_DenpyouSubKind          '     3:伝票分類
        Txt_AitesakiDenpyouNo       '     4:相手先伝票№
        Txt_Day01                   '     5:日付_01
        Txt_Day02                   '     6:日付_02
        Txt_SeikyuDay               '     7:請求日
        Txt_HyakatenCode            '     8:百貨店コード
        Txt_MiseBetu                '     9:店別コード
        Txt_HyakatenName            '    10:百貨店名
        Txt_HinbetuNo               '    11:品番名
        Txt_TaxKind                 '    12:消費税区分
        Txt_Syubetu1                '    13:種別1
        Txt_Syubetu2                '    14:種別2
        Txt_TorihikisakiCode        '    15:取引先コード
        Txt_TorihikisakiName        '    16:取引先名称
        Txt_NouhinArea              '    17:納品エリア
        Txt_MisedasiArea            '    18:見出しエリア
        Txt_UribaArea               '    19:売場エリア
        Txt_NaisenTEL               '    20:内線TEL
        Txt_Tantousya               '    21:担当者
        Txt_Meisai_Field_A          '    22:明細_フィールドA=Field_A
        Txt_Field_B                 '    23:項目_フィールドB=Field_B
        Txt_Field_C                 '    24:項目_フィールドC=Field_C
        Txt_Tekiyo                  '    25:摘要
        Txt_TotalSuu                '    26:総数
        Txt_TeiseiTotalSuu          '    27:訂正後の総数
        Txt_TotalGenka              '    28:総原価
        Txt_TeiseiTotalGenka        '    29:訂正後の総額_原価
        Txt_TotalBaika              '    30:総売価
        Txt_TeiseiTotalBaika        '    31:訂正後の総額_売価
        Txt_TaxGenkaKin1            '    32:(予備項目450)[消費税原価金額]
        Txt_TaxGenkaKin2            '    33:(予備項目451)[消費税原価金額]
        Txt_TaxGenkaKin3            '    34:(予備項目452)[消費税原価金額]
        Txt_TaxBaikaKin1            '    35:(予備項目453)[消費税売価金額]
        Txt_TaxBaikaKin2            '    36:(予備項目454)[消費税売価金額]
        Txt_TaxBaikaKin3            '    37:(予備項目455)[消費税売価金額]
        Txt_DenpyouPrint            '    38:転送済
        Txt_DenpyouWriteStyle       '    39:伝票訂正区分
        Txt_MeisaiID                '    40:明細ID
        Txt_DataInputLastDay        '    41:作成日
        ''' <summary>
        ''' MaxIndex is 41, the same as Txt_DataInputLastDay, and marks the last real position for
        ''' loops.
        ''' </summary>
        MaxIndex = 41               '  =41:インデックス用
        ' フォームで使われる項目名
        Txt_FreeArea = Txt_Field_B
        Txt_Hyakaten01_BaikaKin = Txt_TotalBaika
        Txt_Hyakaten01_BaikaKin2 = Txt_TaxBaikaKin1
        Txt_Hyakaten01_BaikaKin3 = Txt_TaxBaikaKin3
        Txt_Hyakaten01_GenkaKin = Txt_TotalGenka
        Txt_Hyakaten01_GenkaKin2 = Txt_TaxGenkaKin1
        Txt_Hyakaten01_GenkaKin3 = Txt_TaxGenkaKin3
        ''' <summary>
        ''' Because values are shared, a GetUsedTextIndex result of 40 compares equal to both
        ''' Txt_MeisaiID and this alias, and .NET does not fix which name ToString gives for such a
        ''' value.
        ''' </summary>
        Txt_Hyakaten01_Kazu = Txt_MeisaiID
        Txt_Hyakaten01_KazuTeisei = Txt_DataInputLastDay
        Txt_Hyakaten01_NouhinSuu = Txt_TotalSuu
        Txt_Hyakaten01_NouhinSuu2 = Txt_DenpyouPrint
        Txt_Hyakaten01_NouhinSuu3 = Txt_DenpyouWriteStyle
        Txt_Hyakaten01_TeiseiBaikaKin = Txt_TeiseiTotalBaika
        Txt_Hyakaten01_TeiseiBaikaKin2 = Txt_TaxBaikaKin2
        Txt_Hyakaten01_TeiseiGenkaKin = Txt_TeiseiTotalGenka
        Txt_Hyakaten01_TeiseiGenkaKin2 = Txt_TaxGenkaKin2
        Txt_Hyakaten01_TeiseiNouhinSuu = Txt_TeiseiTotalSuu
        Txt_UriageDate = Txt_SeikyuDay
        Txt_Yobi1 = Txt_Field_C
        Txt_Yobi2 = Txt_Tekiyo
    End Enum

    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Dim tmpParamValue As Label = Nothing
            tmpParamValue = Nothing

            Return tmpParamValue
        End Get
        Set(value As Label)
        End Set
    End Property

    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Dim tmpParamValue As TextBox = Nothing
            tmpParamValue = Nothing

            Return tmpParamValue
        End Get
        Set(value As TextBox)
        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim tmpParamValue As ComboBox = Nothing
            tmpParamValue = Nothing
            Select Case IntVal_Index
                Case Else
            End Select

            Return tmpParamValue
        End Get
        Set(value As ComboBox)
            Select Case IntVal_Index
                Case Else
            End Select
        End Set
    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As RalmeLia.NSDButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Dim tmpParamValue As Button = Nothing
            tmpParamValue = Nothing

            Return tmpParamValue
        End Get
        Set(value As Button)
        End Set
    End Property

    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

    ''' <summary>
    ''' Backing field for ClickButtonIndex; it holds 0, which is Txt_JisyaDenpyouNo, until assigned.
    ''' </summary>
    Private IntCls_Btn_Click_Index As SyneLinIndex
    Public ReadOnly Property ClickButtonIndex() As SyneLinIndex
        Get
            Return IntCls_Btn_Click_Index
        End Get
    End Property

    ''' <summary>
    ''' The scan covers positions 0 to 41. Example: Last_First with 41 and 40 disabled and 39
    ''' enabled checks 41, 40 and 39, then returns Txt_DenpyouWriteStyle; a direction other than the
    ''' two named values scans forward.
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As RalmeLia.CYRIBEXDirectionIndex) As SyneLinIndex
        ' This stays as the result when no box is enabled or an exception is caught, so it looks
        ' the same as an enabled first box.
        GetUsedTextIndex = SyneLinIndex.Txt_JisyaDenpyouNo

        Try
            Dim I As Integer
            Dim intStart As Integer = SyneLinIndex.Txt_JisyaDenpyouNo
            Dim intEnd As Integer = SyneLinIndex.MaxIndex
            Dim intStep As Integer = 1

            Select Case IntVal_Direction
                Case RalmeLia.CYRIBEXDirectionIndex.First_Last
                    '  正方向（先頭から最後）
                Case RalmeLia.CYRIBEXDirectionIndex.Last_First
                    '  逆方向（最後から先頭）
                    intStart = SyneLinIndex.MaxIndex
                    intEnd = SyneLinIndex.Txt_JisyaDenpyouNo
                    intStep = -1
            End Select

            ' Step -1 is needed for the reverse case, since start 41, end 0 and step 1 would run
            ' zero times.
            For I = intStart To intEnd Step intStep
                With Ctrl_Txt(CType(I, SyneLinIndex))
                    If .Enabled = True Then
                        GetUsedTextIndex = CType(I, SyneLinIndex)
                        Exit For
                    End If
                End With
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Raises Control_DayHelp_ButtonClick for every click it handles, whatever the sender, and
    ''' passes Me so handlers receive this footer rather than the button; RaiseEvent with no
    ''' handlers does nothing.
    ''' </summary>
    Private Sub Btn_Click(sender As Object, e As EventArgs)
        Try
            ' Handlers run inside RaiseEvent, so an exception they throw lands in the Catch below
            ' and is discarded.
            RaiseEvent Control_DayHelp_ButtonClick(Me, e)
        Catch ex As Exception
        End Try
    End Sub
End Class
