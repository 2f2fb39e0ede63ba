' Reads and writes the item-name definitions for output tables, and defines the XML-serialized
' settings for slip numbering and per-slip company information. GetOutInfoName picks one of the
' class's Out…Name members by table number, and for the two Uriage tables also by data style, then
' stamps every item with that table number and style. Read_OutInfo and Write_OutInfo pass only the
' NSDOut_ItemName array through NSDXmlFile. NSDDenpyouNo_Info holds the date-field choices for
' slip numbers. NSDMyCompany_Info holds 71 per-style slots (indexes 0 to 70) of usage flags, names
' and NSDMyInfo_MyName objects. ReSizeBuffer must be called whenever those arrays may have another
' length or be missing.
Imports KanriIn.NSDFile

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "項目の構造体、及び読込関数"

    ''' <summary>
    ''' テーブル情報、出力項目情報のタイトルの取得
    ''' </summary>
    ''' <param name="IntVal_TableNo"></param>
    ''' <param name="IntVal_DataStyle">帳票データのスタイルNo</param>
    Public Function GetOutInfoName(IntVal_TableNo As TableNo, _
                                   IntVal_DataStyle As Integer) As Object

        ' Declared as Object so that .Items is resolved at run time (late binding), which compiles
        ' only with Option Strict Off; any selected member without an Items member fails at run
        ' time, inside the Try.
        Dim ClsPw_Info As Object
        Dim ClsPw_Item As NSDOut_ItemName
        Dim IntPw_DataStyle As Integer
        Dim IntW_Loop As Integer


        ' The function value set here is overridden by the final Return, so the result is always
        ' whatever ClsPw_Info holds when the Try block ends, including after a swallowed
        ' exception.
        GetOutInfoName = Nothing

        Try

            ' Only the two Uriage branches overwrite this, so items of every other table are
            ' stamped with StyleNo 0 whatever IntVal_DataStyle was passed; for example Tbl_Bikou
            ' with style 5 still gives StyleNo 0.
            IntPw_DataStyle = 0
            ClsPw_Info = Nothing

            ' A table number not listed here leaves ClsPw_Info as Nothing, so the caller receives
            ' Nothing and nothing is stamped.
            Select Case IntVal_TableNo
                Case TableNo.Tbl_CustomerCommonInfo
                    ClsPw_Info = OutCustomerCommonInfoName
                Case TableNo.Tbl_CustomerHyakaten1Info
                    ClsPw_Info = OutCustomerHyakaten1InfoName
                Case TableNo.Tbl_CustomerHyakaten02Info
                    ClsPw_Info = OutCustomerHyakaten02InfoName
                Case TableNo.Tbl_CustomerKaguInfo
                    ClsPw_Info = OutCustomerKaguInfoName
                Case TableNo.Tbl_CustomerKashiInfo
                    ClsPw_Info = OutCustomerKashiInfoName
                Case TableNo.Tbl_CustomerGyousaiInfo
                    ClsPw_Info = OutCustomerGyousaiInfoName
                Case TableNo.Tbl_CustomerTypeCInfo
                    ClsPw_Info = OutCustomerTypeCInfoName
                Case TableNo.Tbl_CustomerTypeEInfo
                    ClsPw_Info = OutCustomerTypeEInfoName
                Case TableNo.Tbl_CustomerSportsInfo
                    ClsPw_Info = OutCustomerSportInfoName
                Case TableNo.Tbl_CustomerTurnaroundInfo
                    ClsPw_Info = OutCustomerTurnaroundInfoName
                Case TableNo.Tbl_CustomerOtodokeListInfo
                    ClsPw_Info = OutCustomerOtodokeListInfoInfoName
                Case TableNo.Tbl_GoodsCommonInfo
                    ClsPw_Info = OutGoodsCommonInfoInfoName
                Case TableNo.Tbl_GoodsHyakaten1Info
                    ClsPw_Info = OutGoodsHyakaten1InfoInfoName
                Case TableNo.Tbl_GoodsHyakaten02Info
                    ClsPw_Info = OutGoodsHyakaten02InfoInfoName
                Case TableNo.Tbl_GoodsKaguInfo
                    ClsPw_Info = OutGoodsKaguInfoInfoName
                Case TableNo.Tbl_GoodsKashiInfo
                    ClsPw_Info = OutGoodsKashiInfoInfoName
                Case TableNo.Tbl_GoodsGyousaiInfo
                    ClsPw_Info = OutGoodsGyousaiInfoInfoName
                Case TableNo.Tbl_GoodsTypeCInfo
                    ClsPw_Info = OutGoodsTypeCInfoInfoName
                Case TableNo.Tbl_GoodsTypeEInfo
                    ClsPw_Info = OutGoodsTypeEInfoInfoName
                Case TableNo.Tbl_GoodsSportsInfo
                    ClsPw_Info = OutGoodsSportsInfoInfoName
                Case TableNo.Tbl_GoodsTurnaroundInfo
                    ClsPw_Info = OutGoodsTurnaroundInfoInfoName

                Case TableNo.Tbl_GoodsGALDENEXInfo
                    ClsPw_Info = OutGoodsGaldenexInfoInfoName
                Case TableNo.Tbl_GoodsSagawaInfo
                    ClsPw_Info = OutGoodsSagawaInfoInfoName
                Case TableNo.Tbl_GoodsSeinouInfo
                    ClsPw_Info = OutGoodsSeinouInfoInfoName
                Case TableNo.Tbl_GoodsYubinInfo
                    ClsPw_Info = OutGoodsYubinInfoInfoName

                Case TableNo.Tbl_OtodokeInfo
                    ClsPw_Info = OutOtodokeInfoName

                Case TableNo.Tbl_Tantousya
                    ClsPw_Info = OutTantousyaInfoName

                Case TableNo.Tbl_Bikou
                    ClsPw_Info = OutBikouInfoName

                Case TableNo.Tbl_NyuukinStyle
                    ClsPw_Info = OutNyuukinStyleInfoName
                Case TableNo.Tbl_NyukinDenpyou
                    ClsPw_Info = OutNyuukinDenpyouInfoName
                Case TableNo.Tbl_NyukinMeisai
                    ClsPw_Info = OutNyuukinMeisaiInfoName

                Case TableNo.Tbl_Saiken
                    ClsPw_Info = OutSaikenInfoName

                Case TableNo.Tbl_Tanka
                    ClsPw_Info = OutTankaInfoName
                Case TableNo.Tbl_Bunrui
                    ClsPw_Info = OutBunruiInfoName

                Case TableNo.Tbl_ZipCode
                    ClsPw_Info = OutZipCodeInfoName

                ' Header info is chosen by data style 0 to 9; any other style leaves ClsPw_Info as
                ' Nothing even though IntPw_DataStyle has already been set, so the function
                ' returns Nothing.
                Case TableNo.Tbl_UriageDenpyou
                    IntPw_DataStyle = IntVal_DataStyle
                    Select Case IntVal_DataStyle
                        Case 0
                            ClsPw_Info = OutUriageCommonHeaderInfoName
                        Case 1
                            ClsPw_Info = OutUriage_Header_Hyakaten01_InfoInfoName
                        Case 2
                            ClsPw_Info = OutUriage_Header_Hyakaten02_InfoInfoName

                        Case 3
                            ClsPw_Info = OutUriage_Header_Kagu_InfoInfoName
                        Case 4
                            ClsPw_Info = OutUriage_Header_Kashi_InfoInfoName
                        Case 5
                            ClsPw_Info = OutUriage_Header_Gyousai_InfoInfoName

                        Case 6
                            ClsPw_Info = OutUriage_Header_TypeC_InfoInfoName
                        Case 7
                            ClsPw_Info = OutUriage_Header_TypeE_InfoInfoName
                        Case 8
                            ClsPw_Info = OutUriage_Header_Sport_InfoInfoName

                        Case 9
                            ClsPw_Info = OutUriage_Header_Turnaround_InfoInfoName

                    End Select

                ' Same rule as the header branch: styles 0 to 9 select a Meisai info, and any
                ' other value returns Nothing.
                Case TableNo.Tbl_UriageMeisai
                    IntPw_DataStyle = IntVal_DataStyle
                    Select Case IntVal_DataStyle
                        Case 0
                            ClsPw_Info = OutUriage_Meisai_Common_InfoInfoName
                        Case 1
                            ClsPw_Info = OutUriage_Meisai_Hyakaten01_InfoInfoName
                        Case 2
                            ClsPw_Info = OutUriage_Meisai_Hyakaten02_InfoInfoName

                        Case 3
                            ClsPw_Info = OutUriage_Meisai_Kagu_InfoInfoName
                        Case 4
                            ClsPw_Info = OutUriage_Meisai_Kashi_InfoInfoName
                        Case 5
                            ClsPw_Info = OutUriage_Meisai_Gyousai_InfoInfoName

                        Case 6
                            ClsPw_Info = OutUriage_Meisai_TypeC_InfoInfoName
                        Case 7
                            ClsPw_Info = OutUriage_Meisai_TypeE_InfoInfoName
                        Case 8
                            ClsPw_Info = OutUriage_Meisai_Sports_InfoInfoName

                        Case 9
                            ClsPw_Info = OutUriage_Meisai_Turnaround_InfoInfoName
                    End Select

            End Select

            ' Each item of the selected info is tagged with the table and style it was fetched
            ' for. For example, Tbl_UriageMeisai with style 3 selects
            ' OutUriage_Meisai_Kagu_InfoInfoName, and every item gets ConnectedTableNo =
            ' Tbl_UriageMeisai and StyleNo = 3. A Nothing info or a Nothing Items array skips the
            ' loop.
            If ClsPw_Info IsNot Nothing Then
                If ClsPw_Info.Items IsNot Nothing Then
                    For IntW_Loop = 0 To ClsPw_Info.Items.Length - 1

                        ' An element that is not an NSDOut_ItemName throws here; the Catch
                        ' swallows it, so the info is still returned, with only the items before
                        ' that element stamped.
                        ClsPw_Item = CType(ClsPw_Info.Items(IntW_Loop), NSDOut_ItemName)
                        ClsPw_Item.ConnectedTableNo = IntVal_TableNo
                        ClsPw_Item.StyleNo = IntPw_DataStyle
                        ClsPw_Item = Nothing

                    Next IntW_Loop
                End If
            End If

        Catch ex As Exception

        End Try

        Return ClsPw_Info
    End Function
    ''' <summary>
    ''' 出力項目の名前情報の読込
    ''' </summary>
    ''' <param name="StrVal_InfoFileName"></param>
    ''' <param name="ClsRef_Info"></param>
    ''' <returns></returns>
    Public Function Read_OutInfo(StrVal_InfoFileName As String, _
                                 ByRef ClsRef_Info As Object) As Boolean
        ' Stays False unless NSDXmlFile.ReadXmlFile reports success; an exception from creating or
        ' disposing the reader also leaves False.
        Read_OutInfo = False
        Try
            Using Cls_XmlFile As New NSDXmlFile
                ' The type passed is the NSDOut_ItemName array, the same array Write_OutInfo saves
                ' from .Items, so what lands in ClsRef_Info is that array and not an object that
                ' wraps it in Items.
                Read_OutInfo = Cls_XmlFile.ReadXmlFile(StrVal_InfoFileName, _
                                                       GetType(NSDOut_ItemName()), _
                                                       ClsRef_Info)
            End Using

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' 出力項目の名前情報の書込
    ''' </summary>
    ''' <param name="StrVal_InfoFileName"></param>
    ''' <param name="ClsVal_Info"></param>
    Public Sub Write_OutInfo(StrVal_InfoFileName As String, _
                             ClsVal_Info As Object)
        Try
            Using Cls_XmlFile As New NSDXmlFile

                ' Only the Items array of ClsVal_Info is serialized, resolved at run time. A
                ' Nothing argument or a failed write is swallowed, and this Sub gives no result,
                ' so the caller cannot tell whether the file was written.
                Cls_XmlFile.WriteXmlFile(StrVal_InfoFileName, _
                                         GetType(NSDOut_ItemName()), _
                                         ClsVal_Info.Items)
            End Using

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "伝票NOの設定情報"
    ''' <summary>
    ''' 伝票NO設定情報
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="DN_I")>
    Public Class NSDDenpyouNo_Info
        Implements ICloneable

        ''' <summary>
        ''' 伝票NOのスタイル
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", order:=1)>
        Public Int_DenpyoNoStyle As NSDDataFile.NSD_DENPYOU_NO_STYLE

        ''' <summary>
        ''' 日付項目をインデックスとした場合の日付項目名
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N002", order:=2)>
        Public Int_YmdFieldNo As Integer = -1

        ''' <summary>
        ''' 日付項目の項目名（INDEX_FIELD用としてXMLに記録）
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N003", order:=3)>
        Public Str_YmdFieldName() As String = Nothing
        ''' <summary>
        ''' 日付項目の項目名
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N004", order:=4)>
        Public Str_YmdName() As String = Nothing

        ''' <summary>
        ''' 開始NO
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Int64_StartNo As Long = 1

        ''' <summary>
        ''' MemberwiseClone is shallow, so the clone shares the Str_YmdFieldName and Str_YmdName
        ''' arrays with the original, and writing into an element of one shows in the other.
        ''' Int64_StartNo is copied, although it is XmlIgnore and so never saved; after a load it is
        ''' back to 1.
        ''' </summary>
        Public Function Clone() As NSDDenpyouNo_Info
            Return DirectCast(Me.MemberwiseClone(), NSDDenpyouNo_Info)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
        ''' <summary>
        ''' A parameterless public constructor is what XmlSerializer uses. Here it builds the
        ''' defaults with STYLE_UNKNOWN, so both date entries get no field name and only the generic
        ''' labels.
        ''' </summary>
        Public Sub New()
            Try
                Call SetNew(NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN)
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' 債権の区分ごとの設定
        ''' </summary>
        ''' <param name="IntVal_SaikenStyle"></param>
        Public Sub New(IntVal_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE)
            Try
                Call SetNew(IntVal_SaikenStyle)
            Catch ex As Exception
            End Try

        End Sub
        ''' <summary>
        ''' Builds two parallel arrays with upper bound 1, so indexes 0 and 1 are valid. Index 0 is
        ''' the input-date entry and never gets a field name. Index 1 is the slip-date entry, whose
        ''' field name and label depend on the style.
        ''' </summary>
        Private Sub SetNew(IntVal_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE)
            Try
                Dim IntPw_NO As Integer = 1
                ReDim Str_YmdFieldName(IntPw_NO), Str_YmdName(IntPw_NO)
                Dim IntW_Loop As Integer

                IntW_Loop = 0
                Str_YmdFieldName(IntW_Loop) = "" : Str_YmdName(IntW_Loop) = "入力日"
                IntW_Loop = 1
                Str_YmdFieldName(IntW_Loop) = "" : Str_YmdName(IntW_Loop) = "伝票日付"
                ' For example, STYLE_Nyukin turns index 1 into field Date_NyukinProcessDay with
                ' label 入金処理日, and STYLE_Uriage gives Date_Day01. Every other style keeps index 1
                ' without a field name.
                Select Case IntVal_SaikenStyle
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage '売上
                        Str_YmdFieldName(IntW_Loop) = "Date_Day01" : Str_YmdName(IntW_Loop) = "伝票日付"
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin '入金
                        Str_YmdFieldName(IntW_Loop) = "Date_NyukinProcessDay" : Str_YmdName(IntW_Loop) = "入金処理日"
                End Select
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' 日付選択項目名の取得
        ''' </summary>
        ''' <returns></returns>
        Public Function GetYmdFieldName() As String
            Dim StrPw_Ret As String = Nothing
            Try
                ' Int_YmdFieldNo defaults to -1, which falls to Case Else and returns Nothing. For
                ' example, with the Uriage defaults an Int_YmdFieldNo of 1 returns "Date_Day01"
                ' and 2 returns Nothing. If Str_YmdFieldName is Nothing, UBound throws, the
                ' exception is swallowed, and the result is Nothing.
                Select Case Int_YmdFieldNo
                    Case 0 To UBound(Str_YmdFieldName)
                        StrPw_Ret = Str_YmdFieldName(Int_YmdFieldNo)
                    Case Else
                End Select
            Catch ex As Exception
            End Try
            Return StrPw_Ret
        End Function
    End Class
