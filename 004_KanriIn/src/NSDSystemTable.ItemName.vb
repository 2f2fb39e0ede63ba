' Defines XML-serializable records nested in NSDSystemTable: output-column descriptors with
' optional value mappings, input-grid column descriptors, and a shared customer record. Most
' constructors take a positional Object array, where the element index picks the field. Values
' that are not numeric usually leave the field's default. Exceptions are swallowed, so bad input
' gives a partly filled object instead of an error. An NSDOut_ItemName can carry an
' NSDOut_ItemName_ValueInfo, which holds an array of NSDOut_ItemName_ValueEntry, and
' NSDOut_ItemNameInfo builds two preset ValueInfo objects. Serialized layout depends on the short
' element names and explicit Order values, so XML written under one set of names will not map back
' after they are renamed.
Option Explicit On

Imports KanriIn.NSDDataFile
Imports KanriIn.NSDSystemTable.NSDCustomerGroup_Info

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDOut_ItemName

        <System.Xml.Serialization.XmlElement("N000", order:=0)> Public OutName As String = Nothing
        <System.Xml.Serialization.XmlElement("N001", order:=1)> Public InsideName As String = Nothing
        ''' <summary>
        ''' A value of -1 means the constructor never reached this index, because the array had
        ''' fewer than three or four elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N002", order:=2)> Public OutWidth As Integer = -1
        <System.Xml.Serialization.XmlElement("N003", order:=3)> Public ColNo As Integer = -1
        <System.Xml.Serialization.XmlElement("N004", order:=4)> Public DispName As String = Nothing
        <System.Xml.Serialization.XmlElement("N005", order:=5)> Public RunNo As NSD_OutItemRunStyle = NSD_OutItemRunStyle.Run_Normal
        <System.Xml.Serialization.XmlElement("N006", order:=6)> Public Format As String = Nothing
        ''' <summary>
        ''' "@" is Excel's text number format, and the array constructor puts it back whenever an
        ''' empty value is given.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N007", order:=7)> Public ExcelFormat As String = "@"
        ''' <summary>
        ''' The array constructor never sets this field; it is filled by assignment or
        ''' deserialization, for example with a ValueInfo from NSDOut_ItemNameInfo.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N008", order:=8)> Public ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
        <System.Xml.Serialization.XmlElement("N009", order:=9)> Public DefaultOnOff As Boolean = True
        <System.Xml.Serialization.XmlElement("N010", order:=10)> Public ConnectedTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        <System.Xml.Serialization.XmlElement("N011", order:=11)> Public Alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet
        <System.Xml.Serialization.XmlElement("N012", order:=12)> Public StyleNo As Integer = 0
        <System.Xml.Serialization.XmlElement("N013", order:=13)> Public OtherLinkTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        ''' <summary>
        ''' These two flags, like ValueInfo and OtherLinkTableNo's default, are not touched by the
        ''' array constructor; they come only from XML or direct assignment.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N014", order:=14)> Public CutCrlf_OutDisp As Boolean = True
        <System.Xml.Serialization.XmlElement("N015", order:=15)> Public CutCrlf_ExcelDisp As Boolean = True

        ''' <summary>
        ''' XmlIgnore keeps this field out of the XML, so a deserialized item always reports OutName
        ''' from ToString until the field is set again.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public IntCls_ToStringNo As Integer = 0
        ''' <summary>
        ''' Element i of Obj_Data fills field i in the order of the Case labels, and elements past
        ''' index 13 are ignored. A Nothing array throws on Length and is caught, which leaves every
        ''' default. Indexes 0 to 4, 10, and the numeric branch of 5 have no inner Try, so one
        ''' failed conversion ends the loop. For example, "abc" at index 2 throws on the Integer
        ''' assignment, and indexes 3 to 13 keep their defaults.
        ''' </summary>
        Public Sub New(ByVal Obj_Data() As Object)
            Dim ii_PG As Integer
            Try
                For ii_PG = 0 To Obj_Data.Length - 1
                    Select Case ii_PG
                        Case 0 '項目名（外部）
                            OutName = Obj_Data(ii_PG)
                        Case 1 '項目名（内部）
                            InsideName = Obj_Data(ii_PG)
                        Case 2 '出力幅
                            OutWidth = Obj_Data(ii_PG)
                        Case 3 '項目列
                            ColNo = Obj_Data(ii_PG)
                        Case 4 '表示名
                            DispName = Obj_Data(ii_PG)
                        Case 5 '実行区分
                            ' A non-numeric value is compared against the three run-style members.
                            ' A value that matches none of them, or whose comparison throws, falls
                            ' back to Run_Normal. A numeric value is assigned without any check
                            ' against the defined members.
                            If IsNumeric(Obj_Data(ii_PG)) = False Then
                                Try
                                    Select Case Obj_Data(ii_PG)
                                        Case NSD_OutItemRunStyle.Run_Normal, NSD_OutItemRunStyle.Run_DummyItem, NSD_OutItemRunStyle.Run_CountNo
                                            RunNo = Obj_Data(ii_PG)
                                        Case Else
                                            RunNo = NSD_OutItemRunStyle.Run_Normal
                                    End Select
                                Catch ex As Exception
                                    RunNo = NSD_OutItemRunStyle.Run_Normal
                                End Try
                            Else
                                RunNo = Obj_Data(ii_PG)
                            End If

                        Case 6 '文字変換区分
                            ' Index 6 picks which name ToString returns; a missing or non-numeric
                            ' value means mode 0, which is OutName.
                            If IsNumeric(Obj_Data(ii_PG)) = False Then
                                IntCls_ToStringNo = 0
                            Else
                                IntCls_ToStringNo = Obj_Data(ii_PG)
                            End If
                        Case 7 '書式
                            Format = Obj_Data(ii_PG)
                            ' An empty string is stored as Nothing, so later code only has to test
                            ' for Nothing. A Nothing element also ends up as Nothing.
                            If String.IsNullOrEmpty(Format) = True Then Format = Nothing
                        Case 8 'Excel指定書式
                            ExcelFormat = Obj_Data(ii_PG)
                            If String.IsNullOrEmpty(ExcelFormat) = True Then ExcelFormat = "@"
                        Case 9 'デフォルトチェックON
                            ' Once index 9 is present, the True default is replaced by the IsBool
                            ' result, with False as the fallback.
                            DefaultOnOff = IsBool(IsBool(Obj_Data(ii_PG), False), False)
                        Case 10 '連動する入力帳名
                            ' A non-numeric value leaves Tbl_Unknown. A numeric value is cast
                            ' without checking that it names a defined table.
                            If IsNumeric(Obj_Data(ii_PG)) = True Then
                                ConnectedTableNo = CType(Obj_Data(ii_PG), NSDSystemTable.TableNo)
                            End If
                        Case 11 'アライメント
                            ' Indexes 11 to 13 each have their own Try, so a failed cast there
                            ' only leaves that one field at its default, and the loop goes on with
                            ' the next index.
                            If IsNumeric(Obj_Data(ii_PG)) = True Then
                                Try
                                    Alignment = CType(Obj_Data(ii_PG), DataGridViewContentAlignment)
                                Catch ex As Exception

                                End Try
                            End If
                        Case 12 'スタイル番号
                            If IsNumeric(Obj_Data(ii_PG)) = True Then
                                Try
                                    StyleNo = Obj_Data(ii_PG)
                                Catch ex As Exception

                                End Try
                            End If
                        Case 13 'その他の項目数字のフィールドがあるかどうかの台帳No
                            If IsNumeric(Obj_Data(ii_PG)) = True Then
                                Try
                                    OtherLinkTableNo = CType(Obj_Data(ii_PG), NSDSystemTable.TableNo)
                                Catch ex As Exception

                                End Try
                            End If
                    End Select
                Next ii_PG
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Mode 1 returns InsideName and mode 2 returns DispName. Mode 0 and any other number, such
        ''' as 5, fall back to OutName.
        ''' </summary>
        Public Overrides Function ToString() As String
            Select Case IntCls_ToStringNo
                Case 0
                    Return OutName
                Case 1
                    Return InsideName
                Case 2
                    Return DispName
                Case Else
                    Return OutName
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Describes how an output item's stored value is turned into display text. The builders in
    ''' NSDOut_ItemNameInfo keep ValueCount equal to the length of ValueEntry.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("ItemVI")> Public Class NSDOut_ItemName_ValueInfo
        <System.Xml.Serialization.XmlElement("V000", Order:=0)> Public ValueStyle As NSD_OutItemValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue
        ''' <summary>
        ''' The builders size ValueEntry with ReDim to ValueCount - 1, so a count of 3 gives indexes
        ''' 0 to 2.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("V001", Order:=1)> Public ValueCount As Integer = 0
        <System.Xml.Serialization.XmlElement("V002", Order:=2)> Public ValueEntry() As NSDOut_ItemName_ValueEntry = Nothing
        ''' <summary>
        ''' Nothing in these classes sets this field, so it stays -1 unless it is assigned elsewhere
        ''' or read from XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("V003", Order:=3)> Public Int_GroupNo As Integer = -1
    End Class

    ''' <summary>
    ''' One row of a value mapping: an internal value with its display value, or a link to a field
    ''' of another table.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("IVE")> Public Class NSDOut_ItemName_ValueEntry
        <System.Xml.Serialization.XmlElement("VE00", Order:=0)> Public InsideValue As Object = Nothing
        <System.Xml.Serialization.XmlElement("VE01", Order:=1)> Public DispValue As Object = Nothing
        <System.Xml.Serialization.XmlElement("VE02", Order:=2)> Public LinkTableNo As Integer = 0
        <System.Xml.Serialization.XmlElement("VE03", Order:=3)> Public LinkFieldName As String = Nothing
        ''' <summary>
        ''' StartCountNo and NoAddCounter default to 1 and keep that value unless a numeric element
        ''' is given at index 4 or 5.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("VE04", Order:=4)> Public StartCountNo As Integer = 1
        <System.Xml.Serialization.XmlElement("VE05", Order:=5)> Public NoAddCounter As Integer = 1
        Public Sub New()
            Try

            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Reads a positional array: 0 is the internal value, 1 the display value, 2 the link
        ''' table, 3 the link field, 4 the start count, and 5 the increment. The two-element arrays
        ''' used by GetItemNameValueInfo_UseInfo fill only the first two, and the rest keep their
        ''' defaults.
        ''' </summary>
        Public Sub New(ByVal Obj_Data() As Object)
            Try
                Dim ii As Integer
                For ii = 0 To Obj_Data.Length - 1
                    Select Case ii
                        Case 0 '内部的数値
                            '内部的数値
                            InsideValue = Obj_Data(ii)
                        Case 1 '表示値
                            '表示値
                            DispValue = Obj_Data(ii)
                        ' A numeric string is parsed, and a non-numeric string leaves 0. Any other
                        ' type is assigned directly, and if that throws, the loop ends early.
                        Case 2 '連動する台帳No
                            If TypeOf Obj_Data(ii) Is String = True Then
                                If IsNumeric(Obj_Data(ii)) = True Then
                                    LinkTableNo = Convert.ToInt32(Obj_Data(ii))
                                End If
                            Else
                                LinkTableNo = Obj_Data(ii)
                            End If
                            ' A zero link means no link and is left as is. A non-zero number is
                            ' stored negated, so "5" becomes -5.
                            If LinkTableNo = 0 Then Continue For
                            LinkTableNo = LinkTableNo * -1
                        Case 3 'リンクするフィールド名
                            LinkFieldName = Obj_Data(ii)
                        Case 4 '開始台帳No
                            ' A non-numeric start count keeps the default of 1. Convert.ToInt32
                            ' rounds a decimal string such as "2.5" to the nearest even number,
                            ' which is 2.
                            If IsNumeric(Obj_Data(ii)) = False Then Continue For
                            StartCountNo = Convert.ToInt32(Obj_Data(ii))
                        Case 5 '採番ならOK-データ増加数
                            If IsNumeric(Obj_Data(ii)) = False Then Continue For
                            NoAddCounter = Convert.ToInt32(Obj_Data(ii))
                    End Select
                Next ii
            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Builds ready-made ValueInfo objects for common output columns.
    ''' </summary>
    Public Class NSDOut_ItemNameInfo
        ''' <summary>
        ''' Maps the three usage kinds (in use, stopped, deleted) to their Japanese labels, using
        ''' the style that swaps an internal number for its display text. A failure partway through
        ''' still returns the object, with whatever entries were already set.
        ''' </summary>
        Public Function GetItemNameValueInfo_UseInfo() As NSDOut_ItemName_ValueInfo
            Dim uc_Obj As New NSDOut_ItemName_ValueInfo
            Try
                With uc_Obj
                    .ValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue
                    .ValueCount = 3
                    ReDim .ValueEntry(.ValueCount - 1)
                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {NSD_DATA_USE_KIND.USE_OK, "使用中"})
                    .ValueEntry(1) = New NSDOut_ItemName_ValueEntry(New Object() {NSD_DATA_USE_KIND.USE_STOP, "停止中"})
                    .ValueEntry(2) = New NSDOut_ItemName_ValueEntry(New Object() {NSD_DATA_USE_KIND.USE_DELETE, "削除"})
                End With
            Catch ex As Exception

            End Try
            Return uc_Obj
        End Function
        ''' <summary>
        ''' Builds a single-entry mapping that fetches a linked field. LinkTableNo is assigned
        ''' straight from the enum, so unlike the array constructor, which negates it, it keeps its
        ''' sign here. The parameter name StrVal_FiledName is used as written.
        ''' </summary>
        Public Function GetItemNameValueInfo_LinkData(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal StrVal_FiledName As String) As NSDOut_ItemName_ValueInfo
            Dim uc_Obj As New NSDOut_ItemName_ValueInfo
            Try
                With uc_Obj
                    .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                    .ValueCount = 1
                    ReDim .ValueEntry(.ValueCount - 1)
                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry
                    .ValueEntry(0).LinkTableNo = IntVal_TableNo
                    .ValueEntry(0).LinkFieldName = StrVal_FiledName
                End With
            Catch ex As Exception

            End Try
            Return uc_Obj
        End Function

    End Class

    ''' <summary>
    ''' Holds the column descriptors of an input grid. Items stays Nothing until it is assigned.
    ''' </summary>
    Public Class NSDWrite_ItemNames
        Public Items() As NSDSystemTable.NSDWrite_ItemName = Nothing

        Public Sub New()

        End Sub
    End Class
    ''' <summary>
    ''' Describes one input-grid column: its position, data kind, width, and how editing it affects
    ''' other cells.
    ''' </summary>
    Public Class NSDWrite_ItemName
        Public IndexNo As Integer = -1      '項目No
        Public DataStyle As Integer = 0     '項目区分
        Public DispWidth As Integer = 0     '表示幅
        ''' <summary>
        ''' The array constructor never sets FieldInfo; it must be assigned separately.
        ''' </summary>
        Public FieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
        Public OtherCellChangeStyle As NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
        Public ChangeOtherCellNotInputString As Boolean = False
        Public ChangeOtherCellNo() As Integer = Nothing
        Public SourceOtherCellNo() As Integer = Nothing
        Public Sub New()
            Try

            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' The array order differs from the field order. Index 0 is DispWidth, 1 is IndexNo, 2 is
        ''' DataStyle, 3 is OtherCellChangeStyle, 4 is the input-only flag, 5 fills
        ''' ChangeOtherCellNo, and 6 fills SourceOtherCellNo. A non-numeric value at index 0 to 3
        ''' leaves that field's default.
        ''' </summary>
        Public Sub New(ByVal Obj_Data() As Object)
            Dim ii As Integer
            Dim Ary_ItemNo() As Integer
            Dim Ary_StrSpl() As String
            Dim ii_PG As Integer
            Try
                For ii = 0 To Obj_Data.Length - 1
                    Select Case ii
                        Case 0 'DispWidth
                            If IsNumeric(Obj_Data(ii)) = True Then
                                DispWidth = Obj_Data(ii)
                            End If
                        Case 1 '項目No
                            If IsNumeric(Obj_Data(ii)) = True Then
                                IndexNo = Obj_Data(ii)
                            End If
                        Case 2 '項目区分
                            If IsNumeric(Obj_Data(ii)) = True Then
                                DataStyle = Obj_Data(ii)
                            End If
                        Case 3 'Other HENKAN STYLE
                            If IsNumeric(Obj_Data(ii)) = True Then
                                OtherCellChangeStyle = Obj_Data(ii)
                            End If
                        Case 4 '値が入力されている場合のみ処理する
                            ChangeOtherCellNotInputString = IsBool(Obj_Data(ii), False)
                        ' Turns a "+"-separated list into cell numbers. For example, "3+-1+7+x"
                        ' splits into 3, -1, 7 and x; the -1 and the non-numeric x are dropped,
                        ' giving {3, 7}. A non-string value such as the integer 4 becomes {4}
                        ' through ToString. A Nothing value, or one with no usable number, leaves
                        ' the field Nothing rather than an empty array. Ary_ItemNo is reset for
                        ' each index, so index 6 never inherits the list from index 5.
                        Case 5, 6
                            Ary_ItemNo = Nothing
                            If Obj_Data(ii) Is Nothing = False Then
                                Ary_StrSpl = Nothing
                                If TypeOf Obj_Data(ii) Is String = True Then
                                    Ary_StrSpl = Obj_Data(ii).Split("+")
                                Else
                                    ReDim Ary_StrSpl(0)
                                    Ary_StrSpl(0) = Obj_Data(ii).ToString
                                End If
                                For ii_PG = 0 To Ary_StrSpl.Length - 1
                                    If NSDIsNullOrEmpty(Ary_StrSpl(ii_PG)) = False Then
                                        If IsNumeric(Ary_StrSpl(ii_PG)) = True Then
                                            If Ary_StrSpl(ii_PG) = "-1" Then
                                                Continue For
                                            End If
                                            If Ary_ItemNo Is Nothing = True Then
                                                ReDim Ary_ItemNo(0)
                                            Else
                                                ' Each accepted number grows the array by one, and
                                                ' ReDim Preserve keeps the numbers already
                                                ' collected.
                                                ReDim Preserve Ary_ItemNo(Ary_ItemNo.Length)
                                            End If
                                            Ary_ItemNo(Ary_ItemNo.Length - 1) = Convert.ToInt32(Ary_StrSpl(ii_PG))
                                        End If
                                    End If
                                Next ii_PG
                            End If
                            ' The same parsed list goes to the changed-cell list for index 5 and
                            ' to the source-cell list for index 6.
                            Select Case ii
                                Case 5
                                    ChangeOtherCellNo = Ary_ItemNo
                                Case 6
                                    SourceOtherCellNo = Ary_ItemNo
                            End Select

                    End Select
                Next ii
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Common record for customers, suppliers and staff, told apart by Int_CustomerKind and
    ''' serialized under the root CT001.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("CT001")> Public Class NSDTbl_CustomerCommonInfo
        Implements ICloneable

        <System.Xml.Serialization.XmlElement("CTKIND", Order:=0)> Public Int_CustomerKind As Integer = 1 '１：顧客　２：仕入先　３：社員マスター

        <System.Xml.Serialization.XmlElement("N001", Order:=1)> Public Str_No As String = Nothing '顧客コード
        <System.Xml.Serialization.XmlElement("N002", Order:=2)> Public Str_RName As String = Nothing '略称
        <System.Xml.Serialization.XmlElement("N003", Order:=3)> Public Str_Furigana As String = Nothing 'フリガナ
        <System.Xml.Serialization.XmlElement("N004", Order:=4)> Public Str_ZipCode As String = Nothing '郵便番号
        <System.Xml.Serialization.XmlElement("N005", Order:=5)> Public Str_Address As String = Nothing '住所
        <System.Xml.Serialization.XmlElement("N006", Order:=6)> Public Str_Tel_1 As String = Nothing '電話番号１
        <System.Xml.Serialization.XmlElement("N007", Order:=7)> Public Str_Tel_2 As String = Nothing '電話番号２
        <System.Xml.Serialization.XmlElement("N008", Order:=8)> Public Str_Tel_3 As String = Nothing '電話番号３
        <System.Xml.Serialization.XmlElement("N009", Order:=9)> Public Str_Okurijyou_Name As String = Nothing '送り状　顧客コード名
        <System.Xml.Serialization.XmlElement("N010", Order:=10)> Public Bln_Okurijyou_Otodokesaki As Boolean = False '送り状　お届け先印刷
        <System.Xml.Serialization.XmlElement("N011", Order:=11)> Public Bln_Okurijyou_Irainushi As Boolean = False '送り状　依頼主印刷
        <System.Xml.Serialization.XmlElement("N012", Order:=12)> Public Bln_Okurijyou_Triatukai As Boolean = False '送り状　取扱店

        <System.Xml.Serialization.XmlElement("N013", Order:=13)> Public Str_Name As String = Nothing '請求書発行名
        ''' <summary>
        ''' Up to three sets of closing day, billing month and billing day are kept as strings, so
        ''' nothing here checks that they are numbers.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N014", Order:=14)> Public Str_SimeDay1 As String = Nothing '締め日１
        <System.Xml.Serialization.XmlElement("N015", Order:=15)> Public Str_SeikyuMonth1 As String = Nothing '請求月１
        <System.Xml.Serialization.XmlElement("N016", Order:=16)> Public Str_SeikyuDay1 As String = Nothing '請求日１
        <System.Xml.Serialization.XmlElement("N017", Order:=17)> Public Str_SimeDay2 As String = Nothing '締め日2
        <System.Xml.Serialization.XmlElement("N018", Order:=18)> Public Str_SeikyuMonth2 As String = Nothing '請求月2
        <System.Xml.Serialization.XmlElement("N019", Order:=19)> Public Str_SeikyuDay2 As String = Nothing '請求日2
        <System.Xml.Serialization.XmlElement("N020", Order:=20)> Public Str_SimeDay3 As String = Nothing '締め日3
        <System.Xml.Serialization.XmlElement("N021", Order:=21)> Public Str_SeikyuMonth3 As String = Nothing '請求月3
        <System.Xml.Serialization.XmlElement("N022", Order:=22)> Public Str_SeikyuDay3 As String = Nothing '請求日3

        ''' <summary>
        ''' The stored numbers follow NSD_TAX_KBN: 0 for no tax, 1 for tax at billing, 2 for tax per
        ''' slip.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N023", Order:=23)> Public Int_TaxKbn As Integer = 0 '０：税無し　１：請求時に消費税計算　２：伝票毎に消費税計算
        <System.Xml.Serialization.XmlElement("N024", Order:=24)> Public Sng_TaxRitu As Single = 0.0 '消費税率
        <System.Xml.Serialization.XmlElement("N025", Order:=25)> Public Int_TaxHasuu As NSD_CalcPrint_HasuuStyle = NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Cut '端数処理
        <System.Xml.Serialization.XmlElement("N026", Order:=26)> Public Int_SeikyuMoneyKbn As Integer = 0 '原価 / 請求額
        ''' <summary>
        ''' Holds an NSD_SEIKYUKIND number, counted implicitly from 0 to 3.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N027", Order:=27)> Public Int_SeikyuKind As Integer = 0
        <System.Xml.Serialization.XmlElement("N028", Order:=28)> Public Int_SeikyuPrintHikae As Integer = 0 '請求書印刷対象区分：0=控え（通常２枚印刷）  1=請求書のみ（１枚のみ印刷）
        <System.Xml.Serialization.XmlElement("N029", Order:=29)> Public Int_GroupNo As Integer = 0 'グループNo

        <System.Xml.Serialization.XmlElement("N030", Order:=30)> Public Str_DataTrikomiCode As String = Nothing

        <System.Xml.Serialization.XmlElement("N031", Order:=31)> Public Int_PrintPatternNo As Integer = 0
        <System.Xml.Serialization.XmlElement("N032", Order:=32)> Public Int_StdCustomerStyle As Integer = 0
        <System.Xml.Serialization.XmlElement("N033", Order:=33)> Public Str_Bikou1 As String = Nothing '備考1

        <System.Xml.Serialization.XmlElement("N034", Order:=34)> Public Str_Bikou2 As String = Nothing '備考2

        <System.Xml.Serialization.XmlElement("N035", Order:=35)> Public Str_URL As String = Nothing 'URL
        <System.Xml.Serialization.XmlElement("N036", Order:=36)> Public Str_EMail As String = Nothing 'EMail
        <System.Xml.Serialization.XmlElement("N037", Order:=37)> Public Str_Memo As String = Nothing 'メモ

        ''' <summary>
        ''' Order values only need to be unique and increasing, so the gap up to 999 and 1000 still
        ''' writes these elements after N037.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("N999", Order:=999)> Public Int_UseKind As Integer = 0 '使用、停止、削除フラグ

        ''' <summary>
        ''' XmlElement on an array writes each ID as its own repeated LID element, with no wrapper
        ''' element. Nothing leaves the element out entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("LID", Order:=1000)> Public Int64_LinkDataID() As Int64 = Nothing 'リンクデータID
        ''' <summary>
        ''' Assigning Nothing to a Date gives Date.MinValue, so an unset input date reads as
        ''' 0001-01-01.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing

        Public Enum NSD_SEIKYU_HIKAE
            HIKAE_NOTHING = 0
            HIKAE_PRINT = 1
        End Enum
        Public Enum NSD_TAX_KBN
            KBN_NOTAX = 0
            KBN_SEIKYU_TAX = 1
            KBN_DENPYOU_TAX = 2
        End Enum

        Public Enum NSD_SEIKYUKIND
            KIND_StdSeikyuusyo = 0
            ''' <summary>
            ''' The following members take the next numbers in turn: 1, 2 and 3.
            ''' </summary>
            KIND_StdSeikyuusyo_Kirikosi_Nothing
            KIND_GoukeiSeikyuusyo
            KIND_NotSeikyuusyo
        End Enum

        Public Enum NSD_SEIKYUMONEY_KBN
            KBN_GENKA = 0
            KBN_BAIKA = 1
        End Enum

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy. Value fields and immutable strings are
        ''' independent, but the clone shares the same Int64_LinkDataID array, so changing an
        ''' element in one copy changes it in the other.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerCommonInfo
            Clone = MemberwiseClone()
        End Function

        ''' <summary>
        ''' The ICloneable implementation hands back the same shallow copy as the typed Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
    End Class

End Class
