' Helper types nested in the slip (伝票) data class. They map each slip kind to a header kind for
' the detail-settings screen, hold print settings, correction boxes, detail-row controls and table
' controls, define index enums, and keep a total text box in step with a list of item boxes. The
' calculator is event driven: AddCalcItem subscribes TextBox_TextChanged to each item box, every
' change recomputes the total from all items in insertion order, and Dispose detaches only the
' handlers AddCalcItem recorded. The holder classes are filled through public fields or indexed
' setters, and their Dispose methods mostly just drop references. Methods wrapped in Try swallow
' exceptions in an empty Catch, so failures show up only as default results or unchanged state.
Imports SyneLin
Partial Public Class NSD_DenpyoDataInfo

    ''' <summary>伝票の種類を格納するクラス</summary>
    Partial Public Class NSD_DenpyouKindCtrlInfo : Implements IDisposable

        ''' <summary>詳細設定画面にて使用する伝票ヘッダーの種類を返す</summary>
        ''' <returns>伝票ヘッダーの種類</returns>
        Public Function Get_DenpyouHeaderKind() As NSD_DENPYOU_HEADER_KIND

            ' Starts at D_Unknown, so any Int_Kind that no Case names, and any exception, leaves
            ' D_Unknown as the result.
            Dim IntLoe_Kind As NSD_DENPYOU_HEADER_KIND = NSD_DENPYOU_HEADER_KIND.D_Unknown

            Try

                ' Many slip kinds share one header kind. A new slip kind needs its own Case here,
                ' or it falls through and returns D_Unknown.
                Select Case Int_Kind

                    ' D_Hyakaten_01 takes the D_Hyakaten01 header, as do the Kaitori, Itaku,
                    ' GaiMoji, 6Line and Tegaki6Line variants listed below it.
                    Case NSD_DENPYOU_KIND.D_Hyakaten_01
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    ' Only D_Hyakaten_02 and D_Hyakaten_Type2 lead to D_Hyakaten02. Every other
                    ' Hyakaten kind in this Select leads to D_Hyakaten01.
                    Case NSD_DENPYOU_KIND.D_Hyakaten_02
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_6Line
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    Case NSD_DENPYOU_KIND.D_Hyakaten_Tegaki6Line
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    ' D_Hyakaten_Type2 is grouped with D_Hyakaten_02 rather than with the other
                    ' Type or Line variants, so its header is D_Hyakaten02.
                    Case NSD_DENPYOU_KIND.D_Hyakaten_Type2
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

                    ' Kagu, Kashi, Gyousai, Type_C and Type_E each map one-to-one onto the header
                    ' kind with the same name.
                    Case NSD_DENPYOU_KIND.D_Kagu
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Kagu

                    Case NSD_DENPYOU_KIND.D_Kashi
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Kashi

                    Case NSD_DENPYOU_KIND.D_Gyousai
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Gyousai

                    Case NSD_DENPYOU_KIND.D_Type_C
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Type_C

                    Case NSD_DENPYOU_KIND.D_Type_E
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Type_E

                    ' D_Sports, D_Sports1 and D_Sports2 all collapse onto the single D_Sports
                    ' header.
                    Case NSD_DENPYOU_KIND.D_Sports
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Sports

                    Case NSD_DENPYOU_KIND.D_Sports1
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Sports

                    Case NSD_DENPYOU_KIND.D_Sports2
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Sports

                    ' All nine Turnaround variants share the D_Turnaround header, for example
                    ' D_Turnaround_Tegaki_1 yields D_Turnaround.
                    Case NSD_DENPYOU_KIND.D_Turnaround
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_1
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_2
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_Type
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_Type_1
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_3
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    Case NSD_DENPYOU_KIND.D_Turnaround_4
                        IntLoe_Kind = NSD_DENPYOU_HEADER_KIND.D_Turnaround

                End Select

            Catch ex As Exception

            End Try

            ' Callers get D_Unknown, never an exception, when the kind is unmapped or evaluating
            ' the Select fails.
            Return IntLoe_Kind

        End Function

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' TextBox共通情報クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CYRIBEX_TextBoxCommonInfo

#Region "変数定義"
            ''' <summary>
            ''' Both indexes start at -1, which no array position can take, so an entry never
            ''' assigned can be told apart from index 0.
            ''' </summary>
            Public Int_TextIndex As Integer = -1

            Public Int_MoveInfoIndex As Integer = -1

#End Region

        End Class

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' 印刷情報クラス
        ''' </summary>
        ''' <remarks>印刷に関する情報を纏めたクラス。</remarks>
        Public Class NSD_PrintInfo : Implements IDisposable

#Region "変数定義"
            ''' <summary>
            ''' Print settings are plain public fields filled by the caller. Nothing in this class
            ''' checks or reads them except Dispose, which only clears them.
            ''' </summary>
            Public Str_PaperName As String = Nothing

            Public Str_PrinterInformationFolder As String = Nothing

            ''' <summary>
            ''' A standard PrintPageEventHandler delegate. Dispose clears only this field and calls
            ''' nothing else on it.
            ''' </summary>
            Public Int_Instance_Event_PrintPage As Printing.PrintPageEventHandler = Nothing

            Public Int_Instance_Event_PrintPreviewShow As NSDClass.NSD_PrinterInfo.NSDPrintPreviewShow = Nothing

            ''' <summary>
            ''' For both arrays, Dispose blanks each element before dropping the array. Any other
            ''' holder of the same array instance therefore sees only empty slots afterwards.
            ''' </summary>
            Public Cls_Printer_SettingInfoList As NSDPrinterInfo.SettingInfo() = Nothing

            Public Cls_PPI_List() As NSDPrinterPrintInfo.NSD_P_LayoutInfo = Nothing

            ''' <summary>
            ''' Cls_PPI_InitData and Cls_PPI are single layouts kept apart from Cls_PPI_List.
            ''' Dispose clears each of the three separately.
            ''' </summary>
            Public Cls_PPI_InitData As NSDPrinterPrintInfo.NSD_P_LayoutInfo = Nothing

            Public Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo = Nothing

#End Region

#Region "Disposeメソッド"
            ''' <summary>
            ''' Disposeメソッド
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub Dispose() Implements IDisposable.Dispose

                ' Only references are released here. None of the held delegates, settings or
                ' layouts has Dispose called on it, and the empty Catch hides any failure.
                Try

                    If Int_Instance_Event_PrintPage IsNot Nothing Then

                        Int_Instance_Event_PrintPage = Nothing

                    End If

                    If Int_Instance_Event_PrintPreviewShow IsNot Nothing Then

                        Int_Instance_Event_PrintPreviewShow = Nothing

                    End If

                    If Cls_Printer_SettingInfoList IsNot Nothing Then

                        ' The elements are cleared first, so the shared array instance itself is
                        ' emptied, not just this field's pointer to it.
                        For i As Integer = 0 To Cls_Printer_SettingInfoList.Length - 1

                            If Cls_Printer_SettingInfoList(i) IsNot Nothing Then

                                Cls_Printer_SettingInfoList(i) = Nothing

                            End If

                        Next

                        Cls_Printer_SettingInfoList = Nothing

                    End If

                    ' Same two-step clearing as the settings list: elements first, then the array
                    ' reference.
                    If Cls_PPI_List IsNot Nothing Then

                        For i As Integer = 0 To Cls_PPI_List.Length - 1

                            If Cls_PPI_List(i) IsNot Nothing Then

                                Cls_PPI_List(i) = Nothing

                            End If

                        Next

                        Cls_PPI_List = Nothing

                    End If

                    If Cls_PPI_InitData IsNot Nothing Then

                        Cls_PPI_InitData = Nothing

                    End If

                    If Cls_PPI IsNot Nothing Then

                        Cls_PPI = Nothing

                    End If

                Catch ex As Exception

                End Try

            End Sub

#End Region

        End Class

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' 訂正情報クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Class NSD_TeiseiInfo : Implements IDisposable

#Region "変数定義"
            ''' <summary>
            ''' The quantity box and its correction box are held as a pair for one correction entry.
            ''' </summary>
            Public Cls_Text_Suu As NSDTextBox = Nothing

            Public Cls_Text_Teisei_Suu As NSDTextBox = Nothing