#End Region

#Region "自社情報の設定"

    ''' <summary>
    ''' 自社情報テーブル
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="MC_I")>
    Partial Public Class NSDMyCompany_Info
        Implements ICloneable
        Implements IDisposable

        ''' <summary>
        ''' 伝票ごとの使用区分
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> _
        Public BlnCls_Used() As Boolean = Nothing

        ''' <summary>
        ''' 伝票ごとの自社名
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> _
        Public StrCls_MyInfoName() As String = Nothing

        ''' <summary>
        ''' 伝票ごとの呼び名情報
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> _
        Public Cls_MyName() As NSDMyInfo_MyName = Nothing

        ''' <summary>
        ''' 伝票の大項目ごとの使用区分
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public BlnCls_LargeDenpyouUsed() As Boolean = Nothing

        ''' <summary>
        ''' 伝票の大項目ごとの使用するテーブル番号
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public StrCls_LargeDenpyouUsedTableNo() As String = Nothing

        ''' <summary>
        ''' ヘッダー伝票の使用区分
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public BlnCls_DenpyouUsedHeader() As Boolean = Nothing

        ''' <summary>
        ''' コピー関数（自身のコピーを返す）
        ''' </summary>
        ''' <returns></returns>
        Public Function Clone() As NSDMyCompany_Info
            ' Shallow copy: the clone shares all six arrays and the same NSDMyInfo_MyName
            ' instances with the original, so editing an entry, or calling Dispose on either
            ' object, also changes what the other sees.
            Return DirectCast(Me.MemberwiseClone(), NSDMyCompany_Info)
        End Function
        ''' <summary>
        ''' コピー関数（自身のコピーを返す）
        ''' </summary>
        ''' <returns></returns>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

        ''' <summary>
        ''' XmlSerializer also uses this constructor, so a freshly deserialized object starts with
        ''' the 71 default slots before the file's elements are applied.
        ''' </summary>
        Public Sub New()
            Try
                Call New_Sub()
            Catch ex As Exception
            End Try
        End Sub

        Private Sub New_Sub()
            Dim IntPw_Loop As Integer
            Try
                ' An upper bound of 70 gives 71 slots, matching the 0 To 70 checks in the indexed
                ' properties and the length tested by ReSizeBuffer. The three XmlIgnore arrays are
                ' not created here and stay Nothing until their properties are set.
                ReDim BlnCls_Used(70)
                ReDim StrCls_MyInfoName(70)
                ReDim Cls_MyName(70)

                ' Every slot gets its own NSDMyInfo_MyName instance, so MyNameInfo does not return
                ' Nothing for an index in range straight after construction.
                For IntPw_Loop = 0 To Cls_MyName.Length - 1
                    Cls_MyName(IntPw_Loop) = New NSDMyInfo_MyName
                Next IntPw_Loop
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Disposes and releases only the NSDMyInfo_MyName objects and their array; the flag and
        ''' name arrays are kept. Afterwards MyNameInfo throws for indexes 0 to 70 until
        ''' ReSizeBuffer rebuilds the array.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Dim IntPw_Loop As Integer
            Try
                If Cls_MyName Is Nothing = False Then
                    For IntPw_Loop = 0 To Cls_MyName.Length - 1
                        If Cls_MyName(IntPw_Loop) Is Nothing = False Then
                            Cls_MyName(IntPw_Loop).Dispose()
                            Cls_MyName(IntPw_Loop) = Nothing
                        End If
                    Next IntPw_Loop

                    Cls_MyName = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' 伝票ごとの使用区分
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Default Public Property Used(IntVal_No As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO) As Boolean
            Get
                ' Goes through a string and back, but the result equals the stored flag. An index
                ' outside 0 to 70 returns False. The accessor has no Try, so a Nothing BlnCls_Used
                ' with an index in range throws to the caller.
                Dim StrPw_Ret As String = CStr(False)
                Select Case IntVal_No
                    Case 0 To 70
                        StrPw_Ret = CStr(BlnCls_Used(IntVal_No))
                End Select
                Return CBool(StrPw_Ret)
            End Get
            Set(value As Boolean)
                ' A write to an index outside 0 to 70 is ignored without any error.
                Select Case IntVal_No
                    Case 0 To 70
                        BlnCls_Used(IntVal_No) = value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' 伝票ごとの自社名
        ''' </summary>
        Public Property MyName(IntVal_No As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO) As String
            Get
                ' An index outside 0 to 70 returns Nothing, and a write to such an index is
                ' dropped, which is the same bounds rule as Used.
                Dim StrPw_Ret As String = Nothing
                Select Case IntVal_No
                    Case 0 To 70
                        StrPw_Ret = StrCls_MyInfoName(IntVal_No)
                End Select
                Return StrPw_Ret
            End Get
            Set(value As String)
                Select Case IntVal_No
                    Case 0 To 70
                        StrCls_MyInfoName(IntVal_No) = value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' 伝票ごとの呼び名情報
        ''' </summary>
        Public Property MyNameInfo(IntVal_No As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO) As NSDMyInfo_MyName
            Get
                ' Returns the stored instance itself, not a copy, so the caller's changes to it go
                ' straight into this object's settings.
                Dim ClsPw_Ret As NSDMyInfo_MyName = Nothing
                Select Case IntVal_No
                    Case 0 To 70
                        ClsPw_Ret = Cls_MyName(IntVal_No)
                End Select
                Return ClsPw_Ret
            End Get
            Set(value As NSDMyInfo_MyName)
                ' The previous instance is replaced without being disposed. Storing Nothing leaves
                ' a hole that ReSizeBuffer refills only if it also resizes the array.
                Select Case IntVal_No
                    Case 0 To 70
                        Cls_MyName(IntVal_No) = value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' 伝票の大項目ごとの使用区分
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LargeDenpyouUsed As Boolean()
            Get
                ' Returns the internal array itself, so writes through the returned array change
                ' this object, while the setter below keeps its own copy.
                Return BlnCls_LargeDenpyouUsed
            End Get
            Set(value As Boolean())
                ' The array is copied, so the caller's later changes to its own array do not leak
                ' in. Passing Nothing throws at value.Clone(), and with no Try the exception
                ' reaches the caller. The same applies to the two properties below.
                BlnCls_LargeDenpyouUsed = DirectCast(value.Clone(), Boolean())
            End Set
        End Property

        ''' <summary>
        ''' 伝票の大項目ごとの使用するテーブル番号
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property UsedTableNo As String()
            Get
                Return StrCls_LargeDenpyouUsedTableNo
            End Get
            Set(value As String())
                StrCls_LargeDenpyouUsedTableNo = DirectCast(value.Clone(), String())
            End Set
        End Property

        ''' <summary>
        ''' ヘッダー伝票の使用区分
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DenpyouUsedHeader As Boolean()
            Get
                Return BlnCls_DenpyouUsedHeader
            End Get
            Set(value As Boolean())
                BlnCls_DenpyouUsedHeader = DirectCast(value.Clone(), Boolean())
            End Set
        End Property

        ''' <summary>
        ''' バッファのサイズ調整
        ''' </summary>
        ''' <returns></returns>
        Public Function ReSizeBuffer() As Boolean
            Dim BlnPw_Ret As Boolean = False
            Dim IntPw_Loop As Integer
            Try
                ' Arrays loaded from XML take the count of the stored elements, so each persisted
                ' array is forced back to an upper bound of 70. Shorter arrays keep their entries
                ' and gain False or Nothing slots, and longer arrays are cut at 70. For example,
                ' 51 stored entries become 71, with 0 to 50 kept.
                If BlnCls_Used Is Nothing OrElse BlnCls_Used.Length - 1 <> 70 Then
                    ReDim Preserve BlnCls_Used(70)
                End If
                If StrCls_MyInfoName Is Nothing OrElse StrCls_MyInfoName.Length - 1 <> 70 Then
                    ReDim Preserve StrCls_MyInfoName(70)
                End If
                If Cls_MyName Is Nothing OrElse Cls_MyName.Length - 1 <> 70 Then
                    ReDim Preserve Cls_MyName(70)

                    ' Only runs when Cls_MyName was missing or resized: new slots, for example 51
                    ' to 70, get fresh instances. A Nothing entry inside an array that already has
                    ' 71 slots is left as it is.
                    For IntPw_Loop = 0 To Cls_MyName.Length - 1
                        If Cls_MyName(IntPw_Loop) Is Nothing Then
                            Cls_MyName(IntPw_Loop) = New NSDMyInfo_MyName
                        End If
                    Next IntPw_Loop
                End If
                BlnPw_Ret = True
            Catch ex As Exception
            End Try
            ' The result is True only when the resizing completed without an error.
            Return BlnPw_Ret
        End Function

