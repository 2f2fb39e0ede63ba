' Maps a table number, plus a slip style 0 to 9 for sales slips and their detail lines, to an
' item-name collection, and stamps every item in it with that table and style. It also saves and
' loads such item arrays as XML through CYRIBEXXmlFile, and holds XML-serializable settings
' classes. The slip-numbering settings class fills its date-field arrays in its constructors. The
' company-info class keeps three parallel arrays sized by MAX_Index of the exclusive slip style
' enum, reaches them only through bounds-checked properties, and owns nested name and print-item
' objects that it disposes in a chain. Exceptions are caught and dropped throughout, so callers
' only ever see Nothing, False or unchanged state.
Option Explicit On

Imports CYRIBEXFile
Imports CYRIBEXDataFile

Partial Public Class NSDSystemTable
    Implements IDisposable

    ''' <summary>
    ''' テーブル情報が格納された項目名取得関数
    ''' </summary>
    ''' <param name="IntVal_TableNo">対象テーブル番号</param>
    ''' <param name="IntVal_DataStyle">売上伝票時の伝票種類（売上伝票以外は意味なし）</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOutInfoName(IntVal_TableNo As TableNo, IntVal_DataStyle As Integer) As Object
        ' RetObj starts as Nothing, so it is what callers get when no table case matches, when a
        ' sales style outside 0 to 9 matches no inner case, or when an exception is raised before
        ' any assignment.
        Dim RetObj As Object = Nothing
        Try
            ' Stays 0 for every table except the sales slip and sales detail tables, so items of
            ' all other tables are stamped with StyleNo 0 below.
            Dim ClsLc_DataStyle As Integer = 0

            '対象テーブルに存在するフィールド情報を取得
            Select Case IntVal_TableNo
                ' Each case only picks the collection for that table; the table number itself is
                ' written into the items after the Select, not here.
                Case TableNo.Tbl_CustomerCommonInfo           '得意先共通情報テーブルNo
                    RetObj = OutCustomerCommonInfoName
                Case TableNo.Tbl_CustomerHyakaten1Info       '得意先百貨店1情報テーブルNo
                    RetObj = OutCustomerHyakaten1InfoName
                Case TableNo.Tbl_CustomerHyakaten02Info       '得意先百貨店2情報テーブルNo
                    RetObj = OutCustomerHyakaten02InfoName
                Case TableNo.Tbl_CustomerKaguInfo            '得意先家具情報
                    RetObj = OutCustomerKaguInfoName
                Case TableNo.Tbl_CustomerKashiInfo           '得意先貸布団情報
                    RetObj = OutCustomerKashiInfoName
                Case TableNo.Tbl_CustomerGyousaiInfo         '得意先行灯祭情報
                    RetObj = OutCustomerGyousaiInfoName
                Case TableNo.Tbl_CustomerTypeCInfo           'Type C情報
                    RetObj = OutCustomerTypeCInfoName
                Case TableNo.Tbl_CustomerTypeEInfo           'Type E情報
                    RetObj = OutCustomerTypeEInfoName
                Case TableNo.Tbl_CustomerSportsInfo          'Sports情報
                    RetObj = OutCustomerSportInfoName
                Case TableNo.Tbl_CustomerTurnaroundInfo      'Turnaround情報
                    RetObj = OutCustomerTurnaroundInfoName
                Case TableNo.Tbl_CustomerOtodokeListInfo        '得意先お届け先リスト情報テーブルNo
                    RetObj = OutCustomerOtodokeListInfoInfoName

                Case TableNo.Tbl_GoodsCommonInfo        '商品共通情報テーブルNo
                    RetObj = OutGoodsCommonInfoInfoName
                Case TableNo.Tbl_GoodsHyakaten1Info  '商品百貨店1情報テーブルNo
                    RetObj = OutGoodsHyakaten1InfoInfoName
                Case TableNo.Tbl_GoodsHyakaten02Info  '商品百貨店2情報テーブルNo
                    RetObj = OutGoodsHyakaten02InfoInfoName
                Case TableNo.Tbl_GoodsKaguInfo       '商品家具情報
                    RetObj = OutGoodsKaguInfoInfoName
                Case TableNo.Tbl_GoodsKashiInfo      '商品貸布団情報
                    RetObj = OutGoodsKashiInfoInfoName
                Case TableNo.Tbl_GoodsGyousaiInfo    '商品行灯祭情報
                    RetObj = OutGoodsGyousaiInfoInfoName
                Case TableNo.Tbl_GoodsTypeCInfo      '商品Type C情報
                    RetObj = OutGoodsTypeCInfoInfoName
                Case TableNo.Tbl_GoodsTypeEInfo      '商品Type E情報
                    RetObj = OutGoodsTypeEInfoInfoName
                Case TableNo.Tbl_GoodsSportsInfo     '商品Sports情報
                    RetObj = OutGoodsSportsInfoInfoName
                Case TableNo.Tbl_GoodsTurnaroundInfo '商品Turnaround情報
                    RetObj = OutGoodsTurnaroundInfoInfoName
                Case TableNo.Tbl_GoodsGALDENEXInfo     'ヤマト商品情報
                    RetObj = OutGoodsGaldenexInfoInfoName
                Case TableNo.Tbl_GoodsSagawaInfo     '佐川商品情報
                    RetObj = OutGoodsSagawaInfoInfoName
                Case TableNo.Tbl_GoodsSeinouInfo     '西濃商品情報
                    RetObj = OutGoodsSeinouInfoInfoName
                Case TableNo.Tbl_GoodsYubinInfo      '郵便局情報
                    RetObj = OutGoodsYubinInfoInfoName

                Case TableNo.Tbl_OtodokeInfo 'お届け先情報
                    RetObj = OutOtodokeInfoName

                Case TableNo.Tbl_Tantousya '担当者情報
                    RetObj = OutTantousyaInfoName

                Case TableNo.Tbl_Bikou '備考情報
                    RetObj = OutBikouInfoName

                Case TableNo.Tbl_NyuukinStyle '入金方法情報
                    RetObj = OutNyuukinStyleInfoName

                Case TableNo.Tbl_NyukinDenpyou  '入金伝票
                    RetObj = OutNyuukinDenpyouInfoName

                Case TableNo.Tbl_NyukinMeisai  '入金明細
                    RetObj = OutNyuukinMeisaiInfoName

                Case TableNo.Tbl_Saiken  '債権情報
                    RetObj = OutSaikenInfoName

                Case TableNo.Tbl_Tanka '単価情報
                    RetObj = OutTankaInfoName

                Case TableNo.Tbl_Bunrui '分類情報
                    RetObj = OutBunruiInfoName

                Case TableNo.Tbl_ZipCode '郵便番号情報
                    RetObj = OutZipCodeInfoName

                Case TableNo.Tbl_UriageDenpyou  '売上伝票
                    '売上伝票情報を取得
                    ClsLc_DataStyle = IntVal_DataStyle
                    ' The style chooses between a common header set (0) and nine slip-specific
                    ' header sets (1 to 9); any other value leaves RetObj Nothing, so nothing is
                    ' stamped and Nothing is returned.
                    Select Case IntVal_DataStyle
                        Case 0          '共通ヘッダー伝票
                            RetObj = OutUriageCommonHeaderInfoName
                        Case 1          '百貨店1売上伝票
                            RetObj = OutUriage_Header_Hyakaten01_InfoInfoName
                        Case 2          '百貨店2売上伝票
                            RetObj = OutUriage_Header_Hyakaten02_InfoInfoName
                        Case 3
                            RetObj = OutUriage_Header_Kagu_InfoInfoName
                        Case 4          '貸し布団売上伝票
                            RetObj = OutUriage_Header_Kashi_InfoInfoName
                        Case 5          '行灯祭売上伝票
                            RetObj = OutUriage_Header_Gyousai_InfoInfoName
                        Case 6          'Type C売上伝票
                            RetObj = OutUriage_Header_TypeC_InfoInfoName
                        Case 7          'Type E売上伝票
                            RetObj = OutUriage_Header_TypeE_InfoInfoName
                        Case 8          'Sport
                            RetObj = OutUriage_Header_Sport_InfoInfoName
                        Case 9          'Turnaround
                            RetObj = OutUriage_Header_Turnaround_InfoInfoName
                    End Select
                Case TableNo.Tbl_UriageMeisai  '売上伝票明細
                    '売上伝票明細情報を取得
                    ClsLc_DataStyle = IntVal_DataStyle
                    ' Same 0 to 9 style numbering as the header branch above, but each case picks
                    ' the detail-line collection. For example, Tbl_UriageMeisai with style 3
                    ' selects OutUriage_Meisai_Kagu_InfoInfoName, and each of its items is then
                    ' stamped with ConnectedTableNo Tbl_UriageMeisai and StyleNo 3.
                    Select Case IntVal_DataStyle
                        Case 0          '共通ヘッダー伝票
                            RetObj = OutUriage_Meisai_Common_InfoInfoName
                        Case 1          '百貨店1明細
                            RetObj = OutUriage_Meisai_Hyakaten01_InfoInfoName
                        Case 2          '百貨店2明細
                            RetObj = OutUriage_Meisai_Hyakaten02_InfoInfoName
                        Case 3          '家具明細
                            RetObj = OutUriage_Meisai_Kagu_InfoInfoName
                        Case 4          '貸し布団明細
                            RetObj = OutUriage_Meisai_Kashi_InfoInfoName
                        Case 5          '行灯祭明細
                            RetObj = OutUriage_Meisai_Gyousai_InfoInfoName
                        Case 6          'Type C明細
                            RetObj = OutUriage_Meisai_TypeC_InfoInfoName
                        Case 7          'Type E明細
                            RetObj = OutUriage_Meisai_TypeE_InfoInfoName
                        Case 8          'Sports明細
                            RetObj = OutUriage_Meisai_Sports_InfoInfoName
                        Case 9          'Turnaround明細
                            RetObj = OutUriage_Meisai_Turnaround_InfoInfoName
                    End Select

            End Select

            ' RetObj is typed Object, so Items is resolved by late binding at run time. If the
            ' chosen object has no Items member, the exception is caught and RetObj is returned
            ' unstamped.
            If RetObj IsNot Nothing AndAlso RetObj.Items IsNot Nothing Then
                '項目名コレクション内に自分のテーブルNoを設定する
                For Num As Integer = 0 To RetObj.Items.Length - 1
                    ' If an element is not an NSDOut_ItemName, the cast throws and the catch ends
                    ' the loop, so the items before it keep their new stamps and the later ones do
                    ' not.
                    With CType(RetObj.Items(Num), NSDOut_ItemName)
                        ' The values are overwritten on every call, so the last caller's table
                        ' number and style win on these items.
                        .ConnectedTableNo = IntVal_TableNo      '対象テーブル番号
                        .StyleNo = ClsLc_DataStyle              '売上伝票であれば売上伝票書式番号を設定
                    End With
                Next
            End If
        Catch ex As Exception

        End Try
        ' Sits outside the Try so that a result is returned even after a swallowed exception,
        ' whether that result is Nothing or a partly stamped collection.
        Return RetObj
    End Function

    ''' <summary>
    ''' 任意の情報項目設定XMLファイル読み込み関数
    ''' </summary>
    ''' <returns>True=正常読み込み、False=異常読み込み</returns>
    ''' <remarks></remarks>
    Public Function Read_OutInfo(ByVal StrVal_InfoFileName As String, ByRef ClsRef_Info As Object) As Boolean
        ' Stays False on any exception, so False covers both a failed read and a thrown error, and
        ' the two cannot be told apart.
        Read_OutInfo = False

        Try
            '対象の印刷項目情報XMLファイルを読み込む
            Using CloneInst As New CYRIBEXFile.CYRIBEXXmlFile
                ' The type passed is an array of NSDOut_ItemName, which matches the array
                ' Write_OutInfo writes, so a file written there can be read back here. The Using
                ' block disposes the XML helper even when the read throws.
                Read_OutInfo = CloneInst.ReadXmlFile(StrVal_InfoFileName, GetType(NSDOut_ItemName()), ClsRef_Info)
            End Using
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 任意の情報項目設定XMLファイル保存関数
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Write_OutInfo(ByVal StrVal_InfoFileName As String, ByVal ClsVal_Info As Object)
        Try
            '対象の情報を情報XMLファイルを保存する
            Using CloneInst As New CYRIBEXFile.CYRIBEXXmlFile
                ' Only the Items array of the passed object is written, as an array of
                ' NSDOut_ItemName. Read_OutInfo reads the same array type back, so the file
                ' never holds the wrapper object. Any failure, including an object without Items,
                ' is swallowed with no result.
                CloneInst.WriteXmlFile(StrVal_InfoFileName, GetType(NSDOut_ItemName()), ClsVal_Info.Items)
            End Using

        Catch ex As Exception

        End Try

    End Sub



    ''' <summary>
    ''' 伝票番号設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRoot(ElementName:="DN_I")>
    Public Class CYRIBEXDenpyouNo_Info
        Implements ICloneable

        '自身データのコピー作成関数
        Public Shadows Function Clone() As CYRIBEXDenpyouNo_Info
            ' MemberwiseClone is a shallow copy, so the clone shares the Str_YmdFieldName and
            ' Str_YmdName arrays with the original, and changing an element through one copy shows
            ' in the other.
            Return CType(MemberwiseClone(), CYRIBEXDenpyouNo_Info)
        End Function
        '自身データのコピー作成関数(ICloneableのCloneメソッド実装)
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            ' Delegates to the typed Clone so both entry points return the same shallow copy.
            Return Clone()
        End Function


        ''' <summary>
        ''' 伝票番号種類(１:一伝票一番号/２:伝票日付毎一番号/３:日付毎一番号)
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)>
        Public Int_DenpyoNoStyle As CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE

        ''' <summary>
        ''' 伝票日付規定フィールド番号(0から始まる伝票日付種類の Str_YmdFieldName のインデックス)
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)>
        Public Int_YmdFieldNo As Integer = -1

        ''' <summary>
        ''' 伝票日付規定フィールド名(伝票種類毎に日付で規定するフィールド)
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)>
        Public Str_YmdFieldName() As String = Nothing

        ''' <summary>
        ''' 日付種類表示名(伝票種類毎の日付のフィールド名の表示名)(設定した Str_YmdFieldNameに対応)
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)>
        Public Str_YmdName() As String = Nothing

        ''' <summary>
        ''' 採番開始番号
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public Int64_StartNo As Long = 1


        ''' <summary>
        ''' クラス初期化処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' XmlSerializer needs this parameterless constructor. It runs first, and elements
            ' found in the file then overwrite the fields. With STYLE_UNKNOWN no case in SetNew
            ' matches, so both date slots keep empty field names.
            Try
                '日付規定フィールドなし
                SetNew(CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' クラス初期化処理(採番伝票の種類を設定する)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(IntVal_SaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE)
            Try
                ' Lets a caller pick the slip kind so that slot 1 names the date field that slip
                ' uses.
                SetNew(IntVal_SaikenStyle)
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' Always rebuilds both arrays from scratch with two slots: 0 for the input date and 1 for
        ''' the slip date. Only slot 1 changes with the slip kind.
        ''' </summary>
        Private Sub SetNew(IntVal_SaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE)
            Try
                Dim IntLc_Buffer As Integer
                '日付規定フィールド
                IntLc_Buffer = 1
                ' ReDim takes an upper bound, so a bound of 1 gives two elements, indexes 0 and 1,
                ' in each array. Str_YmdFieldName and Str_YmdName are kept parallel by index.
                ReDim Str_YmdFieldName(IntLc_Buffer)
                ReDim Str_YmdName(IntLc_Buffer)
                '   入力日
                IntLc_Buffer = 0
                ' The input-date slot never gets a field name, whatever the slip kind.
                Str_YmdFieldName(IntLc_Buffer) = ""
                Str_YmdName(IntLc_Buffer) = "入力日"
                '   伝票日付
                IntLc_Buffer = 1
                Str_YmdFieldName(IntLc_Buffer) = ""
                Str_YmdName(IntLc_Buffer) = "伝票日付"

                '採番する伝票の種類によって日付規定フィールド
                Select Case IntVal_SaikenStyle
                    ' For sales slips, slot 1 maps the slip date to the Date_Day01 field.
                    Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                        Str_YmdFieldName(IntLc_Buffer) = "Date_Day01"
                        Str_YmdName(IntLc_Buffer) = "伝票日付"
                    ' For payment slips, slot 1 is relabelled 入金処理日 and mapped to
                    ' Date_NyukinProcessDay. For example, New(STYLE_Nyukin) yields field names
                    ' {"", "Date_NyukinProcessDay"} and labels {"入金日"...} where only slot 1
                    ' differs from the default.
                    Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                        Str_YmdFieldName(IntLc_Buffer) = "Date_NyukinProcessDay"
                        Str_YmdName(IntLc_Buffer) = "入金処理日"
                End Select

            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' 伝票日付フィールド名取得関数
        ''' </summary>
        ''' <returns>指定伝票日付項目のフィールド名</returns>
        ''' <remarks></remarks>
        Public Function GetYmdFieldName() As String
            ' Returns Nothing unless Int_YmdFieldNo lies inside the array. With the default -1 no
            ' field is chosen, so the result is Nothing.
            GetYmdFieldName = Nothing
            Try
                Select Case Int_YmdFieldNo
                    ' The range is taken from the current array, so it follows any length loaded
                    ' from XML. If the array is Nothing, UBound throws, the catch swallows it and
                    ' the result stays Nothing. For example, after New(STYLE_Uriage) with
                    ' Int_YmdFieldNo 1, the result is "Date_Day01".
                    Case 0 To UBound(Str_YmdFieldName)
                        GetYmdFieldName = Str_YmdFieldName(Int_YmdFieldNo)
                End Select
            Catch ex As Exception

            End Try
        End Function

    End Class


    '自社情報基本クラス
    <System.Xml.Serialization.XmlRoot(ElementName:="MC_I")>
    Public Class NSDMyCompany_Info
        Implements ICloneable, IDisposable

        '自身データのコピー作成関数
        Public Shadows Function Clone() As NSDMyCompany_Info
            ' The shallow copy shares all arrays and the CYRIBEXMyInfo_MyName objects with the
            ' original. Disposing either one clears the objects the other still points to.
            Return CType(MemberwiseClone(), NSDMyCompany_Info)
        End Function
        '自身データのコピー作成関数(ICloneableのCloneメソッド実装)
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            ' Delegates to the typed Clone, so ICloneable callers get the same shallow copy.
            Return Clone()
        End Function


        '書き込み対象情報
        ''' <summary>
        ''' 自社情報の使用有無
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)>
        Public BlnCls_Used() As Boolean = Nothing

        ''' <summary>
        ''' 自社情報の名称
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3, IsNullable:=True)>
        Public StrCls_MyInfoName() As String = Nothing

        ''' <summary>
        ''' 自社情報設定クラス名
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)>
        Public Cls_MyName() As CYRIBEXMyInfo_MyName = Nothing

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Also the constructor XmlSerializer uses, so loaded files start from fully sized
            ' arrays before their elements are read in.
            Try
                New_Sub()
            Catch ex As Exception

            End Try
        End Sub

        Private Sub New_Sub()
            Try
                ' ReDim takes the upper bound MAX_Index, so each of the three arrays gets
                ' MAX_Index+1 elements, one for each style number from 0 to MAX_Index. All three
                ' are indexed by the same style number.
                ReDim BlnCls_Used(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index)
                ReDim StrCls_MyInfoName(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index)
                ReDim Cls_MyName(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index)
                Dim NumWk As Integer
                ' Every slot gets its own new object, so MyNameInfo returns a usable object for
                ' any in-range style right after construction.
                For NumWk = 0 To Cls_MyName.Length - 1
                    Cls_MyName(NumWk) = New CYRIBEXMyInfo_MyName
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Only the name objects are disposed and released. BlnCls_Used and StrCls_MyInfoName keep
        ''' their contents.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If Cls_MyName IsNot Nothing Then
                    For Num As Integer = 0 To Cls_MyName.Length - 1
                        If Cls_MyName(Num) IsNot Nothing Then
                            Cls_MyName(Num).Dispose()
                            Cls_MyName(Num) = Nothing
                        End If
                    Next
                    ' After this, any in-range MyNameInfo access indexes a Nothing array and
                    ' throws. ReSizeBuffer rebuilds the array with fresh objects.
                    Cls_MyName = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' 対象名称が使用されているかの設定取得関数
        ''' </summary>
        ''' <param name="IntVal_No"></param>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Default Public Property ExclusiveDenpyouStyle(IntVal_No As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO) As Boolean
            Get
                ' This is the Default property, so instance(styleNo) reads and writes BlnCls_Used.
                ' An index outside 0 to MAX_Index reads as False, and a write to it is ignored.
                ' For example, MAX_Index+1 gives False.
                Select Case IntVal_No
                    Case 0 To CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index
                        Return BlnCls_Used(IntVal_No)
                End Select
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes outside the range are dropped silently. The index check does not cover
                ' BlnCls_Used being Nothing, which would throw to the caller.
                Select Case IntVal_No
                    Case 0 To CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index
                        BlnCls_Used(IntVal_No) = value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' 自社情報の名称取得関数
        ''' </summary>
        ''' <param name="IntVal_No"></param>
        ''' <remarks></remarks>
        Public Property MyName(IntVal_No As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO) As String
            Get
                ' Out-of-range numbers return Nothing, the same value an unset in-range name has,
                ' so a caller cannot tell the two apart from the result.
                MyName = Nothing
                Select Case IntVal_No
                    Case 0 To CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index
                        MyName = StrCls_MyInfoName(IntVal_No)
                End Select
            End Get
            Set(ByVal value As String)
                ' Writes outside 0 to MAX_Index are ignored without error.
                Select Case IntVal_No
                    Case 0 To CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index
                        StrCls_MyInfoName(IntVal_No) = value
                End Select

            End Set
        End Property


        ''' <summary>
        ''' 自社情報データクラス取得関数
        ''' </summary>
        ''' <param name="IntVal_No"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MyNameInfo(IntVal_No As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO) As CYRIBEXMyInfo_MyName
            Get
                ' Returns the stored object itself, not a copy, so changes made through it land in
                ' this instance.
                MyNameInfo = Nothing
                Select Case IntVal_No
                    Case 0 To CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index
                        MyNameInfo = Cls_MyName(IntVal_No)
                End Select
            End Get
            Set(ByVal value As CYRIBEXMyInfo_MyName)
                ' Replaces the slot without disposing the object that was there. That object stays
                ' valid for anyone else still holding it.
                Select Case IntVal_No
                    Case 0 To CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index
                        Cls_MyName(IntVal_No) = value
                End Select
            End Set
        End Property


        ''' <summary>
        ''' 指定用途に使用している大分類伝票の情報設定,取得プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property LargeDenpyouUsed() As Boolean()
            Get
                ' The getter hands out the stored array itself, so element changes made by a
                ' caller affect this instance. The setter below stores a copy, so later changes to
                ' the caller's array do not.
                Return BlnCls_LargeDenpyouUsed
            End Get
            Set(value As Boolean())
                ' Passing Nothing throws, because Clone is called on value. The public backing
                ' field can still be set directly, and that bypasses the copy.
                BlnCls_LargeDenpyouUsed = DirectCast(value.Clone(), Boolean())
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore on both the property and this field keeps the value out of the saved file, so
        ''' it is lost across a save and reload.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public BlnCls_LargeDenpyouUsed() As Boolean = Nothing

        ''' <summary>
        ''' 大分類伝票に対して指定用途に使用しているテーブルの情報設定,取得プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property UsedTableNo() As String()
            Get
                ' Same copy rule as LargeDenpyouUsed: the getter returns the stored array, and the
                ' setter stores a clone and throws on Nothing.
                Return StrCls_LargeDenpyouUsedTableNo
            End Get
            Set(value As String())
                StrCls_LargeDenpyouUsedTableNo = DirectCast(value.Clone(), String())
            End Set
        End Property
        ''' <summary>
        ''' Not serialized, so it must be filled again after loading.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public StrCls_LargeDenpyouUsedTableNo() As String = Nothing

        ''' <summary>
        ''' 大分類伝票に対して指定用途に使用しているヘッダー情報設定,取得プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property DenpyouUsedHeader() As Boolean()
            Get
                ' Same pattern: the getter returns the stored array, and the setter copies it and
                ' throws on Nothing.
                Return BlnCls_DenpyouUsedHeader
            End Get
            Set(value As Boolean())
                BlnCls_DenpyouUsedHeader = DirectCast(value.Clone(), Boolean())
            End Set
        End Property
        ''' <summary>
        ''' Not serialized, so it holds only values set since this object was created.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public BlnCls_DenpyouUsedHeader() As Boolean = Nothing


        ''' <summary>
        ''' 配列の領域不足があればNothingで作成する最大数にサイズを再調整する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ReSizeBuffer() As Boolean
            ' Returns True only when all three arrays were brought to MAX_Index+1 elements without
            ' an exception.
            ReSizeBuffer = False
            Try

                ' Covers arrays loaded from XML that are missing, shorter or longer than the
                ' current style count. ReDim Preserve keeps elements up to the new bound and drops
                ' the rest. For example, 3 stored flags with MAX_Index 5 become 6 flags, with
                ' indexes 3 to 5 set to False.
                If BlnCls_Used Is Nothing OrElse (Not BlnCls_Used.Length - 1 = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index) Then
                    ReDim Preserve BlnCls_Used(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index)
                End If
                ' Names added by the resize are Nothing until they are set.
                If StrCls_MyInfoName Is Nothing OrElse (Not StrCls_MyInfoName.Length - 1 = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index) Then
                    ReDim Preserve StrCls_MyInfoName(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index)
                End If
                ' New slots are filled only when the length was wrong. An array of the right
                ' length that holds Nothing entries is left as it is.
                If Cls_MyName Is Nothing OrElse (Not Cls_MyName.Length - 1 = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index) Then
                    ReDim Preserve Cls_MyName(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.MAX_Index)

                    Dim NumWk As Integer
                    ' Only empty slots get a new object, so name objects that were kept by
                    ' Preserve are not replaced.
                    For NumWk = 0 To Cls_MyName.Length - 1
                        If Cls_MyName(NumWk) Is Nothing Then
                            Cls_MyName(NumWk) = New CYRIBEXMyInfo_MyName
                        End If
                    Next
                End If
                ' Reached only when no step threw. On any exception the False set at the start is
                ' returned, and the arrays may be left partly resized.
                ReSizeBuffer = True

            Catch ex As Exception

            End Try
        End Function


        ''' <summary>
        ''' 自社情報名称のデータクラス
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlRoot(ElementName:="MC_I_MyMN")>
        Public Class CYRIBEXMyInfo_MyName
            Implements ICloneable, IDisposable

            ''' <summary> 大分類伝票の種類 </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN01", Order:=1)>
            Public IntCls_DenpyouLargeStyle As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown

            ''' <summary> 自社名称(自社情報の名称) 20文字 </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN02", Order:=2)>
            Public StrCls_DenpyouName As String = Nothing

            ''' <summary> 現在の自社情報の印刷スタイル  0=印刷無し, 1=自社情報のみ印刷, 2=伝票記入項目のみ印刷, 3=伝票及び自社情報印刷 </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN03", Order:=3)>
            Public IntCls_MyPrintStyle As NSDMyNamePrintStyle = NSDMyNamePrintStyle.Style_DenpyoMyInfo

            ''' <summary> 印刷を行う項目の設定クラス </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN04", Order:=4)>
            Public Cls_PrintInfo() As CYRIBEXMyInfo_ItemInfo = Nothing

            ''' <summary> 自社情報の印刷を行う用途テーブル名, Tbl_**もしくは(**)印刷用途別テーブル名で区切る  </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN05", Order:=5)>
            Public StrCls_UsedTableNo As String = Nothing

            ''' <summary> 指定された用途に設定された大分類伝票がヘッダーを表示するものかを設定する値 </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN06", Order:=6)>
            Public IntCls_UriageDenpyouHeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

            ''' <summary> 指定された用途の伝票スタイル番号 </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN07", Order:=7)>
            Public IntCls_DenpyouStyleNo As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Unknown

            '自身データのコピー作成関数
            Public Shadows Function Clone() As CYRIBEXMyInfo_MyName
                ' The clone shares the Cls_PrintInfo array and its item objects, so Dispose on
                ' either copy clears items the other still uses.
                Return CType(MemberwiseClone(), CYRIBEXMyInfo_MyName)
            End Function
            '自身データのコピー作成関数(ICloneableのCloneメソッド実装)
            Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
                Return Clone()
            End Function

            ''' <summary>
            ''' Releases the owned print items after disposing each one. The enum fields and
            ''' StrCls_UsedTableNo are left unchanged.
            ''' </summary>
            Public Sub Dispose() Implements IDisposable.Dispose
                Try
                    StrCls_DenpyouName = Nothing

                    If Cls_PrintInfo IsNot Nothing Then
                        For Num As Integer = 0 To Cls_PrintInfo.Length - 1
                            If Cls_PrintInfo(Num) IsNot Nothing Then
                                Cls_PrintInfo(Num).Dispose()
                                Cls_PrintInfo(Num) = Nothing
                            End If
                        Next
                        Cls_PrintInfo = Nothing
                    End If

                Catch ex As Exception

                End Try
            End Sub

            ''' <summary> 大分類伝票の種類 </summary>
            <System.Xml.Serialization.XmlIgnore()>
            Public Property DenpyouLargeStyle As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO
                Get
                    ' These properties are XmlIgnore, so each value is serialized only once,
                    ' through its public backing field and its NNxx element name.
                    Return IntCls_DenpyouLargeStyle
                End Get
                Set(value As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO)
                    IntCls_DenpyouLargeStyle = value
                End Set
            End Property

            ''' <summary> 自社名称(自社情報の名称) 20文字 </summary>
            <System.Xml.Serialization.XmlIgnore()>
            Public Property DenpyouName As String
                Get
                    Return StrCls_DenpyouName
                End Get
                Set(value As String)
                    StrCls_DenpyouName = value
                End Set
            End Property

            ''' <summary>
            ''' 自社情報の印刷スタイル  0=印刷無し, 1=自社情報のみ印刷, 2=伝票記入項目のみ印刷, 3=伝票及び自社情報印刷
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()>
            Public Property MyPrintStyle As NSDMyNamePrintStyle
                Get
                    Return IntCls_MyPrintStyle
                End Get
                Set(value As NSDMyNamePrintStyle)
                    IntCls_MyPrintStyle = value
                End Set
            End Property

            ''' <summary> 自社情報の印刷を行う用途テーブル名, Tbl_**もしくは(**)印刷用途別テーブル名で区切る  </summary>
            <System.Xml.Serialization.XmlIgnore()>
            Public Property UsedTableNo As String
                Get
                    Return StrCls_UsedTableNo
                End Get
                Set(value As String)
                    StrCls_UsedTableNo = value
                End Set
            End Property

            ''' <summary> 指定された用途に設定された大分類伝票がヘッダーを表示するものかを設定する値 </summary>
            <System.Xml.Serialization.XmlIgnore()>
            Public Property UriageDenpyouHeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
                Get
                    Return IntCls_UriageDenpyouHeaderStyle
                End Get
                Set(value As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)
                    IntCls_UriageDenpyouHeaderStyle = value
                End Set
            End Property

            ''' <summary> 指定された用途の伝票スタイル番号 </summary>
            <System.Xml.Serialization.XmlIgnore()>
            Public Property DenpyouStyleNo As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
                Get
                    Return IntCls_DenpyouStyleNo
                End Get
                Set(value As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)
                    IntCls_DenpyouStyleNo = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' 対象の自社情報の印刷項目情報
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlRoot(ElementName:="MC_I_MyIT")>
        Public Class CYRIBEXMyInfo_ItemInfo
            Implements ICloneable, IDisposable

            '自身データのコピー作成関数
            Public Shadows Function Clone() As CYRIBEXMyInfo_ItemInfo
                ' Both fields are strings, which are immutable, so this shallow copy behaves as an
                ' independent copy.
                Return CType(MemberwiseClone(), CYRIBEXMyInfo_ItemInfo)
            End Function
            '自身データのコピー作成関数(ICloneableのCloneメソッド実装)
            Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
                Return Clone()
            End Function


            ''' <summary> 名称の内容 20文字 </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NI01", Order:=1)>
            Public Str_TitleName As String

            ''' <summary> 印刷内容 20文字 </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NI02", Order:=2)>
            Public Str_Value As String

            ''' <summary>
            ''' Both texts start as Nothing, so an item created but not filled has no title and no
            ''' value to print.
            ''' </summary>
            Public Sub New()
                Str_TitleName = Nothing
                Str_Value = Nothing
            End Sub

            ''' <summary>
            ''' Only clears the two strings. Nothing else is held, so the call can be repeated
            ''' safely.
            ''' </summary>
            Public Sub Dispose() Implements IDisposable.Dispose
                Try
                    Str_TitleName = Nothing
                    Str_Value = Nothing

                Catch ex As Exception

                End Try
            End Sub
        End Class

        ''' <summary>
        ''' 自社情報印刷設定スタイル
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSDMyNamePrintStyle As Integer
            ''' <summary>
            ''' XmlSerializer writes enum fields by member name, so renaming a member stops saved
            ''' files that use the old name from loading. The numeric values 0 to 3 match the
            ''' print-style codes described on the fields that use this enum.
            ''' </summary>
            Style_NoPrint = 0               '印刷無し
            Style_MyInfoPrint = 1           '自社情報のみ印刷
            Style_DenpyoPrint = 2           '伝票情報のみ印刷
            Style_DenpyoMyInfo = 3          '伝票情報及び自社情報もしくはどちらか選択して印刷
        End Enum

    End Class


    ''' <summary>
    ''' 得意先グループ設定情報取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRoot(ElementName:="CG_I")>
    Partial Public Class NSDCustomerGroup_Info
        Implements ICloneable, IDisposable

    End Class

End Class