#End Region

#Region "Disposeメソッド"
            ''' <summary>
            ''' Disposeメソッド
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub Dispose() Implements IDisposable.Dispose

                Try

                    ' Neither box is disposed. Only this object's references are dropped, so the
                    ' boxes remain usable by whoever else holds them.
                    Cls_Text_Suu = Nothing
                    Cls_Text_Teisei_Suu = Nothing

                Catch ex As Exception

                End Try

            End Sub

#End Region

        End Class

        ''' <summary>
        ''' Each CalcHeaderStyle enum has one real member at 0 and a MaxIndex equal to it. An array
        ''' sized MaxIndex + 1 therefore has exactly one slot, Style_TotalMoney.
        ''' </summary>
        Public Enum NSD_Gyousai_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' One-slot layout: Style_TotalMoney and MaxIndex are both 0.
        ''' </summary>
        Public Enum NSD_Hyakaten01_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' MaxIndex aliases Style_TotalMoney, so adding a style means also moving MaxIndex to the
        ''' new last value.
        ''' </summary>
        Public Enum NSD_Hyakaten02_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' Single-slot style enum, with Style_TotalMoney at index 0 and MaxIndex also 0.
        ''' </summary>
        Public Enum NSD_Kagu_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' As with the other CalcHeaderStyle enums, an array of MaxIndex + 1 = 1 elements covers
        ''' every member.
        ''' </summary>
        Public Enum NSD_Kashi_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' The only style is the total-money slot at 0.
        ''' </summary>
        Public Enum NSD_Nyukin_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' Slot layout for a two-box date helper: source box index at 0, target box index at 1, day
        ''' count at 2. MaxIndex is 2, so a backing array needs three elements.
        ''' </summary>
        Public Enum NSD_SetDay2Index

            '=============================================================================
            'Index_SourceTexIndexNo：
            '=============================================================================
            'Int_SoureceTexIndexNo
            Index_SourceTexIndexNo = 0
            '=============================================================================
            'Index_TargetTextIndexNo：
            '=============================================================================
            'Int_TargetTextIndexNo
            Index_TargetTextIndexNo = 1
            '=============================================================================
            'Index_NDayCount：
            '=============================================================================
            '年日付を取得するための日数
            Index_NDayCount = 2
            '=============================================================================
            'MaxIndex：
            '=============================================================================
            MaxIndex = Index_NDayCount
        End Enum

        ''' <summary>
        ''' Several names share a slot. Tracing the chain: SelectNo and SelectNo1 are 0, SelectNo2
        ''' and Index_TargetTextIndexNo are 1, Index_NDayCount is 2, Index_SourceTexIndexNo1 is 3,
        ''' Index_SourceTexIndexNo2 is 4, and MaxIndex is 4. Five elements cover every name, and
        ''' changing one chained value shifts all those after it.
        ''' </summary>
        Public Enum NSD_SetDay3Index

            '=============================================================================
            'Index_SoureceTexIndexSelectNo：
            '=============================================================================
            'Int_SoureceTexIndexNo
            Index_SourceTexIndexSelectNo = 0

            'Index_SoureceTexIndexSelectNo1：
            'Int_SoureceTexIndexNo
            Index_SourceTexIndexSelectNo1 = Index_SourceTexIndexSelectNo

            'Index_SoureceTexIndexSelectNo2：
            'Int_SoureceTexIndexNo
            Index_SourceTexIndexSelectNo2 = 1

            '=============================================================================
            'Index_TargetTextIndexNo：
            '=============================================================================
            'Int_TargetTextIndexNo
            Index_TargetTextIndexNo = Index_SourceTexIndexSelectNo2
            '=============================================================================
            'Index_NDayCount：
            '=============================================================================
            '年日付を取得するための日数
            Index_NDayCount = Index_TargetTextIndexNo + 1
            '=============================================================================
            'Index_SoureceTexIndexNo1：
            '=============================================================================
            'Int_SoureceTexIndexNo
            Index_SourceTexIndexNo1 = Index_NDayCount + 1
            '=============================================================================
            'Index_SoureceTexIndexNo2：
            '=============================================================================
            'Int_SoureceTexIndexNo
            Index_SourceTexIndexNo2 = Index_SourceTexIndexNo1 + 1
            '=============================================================================
            'MaxIndex：
            '=============================================================================
            MaxIndex = Index_SourceTexIndexNo2
        End Enum

        ''' <summary>
        ''' Same single-member shape: Style_TotalMoney = 0 and MaxIndex = 0.
        ''' </summary>
        Public Enum NSD_Sports_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' One slot only, MaxIndex equal to Style_TotalMoney.
        ''' </summary>
        Public Enum NSD_Turnaround_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' Single total-money slot, so MaxIndex + 1 is 1.
        ''' </summary>
        Public Enum NSD_TypeC_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

        ''' <summary>
        ''' Matches the other CalcHeaderStyle enums: one member at 0, aliased by MaxIndex.
        ''' </summary>
        Public Enum NSD_TypeE_CalcHeaderStyle

            'TotalMoney：
            Style_TotalMoney = 0

            'MaxIndex：
            MaxIndex = Style_TotalMoney
        End Enum

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' 伝票の計算情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_DenpyouCalcInfo : Implements IDisposable

        ''' <summary>
        ''' Receives the computed result. While it is Nothing, or its SetTextBox is Nothing, item
        ''' changes compute and write nothing.
        ''' </summary>
        Public Cls_TotalText As NSDTextBox = Nothing

        ''' <summary>
        ''' The operator is applied left to right between items. It defaults to Calc_Plus, the
        ''' enum's first member with value 0.
        ''' </summary>
        Public Int_CalcKind As NSDDCalc_CalcKind = NSDDCalc_CalcKind.Calc_Plus

        ''' <summary>
        ''' Holds NSDDItemInfo entries in the order AddCalcItem added them. That order decides the
        ''' result for subtraction and division.
        ''' </summary>
        Public Cls_ItemTextList As ArrayList = New ArrayList()

#Region "Disposeメソッド"
        ''' <summary>
        ''' Disposeメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                Cls_TotalText = Nothing

                ' An entry is unsubscribed only if AddCalcItem attached a handler to it. The
                ' recorded flag keeps RemoveHandler from running on boxes that never had one.
                For i As Integer = 0 To Cls_ItemTextList.Count - 1

                    Dim itemInfo As NSDDItemInfo = CType(Cls_ItemTextList(i), NSDDItemInfo)

                    If (itemInfo.Bln_SetEvents) Then

                        RemoveHandler itemInfo.Cls_TextBox.SetTextBox.TextChanged, AddressOf TextBox_TextChanged

                    End If

                    ' This clears the field on the shared NSDDItemInfo entry. The following
                    ' assignment to the local itemInfo affects only the loop variable.
                    itemInfo.Cls_TextBox = Nothing
                    itemInfo = Nothing

                Next

                ' After this the list is Nothing, so a later AddCalcItem fails inside its Try and
                ' returns False. Cls_TotalText is already Nothing, so a recalculation would write
                ' nothing.
                Cls_ItemTextList.Clear()
                Cls_ItemTextList = Nothing

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "AddCalcItemメソッド"
        ''' <summary>
        ''' AddCalcItem
        ''' </summary>
        ''' <param name="ClsRef_Text"></param>
        ''' <returns></returns>
        Public Function AddCalcItem(ByRef ClsRef_Text As NSDTextBox) As Boolean

            ' Stays False unless every step through the Add succeeds. A Nothing ClsRef_Text throws
            ' at the SetTextBox check, before anything is stored.
            Dim blnLoc_Result As Boolean = False

            Try

                Dim itemInfo As NSDDItemInfo = New NSDDItemInfo()
                itemInfo.Cls_TextBox = ClsRef_Text

                ' A box without an inner SetTextBox is still listed, but no handler is attached.
                ' In the total it is skipped, not counted as 0.
                If (ClsRef_Text.SetTextBox IsNot Nothing) Then

                    AddHandler ClsRef_Text.SetTextBox.TextChanged, AddressOf Me.TextBox_TextChanged
                    ' Recording the subscription lets Dispose remove exactly this handler and no
                    ' other.
                    itemInfo.Bln_SetEvents = True

                End If

                Cls_ItemTextList.Add(itemInfo)

                blnLoc_Result = True

            Catch ex As Exception

            End Try

            Return blnLoc_Result

        End Function

