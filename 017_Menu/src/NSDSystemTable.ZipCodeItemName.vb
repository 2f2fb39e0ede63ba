' Builds the column definitions for the postal-code table. NSDOut_ZipCodeInfo fills an output item
' list, NSDWrite_ZipCodeInfo fills a write item list, and the other classes are the item types
' these lists hold. Each table constructor steps a counter through a Select Case, turns each row
' into a positional Object array and passes it to an item constructor, which maps array positions
' to fields in order. NSDOut_ItemName and its value classes carry XmlSerializer attributes with
' short element names, so their stored form depends on those names and orders. Option Strict Off
' lets the constructors assign Object elements to typed fields, with conversion at run time.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class NSDSystemTable
    Implements IDisposable
    Partial Public Class NSDOut_ZipCodeInfo
        ''' <summary>
        ''' Fills Items with one NSDOut_ItemName per fixed row, in row order, so the position of a
        ''' row in Items is also its column number.
        ''' </summary>
        Public Sub New()
            ' Any exception is swallowed here, so Items keeps whatever rows were built before the
            ' failure and the object is still created.
            Try

                ' テーブルフィールド情報セット
                ' NSDOut_ItemNameInfo

                Dim Cnt As Integer
                Dim Index As Integer
                Dim Obj_Data() As Object
                Dim WK_ItemInfo As New NSDOut_ItemNameInfo

                ' Index is the slot in Items and Cnt selects the row. Both start at 0 and advance
                ' together, so they stay equal for the whole loop.
                Index = 0


                Cnt = 0
                ' The loop has no bound of its own. It ends only when Cnt reaches a value with no
                ' Case (13 here) and Case Else runs Exit Do, so any new row needs the next Case
                ' number.
                Do While True


                    ' Reset on every pass, so value info set for one row cannot carry over into
                    ' the next row.
                    Dim WK_ValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Cnt
                        Case 0
                            ' The row positions are OutName, InsideName, OutWidth, ColNo,
                            ' DispName, RunNo, ToString selector, Format, ExcelFormat and
                            ' DefaultOnOff, as read by NSDOut_ItemName's constructor. "@" is
                            ' Excel's text cell format.
                            Obj_Data = New Object() {"郵便番号", "Str_ZipCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 1
                            Obj_Data = New Object() {"全国地方公共団体コード", "Str_KoukyouCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 2
                            Obj_Data = New Object() {"都道府県名", "Str_Ken", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 3
                            Obj_Data = New Object() {"市町村名", "Str_City", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 4
                            Obj_Data = New Object() {"町域名", "Str_Town", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 5
                            Obj_Data = New Object() {"都道府県名(カナ)", "Str_K_Ken", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 6
                            Obj_Data = New Object() {"市町村名(カナ)", "Str_K_City", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 7
                            Obj_Data = New Object() {"町域名(カナ)", "Str_K_Town", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 8
                            Obj_Data = New Object() {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 9
                            ' From this row on, the inside names come from shared field-name
                            ' constants rather than literals, so they follow whatever those
                            ' constants hold.
                            Obj_Data = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                        Case 10
                            Obj_Data = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", _
                                         "@", True}
                            ' Only this row gets value info, taken from the helper
                            ' NSDOut_ItemNameInfo instance created above.
                            WK_ValueInfo = WK_ItemInfo.GetItemNameValueInfo_UseInfo()

                        Case 11
                            ' Rows 11 and 12 read the same field with different display and Excel
                            ' formats. Row 12 passes False, so it starts switched off.
                            Obj_Data = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", _
                                         "yyyy/m/d", True}
                        Case 12
                            Obj_Data = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", _
                                         "yyyy/m/d h:mm:ss", False}
                        Case Else

                            ' 全データ処理完了

                            Exit Do

                    End Select

                    ' ReDim Preserve grows Items by one slot and keeps the earlier entries. At
                    ' Index 0 the array gets length 1, and after 13 rows it has length 13.
                    ReDim Preserve Items(Index)

                    Items(Index) = New NSDOut_ItemName(Obj_Data)

                    ' Every row passes "" as the display name, so each DispName falls back to its
                    ' OutName. For example, row 0 shows "郵便番号".
                    If String.IsNullOrEmpty(Items(Index).DispName) Then
                        Items(Index).DispName = Items(Index).OutName
                    End If

                    ' Overwrites the -1 passed in each row, so ColNo always equals the row
                    ' counter.
                    Items(Index).ColNo = Cnt

                    If WK_ValueInfo IsNot Nothing Then
                        Items(Index).ValueInfo = WK_ValueInfo
                    End If

                    Cnt = Cnt + 1
                    Index = Index + 1

                Loop

                ' Drops the helper object once all rows are built.
                WK_ItemInfo = Nothing

            Catch ex As Exception
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' Builds the write-side item list for the same table. It has 12 rows, one fewer than the
    ''' output list, because there is no separate update-time row.
    ''' </summary>
    Public Class NSDWrite_ZipCodeInfo

        Public Items() As NSDWrite_ItemName

        Public Sub New()
            ' As in the output list, a failure is swallowed and Items keeps only the rows built so
            ' far.
            Try

                ' テーブルフィールド情報セット
                ' NSDOut_ItemNameInfo

                Dim Cnt As Integer
                Dim Index As Integer
                Dim Obj_Data() As Object

                Index = 0

                Cnt = 0
                ' Ends only through Case Else, when Cnt reaches 12.
                Do While True

                    Select Case Cnt
                        Case 0
                            ' All rows share the same seven-element shape and differ only in the
                            ' second element, the text index for the field. The elements are
                            ' handed to NSDWrite_ItemName positionally.
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_ZipCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_KoukyouCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Ken, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_City, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Town, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_K_Ken, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_K_City, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_K_Town, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Obj_Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' 全データ処理完了
                            Exit Do
                    End Select

                    ' Grows Items by one per row while keeping the earlier entries, so after the
                    ' loop it holds 12 items.
                    ReDim Preserve Items(Index)

                    Items(Index) = New NSDWrite_ItemName(Obj_Data)

                    Cnt = Cnt + 1
                    Index = Index + 1

                Loop

            Catch ex As Exception
            End Try

        End Sub

    End Class
    ''' <summary>
    ''' Describes one search or list item. Its positional constructor fills the fields in
    ''' declaration order, except that InsideSearchStyle is first derived from InsideName.
    ''' </summary>
    Public Class NSDSearch_ItemName

        Public DispName As String = Nothing

        Public InsideName As String = Nothing
        Public DispWidth As Integer = 0
        Public MainDispName As String = Nothing
        Public SubDispName As String = Nothing
        Public DispListStyle As NSDDispListStyle = NSDDispListStyle.Style_All
        Public SearchKeyDataStyle As String = Nothing
        Public HelpListTableNo As TableNo = TableNo.Tbl_Unknown
        Public HelpValueField As String = Nothing
        Public InsideSearchStyle As String = Nothing
        Public DispDataStyle As NSDOutDispStyle = NSDOutDispStyle.Style_Normal
        Public SettingLength As String = Nothing
        Public HelpReturnValueField As String = Nothing
        ''' <summary>
        ''' Flag values that can be combined. Style_All is 7, so it marks every list, while 8 is a
        ''' separate bit that none of those combinations include.
        ''' </summary>
        Enum NSDDispListStyle
            Style_Unknown = 0
            Style_HelpList = 1
            Style_DenpyouPrintList = 2
            Style_OutList = 4
            Style_All = 1 + 2 + 4
            ''' <summary>一覧に表示しない(検索用の項目)。どの一覧の印とも重ならない印</summary>
            Style_HiddenList = 8
        End Enum

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each array position sets one field. A shorter array leaves the later fields at their
        ''' defaults, and elements past position 12 are ignored.
        ''' </summary>
        Public Sub New(ByVal ParamArray Obj_Data() As Object)

            ' Any exception ends the whole constructor, including the default set after the loop,
            ' so fields after the failing position keep their initial values.
            Try

                Dim Cnt As Integer
                Dim Cnt2 As Integer

                For Cnt = 0 To Obj_Data.Length - 1

                    Select Case Cnt


                        Case 0
                            DispName = Obj_Data(Cnt)

                        Case 1
                            InsideName = Obj_Data(Cnt)

                            ' Splits InsideName on "+" and appends one "1" for each part that is
                            ' not blank, joined by "+". For example, "A+B" gives "1+1", and "A+
                            ' +B" also gives "1+1" because the blank middle part is skipped. A
                            ' Nothing InsideName makes Split throw, which ends the constructor.
                            For Cnt2 = 0 To InsideName.Split("+").Length - 1
                                If Not String.IsNullOrEmpty(InsideName.Split("+")(Cnt2)) AndAlso Not String.IsNullOrEmpty(InsideName.Split("+")(Cnt2).Trim) Then
                                    If Not String.IsNullOrEmpty(InsideSearchStyle) Then
                                        InsideSearchStyle += "+"
                                    End If
                                    InsideSearchStyle += "1"
                                End If

                            Next Cnt2

                        Case 2
                            DispWidth = Obj_Data(Cnt)

                        Case 3
                            MainDispName = Obj_Data(Cnt)

                        Case 4
                            SubDispName = Obj_Data(Cnt)

                        Case 5
                            ' The Object is converted through the shared ConvertInt32 helper
                            ' before it is stored as the flag enum.
                            DispListStyle = Mdl_LowLevelFunction.ConvertInt32(Obj_Data(Cnt))

                        Case 6
                            SearchKeyDataStyle = Obj_Data(Cnt)

                        Case 7
                            ' The table number is taken only from a numeric value. Otherwise it
                            ' stays Tbl_Unknown.
                            If Not Obj_Data(Cnt) Is Nothing Then
                                If IsNumeric(Obj_Data(Cnt)) Then
                                    HelpListTableNo = Obj_Data(Cnt)
                                End If
                            End If

                        Case 8
                            HelpValueField = Obj_Data(Cnt)

                        Case 9
                            ' When the caller supplies position 9, it replaces the style derived
                            ' from InsideName at position 1.
                            InsideSearchStyle = Obj_Data(Cnt)

                        Case 10
                            DispDataStyle = Mdl_LowLevelFunction.ConvertInt32(Obj_Data(Cnt))

                        Case 11
                            SettingLength = Obj_Data(Cnt)

                        Case 12
                            HelpReturnValueField = Obj_Data(Cnt)

                    End Select

                Next

                ' Runs only when position 6 was missing or Nothing. It stores the enum's integer
                ' value as text, for consistency with values passed in as strings.
                If SearchKeyDataStyle Is Nothing Then
                    SearchKeyDataStyle = Convert.ToInt32(ENm_SearchKeyDataInsideSearchStyle.Style_ItemName_Match).ToString
                End If

            Catch ex As Exception

            End Try

        End Sub

    End Class

    ' *************************************************************************************************
    '
    ' Excel出力用　項目名称管理コレクション
    '
    ' *************************************************************************************************

    Public Class NSDOut_ItemNames
        ''' <summary>
        ''' Holder for a list of output items. It stays Nothing until assigned.
        ''' </summary>
        Public Items() As NSDOut_ItemName = Nothing
    End Class

    ''' <summary>
    ''' Serialized as "Item". Fields use short N-numbered element names in a fixed order, so
    ''' renaming or reordering the attributes changes the stored form.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute(ElementName:="Item")> _
    Public Class NSDOut_ItemName

        ' 列名
        <System.Xml.Serialization.XmlElement(ElementName:="N000", Order:=0)> _
        Public OutName As String = Nothing
        ''' <summary>
        ''' InsideName is the field the column reads its value from, as the table rows pass field
        ''' names here.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> _
        Public InsideName As String = Nothing
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> _
        Public OutWidth As Integer = -1
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> _
        Public ColNo As Integer = -1

        ''' <summary>
        ''' Shown in place of OutName when set. The table constructor copies OutName here when this
        ''' is empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> _
        Public DispName As String = Nothing

        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> _
        Public RunNo As NSD_OutItemRunStyle = NSD_OutItemRunStyle.Run_Normal


        ''' <summary>
        ''' Nothing means no display format. The constructor turns an empty string into Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> _
        Public Format As String = Nothing
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> _
        Public ExcelFormat As String = "@"

        ''' <summary>
        ''' Optional table of inside-to-display values. Only rows that set it carry one.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> _
        Public ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
        ' 値変換スタイル

        <System.Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> _
        Public DefaultOnOff As Boolean = True
        ' On(True)、Off(False)

        <System.Xml.Serialization.XmlElement(ElementName:="N010", Order:=10)> _
        Public ConnectedTableNo As TableNo = TableNo.Tbl_Unknown
        ' リンク元のテーブル
        <System.Xml.Serialization.XmlElement(ElementName:="N011", Order:=11)> _
        Public Alignment As System.Windows.Forms.DataGridViewContentAlignment = System.Windows.Forms.DataGridViewContentAlignment.NotSet
        ' フォーマットパターン
        <System.Xml.Serialization.XmlElement(ElementName:="N012", Order:=12)> _
        Public StyleNo As Integer = 0

        <System.Xml.Serialization.XmlElement(ElementName:="N013", Order:=13)> _
        Public OtherLinkTableNo As TableNo = TableNo.Tbl_Unknown
        ' 他にリンクするテーブル


        <System.Xml.Serialization.XmlElement(ElementName:="N014", Order:=14)> _
        Public CutCrlf_OutDisp As Boolean = True
        <System.Xml.Serialization.XmlElement(ElementName:="N015", Order:=15)> _
        Public CutCrlf_ExcelDisp As Boolean = True

        ''' <summary>
        ''' Not serialized, so after loading from XML it is 0 and ToString returns OutName.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public IntCls_ToStringNo As Integer = 0

        ''' <summary>
        ''' Parameterless constructor, used when the object is created without positional data, such
        ''' as during XML deserialization.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Maps array positions to fields in order. Any uncaught exception stops processing at that
        ''' position, and the later fields keep their defaults.
        ''' </summary>
        Public Sub New(ByVal ParamArray Obj_Data() As Object)

            Try

                Dim Cnt As Integer

                For Cnt = 0 To Obj_Data.Length - 1

                    Select Case Cnt


                        Case 0
                            OutName = Obj_Data(Cnt)

                        Case 1
                            InsideName = Obj_Data(Cnt)

                        Case 2
                            OutWidth = Obj_Data(Cnt)

                        Case 3
                            ColNo = Obj_Data(Cnt)

                        Case 4
                            DispName = Obj_Data(Cnt)

                        Case 5
                            ' A non-numeric value is accepted only if it matches one of the three
                            ' listed run styles. Anything else, or a comparison that throws, falls
                            ' back to Run_Normal.
                            If Not IsNumeric(Obj_Data(Cnt)) Then
                                Try
                                    Select Case Obj_Data(Cnt)
                                        Case NSD_OutItemRunStyle.Run_Normal, _
                                             NSD_OutItemRunStyle.Run_DummyItem, _
                                             NSD_OutItemRunStyle.Run_CountNo
                                            RunNo = Obj_Data(Cnt)

                                        Case Else
                                            RunNo = NSD_OutItemRunStyle.Run_Normal

                                    End Select
                                Catch ex As Exception
                                    RunNo = NSD_OutItemRunStyle.Run_Normal
                                End Try

                            Else
                                ' Numeric values are assigned directly, with no check against the
                                ' listed styles.
                                RunNo = Obj_Data(Cnt)

                            End If

                        Case 6
                            ' Selects what ToString returns. Non-numeric input resets it to 0,
                            ' which means OutName.
                            If Not IsNumeric(Obj_Data(Cnt)) Then
                                IntCls_ToStringNo = 0
                            Else
                                IntCls_ToStringNo = Obj_Data(Cnt)
                            End If

                        Case 7
                            Format = Obj_Data(Cnt)

                            If String.IsNullOrEmpty(Format) Then
                                Format = Nothing
                            End If

                        Case 8
                            ExcelFormat = Obj_Data(Cnt)

                            ' An empty or Nothing Excel format falls back to "@", the text format.
                            If String.IsNullOrEmpty(ExcelFormat) Then
                                ExcelFormat = "@"
                            End If

                        Case 9
                            DefaultOnOff = IsBool(IsBool(Obj_Data(Cnt), False), False)

                        Case 10
                            ' Positions 10 to 13 change a field only when the value is numeric.
                            ' Positions 11 to 13 also swallow conversion errors, so the default is
                            ' kept.
                            If IsNumeric(Obj_Data(Cnt)) Then
                                ConnectedTableNo = Obj_Data(Cnt)
                            End If

                        Case 11
                            If IsNumeric(Obj_Data(Cnt)) Then

                                Try
                                    Alignment = Obj_Data(Cnt)

                                Catch ex As Exception

                                End Try

                            End If

                        Case 12
                            If IsNumeric(Obj_Data(Cnt)) Then

                                Try
                                    StyleNo = Obj_Data(Cnt)

                                Catch ex As Exception

                                End Try

                            End If

                        Case 13
                            If IsNumeric(Obj_Data(Cnt)) Then

                                Try
                                    OtherLinkTableNo = Obj_Data(Cnt)

                                Catch ex As Exception

                                End Try

                            End If

                    End Select

                Next

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Chooses the text by IntCls_ToStringNo: 1 gives InsideName, 2 gives DispName, and 0 or
        ''' any other value gives OutName.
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
    ''' Serialized as "ItemVI" with V-numbered elements. It holds the list of value entries and a
    ''' group number that defaults to -1.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute(ElementName:="ItemVI")> _
    Public Class NSDOut_ItemName_ValueInfo

        ''' <summary>
        ''' By default, inside values are converted to display values.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="V000", Order:=0)> _
        Public ValueStyle As NSD_OutItemValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue

        <System.Xml.Serialization.XmlElement(ElementName:="V001", Order:=1)> _
        Public ValueCount As Integer = 0
        <System.Xml.Serialization.XmlElement(ElementName:="V002", Order:=2)> _
        Public ValueEntry() As NSDOut_ItemName_ValueEntry = Nothing
        ' Value - 表示名

        <System.Xml.Serialization.XmlElement(ElementName:="V003", Order:=3)> _
        Public Int_GroupNo As Integer = -1

        Public Sub New()

        End Sub

    End Class


    ''' <summary>
    ''' One inside-value to display-value pair, plus link and numbering settings. It is serialized
    ''' as "IVE" with VE-numbered elements.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute(ElementName:="IVE")> _
    Public Class NSDOut_ItemName_ValueEntry

        <System.Xml.Serialization.XmlElement(ElementName:="VE00", Order:=0)> _
        Public InsideValue As Object = Nothing
        ' 内部値
        <System.Xml.Serialization.XmlElement(ElementName:="VE01", Order:=1)> _
        Public DispValue As Object = Nothing
        ' 表示値
        <System.Xml.Serialization.XmlElement(ElementName:="VE02", Order:=2)> _
        Public LinkTableNo As Integer = 0
        ' リンク元のテーブルNo
        <System.Xml.Serialization.XmlElement(ElementName:="VE03", Order:=3)> _
        Public LinkFieldName As String = Nothing
        ' リンク元のフィールド名
        <System.Xml.Serialization.XmlElement(ElementName:="VE04", Order:=4)> _
        Public StartCountNo As Integer = 1
        ' 連番の場合の開始No
        <System.Xml.Serialization.XmlElement(ElementName:="VE05", Order:=5)> _
        Public NoAddCounter As Integer = 1
        ' 連番の際の採番値(初期値は１)

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Fills the fields by array position, and a missing later position leaves that field's
        ''' default.
        ''' </summary>
        Public Sub New(ByVal ParamArray Obj_Data() As Object)

            Try

                Dim Cnt As Integer

                For Cnt = 0 To Obj_Data.Length - 1

                    Select Case Cnt

                        Case 0
                            InsideValue = Obj_Data(Cnt)

                        Case 1
                            DispValue = Obj_Data(Cnt)

                        Case 2
                            ' A numeric string is converted, while a non-numeric string leaves
                            ' LinkTableNo at 0. Values of other types are assigned by implicit
                            ' conversion, which may throw and end the constructor.
                            If TypeOf Obj_Data(Cnt) Is String Then
                                If IsNumeric(Obj_Data(Cnt)) Then
                                    LinkTableNo = Convert.ToInt32(Obj_Data(Cnt))
                                End If
                            Else
                                LinkTableNo = Obj_Data(Cnt)
                            End If

                            ' A non-zero table number is stored with its sign flipped, so 5
                            ' becomes -5 and "-3" becomes 3. Zero stays 0.
                            If LinkTableNo <> 0 Then
                                LinkTableNo = LinkTableNo * -1
                            End If

                        Case 3
                            LinkFieldName = Obj_Data(Cnt)

                        Case 4
                            ' Non-numeric start and step values keep their default of 1.
                            If IsNumeric(Obj_Data(Cnt)) Then
                                StartCountNo = Convert.ToInt32(Obj_Data(Cnt))
                            End If

                        Case 5
                            If IsNumeric(Obj_Data(Cnt)) Then
                                NoAddCounter = Convert.ToInt32(Obj_Data(Cnt))
                            End If

                    End Select

                Next

            Catch ex As Exception

            End Try

        End Sub

    End Class
    Partial Public Class NSDOut_ItemNameInfo

        ''' <summary>
        ''' Empty constructor, used when the table constructor creates an NSDOut_ItemNameInfo to
        ''' fetch value info.
        ''' </summary>
        Public Sub New()

        End Sub

    End Class

End Class
