' Holds the customer-group settings table that is serialized under the XML root CG_I. It has two
' arrays: 14 entries used when no group is chosen, one per slip style, and 256 numbered group
' entries. AllInit builds both arrays from scratch. SetInitStyle later assigns a slip style to one
' numbered group and rebuilds that group's correction-position flags and calc-print defaults. Both
' rely on GetTeiseiCount to size the flag arrays and on SetInitTeiseiNotZeroInfo and
' SetInitTeiseiZeroInfo to fill them, so each count must match the highest index those routines
' write. GetDenpyouStyleList turns the company's enabled slip-header flags into named list items.
Option Strict Off
Option Explicit On
Imports System.Xml.Serialization

Partial Public Class CYRIBEXSystemTable
    Implements System.IDisposable

    Partial Public Class CYRIBEXMyCompany_Info
        Implements System.ICloneable, IDisposable

        '   発行者の名前の印刷設定
        '----------------------------------------
        Public Enum CYRIBEXMyNamePrintStyle As Integer
            Style_NoPrint = 0                       '   なにも印刷しない
            Style_MyInfoPrint = 1                   '   個別の発行者情報の担当者名を印刷
            Style_DenpyoPrint = 2                   '   売上伝票の担当者名を個別設定に関わらず印刷
            Style_DenpyoMyInfo = 3                  '   売上伝票、又は個別設定のどちらかに記載されていれば印刷
        End Enum

    End Class

    <XmlRoot(ElementName:="CG_I")>
    Partial Public Class CYRIBEXCustomerGroup_Info
        Implements System.ICloneable, IDisposable
        '   顧客毎の設定はグループの選択
        '   管理入で行う。グループはシステム台帳で管理
        Public Const StrPub_NoSelectName As String = "グループ指定なし"

        ''' <summary>
        ''' AllInit fills this with 14 entries, and entry i carries style value i. Because
        ''' XmlElement sits on an array, XmlSerializer writes each entry as its own N000 element
        ''' with no wrapping element. Order places them before the N001 entries.
        ''' </summary>
        <XmlElement(ElementName:="N000", Order:=0)> Public Cls_NoGroupItem() As CYRIBEXCustomerGroupItem_Info     'グループ未指定の場合の設定
        ''' <summary>
        ''' Indexed by group number, with 256 slots after AllInit. Slot 0 is the no-group entry and
        ''' slots 1 to 255 are numbered groups. The Name indexer and SetInitStyle both index
        ''' straight into this array.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Cls_Item() As CYRIBEXCustomerGroupItem_Info           '   ブループごとの設定

        ''' <summary>
        ''' MemberwiseClone copies only the two array references, so the clone and the original
        ''' share the same arrays and items. A change to an item through either is seen by both, and
        ''' Dispose on one clears the Cls_Item slots the other still points to.
        ''' </summary>
        Public Function Clone() As CYRIBEXCustomerGroup_Info
            Return Me.MemberwiseClone()
        End Function
        ''' <summary>
        ''' Explicit ICloneable implementation that forwards to the typed Clone, so both paths give
        ''' the same shallow copy.
        ''' </summary>
        Private Function Clone_impl() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            ' Both arrays start as Nothing. The Name indexer and SetInitStyle need them filled
            ' first, for example by AllInit.
            Cls_NoGroupItem = Nothing
            Cls_Item = Nothing

            Try

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Releases only the numbered groups. Each item's name and strikethrough flag arrays are
        ''' cleared, its slot is set to Nothing, and then the array itself is dropped.
        ''' Cls_NoGroupItem and each item's Cls_CalcPrintInfo are left as they are. Every exception
        ''' is swallowed, so Dispose does not throw.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                '   グループ名
                If Cls_Item IsNot Nothing Then
                    Dim i As Integer
                    For i = 0 To Cls_Item.Length - 1
                        ' Slots that are already Nothing are skipped rather than dereferenced.
                        If Cls_Item(i) IsNot Nothing Then
                            With Cls_Item(i)
                                .Str_Name = Nothing
                                If .Cls_PrintStrikethroughInfo IsNot Nothing Then
                                    If .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero IsNot Nothing Then
                                        .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                                    End If
                                    If .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero IsNot Nothing Then
                                        .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                                    End If
                                    .Cls_PrintStrikethroughInfo = Nothing
                                End If
                            End With
                            Cls_Item(i) = Nothing
                        End If
                    Next
                    Cls_Item = Nothing
                End If
            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' XmlIgnore keeps this indexer out of serialization, since Cls_Item already carries the
        ''' names. Because it is the default property, obj(5) reads the name of group 5.
        ''' </summary>
        <XmlIgnore()>
        Default Public Property Name(ByVal IntVal_Index As Integer) As String
            Get
                Name = Nothing
                Select Case IntVal_Index
                    ' Only indices 0 to 255 are served, matching the 256 slots AllInit creates;
                    ' any other index yields Nothing. There is no Try here, so a Nothing Cls_Item,
                    ' slot or name raises NullReferenceException to the caller. String.Clone
                    ' returns the same instance, which is harmless because strings are immutable.
                    Case 0 To 255
                        Name = Cls_Item(IntVal_Index).Str_Name.Clone
                End Select
            End Get
            Set(ByVal Value As String)
                Select Case IntVal_Index
                    ' An index outside 0 to 255 is ignored without error. Inside the range, the
                    ' value is stored directly on the slot.
                    Case 0 To 255
                        Cls_Item(IntVal_Index).Str_Name = Value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Returns True only when both arrays were rebuilt completely. Any previous contents are
        ''' replaced, not merged. On an exception it returns False, and whatever was assigned before
        ''' the failure stays in place.
        ''' </summary>
        Public Function AllInit() As Boolean
            AllInit = False
            Try

                '   グループ指定なしの設定の場合、初期化する場合はApplication.StartupPath + My.Resources.StrNC_CustomerGroupFileをLoadする
                Cls_NoGroupItem = New CYRIBEXCustomerGroupItem_Info(13) {}
                Dim i As Integer
                For i = 0 To Cls_NoGroupItem.Length - 1
                    Cls_NoGroupItem(i) = New CYRIBEXCustomerGroupItem_Info
                    With Cls_NoGroupItem(i)
                        ' For example, i = 0 gives グループ指定なし1 and i = 13 gives グループ指定なし14.
                        .Str_Name = CYRIBEXCustomerGroup_Info.StrPub_NoSelectName & (i + 1).ToString
                        .Cls_PrintStrikethroughInfo = New CYRIBEXPrintStrikethroughInfo
                        .Cls_CalcPrintInfo = New CYRIBEXCalcPrintInfo
                        .Int_CustomerStyle = CType(i, CYRIBEX_Strikethrough_DenpyouStyle)

                        Dim IntTmp_NoZero As Integer = 0
                        Dim IntTmp_Zero As Integer = 0
                        Dim StrTmp_TeiseiName() As String = Nothing
                        '   訂正位置印刷数の取得
                        ClsPub_Table.MyCustomerGroupInfo.GetTeiseiCount(.Int_CustomerStyle, IntTmp_NoZero, IntTmp_Zero)
                        '   訂正位置印刷設定の初期化
                        If IntTmp_NoZero = 0 Then
                            .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                        Else
                            ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(IntTmp_NoZero - 1)
                            ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiNotZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero, StrTmp_TeiseiName)
                        End If
                        If IntTmp_Zero = 0 Then
                            .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                        Else
                            ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(IntTmp_Zero - 1)
                            ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero, StrTmp_TeiseiName)
                        End If

                        '   再掲印刷設定の初期化
                        ClsPub_Table.MyCustomerGroupInfo.SetInitCalcPrintInfo(.Int_CustomerStyle, .Cls_CalcPrintInfo)
                    End With
                Next

                '   グループ指定以外の場合、初期化する場合はApplication.StartupPath + My.Resources.StrNC_CustomerGroupFileをLoadする
                ReDim Cls_Item(255)
                For i = 0 To Cls_Item.Length - 1
                    Cls_Item(i) = New CYRIBEXCustomerGroupItem_Info
                    With Cls_Item(i)
                        ' For example, i = 7 gives グループ007 and i = 255 gives グループ255, while slot 0
                        ' reuses the no-group name.
                        If i = 0 Then
                            .Str_Name = CYRIBEXCustomerGroup_Info.StrPub_NoSelectName
                        Else
                            .Str_Name = "グループ" & CStr(i).PadLeft(3, "0"c)
                        End If
                    End With
                    ' Numbered groups get empty strikethrough and calc-print objects here. Their
                    ' style is not set and no flag arrays are built; SetInitStyle supplies those
                    ' when a style is assigned.
                    Cls_Item(i).Cls_PrintStrikethroughInfo = New CYRIBEXPrintStrikethroughInfo
                    Cls_Item(i).Cls_CalcPrintInfo = New CYRIBEXCalcPrintInfo
                Next
                AllInit = True
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Assigns a slip style to numbered group IntVal_No, then rebuilds its flag arrays and
        ''' calc-print defaults from that style, discarding earlier choices. It returns False when
        ''' Cls_Item is Nothing or the number is outside 0 to Length - 1. The slot and its
        ''' Cls_PrintStrikethroughInfo must already exist, as AllInit makes them. If they don't, the
        ''' exception is swallowed and False is returned after the style field may already have
        ''' changed. Only Cls_Item is touched, never Cls_NoGroupItem.
        ''' </summary>
        Public Function SetInitStyle(ByVal IntVal_No As Integer, ByVal IntVal_Style As CYRIBEX_Strikethrough_DenpyouStyle) As Boolean
            SetInitStyle = False
            Try
                If Cls_Item Is Nothing Then Exit Function
                Select Case IntVal_No
                    ' The upper bound comes from the actual array length rather than a fixed 255,
                    ' so an array of another size is still bounds-checked.
                    Case 0 To Cls_Item.Length - 1
                        With Cls_Item(IntVal_No)
                            .Int_CustomerStyle = IntVal_Style
                            '   訂正位置印刷設定はやりなおし
                            Dim IntTmp_NoZero As Integer = 0
                            Dim IntTmp_Zero As Integer = 0
                            Dim StrTmp_TeiseiName() As String = Nothing
                            ' Unlike AllInit, these calls go to this instance's own helpers. The
                            ' Teisei helpers read no fields, so the counts and flags come out the
                            ' same either way.
                            GetTeiseiCount(.Int_CustomerStyle, IntTmp_NoZero, IntTmp_Zero)
                            ' Same sizing rule as in AllInit: a zero count gives Nothing, and a
                            ' nonzero count gives a fresh array of that length. ReDim replaces any
                            ' flags the user had set.
                            If IntTmp_NoZero = 0 Then
                                .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                            Else
                                ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(IntTmp_NoZero - 1)
                                SetInitTeiseiNotZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero, StrTmp_TeiseiName)
                            End If
                            If IntTmp_Zero = 0 Then
                                .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                            Else
                                ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(IntTmp_Zero - 1)
                                SetInitTeiseiZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero, StrTmp_TeiseiName)
                            End If

                            '   再掲印刷はやりなおし
                            SetInitCalcPrintInfo(.Int_CustomerStyle, .Cls_CalcPrintInfo)
                        End With
                        ' Reached only after every rebuild step succeeded.
                        SetInitStyle = True
                End Select

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 使用する伝票種類の一覧を取得する
        ''' </summary>
        Public Function GetDenpyouStyleList() As CYRIBEXCustomerGroup_Info.CYRIBEX_GroupItemInfo()
            ' The result stays Nothing when no header flag is true, so callers get Nothing rather
            ' than an empty array.
            GetDenpyouStyleList = Nothing
            Try
                Dim i As Integer
                Dim n As Integer = 0
                ' Reads the company-wide flag array from ClsPub_Table. Flag index i doubles as the
                ' header-kind value, so the result keeps the enum order and skips disabled kinds.
                For i = 0 To ClsPub_Table.MyCompanyInfo.BlnCls_DenpyouUsedHeader.Length - 1
                    If ClsPub_Table.MyCompanyInfo.BlnCls_DenpyouUsedHeader(i) Then
                        ' ReDim Preserve grows the result by one slot per enabled kind. For
                        ' example, flags true only at 0 and 3 give two items: kind 0 named 未選択 and
                        ' kind 3 named 家具統一伝票.
                        ReDim Preserve GetDenpyouStyleList(n)
                        GetDenpyouStyleList(n) = New CYRIBEXCustomerGroup_Info.CYRIBEX_GroupItemInfo
                        GetDenpyouStyleList(n).IntCls_HeaderStyle = CType(i, CYRIBEX_DenpyoDataInfo.CYRIBEX_URIAGE_DENPYOU_HEADER_KIND)
                        ' An index above 13 still gets an item with its kind set but no name. If
                        ' an exception occurs partway through, the items added so far are
                        ' returned.
                        Select Case i
                            Case 0
                                GetDenpyouStyleList(n).StrCls_Name = "未選択"
                            Case 1  '.Hyakaten
                                GetDenpyouStyleList(n).StrCls_Name = "百貨店[仕入]"
                            Case 2 '.Hyakaten2
                                GetDenpyouStyleList(n).StrCls_Name = "百貨店[タイプⅡ型]"
                            Case 3  '.KaguTouitsu
                                GetDenpyouStyleList(n).StrCls_Name = "家具統一伝票"
                            Case 4  '.KashiTouitsu
                                GetDenpyouStyleList(n).StrCls_Name = "菓子統一伝票"
                            Case 5  '.GyosaiTouitsu
                                GetDenpyouStyleList(n).StrCls_Name = "業際統一伝票"
                            Case 6  '.TypeCTouitsu
                                GetDenpyouStyleList(n).StrCls_Name = "統一伝票C様式"
                            Case 7  '.TypeETouitsu
                                GetDenpyouStyleList(n).StrCls_Name = "統一伝票E様式"
                            Case 8  ',SportsTouitsu
                                GetDenpyouStyleList(n).StrCls_Name = "スポーツ用品統一伝票"
                            Case 9  ',Turnaround
                                GetDenpyouStyleList(n).StrCls_Name = "ターンアラウンド用"
                            Case 10  ',Galdenex
                                GetDenpyouStyleList(n).StrCls_Name = "ヤマト運輸"
                            Case 11  ',Sagawa
                                GetDenpyouStyleList(n).StrCls_Name = "佐川急便"
                            Case 12  ',Seinou
                                GetDenpyouStyleList(n).StrCls_Name = "西濃運輸"
                            Case 13  ',Yubin
                                GetDenpyouStyleList(n).StrCls_Name = "日本郵便"
                        End Select
                        n += 1
                    End If
                Next
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Both counts are zeroed first, so Style_Unknown and any value not listed report 0 and 0.
        ''' Each nonzero count must equal the number of entries the matching fill routine writes.
        ''' For example, 14 zero flags for Style_Hyakaten1Info cover indices 0 to 13, and 19 for
        ''' Style_TurnaroundInfo cover 0 to 18. A smaller count would make the fill throw, and that
        ''' exception would be swallowed there.
        ''' </summary>
        Public Sub GetTeiseiCount(ByVal IntVal_Style As CYRIBEX_Strikethrough_DenpyouStyle, ByRef IntRef_NotZeroCount As Integer, ByRef IntRef_ZeroCount As Integer)
            Try
                IntRef_NotZeroCount = 0
                IntRef_ZeroCount = 0
                Select Case IntVal_Style
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Unknown
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Hyakaten1Info '   百貨店[仕入]
                        IntRef_NotZeroCount = 3
                        IntRef_ZeroCount = 14
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Hyakaten02Info '   百貨店[タイプ2]
                        IntRef_NotZeroCount = 3
                        IntRef_ZeroCount = 13
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_KaguInfo '   家具統一伝票 'V6.0.0①
                        IntRef_NotZeroCount = 3
                        IntRef_ZeroCount = 13
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_KashiInfo '    菓子統一伝票
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_GyousaiInfo '   業際統一伝票
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeCInfo '   統一伝票C様式
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeEInfo '   統一伝票E様式
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SportsInfo '   スポーツ用品統一伝票
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TurnaroundInfo '   ターンアラウンド用
                        IntRef_NotZeroCount = 3
                        IntRef_ZeroCount = 19
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_GaldenexInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SagawaInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SeinouInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_YubinInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                End Select
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' 訂正位置印刷設定の、0入力以外の初期値
        ''' </summary>
        ''' <param name="IntVal_Style"></param>
        ''' <param name="BlnRef_Ok"></param>
        ''' <param name="StrRet_Name"></param>
        Public Sub SetInitTeiseiNotZeroInfo(ByVal IntVal_Style As CYRIBEX_Strikethrough_DenpyouStyle, ByRef BlnRef_Ok() As Boolean, ByRef StrRet_Name() As String)
            ' Callers pass a flag array sized by GetTeiseiCount, and the name array is resized to
            ' the same length so both are indexed together. If BlnRef_Ok is Nothing, the name
            ' array is left as given. Any style that writes entries then throws, and that
            ' exception is swallowed.
            Try
                If BlnRef_Ok IsNot Nothing Then ReDim StrRet_Name(BlnRef_Ok.Length - 1)

                ' In Visual Basic an empty Case ends there and does not fall through. So styles
                ' such as Style_KashiInfo leave the arrays untouched instead of taking the next
                ' branch's values. Each style that does write entries sets indices 0 to 2 to True,
                ' which is why its not-zero count is 3.
                Select Case IntVal_Style
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Unknown
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Hyakaten1Info '   百貨店[仕入]
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "納品数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "原価金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Hyakaten02Info '   百貨店[タイプ2]
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "発注数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "原価金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_KaguInfo '   家具統一伝票 'V6.0.0①
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_KashiInfo '   菓子統一伝票
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_GyousaiInfo '   業際統一伝票
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeCInfo '    統一伝票C様式
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeEInfo '    統一伝票E様式
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SportsInfo '   スポーツ用品統一伝票
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TurnaroundInfo '   ターンアラウンド用
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "原価金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_GaldenexInfo
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SagawaInfo
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SeinouInfo
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_YubinInfo
                End Select
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' 訂正位置印刷設定の、0入力の初期値
        ''' </summary>
        ''' <param name="IntVal_Style"></param>
        ''' <param name="BlnRef_Ok"></param>
        ''' <param name="StrRet_Name"></param>
        Public Sub SetInitTeiseiZeroInfo(ByVal IntVal_Style As CYRIBEX_Strikethrough_DenpyouStyle, ByRef BlnRef_Ok() As Boolean, ByRef StrRet_Name() As String)
            Try
                ' Same contract as SetInitTeiseiNotZeroInfo, with the length taken from the zero
                ' count: 14 for Style_Hyakaten1Info, 13 for Style_Hyakaten02Info and
                ' Style_KaguInfo, and 19 for Style_TurnaroundInfo.
                If BlnRef_Ok IsNot Nothing Then ReDim StrRet_Name(BlnRef_Ok.Length - 1)
                ' Every branch that writes sets each index up to its count. Quantity, unit-price
                ' and amount columns get True, and corrected and descriptive columns get False.
                ' For example, Style_Hyakaten1Info has six True entries, at 0, 3, 6, 7, 10 and 11.
                Select Case IntVal_Style
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Unknown
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Hyakaten1Info '   百貨店[仕入]
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "発注数量"
                        BlnRef_Ok(1) = False : StrRet_Name(1) = "A欄"
                        BlnRef_Ok(2) = False : StrRet_Name(2) = "品名"
                        BlnRef_Ok(3) = True : StrRet_Name(3) = "納品数量"
                        BlnRef_Ok(4) = False : StrRet_Name(4) = "訂正後納品数量"
                        BlnRef_Ok(5) = False : StrRet_Name(5) = "単位"
                        BlnRef_Ok(6) = True : StrRet_Name(6) = "原価"
                        BlnRef_Ok(7) = True : StrRet_Name(7) = "原金額"
                        BlnRef_Ok(8) = False : StrRet_Name(8) = "訂正原金額"
                        BlnRef_Ok(9) = False : StrRet_Name(9) = "引合"
                        BlnRef_Ok(10) = True : StrRet_Name(10) = "売単価"
                        BlnRef_Ok(11) = True : StrRet_Name(11) = "売金額"
                        BlnRef_Ok(12) = False : StrRet_Name(12) = "訂正売金額"
                        BlnRef_Ok(13) = False : StrRet_Name(13) = "明細D欄"
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_Hyakaten02Info '   百貨店[タイプ2]
                        BlnRef_Ok(0) = False : StrRet_Name(0) = "商品コード"
                        BlnRef_Ok(1) = False : StrRet_Name(1) = "品名"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "発注数量"
                        BlnRef_Ok(3) = False : StrRet_Name(3) = "単位"
                        BlnRef_Ok(4) = False : StrRet_Name(4) = "照合"
                        BlnRef_Ok(5) = False : StrRet_Name(5) = "訂正数"
                        BlnRef_Ok(6) = True : StrRet_Name(6) = "原単価単価"
                        BlnRef_Ok(7) = True : StrRet_Name(7) = "原単価金額"
                        BlnRef_Ok(8) = False : StrRet_Name(8) = "訂正原単価金額"
                        BlnRef_Ok(9) = True : StrRet_Name(9) = "売単価"
                        BlnRef_Ok(10) = True : StrRet_Name(10) = "売価金額"
                        BlnRef_Ok(11) = False : StrRet_Name(11) = "訂正売価金額"
                        BlnRef_Ok(12) = False : StrRet_Name(12) = "備考"
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_KaguInfo '   家具統一伝票 'V6.0.0①
                        BlnRef_Ok(0) = False : StrRet_Name(0) = "商品コード"
                        BlnRef_Ok(1) = False : StrRet_Name(1) = "品名"
                        BlnRef_Ok(2) = False : StrRet_Name(2) = "規格"
                        BlnRef_Ok(3) = True : StrRet_Name(3) = "数量"
                        BlnRef_Ok(4) = False : StrRet_Name(4) = "訂正数量"
                        BlnRef_Ok(5) = False : StrRet_Name(5) = "引合"
                        BlnRef_Ok(6) = True : StrRet_Name(6) = "単価"
                        BlnRef_Ok(7) = True : StrRet_Name(7) = "金額"
                        BlnRef_Ok(8) = False : StrRet_Name(8) = "訂正金額"
                        BlnRef_Ok(9) = True : StrRet_Name(9) = "売単価"
                        BlnRef_Ok(10) = True : StrRet_Name(10) = "売金額"
                        BlnRef_Ok(11) = False : StrRet_Name(11) = "訂正売金額"
                        BlnRef_Ok(12) = False : StrRet_Name(12) = "明細備考"
                    ' These styles write nothing. Their zero count is 0, so AllInit and
                    ' SetInitStyle leave the array Nothing and do not call this routine for them.
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_KashiInfo '   菓子統一伝票
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_GyousaiInfo '   業際統一伝票
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeCInfo '   統一伝票C様式
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TypeEInfo '   統一伝票E様式
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SportsInfo '   スポーツ用品統一伝票
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_TurnaroundInfo '   ターンアラウンド用
                        ' The True entries for this style are at 8, 12, 13, 15 and 16; every other
                        ' index of the 19 is False.
                        BlnRef_Ok(0) = False : StrRet_Name(0) = "品名"
                        BlnRef_Ok(1) = False : StrRet_Name(1) = "規格"
                        BlnRef_Ok(2) = False : StrRet_Name(2) = "商品コード"
                        BlnRef_Ok(3) = False : StrRet_Name(3) = "色"
                        BlnRef_Ok(4) = False : StrRet_Name(4) = "入り数"
                        BlnRef_Ok(5) = False : StrRet_Name(5) = "サイズ"
                        BlnRef_Ok(6) = False : StrRet_Name(6) = "ケース"
                        BlnRef_Ok(7) = False : StrRet_Name(7) = "単位"
                        BlnRef_Ok(8) = True : StrRet_Name(8) = "数量"
                        BlnRef_Ok(9) = False : StrRet_Name(9) = "訂正数量"
                        BlnRef_Ok(10) = False : StrRet_Name(10) = "引合"
                        BlnRef_Ok(11) = False : StrRet_Name(11) = "区分"
                        BlnRef_Ok(12) = True : StrRet_Name(12) = "原単価"
                        BlnRef_Ok(13) = True : StrRet_Name(13) = "原単価金額"
                        BlnRef_Ok(14) = False : StrRet_Name(14) = "訂正原単価金額"
                        BlnRef_Ok(15) = True : StrRet_Name(15) = "売単価"
                        BlnRef_Ok(16) = True : StrRet_Name(16) = "売金額"
                        BlnRef_Ok(17) = False : StrRet_Name(17) = "訂正売金額"
                        BlnRef_Ok(18) = False : StrRet_Name(18) = "備考"
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_GaldenexInfo
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SagawaInfo
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_SeinouInfo
                    Case CYRIBEX_Strikethrough_DenpyouStyle.Style_YubinInfo
                End Select
            Catch ex As Exception

            End Try
        End Sub


    End Class

End Class