#End Region

#Region "TextBox_TextChangedメソッド"
        ''' <summary>
        ''' CalcText TextChanged処理
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub TextBox_TextChanged(ByVal [sender] As Object, ByVal e As System.EventArgs)

            ' Any item change recomputes the whole total from scratch instead of adjusting by the
            ' changed value. The result does not depend on which box raised the event, and sender
            ' is not read.
            Try


                If Cls_TotalText IsNot Nothing Then

                    If Cls_TotalText.SetTextBox IsNot Nothing Then

                        ' The total starts at 0, and list position 0 replaces it rather than being
                        ' combined with it.
                        Dim total As Decimal = 0

                        For i As Integer = 0 To Cls_ItemTextList.Count - 1

                            Dim itemInfo As NSDDItemInfo = CType(Cls_ItemTextList(i), NSDDItemInfo)

                            If itemInfo.Cls_TextBox IsNot Nothing Then

                                If itemInfo.Cls_TextBox.SetTextBox IsNot Nothing Then

                                    Dim value As Decimal = 0

                                    Dim strText As String = itemInfo.Cls_TextBox.SetTextBox.Text

                                    ' Empty or non-numeric text counts as 0. For example, items
                                    ' "100", "30", "abc" under Calc_Minus give 100 - 30 - 0 = 70.
                                    If (Not (String.IsNullOrEmpty(strText)) AndAlso IsNumeric(strText) = True) Then

                                        Dim decValue As Decimal = Convert.ToDecimal(strText)
                                        value = decValue

                                    End If

                                    ' Only list position 0 seeds the total. If that entry has no
                                    ' usable box, it is skipped and the next item is combined with
                                    ' 0: Calc_Minus with a missing first box and a second box of
                                    ' 50 gives -50.
                                    If i = 0 Then
                                        total = value
                                    Else


                                        ' Operators apply left to right with no precedence. For
                                        ' example, Calc_Division over "120", "4", "3" gives (120 /
                                        ' 4) / 3 = 10.
                                        Select Case Int_CalcKind

                                            Case NSDDCalc_CalcKind.Calc_Plus

                                                total = total + value

                                                Exit Select

                                            Case NSDDCalc_CalcKind.Calc_Minus

                                                total = total - value

                                                Exit Select
                                            Case NSDDCalc_CalcKind.Calc_Multiplication

                                                ' Under Calc_Multiplication a blank or non-numeric
                                                ' item counts as 0 and makes the whole product 0.
                                                total = total * value

                                                Exit Select
                                            Case NSDDCalc_CalcKind.Calc_Division

                                                ' A zero or blank divisor makes Decimal division
                                                ' throw. The Catch then skips the write below, so
                                                ' the total box keeps its previous text.
                                                total = total / value

                                                Exit Select
                                        End Select

                                    End If

                                End If

                            End If

                        Next

                        ' The Decimal total is converted implicitly to String. The total box's
                        ' lost-focus routine then runs right after every write.
                        Cls_TotalText.SetTextBox.Text = total
                        Cls_TotalText.TextBoxLostFocus()

                    End If

                End If

            Catch ex As Exception

            End Try

        End Sub

