' Builds fixed column tables for postal code records: NSDOut_ZipCodeInfo fills its Items with one
' NSDOut_ItemName per output column, and NSDWrite_ZipCodeInfo fills its Items with one
' NSDWrite_ItemName per entry text box, each from a positional Object array chosen by index in a
' Select Case. Both constructors count up from index 0 and stop at the first index with no case,
' so the case order sets the column order and the array length. NSDSearch_ItemName is configured
' the same positional way for list and help screens. NSDOut_ItemName holds the per-column settings
' that are written to and read from XML under short element names. Exceptions inside the Try
' blocks are caught and dropped, leaving fields as set up to that point.
Partial Public Class NSDSystemTable
    Implements IDisposable
#Region "Enum"
    Partial Public Class NSDOut_ZipCodeInfo
        ''' <summary>
        ''' Each pass picks the Data row for intNo, grows Items by one with ReDim Preserve and fills
        ''' the new slot. With cases 0 to 12 it ends with Items(0) to Items(12).
        ''' </summary>
        Public Sub New()
            Try
                Dim intColNo As Integer = 0
                Dim intNo As Integer = 0
                ' NII supplies the value conversion info used only by the use-kind column in case
                ' 10.
                Dim NII As New NSDOut_ItemNameInfo
                While True
                    Dim Data() As Object = Nothing
                    Dim value As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case intNo
                        Case 0
                            ' Each row is passed positionally to the NSDOut_ItemName constructor,
                            ' so the order of the ten values must match what that constructor
                            ' reads. The ninth value is the Excel text format "@" here and an
                            ' Excel-style date pattern in the two date rows.
                            Data = {"郵便番号", "Str_ZipCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Data = {"全国地方公共団体コード", "Str_KoukyouCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Data = {"都道府県名", "Str_Ken", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Data = {"市町村名", "Str_City", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Data = {"町域名", "Str_Town", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Data = {"都道府県名(カナ)", "Str_K_Ken", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Data = {"市町村名(カナ)", "Str_K_City", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Data = {"町域名(カナ)", "Str_K_Town", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Data = {"備考", "Str_Bikou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Data = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Data = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this row gets a value converter; for every other row value
                            ' stays Nothing and the item's ValueInfo is left as its constructor
                            ' set it.
                            value = NII.GetItemNameValueInfo_UseInfo
                        Case 11
                            ' Rows 11 and 12 read the same field. They differ in the display
                            ' format, the Excel pattern (date only versus date and time) and the
                            ' last flag, which is False only for the date-and-time row.
                            Data = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 12
                            Data = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' Any index without a case ends the loop, so a new column needs the next
                        ' consecutive case number; a gap would drop every case after it.
                        Case Else : Exit While
                    End Select

                    ReDim Preserve Items(intNo)
                    Items(intNo) = New NSDOut_ItemName(Data)
                    ' A row whose display name comes out empty shows its output name instead.
                    If String.IsNullOrEmpty(Items(intNo).DispName) = True Then
                        Items(intNo).DispName = Items(intNo).OutName
                    End If
                    ' ColNo runs from 0 in step with intNo, because no row is skipped.
                    Items(intNo).ColNo = intColNo

                    If value IsNot Nothing Then
                        Items(intNo).ValueInfo = value
                    End If
                    intColNo += 1
                    intNo += 1
                End While
                NII = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
    Public Class NSDWrite_ZipCodeInfo
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Uses the same index-driven loop as the output table, but builds seven-value rows for
        ''' NSDWrite_ItemName. The cases 0 to 11 give Items(0) to Items(11), and no DispName
        ''' fallback or ColNo is applied.
        ''' </summary>
        Public Sub New()
            Try
                Dim intColNo As Integer = 0
                Dim intNo As Integer = 0
                Dim NII As New NSDOut_ItemNameInfo
                While True
                    Dim Data() As Object = Nothing
                    Select Case intNo
                        Case 0
                            ' The second value picks the entry text box by its
                            ' NSD_ZipCode_TextIndex; the rows follow the same field order as
                            ' output rows 0 to 11.
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_ZipCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_KoukyouCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Ken, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_City, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Town, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_K_Ken, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_K_City, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_K_Town, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Data = New Object() {100, NSDSystemTableWrite.NSD_ZipCode_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else : Exit While
                    End Select

                    ReDim Preserve Items(intNo)
                    Items(intNo) = New NSDWrite_ItemName(Data)

                    intNo += 1
                End While
                NII = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
    Public Class NSDSearch_ItemName

        ''' <summary>
        ''' Values 1, 2 and 4 are separate bits, so one setting can name several lists. Style_All
        ''' adds them to Style_Unknown (0) to give 7, which covers all three lists.
        ''' </summary>
        Public Enum NSDDispListStyle
            Style_Unknown = 0
            Style_HelpList = 1
            Style_DenpyouPrintList = 2
            Style_OutList = 4

            Style_All = (Style_Unknown + Style_HelpList + Style_DenpyouPrintList + Style_OutList)
        End Enum
        Public DispName As String = Nothing  '一覧表示に表示する文字列
        Public InsideName As String = Nothing  'プログラム内部で使用するフィールド名
        ''' <summary>
        ''' Assigning Nothing to an Integer yields 0, so an unset width is 0.
        ''' </summary>
        Public DispWidth As Integer = Nothing  '一覧項目データ１文字の大きさ(Pixel)
        Public MainDispName As String = Nothing  'ヘルプ画面表示名(大)
        Public SubDispName As String = Nothing  'ヘルプ画面表示名(小)
        Public DispListStyle As NSDDispListStyle = NSDDispListStyle.Style_All  '一覧画面に表示する
        Public SearchKeyDataStyle As String = Nothing  '一覧画面の抽出条件入力項目の表示スタイル＆値

        Public HelpListTableNo As TableNo = TableNo.Tbl_Unknown  'ヘルプで呼び出すテーブル番号
        Public HelpValueField As String = Nothing  'ヘルプの条件出力で指定する「対象項目名」
        Public InsideSearchStyle As String = Nothing  '内部コードの検索条件入力

        Public DispDataStyle As NSDOutDispStyle = NSDOutDispStyle.Style_Normal  '画面表示スタイル(内部-外部変換 他)
        Public SettingLength As String = Nothing  'Get_FieldInfo 項目の取得桁数
        Public HelpReturnValueField As String = Nothing  '戻り値として返す項目名
        Public Sub New()
            Try

            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Reads Obj_Data by position: indexes 0 to 12 fill the fields in the order they are
        ''' declared above. A shorter array leaves the later fields at their defaults, and entries
        ''' past index 12 are ignored. A Nothing array throws on Length and is caught, so even
        ''' SearchKeyDataStyle stays Nothing.
        ''' </summary>
        Public Sub New(ByVal Obj_Data() As Object)
            Try
                For intNo As Integer = 0 To Obj_Data.Length - 1
                    Select Case intNo
                        Case 0
                            Me.DispName = Obj_Data(intNo)
                        Case 1
                            Me.InsideName = Obj_Data(intNo)
                            'ヘルプ画面表示に応じてFieldの数を設定
                            Dim strArray() As String = Me.InsideName.Split("+")
                            For Index As Integer = 0 To strArray.Length - 1
                                If String.IsNullOrEmpty(strArray(Index)) = True OrElse
                                   String.IsNullOrEmpty(strArray(Index).Trim) = True Then
                                Else
                                    If String.IsNullOrEmpty(Me.InsideSearchStyle) = True Then
                                    Else
                                        Me.InsideSearchStyle += "+"
                                    End If
                                    Me.InsideSearchStyle += "1"
                                End If
                            Next
                        Case 2
                            Me.DispWidth = Obj_Data(intNo)
                        Case 3
                            Me.MainDispName = Obj_Data(intNo)
                        Case 4
                            Me.SubDispName = Obj_Data(intNo)
                        Case 5
                            ' ConvertInt32 turns the entry into an integer stored as the enum, so
                            ' 3 selects both Style_HelpList and Style_DenpyouPrintList.
                            Me.DispListStyle = Mdl_LowLevelFunction.ConvertInt32(Obj_Data(intNo))
                        Case 6
                            Me.SearchKeyDataStyle = Obj_Data(intNo)
                        Case 7
                            ' A Nothing or non-numeric entry keeps Tbl_Unknown; a numeric one is
                            ' converted to Integer and stored as a TableNo.
                            If Obj_Data(intNo) Is Nothing OrElse IsNumeric(Obj_Data(intNo)) = False Then
                            Else
                                Me.HelpListTableNo = CType(Obj_Data(intNo), Integer)
                            End If

                        Case 8
                            Me.HelpValueField = Obj_Data(intNo)

                        Case 9
                            ' An array with ten or more entries replaces the "1+1" style built
                            ' from InsideName with this value, even when the value is Nothing.
                            Me.InsideSearchStyle = Obj_Data(intNo)

                        Case 10
                            Me.DispDataStyle = Mdl_LowLevelFunction.ConvertInt32(Obj_Data(intNo))
                        Case 11
                            Me.SettingLength = Obj_Data(intNo)
                        Case 12
                            Me.HelpReturnValueField = Obj_Data(intNo)
                    End Select
                Next
                ' When the array gives no search key style, it falls back to
                ' SearchKeyData_Style.StyleNone written as its integer text.
                If Me.SearchKeyDataStyle Is Nothing Then
                    Me.SearchKeyDataStyle = Convert.ToInt32(SearchKeyData_Style.StyleNone).ToString
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class
    Public Class NSDOut_ItemNames
        ''' <summary>
        ''' Stays Nothing until a caller assigns an array.
        ''' </summary>
        Public Items() As NSDOut_ItemName = Nothing
        Public Sub New()

        End Sub
    End Class
    <Xml.Serialization.XmlRoot("Item")> _
    Partial Public Class NSDOut_ItemName
        ''' <summary>
        ''' Element names N000 to N015 and their Order values fix the XML layout of an item, so
        ''' renaming or reordering them changes which saved XML can be read back. Once any member
        ''' has an Order, XmlSerializer expects every serialized member to have one.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="N000", Order:=0)> _
        Public OutName As String = Nothing '画面上に表示する(外部-項目-データ)項目名
        <Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> _
        Public InsideName As String = Nothing '内部-項目-データのフィールド名
        <Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> _
        Public OutWidth As Integer = -1 '列幅
        <Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> _
        Public ColNo As Integer = -1 '内部Tableの格納されているカラム番号(SettingInfo)
        <Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> _
        Public DispName As String = Nothing '画面上に表示するカラム名
        <Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> _
        Public RunNo As NSD_OutItemRunStyle = NSD_OutItemRunStyle.Run_Normal '画面に表示するか
        <Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> _
        Public Format As String = Nothing 'データの表示形式
        <Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> _
        Public ExcelFormat As String = "@" 'データの表示形式
        <Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> _
        Public ValueInfo As NSDOut_ItemName_ValueInfo = Nothing '内部値<->外部値の出力
        <Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> _
        Public DefaultOnOff As Boolean = True '一覧項目の初期状態On/Off
        <Xml.Serialization.XmlElement(ElementName:="N010", Order:=10)> _
        Public ConnectedTableNo As TableNo = TableNo.Tbl_Unknown '外部テーブル提供項目の場合の連携IDの値
        <Xml.Serialization.XmlElement(ElementName:="N011", Order:=11)> _
        Public Alignment As DataGridViewContentAlignment = 0 '表示する場合の文字列の配置(Windows用変数)
        <Xml.Serialization.XmlElement(ElementName:="N012", Order:=12)> _
        Public StyleNo As Integer = 0 '出力スタイル列目
        <Xml.Serialization.XmlElement(ElementName:="N013", Order:=13)> _
        Public OtherLinkTableNo As TableNo = TableNo.Tbl_Unknown '外部リンク用のテーブル指定
        <Xml.Serialization.XmlElement(ElementName:="N014", Order:=14)> _
        Public CutCrlf_OutDisp As Boolean = True '文字列の後ろから"vbCrlf.vbCrlf"を全角／半角スペース
        <Xml.Serialization.XmlElement(ElementName:="N015", Order:=15)> _
        Public CutCrlf_ExcelDisp As Boolean = True '文字列の後ろから"vbCrlf.vbCrlf"を全角／半角スペース

        ''' <summary>
        ''' XmlIgnore keeps this working value out of saved XML, so an item read back from XML has
        ''' it at 0.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public IntCls_ToStringNo As Integer = 0 'データ表示用文字列作成時に使用するスタイル

        ''' <summary>
        ''' XmlSerializer creates items through this public parameterless constructor when it reads
        ''' XML, and then sets the serialized fields.
        ''' </summary>
        Public Sub New()
            Try

            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

End Class
