' Works out which consumption-tax setting applies to a date, and holds nested helpers for one
' sales-slip style: setup data, one detail line's print data, and a wrapper for the Hyakaten01
' style. The Hyakaten01 wrapper's constructor builds a CYRIBEXUriageItemInfo with its own style,
' header kind and name. That constructor loads printer and read-structure settings under that
' name, registers the style in the shared style list when it is new, and reads the slip's maximum
' detail-row count from the shared system table. GetGroupNo reads a customer record from the
' shared data file, finds the customer group in the shared table, and may reset that group's style
' there. Dispose runs from the outside in: the wrapper disposes its item info, which disposes its
' string info. Every method catches exceptions and drops them without reporting.
Partial Public Class CYRIBEXUriageDenpyou
    Implements ICloneable

    '消費税率設定情報INDEX取得
    '       In:DateVal_Day  処理日付
    '      Out:消費税率設定INDEX
    Public Function GetTaxIndex(ByVal DateVal_Day As Date) As Integer
        ' GetTaxIndex scans the whole tax table and keeps the index of the last entry, in array
        ' order, whose start date is on or before DateVal_Day. For example, with entries 0, 1 and
        ' 2 starting on days A < B < C and a date between B and C, the result is 1. If the entries
        ' are not sorted by date, the result is the last match by position, not the latest start
        ' date.
        Dim ClsDate As CYRIBEXDate
        Dim ClsDateDiff As CYRIBEXDate.NSDDateDiff
        Dim IntLoopCount As Integer
        Dim DateVal_TaxDay As Date

        ' The result is 0 when the table is empty, when no entry matches, or when an exception
        ' occurs, so the first entry is the fallback.
        GetTaxIndex = 0
        ClsDate = Nothing
        ClsDateDiff = Nothing
        Try
            ClsDate = New CYRIBEXDate
            ClsDateDiff = New CYRIBEXDate.NSDDateDiff

            ' If Cls_Item is Nothing, reading Length throws, the Catch drops the exception, and
            ' the function returns 0.
            For IntLoopCount = 0 To Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item.Length - 1
                With Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntLoopCount)
                    ' Entries whose Str_YMD is not a valid date are skipped, so they can never
                    ' become the result.
                    If ClsDate.IsDateData(.Str_YMD) = True Then
                        'YYYYMMDD8の変換
                        DateVal_TaxDay = ClsDate.GetDateTime(.Str_YMD)

                        ' This is the day difference from the tax start date to the processing
                        ' date. A value of 0, meaning the same day, counts as already in force.
                        If ClsDateDiff.DateDiff(DateInterval.Day, DateVal_TaxDay, DateVal_Day, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) >= 0 Then
                            ' There is no Exit For, so a later matching entry overwrites an
                            ' earlier one.
                            GetTaxIndex = IntLoopCount 'DateVal_Dayの属する消費税率
                        End If
                    End If
                End With
            Next
        Catch ex As Exception
        Finally
            ClsDate = Nothing
            ClsDateDiff = Nothing
        End Try
    End Function

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy, so any reference-type fields of this class are shared
    ''' between the original and the copy.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

    '各売上伝票..システム用--
    Public Class CYRIBEXUriageItemInfo
        Implements System.IDisposable

        '=== PUBLIC 変数 =================================
        'プリンタ情報
        Public Cls_PrinterInfo As CYRIBEXClass.NSD_PrinterInfo
        '伝票読み取り構造信息
        Public Cls_DenpyoReadStructureInfo As CYRIBEXClass.NSD_DenpyoReadStructureInfo
        '明細の最大行数
        Public IntCls_MaxMeisaiCount As Integer

        Public BlnCls_InitDenpyouStyleNo As Boolean = False
        Public IntCls_DenpyouStyleNo As Integer = 0

        ''' <summary>
        ''' Created in the constructor and disposed in Dispose, which is the only member this class
        ''' disposes explicitly.
        ''' </summary>
        Public Cls_CYRIBEXString As CYRIBEXClass.NSD_StringInfo = Nothing

        '一意検索用
        Public IntCls_GroupNo As Integer = 0
        ''' <summary>
        ''' Set by GetGroupNo or by the GroupItemInfo setter. It is an element of
        ''' ClsPub_Table.MyCustomerGroupInfo.Cls_Item at index IntCls_GroupNo.
        ''' </summary>
        Public Cls_GroupItem As CYRIBEXSystemTable.CYRIBEXCustomerGroupItem_Info = Nothing

        '========================================================================
        ' 機　能： 売上伝票情報初期值対応（プリンタ情報、伝票読み取り構造信息）
        '
        ' 引　数： IntVal_DStyle       ： 売上伝票書式
        '
        '          IntVal_HeaderKind   ： 書式に対応する伝票種別
        '
        ' 戻り値： １種類の売上伝票のプリンタ、読み取り構造初期值対応
        ' 　注： 
        '========================================================================
        Public Sub New(ByVal IntVal_DStyle As CYRIBEXUriage_D_Style, _
                       ByVal IntVal_HeaderKind As CYRIBEX_DenpyoDataInfo.CYRIBEX_DENPYOU_HEADER_KIND, _
                       ByVal StrVal_MyName As String)
            ' An exception part way through leaves later fields unset; for example,
            ' IntCls_MaxMeisaiCount would stay 0.
            Try
                Cls_CYRIBEXString = New CYRIBEXClass.NSD_StringInfo

                ' In a new instance this field is always Nothing, so it is created here.
                ' SetInfomation then loads the settings filed under the style name.
                If Cls_PrinterInfo Is Nothing Then Cls_PrinterInfo = New CYRIBEXClass.NSD_PrinterInfo()
                Cls_PrinterInfo.SetInfomation(StrVal_MyName, True)

                ' The style number is added to the shared ClsPub_DenpyouStyleInfo only the first
                ' time it is seen, so later instances of the same style reuse that entry.
                If ClsPub_DenpyouStyleInfo.IsStyleNo(CInt(IntVal_DStyle)) = False Then
                    ClsPub_DenpyouStyleInfo.AddItem(StrVal_MyName, CInt(IntVal_DStyle), True)
                End If

                If Cls_DenpyoReadStructureInfo Is Nothing Then Cls_DenpyoReadStructureInfo = New CYRIBEXClass.NSD_DenpyoReadStructureInfo()
                Cls_DenpyoReadStructureInfo.SetInfomation(StrVal_MyName, True)

                ' The maximum detail-row count is looked up by header kind, with 0 as the second
                ' argument.
                IntCls_MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntVal_HeaderKind, 0) 'この書籍の最大明細数を取得する

            Catch ex As Exception
            Finally
            End Try
        End Sub

        '========================================================================
        ' 機　能：クラスを破棄する際の後処理
        '
        ' 引　数： なし
        '
        ' 戻り値： なし
        '
        ' 機　能： クラスで確保された全リソースを解放します。
        '
        ' 備　考： 解放対象： CYRIBEXClass.NSD_StringInfo
        '                     CYRIBEXClass.NSD_PrinterInfo
        '                     CYRIBEXClass.NSD_DenpyoReadStructureInfo
        '========================================================================
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            ' Only the string info is disposed; the printer, read-structure and group references
            ' are just released.
            Try
                If Not Cls_CYRIBEXString Is Nothing Then Cls_CYRIBEXString.Dispose() : Cls_CYRIBEXString = Nothing
                If Not Cls_PrinterInfo Is Nothing Then Cls_PrinterInfo = Nothing
                If Not Cls_DenpyoReadStructureInfo Is Nothing Then Cls_DenpyoReadStructureInfo = Nothing
                If Not Cls_GroupItem Is Nothing Then Cls_GroupItem = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub

        '========================================================================
        ' 機　能：グループアイテムを設定、以下のプロパティを提供します
        '
        ' 引　数：
        '          Get   CustomerGroupItem_Info
        '          Set   CustomerGroupItem_Info
        '
        ' 機　能： 
        '
        ' 備　考：
        '========================================================================
        Public Property GroupItemInfo() As CYRIBEXSystemTable.CYRIBEXCustomerGroupItem_Info
            Get
                Return Cls_GroupItem
            End Get
            Set(ByVal value As CYRIBEXSystemTable.CYRIBEXCustomerGroupItem_Info)
                Cls_GroupItem = Nothing
                Cls_GroupItem = value
            End Set
        End Property

        '========================================================================
        ' 機　能：グループナンバーをGet
        '
        ' 引　数： In:StrVal_CustomerLinkNo As String    得意先一意
        '
        '          In:IntVal_CustomerStyle As CYRIBEX_Strikethrough_DenpyouStyle   取消デフォルト
        '         Out:True/False
        '
        ' 機　能： 値を Cls_GroupNo/IntCls_GroupNo にセットする
        '
        ' 備　考：
        '========================================================================
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String, ByVal IntVal_CustomerStyle As CYRIBEXSystemTable.CYRIBEXCustomerGroup_Info.CYRIBEX_Strikethrough_DenpyouStyle) As Boolean
            ' Returns True whenever the link number is non-empty, even if the record read fails.
            ' It returns False for a null or empty link number, or when an exception occurs before
            ' the end.
            GetGroupNo = False
            Try
                Dim ObjVal_FileInfo As CYRIBEXDataFile.NSD_DataFileInfo
                Dim IntVal_Size As Integer
                Dim Int64Val_LinkNo As Long
                Dim FileNo_Customer As CYRIBEXDataFile.NSD_FILE_NO
                Dim ObjVal_Customer As Object

                ' Resetting to group 0 first means that an empty link number or a failed read
                ' falls back to group 0.
                IntCls_GroupNo = 0
                Cls_GroupItem = Nothing
                If Not NSDIsNullOrEmpty(StrVal_CustomerLinkNo) Then

                    '  200703 v6.1.5 add STR
                    ObjVal_Customer = Nothing
                    IntVal_Size = 0
                    '  200703 v6.1.5 add end

                    ObjVal_FileInfo = ClsPub_DataFile.GetFileInfo(3)
                    FileNo_Customer = ObjVal_FileInfo.FileNo
                    ' The link number, converted to Long, is the record key in the file that
                    ' GetFileInfo(3) describes.
                    Int64Val_LinkNo = ConvertInt64(StrVal_CustomerLinkNo)

                    If ClsPub_DataFile.Read_DataFile(ObjVal_Customer, IntVal_Size, FileNo_Customer, Int64Val_LinkNo, Nothing) = True Then
                        ' The record's Int_GroupNo field is used directly as an index into the
                        ' shared group table.
                        IntCls_GroupNo = CInt(ClsPub_DataFile.GetFieldObjectValue(ObjVal_Customer, "Int_GroupNo", Nothing))
                        Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntCls_GroupNo)
                    End If

                    GetGroupNo = True
                End If

                ' Fallback example: with an empty link number, IntCls_GroupNo stays 0,
                ' Cls_GroupItem becomes Cls_Item(0), and the function returns False.
                If Cls_GroupItem Is Nothing Then
                    Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntCls_GroupNo)
                End If
                ' When the group's stored Int_CustomerStyle differs from the requested style,
                ' SetInitStyle changes it in the shared table, so every later reader of that group
                ' sees the new style.
                If Cls_GroupItem.Int_CustomerStyle <> IntVal_CustomerStyle Then
                    ClsPub_Table.MyCustomerGroupInfo.SetInitStyle(IntCls_GroupNo, IntVal_CustomerStyle)
                End If
            Catch ex As Exception
            Finally
            End Try
        End Function
    End Class


    '1明細の印刷用汎用データ項目クラス.．Ver6.0
    Public Class CYRIBEXOneItemPrintInfo
        Implements System.IDisposable

        Public BlnCls_SampleDataSet As Boolean = False

        '明細項目の印字情報. 
        '  (0)ID (1)日付 (2)伝票No (3)機番 (4)カタログNo (5)商品名(６)バーコード(7)取消行(8)数量 (9)単価 (10)金額 (11)消費税率 (12)消費税
        Public StrCls_Data() As String = Nothing

        '輪転印字用. 四捨五入時はTrue			1999.9.20
        Public BlnCls_CutKanma As Boolean = False		'非Active/Activeとも使用						 98.7.30
        Public BlnCls_CutDesimal As Boolean = False		'Activeの時,四捨五入した結果を入れよう		 99.4.7
        '輪転から印字する時、"取消線"の処理をしない.  23/08/30
        Public BlnCls_CutDesimalMark As Boolean = False
        ''' <summary>
        ''' Together with the next field, these are parallel arrays the same length as StrCls_Data,
        ''' holding one strikethrough flag and one style per data item.
        ''' </summary>
        Public BlnCls_StrikethroughLine() As Boolean = Nothing
        Public IntCls_StrikethroughLineStyle() As CYRIBEXDenpyouPrint.CYRIBEX_Strikethrough_LineStyle = Nothing

        '========================================================================
        ' 機　能： 汎用データ項目の事を初期化する
        '
        ' 引　数： IntVal_DataCount ： データ個数. 0を入れると配列幅は「０」なる
        '
        ' 戻り値： 見りゃ分かろう "汎用データ項目クラス(New CYRIBEXOneItemPrintInfo(22))"
        '
        ' 機　能： メモリ確保。解放は Dispose で行うべし。(とりあえず取消線属性も初期化)
        '
        ' 備　考：
        '========================================================================
        Public Sub New(ByVal IntVal_DataCount As Integer)
            Try
                ' New(22) gives indices 0 to 21 in all three arrays. A count of 0 or less leaves
                ' all three Nothing, not zero-length.
                If IntVal_DataCount > 0 Then
                    ReDim StrCls_Data(IntVal_DataCount - 1)					'明細項目の印字情報形成用		Ver6.0
                    ReDim BlnCls_StrikethroughLine(IntVal_DataCount - 1)		'Ver6.0
                    ReDim IntCls_StrikethroughLineStyle(IntVal_DataCount - 1)	'Ver6.0
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub

        '========================================================================
        ' 機　能： 汎用データ項目の事を開放します
        '
        ' 引　数： なし
        '
        ' 戻り値： なし
        '
        ' 機　能： メモリを解放する。
        '
        ' 備　考：
        '========================================================================
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            ' Only drops the array references; there is nothing else to release.
            Try
                StrCls_Data = Nothing
                BlnCls_StrikethroughLine = Nothing
                IntCls_StrikethroughLineStyle = Nothing	'Ver6.0
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class

    '-- 各売上伝票について，一意の設定 clsDStyleHyakaten01 --
    Partial Public Class CYRIBEXUriage_Hyakaten01
        Implements System.IDisposable

        '=== PRIVATE CONST 変数 ===========================
        Private Const StrCstCls_MyName As String = "Hyakaten01"
        '=== PRIVATE CLASS 変数 ===========================
        Private Cls_Item As CYRIBEXUriageDenpyou.CYRIBEXUriageItemInfo = Nothing				'売上伝票..システム用--
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou = Nothing						'
        '=== PRIVATE 変数 =================================
        Private IntCls_StyleNo As Integer = 0

        ''' <summary>
        ''' The style, header kind and the name "Hyakaten01" passed here decide which printer and
        ''' read-structure settings are loaded. The properties below use Cls_Item without checking
        ''' it, so they need a successful constructor and cannot be used after Dispose.
        ''' </summary>
        Public Sub New()
            Try
                Cls_Item = New CYRIBEXUriageDenpyou.CYRIBEXUriageItemInfo(CYRIBEXUriage_D_Style.Style_D_Hyakaten01, CYRIBEX_DenpyoDataInfo.CYRIBEX_DENPYOU_HEADER_KIND.D_Hyakaten01, StrCstCls_MyName)
                Cls_UriageDenpyou = New CYRIBEXUriageDenpyou
            Catch ex As Exception
            Finally
            End Try
        End Sub

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                ' Disposing the item info also disposes its string info. Setting the field to
                ' Nothing afterwards makes a second Dispose call skip it.
                If Not Cls_Item Is Nothing Then Cls_Item.Dispose() : Cls_Item = Nothing
                If Not Cls_UriageDenpyou Is Nothing Then Cls_UriageDenpyou = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub

        '========================================================================
        ' 機　能：グループナンバーをGet/Set
        '
        ' 引　数：
        '          Get  IntCls_GroupNo As Integer
        '         
        '          Set  Integer
        '
        ' 機　能： 値を IntCls_GroupNoにセットする,グループナンバーによって読み出す
        '
        ' 備　考：
        '========================================================================
        Public Property GroupNo() As Integer
            Get
                ' The value lives in the item info, so a call to its GetGroupNo overwrites
                ' whatever was set here.
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                Cls_Item.IntCls_GroupNo = value
            End Set
        End Property

        '========================================================================
        ' 機　能：プリンタ情報用フォルダをゲット、セット
        '
        ' 引　数：
        '          Get  StdInformationFolder As String
        '          Set  String
        '
        ' 機　能： 
        '
        ' 備　考：
        '========================================================================
        Public Property PrinterInformationFolder() As String
            Get
                ' Reads and writes the folder on the item info's printer settings object.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        '========================================================================
        ' 機　能：伝票読み取り構造用フォルダをゲット、セット
        '
        ' 引　数：
        '          Get  StdInformationFolder As String
        '          Set  String
        '
        ' 機　能： 
        '
        ' 備　考：
        '========================================================================
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                ' Reads and writes the folder on the item info's read-structure settings object.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder()
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        '========================================================================
        ' 機　能：書式の最大item数をゲット
        '
        ' 引　数： 
        '         Get  Integer
        '
        ' 機　能： 
        '
        ' 備　考：
        '========================================================================
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' A fixed value that is independent of IntCls_MaxMeisaiCount and of the style's
                ' settings.
                Return 53
            End Get
        End Property
    End Class
End Class