#End Region

        ''' <summary>計算用項目用クラス</summary>
        Private Class NSDDItemInfo
            Public Cls_TextBox As NSDTextBox = Nothing
            ''' <summary>
            ''' True only when AddCalcItem attached TextBox_TextChanged to this entry's SetTextBox.
            ''' Dispose reads it to decide whether to remove that handler.
            ''' </summary>
            Public Bln_SetEvents As Boolean = False
        End Class

        ''' <summary>
        ''' The members take implicit values 0 to 3 in the order listed, so Calc_Plus is also what
        ''' an unassigned field of this type holds.
        ''' </summary>
        Public Enum NSDDCalc_CalcKind
            Calc_Plus
            Calc_Minus
            Calc_Multiplication
            Calc_Division
        End Enum

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' 明細情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_DenpyouMeisaiCtrlInfo : Implements IDisposable

        ''' <summary>最大数</summary>
        Private IntCls_MeisaiMaxCount As Integer = 0

        ''' <summary>InputStartTextコントロール</summary>
        Private Cls_InputStartText() As NSDTextBox = Nothing

        ''' <summary>開始コントロール</summary>
        Private Cls_StartText() As NSDTextBox = Nothing

        ''' <summary>開始インデックス</summary>
        Private IntCls_StartTextIndex() As Integer = Nothing

        ''' <summary>終了コントロール</summary>
        Private Cls_EndText() As NSDTextBox = Nothing

        ''' <summary>終了インデックス</summary>
        Private IntCls_EndTextIndex() As Integer = Nothing

        ''' <summary>行Noコントロール</summary>
        Private Cls_GyouNoText() As NSDTextBox = Nothing

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="IntVal_MaxCount"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal IntVal_MaxCount As Integer)

            ' All six arrays are sized together, so one index addresses the same detail entry in
            ' each. A count of 0 gives empty arrays: every indexed getter returns Nothing or 0 and
            ' every setter does nothing.
            Try

                IntCls_MeisaiMaxCount = IntVal_MaxCount

                ' ReDim takes an upper bound, hence count - 1. With a count of 5, each array has
                ' five elements, indices 0 to 4.
                ReDim Cls_InputStartText(IntCls_MeisaiMaxCount - 1)
                ReDim Cls_StartText(IntCls_MeisaiMaxCount - 1)
                ReDim IntCls_StartTextIndex(IntCls_MeisaiMaxCount - 1)
                ReDim Cls_EndText(IntCls_MeisaiMaxCount - 1)
                ReDim IntCls_EndTextIndex(IntCls_MeisaiMaxCount - 1)
                ReDim Cls_GyouNoText(IntCls_MeisaiMaxCount - 1)

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "Disposeメソッド"

        ''' <summary>
        ''' Disposeメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                ' The text-box arrays go through SetObjectNothing, while the two Integer index
                ' arrays are simply dropped.
                SetObjectNothing(Cls_InputStartText)
                SetObjectNothing(Cls_StartText)
                IntCls_StartTextIndex = Nothing
                SetObjectNothing(Cls_EndText)
                IntCls_EndTextIndex = Nothing
                SetObjectNothing(Cls_GyouNoText)

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "MaxCountプロパティ(R/W)"
        ''' <summary>
        ''' MaxCountプロパティ(R/W)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxCount() As Integer

            Get

                Return IntCls_MeisaiMaxCount

            End Get

            Set(ByVal Value As Integer)

                ' Changing MaxCount does not resize the arrays, and every bounds check below uses
                ' the lengths fixed by the constructor. On an instance built with 5, setting
                ' MaxCount to 10 still leaves index 7 reading Nothing.
                IntCls_MeisaiMaxCount = Value

            End Set

        End Property

