' Holds a date-to-tax-entry lookup and shallow cloning for a sales slip, plus nested classes that
' carry per-style slip settings and per-item print data. A style class such as
' NSDUriage_Hyakaten01 builds an NSDUriageItemInfo from its style number, header kind and style
' name. That constructor loads printer and slip-read-structure settings under the name, adds the
' style to the shared ClsPub_DenpyouStyleInfo if it is not already there, and reads the maximum
' detail-line count. GetGroupNo then reads a customer record by link number to choose an entry in
' the shared customer-group table, and re-initialises that entry's style when it differs from the
' requested one. NSDOneItemPrintInfo keeps parallel arrays describing each datum to print.
Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    ''' <summary>
    ''' Returns the index of the tax-table entry that applies on DateVal_Day. Every entry is
    ''' checked, and each one whose Str_YMD parses as a date on or before the given day overwrites
    ''' the result. The answer is therefore the last such entry in array order, not necessarily the
    ''' one with the latest date. For example, if entries 0 and 1 start on or before the day and
    ''' entry 2 starts after it, the result is 1.
    ''' </summary>
    Public Function GetTaxIndex(ByVal DateVal_Day As Date) As Integer

        ' Stays 0 when no entry qualifies or the table is empty, so callers cannot tell "entry 0"
        ' from "no match".
        Dim IntRtn As Integer = 0
        Dim Cls_NSDDate As NSDDate = Nothing
        Dim Cls_NSDDateDiff As NSDDate.NSDDateDiff = Nothing

        Try

            Cls_NSDDate = New NSDDate
            Cls_NSDDateDiff = New NSDDate.NSDDateDiff

            ' Walks the shared system tax table from ClsPub_PgInfo; no entry is skipped early,
            ' because a later qualifying entry must replace an earlier one.
            For i As Integer = 0 To ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item.Length - 1

                With ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(i)
                    ' Entries whose Str_YMD is not a valid date are ignored entirely rather than
                    ' treated as matching.
                    If Cls_NSDDate.IsDateData(.Str_YMD) Then
                        Dim DateVal_SystemDay As Date = Cls_NSDDate.GetDateTime(.Str_YMD)
                        Dim LngVal_DateDiff As Long = Cls_NSDDateDiff.DateDiff(DateInterval.Day, DateVal_SystemDay, DateVal_Day,
                                                                               FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                        ' A difference of 0 means the entry starts on the very day asked about,
                        ' and it counts as applying.
                        If LngVal_DateDiff >= 0 Then
                            IntRtn = i
                        End If
                    End If
                End With
            Next
        Catch ex As Exception

        Finally
            Cls_NSDDate = Nothing
            Cls_NSDDateDiff = Nothing
        End Try
        Return IntRtn
    End Function

    ''' <summary>
    ''' ClassのClone処理（Instance.MemberwiseClone）用 --- 2006/07/13 ADD START xxxxx/xx/xx
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' MemberwiseClone makes a shallow copy: reference-type fields of the clone point to the
        ' same objects as the original.
        Return MemberwiseClone()
    End Function

    ''' <summary>
    ''' 売上伝票のStyle情報を管理する。
    ''' </summary>
    Public Class NSDUriageItemInfo

        Implements IDisposable

        ''' <summary>
        ''' 印刷先情報 --- 2006/08/09 ADD START xxxxx/xx/xx
        ''' </summary>
        Public Cls_PrinterInfo As NSDClass.NSD_PrinterInfo

        ''' <summary>
        ''' 伝票読込構造情報 --- 2006/08/14 ADD START xxxxx/xx/xx
        ''' </summary>
        Public Cls_DenpyoReadStructureInfo As NSDClass.NSD_DenpyoReadStructureInfo

        ''' <summary>
        ''' 最大明細数
        ''' </summary>
        ''' <remarks>
        ''' ピッチチェック用
        ''' </remarks>
        Public IntCls_MaxMeisaiCount As Integer

        ''' <summary>
        ''' StyleNo初期化フラグ
        ''' </summary>
        ''' <remarks>
        ''' True:   初期化済         False:  未初期化
        ''' </remarks>
        Public BlnCls_InitDenpyouStyleNo As Boolean = False

        ''' <summary>
        ''' 伝票スタイル番号 --- 2006/10/27 ADD START　xxxxx/xx/xx
        ''' </summary>
        Public IntCls_DenpyouStyleNo As Integer = 0

        ''' <summary>
        ''' 金額計算を行うためのStringクラスが必要
        ''' </summary>
        Public Cls_NSDString As NSDClass.NSD_StringInfo = Nothing

        ''' <summary>
        ''' 取得した顧客情報のグループNo
        ''' </summary>
        ''' <remarks></remarks>
        Public IntCls_GroupNo As Integer = 0

        ''' <summary>
        ''' 取得したお客様の「顧客情報」のグループデータを抽出する
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_GroupItem As NSDSystemTable.NSDCustomerGroupItem_Info = Nothing

        ''' <summary>
        ''' New
        ''' </summary>
        ''' <param name="IntVal_DStyle"></param>
        ''' <param name="IntVal_HeaderKind"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal IntVal_DStyle As NSDUriage_D_Style, ByVal IntVal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND, _
                       ByVal StrVal_MyName As String)

            ' Any exception stops the remaining steps silently, so later fields keep their
            ' defaults; for example, IntCls_MaxMeisaiCount stays 0.
            Try
                ' Created before the printer settings because Dispose releases it together with
                ' the other members.
                Cls_NSDString = New NSDClass.NSD_StringInfo

                '-----------------------------------------------------------------------------
                '印刷情報の初期化
                '-----------------------------------------------------------------------------
                If Cls_PrinterInfo Is Nothing Then
                    ' Only created when absent, so SetInfomation below always has an object to
                    ' load into.
                    Cls_PrinterInfo = New NSDClass.NSD_PrinterInfo()
                End If

                '-----------------------------------------------------------------------------
                '印刷情報
                '-----------------------------------------------------------------------------
                Cls_PrinterInfo.SetInfomation(StrVal_MyName, True)

                '-----------------------------------------------------------------------------
                '伝票スタイル情報の登録（管理用）
                '-----------------------------------------------------------------------------
                If Not ClsPub_DenpyouStyleInfo.IsStyleNo(IntVal_DStyle) Then
                    ' Registration happens only for a style number not yet known, so building the
                    ' same style class repeatedly adds no duplicate entry. The updated list is
                    ' written out straight away.
                    ClsPub_DenpyouStyleInfo.AddItem(StrVal_MyName, IntVal_DStyle, True)
                    Call WriteDenpyouStyleInfo(ClsPub_DenpyouStyleInfo)
                End If

                '------------------------------------------------------------------------------
                '伝票読込構造情報の初期化
                '------------------------------------------------------------------------------
                If Cls_DenpyoReadStructureInfo Is Nothing Then
                    Cls_DenpyoReadStructureInfo = New NSDClass.NSD_DenpyoReadStructureInfo
                End If
                ' Slip-read-structure settings are loaded under the same style name as the printer
                ' settings, so both describe the same style.
                Cls_DenpyoReadStructureInfo.SetInfomation(StrVal_MyName, True)

                '------------------------------------------------------------------------------
                '現在の伝票に含まれる最大明細数の取得
                '------------------------------------------------------------------------------
                IntCls_MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntVal_HeaderKind, 0)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Dispose
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Only Cls_NSDString is disposed; the other members are simply released by setting
            ' them to Nothing.
            Try
                If Cls_NSDString IsNot Nothing Then
                    Cls_NSDString.Dispose()
                    Cls_NSDString = Nothing
                End If

                If Cls_PrinterInfo IsNot Nothing Then
                    Cls_PrinterInfo = Nothing
                End If

                If Cls_DenpyoReadStructureInfo IsNot Nothing Then
                    Cls_DenpyoReadStructureInfo = Nothing
                End If

                If Cls_GroupItem IsNot Nothing Then
                    Cls_GroupItem = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

#Region " 顧客情報 "

        ''' <summary>
        ''' 「顧客情報」から取得したお客様のグループデータへのアクセスを隠す
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GroupItemInfo() As NSDSystemTable.NSDCustomerGroupItem_Info
            Get
                ' Holds whatever GetGroupNo or the setter last stored, and is Nothing before
                ' either has run.
                Return Cls_GroupItem
            End Get
            Set(ByVal value As NSDSystemTable.NSDCustomerGroupItem_Info)
                ' Clearing first and then assigning has the same net result as a plain assignment
                ' of value.
                Cls_GroupItem = Nothing
                Cls_GroupItem = value
            End Set
        End Property

        ''' <summary>
        ''' グループグループNoの取得
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo">顧客情報リンク番号</param>
        ''' <returns>処理の成否</returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String,
                                   ByVal IntVal_CustomerStyle As NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle) As Boolean

            ' Starts as False, so an empty link number or an exception before the end of the Try
            ' returns False.
            GetGroupNo = False

            Try
                ' Resets the group number and group entry first, so a failed lookup never leaves a
                ' previous customer's group in place.
                IntCls_GroupNo = 0
                Cls_GroupItem = Nothing
                ' For an empty link number, no record is read and the group falls back to entry 0
                ' further down.
                If Not NSDIsNullOrEmpty(StrVal_CustomerLinkNo) Then
                    Dim Obj_Customer As Object = Nothing
                    Dim LngVal_FileLength As Integer = 0

                    Dim IntVal_FileNo As NSDDataFile.NSD_FILE_NO
                    Dim LngVal_FileSeek As Long

                    '------------------------------------------------------------------------------
                    ' 顧客情報のファイル番号とシーク値の取得　＆　ファイルバッファにデータ読込
                    '------------------------------------------------------------------------------
                    IntVal_FileNo = ClsPub_DataFile.GetFileInfo(NSDDataFile.NSD_INFO_KIND.kokyakujouhou).FileNo
                    ' The link number is turned into a 64-bit value and used directly as the seek
                    ' position of the customer record in the customer data file.
                    LngVal_FileSeek = ConvertInt64(StrVal_CustomerLinkNo)

                    '------------------------------------------------------------------------------
                    ' リンク番号より、レコード番号を求める　＆　データの読込
                    '------------------------------------------------------------------------------
                    If ClsPub_DataFile.Read_DataFile(Obj_Customer, LngVal_FileLength, IntVal_FileNo, LngVal_FileSeek, Nothing) Then
                        '------------------------------------------------------------------------------
                        ' グループNoの取得
                        '------------------------------------------------------------------------------
                        IntCls_GroupNo = CInt(ClsPub_DataFile.GetFieldObjectValue(Obj_Customer, "Int_GroupNo", Nothing))

                        '------------------------------------------------------------------------------
                        ' グループデータを取得
                        '------------------------------------------------------------------------------
                        Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntCls_GroupNo)
                    End If

                    ' True is returned whenever the link number is non-empty, even if
                    ' Read_DataFile failed. A failed read shows up only as IntCls_GroupNo being 0.
                    GetGroupNo = True
                End If

                ' Covers the empty-link and failed-read paths, where IntCls_GroupNo is still 0, so
                ' the group-table entry at index 0 is used.
                If Cls_GroupItem Is Nothing Then
                    '------------------------------------------------------------------------------
                    '　グループデータを取得
                    '------------------------------------------------------------------------------
                    Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntCls_GroupNo)
                End If

                '------------------------------------------------------------------------------
                ' 取引先顧客であれば、各データを「ご請求金額」に
                ' 一般顧客であれば、各データを新しい伝票の「前回の残高」に
                ' 同じでなければ初期化する
                '------------------------------------------------------------------------------
                If Cls_GroupItem.Int_CustomerStyle <> IntVal_CustomerStyle Then
                    ' Re-initialises the shared group-table entry to the requested style, so a
                    ' group last used with one customer style is not carried over into a slip of
                    ' another.
                    ClsPub_Table.MyCustomerGroupInfo.SetInitStyle(IntCls_GroupNo, IntVal_CustomerStyle)
                End If
            Catch ex As Exception

            End Try
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Print data for one item: StrCls_Data, BlnCls_StrikethroughLine and
    ''' IntCls_StrikethroughLineStyle are parallel, so index i in each describes the same printed
    ''' value. The flags set how commas and decimal points are trimmed.
    ''' </summary>
    Public Class NSDOneItemPrintInfo

        Implements IDisposable

        ''' <summary>
        ''' サンプルデータがすでに作成されたか ADD 2010/05/28
        ''' </summary>
        Public BlnCls_SampleDataSet As Boolean = False

        ''' <summary>
        ''' 印刷データ
        ''' </summary>
        Public StrCls_Data() As String = Nothing

        ''' <summary>
        ''' カンマを除去するか？
        ''' </summary>
        ''' <remarks>
        ''' True:カンマを取る     False:カンマなし
        ''' </remarks>
        Public BlnCls_CutKanma As Boolean = False

        ''' <summary>
        ''' ピリオドを取る
        ''' </summary>
        Public BlnCls_CutDesimal As Boolean = False

        ''' <summary>
        ''' ピリオドを取るが、右端に「-」は残す
        ''' </summary>
        Public BlnCls_CutDesimalMark As Boolean = False

        ''' <summary>
        ''' 打ち消し線を表示するか？
        ''' </summary>
        Public BlnCls_StrikethroughLine() As Boolean = Nothing

        ''' <summary>
        ''' 打ち消し線のスタイル
        ''' </summary>
        Public IntCls_StrikethroughLineStyle() As NSDDenpyouPrint.NSD_Strikethrough_LineStyle = Nothing

        ''' <summary>
        ''' IntVal_DataCount is the number of values. A count of 3 gives arrays indexed 0 to 2 in
        ''' all three fields.
        ''' </summary>
        Public Sub New(ByVal IntVal_DataCount As Integer)
            Try
                ' A count of zero or less leaves all three arrays Nothing, so users must check for
                ' Nothing before indexing.
                If IntVal_DataCount > 0 Then
                    ReDim StrCls_Data(IntVal_DataCount - 1)
                    ReDim BlnCls_StrikethroughLine(IntVal_DataCount - 1)
                    ReDim IntCls_StrikethroughLineStyle(IntVal_DataCount - 1)
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Releases all three arrays together so they stay in step.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try
                StrCls_Data = Nothing
                BlnCls_StrikethroughLine = Nothing
                IntCls_StrikethroughLineStyle = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDUriage_Hyakaten01 : Implements IDisposable

        ''' <summary>
        ''' スタイル名
        ''' </summary>
        ''' <remarks></remarks>
        Private Const StrCstCls_MyName As String = "Hyakaten01"

        ''' <summary>
        ''' Style settings for this style, built in New. Every property below reads through it, so
        ''' they require New to have completed without an exception.
        ''' </summary>
        Private Cls_Item As NSDUriageDenpyou.NSDUriageItemInfo = Nothing

        ''' <summary>
        ''' A separate sales-slip instance created alongside the style settings.
        ''' </summary>
        Private Cls_UriageDenpyou As NSDUriageDenpyou = Nothing

        ''' <summary>
        ''' スタイル番号
        ''' </summary>
        ''' <remarks></remarks>
        Private IntCls_StyleNo As Integer = 0

        Public Sub New()

            Try
                ' Passes this style's number, header kind and the StrCstCls_MyName constant. The
                ' name selects the printer and read-structure settings and is the name the style
                ' is registered under.
                Cls_Item = New NSDUriageDenpyou.NSDUriageItemInfo(NSDUriageDenpyou.NSDUriage_D_Style.Style_D_Hyakaten01, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01, StrCstCls_MyName)
                ' If the line above throws, this line is skipped and Cls_UriageDenpyou stays
                ' Nothing as well.
                Cls_UriageDenpyou = New NSDUriageDenpyou
            Catch ex As Exception

            End Try
        End Sub

        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try
                ' The nested settings object is disposed before release so that its string helper
                ' is disposed too.
                If Cls_Item IsNot Nothing Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                If Cls_UriageDenpyou IsNot Nothing Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Property - ハンディデータの示す所のグループNoの初期化
        ''' </summary>
        Public Property GroupNo() As Integer
            Get
                ' Exposes the group number of the nested settings, which GetGroupNo also sets;
                ' writing it here does not refresh Cls_GroupItem.
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                Cls_Item.IntCls_GroupNo = value
            End Set
        End Property

        ''' <summary>
        ''' 印刷先情報を管理するフォルダ
        ''' </summary>
        ''' <value></value>
        Public Property PrinterInformationFolder() As String
            Get
                ' Forwards to the printer settings loaded under this style's name.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        ''' <summary>
        ''' 伝票読込構造情報を管理するフォルダ
        ''' </summary>
        ''' <value></value>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                ' Maps onto StdInformationFolder of the read-structure settings loaded in the
                ' NSDUriageItemInfo constructor.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' A fixed value that does not depend on any instance state.
                Return 53
            End Get
        End Property

    End Class
End Class