#Region "自社情報の項目名情報"
        ''' <summary>
        ''' 自社情報の項目情報
        ''' </summary>
        <System.Xml.Serialization.XmlRoot(ElementName:="MC_I_MyIT")> _
        Public Class NSDMyInfo_ItemInfo
            Implements ICloneable
            Implements IDisposable

            ''' <summary>表示するタイトル名</summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NI01", order:=1)> _
            Public Str_TitleName As String = Nothing
            ''' <summary>表示する会社名</summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NI02", order:=2)> _
            Public Str_Value As String = Nothing

            ''' <summary>
            ''' コピー関数（自身のコピーを返す）
            ''' </summary>
            ''' <returns></returns>
            Public Function Clone() As NSDMyInfo_ItemInfo
                ' Shallow copy; both fields are strings, which are immutable, so changing one
                ' copy's field does not change the other.
                Return DirectCast(Me.MemberwiseClone(), NSDMyInfo_ItemInfo)
            End Function
            ''' <summary>
            ''' コピー関数（自身のコピーを返す）
            ''' </summary>
            ''' <returns></returns>
            Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
                Return Me.Clone()
            End Function
            Public Sub New()
                Try
                Catch ex As Exception
                End Try
            End Sub
            ''' <summary>
            ''' Only clears the two strings and holds no other resources, so calling it more than
            ''' once does no harm.
            ''' </summary>
            Public Overridable Sub Dispose() Implements IDisposable.Dispose
                Try
                    Str_TitleName = Nothing
                    Str_Value = Nothing
                Catch ex As Exception
                End Try
            End Sub
        End Class
#End Region

#Region "各項目ごとの呼び名情報"
        ''' <summary>
        ''' 自社情報項目の呼び名情報
        ''' </summary>
        <System.Xml.Serialization.XmlRoot(ElementName:="MC_I_MyMN")> _
        Public Class NSDMyInfo_MyName
            Implements ICloneable
            Implements IDisposable

            ''' <summary>
            ''' 伝票の大項目
            ''' </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN01", order:=1)> _
            Public IntCls_DenpyouLargeStyle As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
            ''' <summary>
            ''' 伝票の項目名
            ''' </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN02", Order:=2)> _
            Public StrCls_DenpyouName As String = Nothing

            ''' <summary>
            ''' 自社名の赤字区分
            ''' </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN03", Order:=3)> _
            Public IntCls_MyPrintStyle As NSDMyNamePrintStyle = NSDMyNamePrintStyle.Style_DenpyoMyInfo
            ''' <summary>
            ''' 領収書への印字スタイル
            ''' </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN04", Order:=4)> _
            Public Cls_PrintInfo As NSDMyInfo_ItemInfo() = Nothing

            ''' <summary>
            ''' 使用するテーブル番号（未使用）
            ''' </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN05", Order:=5)> _
            Public StrCls_UsedTableNo As String = Nothing

            ''' <summary>
            ''' ヘッダー伝票の種類（売上伝票のみ）
            ''' </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN06", Order:=6)> _
            Public IntCls_UriageDenpyouHeaderStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
            ''' <summary>
            ''' 伝票のスタイルNo
            ''' </summary>
            <System.Xml.Serialization.XmlElement(ElementName:="NN07", Order:=7)> _
            Public IntCls_DenpyouStyleNo As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Unknown

            ''' <summary>
            ''' コピー関数
            ''' </summary>
            ''' <returns></returns>
            Public Function Clone() As NSDMyInfo_MyName
                ' Shallow copy: Cls_PrintInfo is shared, so disposing the clone also disposes the
                ' original's NSDMyInfo_ItemInfo entries and clears them from the shared array.
                Return DirectCast(Me.MemberwiseClone(), NSDMyInfo_MyName)
            End Function
            ''' <summary>
            ''' コピー関数
            ''' </summary>
            ''' <returns></returns>
            Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
                Return Me.Clone()
            End Function

            Public Sub New()
                Try

                Catch ex As Exception
                End Try
            End Sub
            ''' <summary>
            ''' Clears the slip name and disposes and releases the print-info entries; the enum
            ''' fields and StrCls_UsedTableNo keep their values.
            ''' </summary>
            Public Overridable Sub Dispose() Implements IDisposable.Dispose
                Try
                    StrCls_DenpyouName = Nothing
                    If Cls_PrintInfo Is Nothing = False Then
                        Dim IntPw_Loop As Integer

                        For IntPw_Loop = 0 To Cls_PrintInfo.Length - 1
                            If Cls_PrintInfo(IntPw_Loop) Is Nothing = False Then
                                Cls_PrintInfo(IntPw_Loop).Dispose()
                                Cls_PrintInfo(IntPw_Loop) = Nothing
                            End If
                        Next IntPw_Loop

                        Cls_PrintInfo = Nothing
                    End If
                Catch ex As Exception
                End Try

            End Sub

            ''' <summary>
            ''' 伝票の大項目
            ''' </summary>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property DenpyouLargeStyle As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO
                Get
                    ' Each property wrapper below is XmlIgnore, so every value is saved once,
                    ' through its NNxx field, and a property and its field always read the same
                    ' storage.
                    Return IntCls_DenpyouLargeStyle
                End Get
                Set(value As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO)
                    IntCls_DenpyouLargeStyle = value
                End Set
            End Property

            ''' <summary>
            ''' 伝票の項目名
            ''' </summary>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property DenpyouName As String
                Get
                    Return StrCls_DenpyouName
                End Get
                Set(value As String)
                    StrCls_DenpyouName = value
                End Set
            End Property

            ''' <summary>
            ''' 自社名の赤字区分
            ''' </summary>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property MyPrintStyle As NSDMyNamePrintStyle
                Get
                    Return IntCls_MyPrintStyle
                End Get
                Set(value As NSDMyNamePrintStyle)
                    IntCls_MyPrintStyle = value
                End Set
            End Property

            ''' <summary>
            ''' 未使用
            ''' </summary>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property UsedTableNo As String
                Get
                    Return StrCls_UsedTableNo
                End Get
                Set(value As String)
                    StrCls_UsedTableNo = value
                End Set
            End Property
            ''' <summary>
            ''' ヘッダー伝票の種類
            ''' </summary>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property UriageDenpyouHeaderStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
                Get
                    Return IntCls_UriageDenpyouHeaderStyle
                End Get
                Set(value As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)
                    IntCls_UriageDenpyouHeaderStyle = value
                End Set
            End Property
            ''' <summary>
            ''' 伝票のスタイルNo
            ''' </summary>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property DenpyouStyleNo As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
                Get
                    Return IntCls_DenpyouStyleNo
                End Get
                Set(value As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)
                    IntCls_DenpyouStyleNo = value
                End Set
            End Property
        End Class
#End Region
    End Class

#End Region

End Class