#End Region

#Region "InputStartTextプロパティ(IDX_R)"
        ''' <summary>
        ''' InputStartTextプロパティ(IDX_R)
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property InputStartText(ByVal IntVal_Index As Integer) As NSDTextBox

            Get

                ' Because this property is Default, instance(i) reads it. An index at or past the
                ' array length returns Nothing instead of throwing.
                If IntVal_Index >= Cls_InputStartText.Length = True Then

                    Return Nothing

                End If

                Return Cls_InputStartText(IntVal_Index)

            End Get

        End Property

#End Region

#Region "GyouNoTextプロパティ(IDX_R)"
        ''' <summary>
        ''' GyouNoTextプロパティ(IDX_R)
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property GyouNoText(ByVal IntVal_Index As Integer) As NSDTextBox

            Get

                ' An index at or past the length of the row-number array gives Nothing.
                If IntVal_Index >= Cls_GyouNoText.Length = True Then

                    Return Nothing

                End If

                Return Cls_GyouNoText(IntVal_Index)

            End Get

        End Property

#End Region

#Region "StartTextプロパティ(IDX_R)"
        ''' <summary>
        ''' StartTextプロパティ(IDX_R)
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StartText(ByVal IntVal_Index As Integer) As NSDTextBox

            Get

                ' The start box is looked up under the same at-or-past-length rule, returning
                ' Nothing for too large an index.
                If IntVal_Index >= Cls_StartText.Length = True Then

                    Return Nothing

                End If

                Return Cls_StartText(IntVal_Index)

            End Get

        End Property

