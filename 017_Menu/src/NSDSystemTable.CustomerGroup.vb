' Builds and holds the customer-group settings: one "no group" entry for each slip style value
' from 0 to MAXINDEX, and 256 numbered group entries. Each entry carries a name, a slip style,
' strikethrough flag arrays and calculation/print info. AllInit must run first, because it creates
' every entry and the nested info objects that SetInitStyle and the Name indexer later read or
' overwrite. Per-style sizing goes from GetTeiseiCount, which fixes the array lengths, to
' SetInitTeiseiNotZeroInfo and SetInitTeiseiZeroInfo, which fill in default flags and field names.
' The initialising and lookup methods catch and discard exceptions, so a failure shows only as a
' False result, a Nothing result or a partly filled array.
Option Strict Off
Option Explicit On
Imports SyneLin
Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDCustomerGroup_Info
        Implements ICloneable, IDisposable


        ''' <summary>
        ''' CG_I/N000/グループ指定なしの”グループ指定なし”部分
        ''' </summary>
        ''' <remarks></remarks>
        Public Const StrPub_NoSelectName As String = "グループ指定なし"
        ''' <summary>
        ''' CG_I/N000/グループ指定なしの部分
        ''' </summary>
        ''' <remarks>14</remarks>
        <Xml.Serialization.XmlElement("N000", Order:=0)> _
        Public Cls_NoGroupItem() As NSDCustomerGroupItem_Info = Nothing
        ''' <summary>
        ''' CG_I/N001、N002～N255のグループ設定情報
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement("N001", Order:=1)> _
        Public Cls_Item() As NSDCustomerGroupItem_Info = Nothing


        ''' <summary>
        ''' クローンを作成する
        ''' </summary>
        Public Function Clone() As NSDCustomerGroup_Info
            ' MemberwiseClone makes a shallow copy. The clone shares the same Cls_NoGroupItem and
            ' Cls_Item arrays and their item objects, so an entry edited or disposed through
            ' either instance changes what the other sees.
            Return CType(MemberwiseClone(), NSDCustomerGroup_Info)
        End Function
        ''' <summary>
        ''' The explicit ICloneable implementation forwards to the typed Clone, so callers that go
        ''' through the interface get the same shallow copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Clone()
        End Function



        Public Sub New()

        End Sub

        ''' <summary>
        ''' Clears each numbered entry's name and strikethrough flag arrays, then the entry itself,
        ''' and finally the Cls_Item array. Cls_NoGroupItem and each entry's Cls_CalcPrintInfo are
        ''' not touched. Any exception is discarded, so an exception part way through leaves the
        ''' array partly cleared.
        ''' </summary>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try

                ' Cls_Item is Nothing on an instance that was never initialised or was already
                ' disposed, so calling Dispose a second time does nothing.
                If Cls_Item Is Nothing = False Then

                    For N As Integer = 0 To Cls_Item.Length - 1
                        If Cls_Item(N) Is Nothing = False Then
                            ' 解放処理
                            With Cls_Item(N)
                                .Str_Name = Nothing

                                ' The inner flag arrays are dropped before the info object that
                                ' holds them. Entries whose info object was never created skip
                                ' this step.
                                If .Cls_PrintStrikethroughInfo Is Nothing = False Then
                                    If .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero Is Nothing = False Then
                                        .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                                    End If
                                    If .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero Is Nothing = False Then
                                        .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                                    End If
                                    .Cls_PrintStrikethroughInfo = Nothing
                                End If
                            End With
                            Cls_Item(N) = Nothing
                        End If
                    Next

                    Cls_Item = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Because this is the Default property, instance(5) reads or writes the name of group 5.
        ''' Indexes outside 0..255 read as Nothing, and writes to them are ignored. Inside that
        ''' range there is no guard, so Cls_Item must already hold an entry at the index, as it does
        ''' after AllInit. A read also needs Str_Name to be set, or the exception reaches the
        ''' caller. XmlIgnore keeps this property out of serialization.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Default Public Property Name(ByVal IntVal_Index As Integer) As String
            Get
                Dim RtnStr As String = Nothing

                Select Case IntVal_Index
                    Case Is < 0, Is > 255
                    Case Else
                        ' String.Clone returns the same instance. Strings are immutable, so the
                        ' caller still cannot change the stored name through the result.
                        RtnStr = CType(Cls_Item(IntVal_Index).Str_Name.Clone, String)
                End Select

                Return RtnStr
            End Get
            Set(ByVal Value As String)
                Select Case IntVal_Index
                    Case Is < 0, Is > 255
                    Case Else
                        Cls_Item(IntVal_Index).Str_Name = Value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Rebuilds both arrays from scratch and throws away any previous contents. Returns True
        ''' only when every step completed. An exception returns False and keeps whatever was built
        ''' up to that point.
        ''' </summary>
        Public Function AllInit() As Boolean
            AllInit = False
            Try
                ' An upper bound of MAXINDEX gives MAXINDEX+1 entries, so index N lines up
                ' directly with the style whose value is N.
                ReDim Cls_NoGroupItem(NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.MAXINDEX)
                For N As Integer = 0 To Cls_NoGroupItem.Length - 1
                    Cls_NoGroupItem(N) = New NSDCustomerGroupItem_Info
                    With Cls_NoGroupItem(N)
                        ' Names are numbered from 1: entry 0 gets the no-selection name followed
                        ' by "1", entry 1 gets it followed by "2", and so on.
                        .Str_Name = StrPub_NoSelectName & (N + 1).ToString
                        .Cls_PrintStrikethroughInfo = New NSDPrintStrikethroughInfo
                        .Cls_CalcPrintInfo = New NSDCalcPrintInfo
                        ' Casting the loop index to a style relies on the style values running
                        ' without gaps from 0 to MAXINDEX.
                        .Int_CustomerStyle = CType(N, NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle)

                        Dim IntSetCount_NotZero As Integer = 0
                        Dim IntSetCount_Zero As Integer = 0
                        Dim StrSetName() As String = Nothing
                        ' These helpers are called on the shared
                        ' Mdl_Common.ClsPub_Table.MyCustomerGroupInfo instance rather than on Me,
                        ' so that global table must already exist. GetTeiseiCount and the two
                        ' SetInitTeisei helpers use only their arguments, so they give the same
                        ' result on either instance.
                        Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.GetTeiseiCount(.Int_CustomerStyle, IntSetCount_NotZero, IntSetCount_Zero)

                        ' A style with no items keeps Nothing here, not an empty array, so code
                        ' that reads these flags has to check for Nothing first.
                        If IntSetCount_NotZero = 0 Then
                            ' 1項目も無し
                            .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                        Else
                            ' A count of N gives an upper bound of N-1, so there are exactly N
                            ' flags, all False until the fill helper sets its defaults. StrSetName
                            ' receives the field names but is not kept beyond this iteration.
                            ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(IntSetCount_NotZero - 1)
                            Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiNotZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero, StrSetName)
                        End If

                        If IntSetCount_Zero = 0 Then
                            ' 1項目も無し
                            .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                        Else
                            ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(IntSetCount_Zero - 1)
                            Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero, StrSetName)
                        End If

                        ' Writes the calculation/print defaults for this style into the
                        ' Cls_CalcPrintInfo that was just created.
                        Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.SetInitCalcPrintInfo(.Int_CustomerStyle, .Cls_CalcPrintInfo)

                    End With
                Next

                ' Creates 256 numbered groups, indexes 0 to 255, the same range the Name indexer
                ' accepts.
                ReDim Cls_Item(255)
                For N As Integer = 0 To Cls_Item.Length - 1
                    Cls_Item(N) = New NSDCustomerGroupItem_Info
                    With Cls_Item(N)
                        ' Entry 0 gets the bare no-selection name. The others are zero-padded to
                        ' three digits: N=7 gives "グループ007" and N=255 gives "グループ255".
                        If N = 0 Then
                            .Str_Name = StrPub_NoSelectName
                        Else
                            .Str_Name = "グループ" & N.ToString.PadLeft(3, "0"c)
                        End If
                    End With
                    ' Numbered groups get only empty info objects. Their style and flag arrays
                    ' stay at their defaults until SetInitStyle is called for them.
                    Cls_Item(N).Cls_PrintStrikethroughInfo = New NSDPrintStrikethroughInfo
                    Cls_Item(N).Cls_CalcPrintInfo = New NSDCalcPrintInfo
                Next

                ' This line runs only if nothing above threw an exception.
                AllInit = True
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Assigns a slip style to numbered group IntVal_No and rebuilds that group's strikethrough
        ''' flags and calc/print info for the style. It does this the same way AllInit does for the
        ''' no-group entries, but through this instance's own helpers. Returns True only when the
        ''' index is valid and no exception occurred. The entry's Cls_PrintStrikethroughInfo must
        ''' already exist, which AllInit ensures.
        ''' </summary>
        Public Function SetInitStyle( _
                ByVal IntVal_No As Integer, _
                ByVal IntVal_Style As NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle _
            ) As Boolean
            SetInitStyle = False
            Try
                If Cls_Item Is Nothing = True Then
                Else
                    Select Case IntVal_No
                        ' The bounds come from the actual array length. With 256 entries, 0..255
                        ' is accepted, while -1 or 256 returns False and changes nothing.
                        Case Is < 0, Is > Cls_Item.Length - 1
                        Case Else
                            With Cls_Item(IntVal_No)
                                .Int_CustomerStyle = IntVal_Style
                                Dim IntSetCount_NotZero As Integer = 0
                                Dim IntSetCount_Zero As Integer = 0
                                Dim StrSetName() As String = Nothing
                                GetTeiseiCount(.Int_CustomerStyle, IntSetCount_NotZero, IntSetCount_Zero)
                                If IntSetCount_NotZero = 0 Then
                                    ' 1項目も無し
                                    .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                                Else
                                    ' Any earlier flags for this group, including user changes,
                                    ' are replaced by the style's defaults. The fill helper writes
                                    ' fixed positions, so the count must cover them; for example,
                                    ' the Hyakaten1 zero-correction fill writes indexes 0 to 13.
                                    ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(IntSetCount_NotZero - 1)
                                    SetInitTeiseiNotZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero, StrSetName)
                                End If
                                If IntSetCount_Zero = 0 Then
                                    ' 1項目も無し
                                    .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                                Else
                                    ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(IntSetCount_Zero - 1)
                                    SetInitTeiseiZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero, StrSetName)
                                End If
                                SetInitCalcPrintInfo(.Int_CustomerStyle, .Cls_CalcPrintInfo)
                            End With
                            ' This is reached only after the style, both flag arrays and the
                            ' calc/print info have all been set without an exception.
                            SetInitStyle = True
                    End Select
                End If
            Catch ex As Exception

            End Try
        End Function


        ''' <summary>
        ''' Builds the list of slip header kinds that the company has enabled, each paired with a
        ''' display name, in ascending header-kind order. Returns Nothing when no flag is True, or
        ''' when reading BlnCls_DenpyouUsedHeader throws (for example, when it is Nothing), because
        ''' that exception is swallowed.
        ''' </summary>
        Public Function GetDenpyouStyleList() As NSD_GroupItemInfo()
            GetDenpyouStyleList = Nothing
            Try
                Dim IntCount As Integer = 0
                ' The flag index N also serves as the header-kind value, so each position in the
                ' flag array must match the enum value it stands for.
                For N As Integer = 0 To Mdl_Common.ClsPub_Table.MyCompanyInfo.BlnCls_DenpyouUsedHeader.Length - 1
                    If Mdl_Common.ClsPub_Table.MyCompanyInfo.BlnCls_DenpyouUsedHeader(N) = True Then
                        ' The list grows by one for each enabled kind. For example, flags True at
                        ' 0, 3 and 5 give three entries with header kinds 0, 3 and 5.
                        ReDim Preserve GetDenpyouStyleList(IntCount)
                        Dim ItemWk As New NSD_GroupItemInfo : GetDenpyouStyleList.SetValue(ItemWk, IntCount)
                        ItemWk.IntCls_HeaderStyle = CType(N, NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)
                        ' An index with no matching Case leaves StrCls_Name unassigned here.
                        Select Case N
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
                                ItemWk.StrCls_Name = "未選択"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                                ItemWk.StrCls_Name = "百貨店[仕入]"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                                ItemWk.StrCls_Name = "百貨店[タイプⅡ型]"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                                ItemWk.StrCls_Name = "家具統一伝票"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                                ItemWk.StrCls_Name = "菓子統一伝票"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                                ItemWk.StrCls_Name = "業際統一伝票"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                                ItemWk.StrCls_Name = "統一伝票C様式"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                                ItemWk.StrCls_Name = "統一伝票E様式"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                                ItemWk.StrCls_Name = "スポーツ用品統一伝票"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                                ItemWk.StrCls_Name = "ターンアラウンド用"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Galdenex
                                ItemWk.StrCls_Name = "ヤマト運輸"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sagawa
                                ItemWk.StrCls_Name = "佐川急便"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Seinou
                                ItemWk.StrCls_Name = "西濃運輸"
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Yupack
                                ItemWk.StrCls_Name = "日本郵便"
                        End Select

                        ' IntCount moves on only for enabled kinds, so it always points at the
                        ' next free slot.
                        IntCount += 1
                    End If
                Next

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' 訂正範囲の値が設定されているものの数を取得する
        ''' </summary>
        ''' <param name="IntVal_Style">設定値</param>
        ''' <param name="IntRef_NotZeroCount">戻し値（訂正０以外）</param>
        ''' <param name="IntRef_ZeroCount">戻し値（訂正０）</param>
        ''' <remarks></remarks>
        Public Sub GetTeiseiCount( _
                ByVal IntVal_Style As NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle, _
                ByRef IntRef_NotZeroCount As Integer, _
                ByRef IntRef_ZeroCount As Integer _
            )
            Try

                ' Both outputs are reset before the Select, so Style_Unknown and any style without
                ' a Case return 0 and 0.
                IntRef_NotZeroCount = 0
                IntRef_ZeroCount = 0
                ' Seven styles take their counts from the matching CYRIBEX_Strikethrough_*
                ' constants. The other listed styles give zero for both counts, and callers treat
                ' zero as "no flag array" and skip the fill step.
                Select Case IntVal_Style
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info
                        IntRef_NotZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_Hyakaten1Info.Teisei_Not_Zero_Count
                        IntRef_ZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_Hyakaten1Info.Teisei_Zero_Count
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info
                        IntRef_NotZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_Hyakaten02Info.Teisei_Not_Zero_Count
                        IntRef_ZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_Hyakaten02Info.Teisei_Zero_Count
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo
                        IntRef_NotZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_KaguInfo.Teisei_Not_Zero_Count
                        IntRef_ZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_KaguInfo.Teisei_Zero_Count
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo
                        IntRef_NotZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_KashiInfo.Teisei_Not_Zero_Count
                        IntRef_ZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_KashiInfo.Teisei_Zero_Count
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo
                        IntRef_NotZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_GyousaiInfo.Teisei_Not_Zero_Count
                        IntRef_ZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_GyousaiInfo.Teisei_Zero_Count
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeEInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SportsInfo
                        IntRef_NotZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_SportsInfo.Teisei_Not_Zero_Count
                        IntRef_ZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_SportsInfo.Teisei_Zero_Count
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo
                        IntRef_NotZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_TurnaroundInfo.Teisei_Not_Zero_Count
                        IntRef_ZeroCount = NSDCustomerGroup_Info.CYRIBEX_Strikethrough_TurnaroundInfo.Teisei_Zero_Count
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GaldenexInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SagawaInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SeinouInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_YubinInfo
                        IntRef_NotZeroCount = 0
                        IntRef_ZeroCount = 0
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown
                        ' 無し
                End Select
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' 訂正０以外の項目名を取得する
        ''' </summary>
        ''' <param name="IntVal_Style">伝票種類</param>
        ''' <remarks></remarks>
        Public Sub SetInitTeiseiNotZeroInfo( _
                ByVal IntVal_Style As NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle, _
                ByRef BlnRef_Ok() As Boolean, _
                ByRef StrRet_Name() As String _
            )
            Try
                ' When a flag array is given, the name array is always reallocated to the same
                ' length, so name i describes flag i. When BlnRef_Ok is Nothing, StrRet_Name keeps
                ' whatever the caller passed in.
                If BlnRef_Ok Is Nothing = True Then
                Else
                    ReDim StrRet_Name(BlnRef_Ok.Length - 1)
                End If

                ' Only four styles write defaults, all at indexes 0 to 2, so for them the flag
                ' array needs at least three entries. A shorter array or Nothing raises an
                ' exception that is caught, leaving the later flags unset. Kashi, Gyousai and
                ' Sports have no Case here, so their flags stay False and their names stay
                ' Nothing.
                Select Case IntVal_Style
                    ' For each of the four styles handled, all three non-zero-correction flags
                    ' default to True. Only the first name differs between them.
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info
                        '(１　百貨店型式）
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "納品数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "原価金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info
                        '(２　百貨店型式）
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "発注数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "原価金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo
                        BlnRef_Ok(0) = True : StrRet_Name(0) = "数量"
                        BlnRef_Ok(1) = True : StrRet_Name(1) = "原価金額"
                        BlnRef_Ok(2) = True : StrRet_Name(2) = "売価金額"


                    ' With the callers in this class, these cases are not reached: GetTeiseiCount
                    ' reports zero for these styles, and the callers skip the fill.
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GaldenexInfo
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SagawaInfo
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SeinouInfo
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_YubinInfo
                        ' 無し
                End Select
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' 訂正０の項目名を取得する
        ''' </summary>
        ''' <param name="IntVal_Style">伝票種類</param>
        ''' <remarks></remarks>
        Public Sub SetInitTeiseiZeroInfo( _
                ByVal IntVal_Style As NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle, _
                ByRef BlnRef_Ok() As Boolean, _
                ByRef StrRet_Name() As String _
            )
            Try
                ' As in the non-zero version, the name array is resized to match the flags only
                ' when a flag array is supplied.
                If BlnRef_Ok Is Nothing = True Then
                Else
                    ReDim StrRet_Name(BlnRef_Ok.Length - 1)
                End If

                ' Each style writes a fixed number of positions: Hyakaten1 writes 14 (0..13),
                ' Hyakaten02 and Kagu write 13 (0..12), and Turnaround writes 19 (0..18). The
                ' array sized by GetTeiseiCount must be at least that long, or the caught
                ' exception leaves the later positions unset. Kashi, Gyousai and Sports have no
                ' Case, so their flags stay False. In every handled style, the positions whose
                ' names start with 訂正 default to False.
                Select Case IntVal_Style

                    ' True marks a position that is struck through by default. Here positions 0,
                    ' 3, 6, 7, 10 and 11 start True and the other eight start False.
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info
                        '(１　百貨店型式）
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
                    ' Five of the thirteen positions start True: 2, 6, 7, 9 and 10.
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info
                        '(２　百貨店型式）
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

                    ' Five of the thirteen positions start True: 3, 6, 7, 9 and 10. The three
                    ' correction columns at 4, 8 and 11 stay False.
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo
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
                    ' This style has the largest layout. Only positions 8, 12, 13, 15 and 16 start
                    ' True, and the remaining fourteen descriptive or correction columns start
                    ' False.
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo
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
                    ' As in the non-zero version, these styles get zero counts from
                    ' GetTeiseiCount, so callers in this class never reach these cases.
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GaldenexInfo
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SagawaInfo
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SeinouInfo
                        ' 無し
                    Case NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_YubinInfo
                        ' 無し

                End Select
            Catch ex As Exception
            End Try
        End Sub

    End Class

End Class