#End Region

#Region "StartTextIndexプロパティ(IDX_R)"
        ''' <summary>
        ''' StartTextIndexプロパティ(IDX_R)
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StartTextIndex(ByVal IntVal_Index As Integer) As Integer

            Get

                ' Bounds are checked against Cls_StartText, which the constructor sizes equal to
                ' IntCls_StartTextIndex. Return Nothing in an Integer property yields 0, so an
                ' index past the end reads as 0.
                If IntVal_Index >= Cls_StartText.Length = True Then

                    Return Nothing

                End If

                Return IntCls_StartTextIndex(IntVal_Index)

            End Get

        End Property

#End Region

#Region "EndTextプロパティ(IDX_R)"
        ''' <summary>
        ''' EndTextプロパティ(IDX_R)
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property EndText(ByVal IntVal_Index As Integer) As NSDTextBox

            Get

                ' Returns Nothing for an index at or past the end-box array length.
                If IntVal_Index >= Cls_EndText.Length = True Then

                    Return Nothing

                End If

                Return Cls_EndText(IntVal_Index)

            End Get

        End Property

#End Region
#Region "EndTextIndexプロパティ(IDX_R)"
        ''' <summary>
        ''' EndTextIndexプロパティ(IDX_R)
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property EndTextIndex(ByVal IntVal_Index As Integer) As Integer

            Get

                ' Checked against Cls_EndText, sized like IntCls_EndTextIndex. As with
                ' StartTextIndex, an index past the end reads as 0.
                If IntVal_Index >= Cls_EndText.Length = True Then

                    Return Nothing

                End If

                Return IntCls_EndTextIndex(IntVal_Index)

            End Get

        End Property

#End Region

#Region "SetInputStartTextメソッド"
        ''' <summary>
        ''' SetInputStartText
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <param name="ClsVal_TextBox"></param>
        ''' <remarks></remarks>
        Public Sub SetInputStartText(ByVal IntVal_Index As Integer, ByVal ClsVal_TextBox As NSDTextBox)

            Try

                ' An index at or past the array length is ignored silently, leaving the array
                ' unchanged.
                If IntVal_Index < Cls_InputStartText.Length = True Then

                    Cls_InputStartText(IntVal_Index) = ClsVal_TextBox

                End If

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "SetGyouNoTextメソッド"
        ''' <summary>
        ''' SetGyouNoText
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <param name="ClsVal_TextBox"></param>
        ''' <remarks></remarks>
        Public Sub SetGyouNoText(ByVal IntVal_Index As Integer, ByVal ClsVal_TextBox As NSDTextBox)

            Try

                ' Out-of-range indices at or past the length are dropped without effect, like the
                ' other setters.
                If IntVal_Index < Cls_GyouNoText.Length = True Then

                    Cls_GyouNoText(IntVal_Index) = ClsVal_TextBox

                End If

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "SetStartTextメソッド"
        ''' <summary>
        ''' SetStartText
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <param name="IntVal_TextIndexNo"></param>
        ''' <param name="ClsVal_TextBox"></param>
        ''' <remarks></remarks>
        Public Sub SetStartText(ByVal IntVal_Index As Integer, ByVal IntVal_TextIndexNo As Integer, ByVal ClsVal_TextBox As NSDTextBox)

            Try

                ' The text index and the box are written to the same slot, so StartTextIndex(i)
                ' and StartText(i) describe one entry. Slots never set hold 0 and Nothing.
                If IntVal_Index < Cls_StartText.Length = True Then

                    IntCls_StartTextIndex(IntVal_Index) = IntVal_TextIndexNo
                    Cls_StartText(IntVal_Index) = ClsVal_TextBox

                End If

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "SetEndTextメソッド"
        ''' <summary>
        ''' SetEndText
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <param name="IntVal_TextIndexNo"></param>
        ''' <param name="ClsVal_TextBox"></param>
        ''' <remarks></remarks>
        Public Sub SetEndText(ByVal IntVal_Index As Integer, ByVal IntVal_TextIndexNo As Integer, ByVal ClsVal_TextBox As NSDTextBox)

            Try

                ' Pairs the end index with the end box at one slot, mirroring SetStartText.
                ' Indices at or past the length are ignored.
                If IntVal_Index < Cls_EndText.Length = True Then

                    IntCls_EndTextIndex(IntVal_Index) = IntVal_TextIndexNo
                    Cls_EndText(IntVal_Index) = ClsVal_TextBox

                End If

            Catch ex As Exception

            End Try

        End Sub

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' 任意の表情報を纏めたクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_AnyTableOneCtrlInfo : Implements IDisposable

#Region "変数定義"
        ''' <summary>
        ''' Dispose releases only Cls_OneTableInfo and Cls_LinkItemTextIndexNo. The table numbers,
        ''' used flags and record numbers are left as they are.
        ''' </summary>
        Public Cls_OneTableInfo() As NSD_OneTableCtrlInfo = Nothing
        ''' <summary>SYNELIN管理No</summary>
        Public Int_TableNo() As NSDSystemTable.TableNo = Nothing
        Public Bln_Used() As Boolean = Nothing
        Public Int64_DataRecodeNo() As Long = Nothing

        ''' <summary>関連した項目TEXTインデックス情報</summary>
        Public Cls_LinkItemTextIndexNo() As ArrayList = Nothing

#End Region

#Region "Disposeメソッド"
        ''' <summary>
        ''' Disposeメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                If Cls_OneTableInfo IsNot Nothing Then

                    For i As Integer = 0 To Cls_OneTableInfo.Length - 1

                        If Cls_OneTableInfo(i) IsNot Nothing Then

                            ' Each table is disposed before its slot is cleared. That in turn
                            ' disposes the table's text boxes, check boxes and move information.
                            Cls_OneTableInfo(i).Dispose()
                            Cls_OneTableInfo(i) = Nothing

                        End If

                    Next

                    Cls_OneTableInfo = Nothing

                End If

                If Cls_LinkItemTextIndexNo IsNot Nothing Then

                    For i As Integer = 0 To Cls_LinkItemTextIndexNo.Length - 1

                        If Cls_LinkItemTextIndexNo(i) IsNot Nothing Then

                            ' Each ArrayList is emptied before it is dropped, so any other holder
                            ' of the same list also sees it empty.
                            Cls_LinkItemTextIndexNo(i).Clear()
                            Cls_LinkItemTextIndexNo(i) = Nothing

                        End If

                    Next

                    Cls_LinkItemTextIndexNo = Nothing

                End If

            Catch ex As Exception

            End Try

        End Sub
#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' 一つの表の情報を纏めたクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_OneTableCtrlInfo : Implements IDisposable

#Region "変数定義"
        Public Str_Name As String = Nothing

        ''' <summary>
        ''' Only the reference to the group box is dropped. The GroupBox itself is not disposed by
        ''' this class.
        ''' </summary>
        Public Cls_GB As GroupBox = Nothing

        ''' <summary>
        ''' Dispose disposes every element of this array, whereas Cls_TextBoxList is only emptied.
        ''' </summary>
        Public Cls_TextBox() As NSDTextBox = Nothing

        Public Cls_TextBoxList As ArrayList = Nothing

        Public Cls_CheckBox() As NSDCheckBox = Nothing
        Public Cls_Button_Help() As Button = Nothing
        Public Cls_CtrlList As ArrayList = Nothing
        ''' <summary>コントロールの移動情報</summary>
        Public Cls_CtrlMoveInfo As NSDControlMove.NSD_C_MoveInfo = Nothing
        ''' <summary>テキストボックスの順番番号リスト</summary>
        Public Int_TextIndexList() As Integer = Nothing
#End Region

#Region "Disposeメソッド"
        ''' <summary>
        ''' Disposeメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            ' Ownership differs by member. Text boxes, check boxes and the move information are
            ' disposed. The group box, help buttons and the contents of both ArrayLists are only
            ' released.
            Try

                If Cls_GB IsNot Nothing Then

                    Cls_GB = Nothing

                End If

                If Cls_TextBox IsNot Nothing Then

                    For i As Integer = 0 To Cls_TextBox.Length - 1

                        If Cls_TextBox(i) IsNot Nothing Then

                            ' Dispose runs before the slot is nulled. A box also placed in
                            ' Cls_TextBoxList is therefore already disposed by the time that list
                            ' is cleared.
                            Cls_TextBox(i).Dispose()
                            Cls_TextBox(i) = Nothing

                        End If

                    Next

                    Cls_TextBox = Nothing

                End If

                If Cls_TextBoxList IsNot Nothing Then

                    Cls_TextBoxList.Clear()
                    Cls_TextBoxList = Nothing

                End If

                If Cls_CheckBox IsNot Nothing Then

                    For i As Integer = 0 To Cls_CheckBox.Length - 1

                        If Cls_CheckBox(i) IsNot Nothing Then

                            ' Check boxes are owned like text boxes: each is disposed, then its
                            ' slot is cleared.
                            Cls_CheckBox(i).Dispose()
                            Cls_CheckBox(i) = Nothing

                        End If

                    Next

                    Cls_CheckBox = Nothing

                End If

                If Cls_Button_Help IsNot Nothing Then

                    For i As Integer = 0 To Cls_Button_Help.Length - 1

                        If Cls_Button_Help(i) IsNot Nothing Then

                            ' Help buttons are not disposed, only removed from this array.
                            Cls_Button_Help(i) = Nothing

                        End If

                    Next

                    Cls_Button_Help = Nothing

                End If

                If Cls_CtrlList IsNot Nothing Then

                    Cls_CtrlList.Clear()
                    Cls_CtrlList = Nothing

                End If

                ' The move information is disposed last, after all control references have been
                ' released.
                If Cls_CtrlMoveInfo IsNot Nothing Then

                    Cls_CtrlMoveInfo.Dispose()
                    Cls_CtrlMoveInfo = Nothing

                End If

            Catch ex As Exception

            End Try

        End Sub

#End Region

    End Class


    '################################################################################
    ''' <summary>初心者モード用頁種類情報クラス</summary>
    Partial Public Class NSD_DenpyouStyleInfo : Implements IDisposable

        ''' <summary>
        ''' Declared without initialisers, so each array is Nothing until a caller assigns it.
        ''' </summary>
        Public Int_ExclusiveDenpyouLargeKindNo() As NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO

        ''' <summary>
        ''' Holds NSD_DENPYOU_HEADER_KIND values, the same enum that Get_DenpyouHeaderKind returns.
        ''' </summary>
        Public Int_DenpyouHeaderKind() As NSD_DENPYOU_HEADER_KIND

        Public Int_DenpyouSaikenStyle() As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE

        ''' <summary>ヘッダーファイル番号</summary>
        Public Int_Denpyou_HeaderFileNo() As NSDDataFile.NSD_FILE_NO

        ''' <summary>明細ファイル番号</summary>
        Public Int_Denpyou_MeisaiFileNo() As NSDDataFile.NSD_FILE_NO

    End Class

End Class
