' Defines the XML record layouts for sales slip detail lines in several shapes, plus one slip-kind
' record for carriers, all nested in NSDSystemTable and mapped through System.Xml.Serialization
' attributes. Each class pairs XmlElement fields, which XmlSerializer writes and reads in
' ascending Order under short element names, with XmlIgnore fields that live only in memory. Every
' class copies itself with MemberwiseClone, offered both as a typed Clone and through ICloneable.
' All fields are strings, dates, integers or booleans, so a copy shares no changeable state with
' its source. Line number, product link, tax and memo fields recur across the layouts, but an
' element name such as NM003 maps to a different field in each class, so data written by one
' layout lands in the wrong fields when read by another.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable


    ''' <summary>
    ''' 売上伝票取引明細データ取得情報クラス(部分２)
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDTbl_Uriage_Meisai_Kashi_Info
        Implements ICloneable

        ''' <summary>
        ''' Order 0 puts this element first. Once any member of a class uses Order, XmlSerializer
        ''' requires an Order on every serialized member, so a new XmlElement field added here needs
        ''' its own Order value.
        ''' </summary>
        <XmlElement(Order:=0, ElementName:="NM000")> Public Str_DAtamagaki_LinkNo As String = Nothing           ' 伝票データ連番
        <XmlElement(Order:=1, ElementName:="NM001")> Public Str_GyouNo As String = Nothing                    ' 行連番
        <XmlElement(Order:=2, ElementName:="NM002")> Public Str_Goods_LinkNo As String = Nothing              ' 商品データ連番
        ''' <summary>
        ''' A Date set to Nothing holds Date.MinValue, not null, so an unset value is still written
        ''' as NM003, and a test for "no date" must compare with Date.MinValue rather than use Is
        ''' Nothing.
        ''' </summary>
        <XmlElement(Order:=3, ElementName:="NM003")> Public Date_OrosiNewDay As Date = Nothing
        <XmlElement(Order:=4, ElementName:="NM004")> Public Str_HinName As String = Nothing                   ' 品名
        ''' <summary>
        ''' Serialized as NM005 with no format check; the value round-trips exactly as text.
        ''' </summary>
        <XmlElement(Order:=5, ElementName:="NM005")> Public Str_CommonCode As String = Nothing
        ''' <summary>
        ''' NM006 and NM007 are free text; neither the class nor the serializer limits their length
        ''' or content.
        ''' </summary>
        <XmlElement(Order:=6, ElementName:="NM006")> Public Str_Contents1 As String = Nothing
        <XmlElement(Order:=7, ElementName:="NM007")> Public Str_Contents2 As String = Nothing
        ''' <summary>
        ''' The quantity fields NM008 to NM012 are held as strings, so "12", "" and Nothing each
        ''' round-trip unchanged. Converting them to numbers is left to whatever code reads them.
        ''' </summary>
        <XmlElement(Order:=8, ElementName:="NM008")> Public Str_NiawaseCaseSuu As String = Nothing
        <XmlElement(Order:=9, ElementName:="NM009")> Public Str_CaseSuu As String = Nothing                   ' ケース数
        <XmlElement(Order:=10, ElementName:="NM010")> Public Str_NiawaseBallSuu As String = Nothing
        <XmlElement(Order:=11, ElementName:="NM011")> Public Str_BallSuu As String = Nothing
        <XmlElement(Order:=12, ElementName:="NM012")> Public Str_BaraSuu As String = Nothing
        ''' <summary>
        ''' Held as a string rather than a Boolean, so any value written here is kept as it stands.
        ''' </summary>
        <XmlElement(Order:=13, ElementName:="NM013")> Public Str_Hikiai As String = Nothing                   ' 引当済
        ''' <summary>
        ''' The tax-exclusive unit price and amount are separate strings. Changing one does not
        ''' update the other, and nothing here keeps NM015 in step with NM014 times a quantity.
        ''' </summary>
        <XmlElement(Order:=14, ElementName:="NM014")> Public Str_NoTaxTanka As String = Nothing
        <XmlElement(Order:=15, ElementName:="NM015")> Public Str_NoTaxKin As String = Nothing
        ''' <summary>
        ''' Sale-side unit price and amount are likewise independent strings, with no link to the
        ''' NM014/NM015 pair above.
        ''' </summary>
        <XmlElement(Order:=16, ElementName:="NM016")> Public Str_BaikaTanka As String = Nothing               ' 売価単価
        <XmlElement(Order:=17, ElementName:="NM017")> Public Str_BaikaKin As String = Nothing                 ' 売価金額
        ''' <summary>
        ''' Another Date field. It serializes as Date.MinValue when never set, in the same way as
        ''' NM003.
        ''' </summary>
        <XmlElement(Order:=18, ElementName:="NM018")> Public Date_SyoumiDay As Date = Nothing
        <XmlElement(Order:=19, ElementName:="NM019")> Public Str_Bikou As String = Nothing                    ' 備考
        ''' <summary>
        ''' The six tax amounts NM020 to NM025 form a cost-side group and a sale-side group of three
        ''' each. They are stored strings, not derived here from the price fields.
        ''' </summary>
        <XmlElement(Order:=20, ElementName:="NM020")> Public Str_TaxGenkaKin1 As String = Nothing             ' 内消費税(原価)
        <XmlElement(Order:=21, ElementName:="NM021")> Public Str_TaxGenkaKin2 As String = Nothing             ' 非課税・不課税対象額(原価)
        <XmlElement(Order:=22, ElementName:="NM022")> Public Str_TaxGenkaKin3 As String = Nothing             ' 外消費税(原価)
        <XmlElement(Order:=23, ElementName:="NM023")> Public Str_TaxBaikaKin1 As String = Nothing             ' 内消費税(売価)
        <XmlElement(Order:=24, ElementName:="NM024")> Public Str_TaxBaikaKin2 As String = Nothing             ' 非課税・不課税対象額(売価)
        <XmlElement(Order:=25, ElementName:="NM025")> Public Str_TaxBaikaKin3 As String = Nothing             ' 外消費税(売価)
        ''' <summary>
        ''' Order 1000 leaves a gap after NM025. XmlSerializer only sorts by Order and ignores the
        ''' gap, so the memo and INPUTDATE elements come after every NM element, even if more NM
        ''' fields are added with orders below 1000.
        ''' </summary>
        <XmlElement(Order:=1000, ElementName:="NY091")> Public Str_Memo As String = Nothing                   ' メモ
        ''' <summary>
        ''' Written last because it has the highest Order. Date.MinValue is written when the field
        ''' was never set.
        ''' </summary>
        <XmlElement(Order:=1001, ElementName:="INPUTDATE")> Public Date_DataInputLastDay As Date = Nothing    ' 最終更新日
        ''' <summary>
        ''' XmlIgnore keeps this field and the check fields after it out of the XML. An object read
        ''' back by XmlSerializer therefore has them all Nothing until code fills them, while Clone
        ''' does copy them.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_Case_Tanka As String = Nothing                     ' 商品テーブルケース単価ＣＨＥＣＫ用
        <XmlIgnore()> Public Str_Goods_Case_Irisuu1 As String = Nothing                  ' 商品テーブルケース入数ＣＨＥＣＫ用
        <XmlIgnore()> Public Str_Goods_Case_Irisuu2 As String = Nothing                  ' 商品テーブルケース入数ＣＨＥＣＫ用
        ''' <summary>
        ''' The ball-unit check fields mirror the case-unit trio above, holding one price and two
        ''' pack-count strings, all memory-only.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_Bool_Tanka As String = Nothing                    ' 商品テーブルボール単価ＣＨＥＣＫ用
        <XmlIgnore()> Public Str_Goods_Bool_Irisuu1 As String = Nothing                  ' 商品テーブルボール入数ＣＨＥＣＫ用
        <XmlIgnore()> Public Str_Goods_Bool_Irisuu2 As String = Nothing                  ' 商品テーブルボール入数ＣＨＥＣＫ用
        ''' <summary>
        ''' The loose-unit pair has a single pack-count field, unlike the case and ball groups,
        ''' which each have two.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_Bara_Tanka As String = Nothing                    ' 商品テーブルバラ単価ＣＨＥＣＫ用
        <XmlIgnore()> Public Str_Goods_Bara_Irisuu As String = Nothing                   ' 商品テーブルバラなので入数に"1"を入れてＣＨＥＣＫする
        '2010.06.07
        <XmlIgnore()> Public Str_Goods_Case_GenkaTanka As String = Nothing               ' 商品テーブルケース原価単価ＣＨＥＣＫ用
        ''' <summary>
        ''' The cost unit prices for ball and loose units sit beside the case cost price on the line
        ''' above. All three are XmlIgnore and exist only on the in-memory object.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_Bool_GenkaTanka As String = Nothing               ' 商品テーブルボール原価単価ＣＨＥＣＫ用
        <XmlIgnore()> Public Str_Goods_Bara_GenkaTanka As String = Nothing               ' 商品テーブルバラ原価単価ＣＨＥＣＫ用
        '2020.08.05
        <XmlIgnore()> Public Str_Goods_BoolContents As String = Nothing                  ' 商品テーブルボール入数更新(０クリア)用 
        <XmlIgnore()> Public Str_Goods_CaseContents As String = Nothing                  ' 商品テーブルケース入数更新(０クリア)用 
        ''' <summary>
        ''' Every detail class in this file carries this XmlIgnore field, so after deserialization
        ''' it is Nothing in all of them.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_ReadNo As String = Nothing                        ' 商品参照連番

        ''' <summary>
        ''' 売上伝票取引明細データクローン取得
        ''' </summary>
        ''' <returns>クローン作成データ</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDTbl_Uriage_Meisai_Kashi_Info   'ICloneable.Clone
            ' MemberwiseClone makes a shallow copy. Strings are immutable and the other fields are
            ' value types, so changing a field on the copy never affects the original. CType
            ' cannot fail here, because MemberwiseClone returns an object of the instance's own
            ' runtime type.
            Return CType(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_Kashi_Info)
        End Function

        ''' <summary>
        ''' This is an explicit ICloneable implementation. Being Private, it is reachable only
        ''' through an ICloneable reference, so code holding the class type calls the typed Clone.
        ''' Both paths return the same kind of copy, and this one returns it as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' 売上伝票 取引 一覧 出荷明細項目データ取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_Gyousai_Info
        Implements ICloneable


        ''' <summary>
        ''' 売上伝票 取引 一覧 出荷明細項目データクローン取得
        ''' </summary>
        ''' <returns>クローン作成データ</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDTbl_Uriage_Meisai_Gyousai_Info   'ICloneable.Clone
            ' Same shallow copy as the other classes. The XmlIgnore Str_Goods_ReadNo is copied
            ' along with the serialized fields.
            Return CType(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_Gyousai_Info)
        End Function

        ''' <summary>
        ''' Reached only through an ICloneable reference. It delegates to the typed Clone, so both
        ''' paths yield identical copies.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
        ''' <summary>
        ''' Element names restart at NM000 in this class. NM003 here is a product-name string,
        ''' whereas in NSDTbl_Uriage_Meisai_Kashi_Info it is a Date.
        ''' </summary>
        <XmlElement(Order:=0, ElementName:="NM000")> Public Str_DAtamagaki_LinkNo As String = Nothing              ' 伝票データ連番
        <XmlElement(Order:=1, ElementName:="NM001")> Public Str_GyouNo As String = Nothing                       ' 行連番
        <XmlElement(Order:=2, ElementName:="NM002")> Public Str_Goods_LinkNo As String = Nothing                 ' 商品データ連番
        <XmlElement(Order:=3, ElementName:="NM003")> Public Str_HinName As String = Nothing                      ' 品名
        ''' <summary>
        ''' The pack count, case count, quantity and delivered quantity are four independent
        ''' strings. None is computed from the others in this class.
        ''' </summary>
        <XmlElement(Order:=4, ElementName:="NM004")> Public Str_IriSuu As String = Nothing                       ' 入数
        <XmlElement(Order:=5, ElementName:="NM005")> Public Str_CaseSuu As String = Nothing                      ' ケース数
        <XmlElement(Order:=6, ElementName:="NM006")> Public Str_Suu As String = Nothing                         ' 数量
        <XmlElement(Order:=7, ElementName:="NM007")> Public Str_NouhinSuu As String = Nothing                    ' 納品数
        <XmlElement(Order:=8, ElementName:="NM008")> Public Str_Hikiai As String = Nothing                       ' 引当済
        ''' <summary>
        ''' The unit price and amount are stored as given. Setting Str_Tanka does not recompute
        ''' Str_Kin.
        ''' </summary>
        <XmlElement(Order:=9, ElementName:="NM009")> Public Str_Tanka As String = Nothing                        ' 単価
        <XmlElement(Order:=10, ElementName:="NM010")> Public Str_Kin As String = Nothing                        ' 金額
        <XmlElement(Order:=11, ElementName:="NM011")> Public Str_Bikou As String = Nothing                       ' 備考
        ''' <summary>
        ''' The tax fields keep the same field names as in the other layouts but sit at NM012 to
        ''' NM017 here, so copying between layouts has to go by field name, not element name.
        ''' </summary>
        <XmlElement(Order:=12, ElementName:="NM012")> Public Str_TaxGenkaKin1 As String = Nothing               ' 内消費税(原価)
        <XmlElement(Order:=13, ElementName:="NM013")> Public Str_TaxGenkaKin2 As String = Nothing               ' 非課税・不課税対象額(原価)
        <XmlElement(Order:=14, ElementName:="NM014")> Public Str_TaxGenkaKin3 As String = Nothing               ' 外消費税(原価)
        <XmlElement(Order:=15, ElementName:="NM015")> Public Str_TaxBaikaKin1 As String = Nothing               ' 内消費税(売価)
        <XmlElement(Order:=16, ElementName:="NM016")> Public Str_TaxBaikaKin2 As String = Nothing               ' 非課税・不課税対象額(売価)
        <XmlElement(Order:=17, ElementName:="NM017")> Public Str_TaxBaikaKin3 As String = Nothing               ' 外消費税(売価)
        ''' <summary>
        ''' Order 1000 and 1001 keep memo and INPUTDATE after the NM elements, as in every detail
        ''' layout.
        ''' </summary>
        <XmlElement(Order:=1000, ElementName:="NY091")> Public Str_Memo As String = Nothing                     ' メモ
        <XmlElement(Order:=1001, ElementName:="INPUTDATE")> Public Date_DataInputLastDay As Date = Nothing      ' 最終更新日
        ''' <summary>
        ''' Memory-only, so it comes back Nothing after a load from XML.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_ReadNo As String = Nothing                                               ' 商品参照連番
    End Class

    ''' <summary>
    ''' 売上伝票 取引 一覧 常温出荷項目データ取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_TypeC_Info
        Implements ICloneable


        ''' <summary>
        ''' 売上伝票 取引 一覧 常温出荷項目データクローン取得
        ''' </summary>
        ''' <returns>クローン作成データ</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDTbl_Uriage_Meisai_TypeC_Info   'ICloneable.Clone
            ' Shallow copy of all fields, serialized and ignored alike, returned with the class's
            ' own type.
            Return CType(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_TypeC_Info)
        End Function

        ''' <summary>
        ''' Interface entry point that delegates to the typed Clone above.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
        ''' <summary>
        ''' This layout carries both a cost pair and a sale pair of unit price and amount, at NM006
        ''' to NM009.
        ''' </summary>
        <XmlElement(Order:=0, ElementName:="NM000")> Public Str_DAtamagaki_LinkNo As String = Nothing              ' 伝票データ連番
        <XmlElement(Order:=1, ElementName:="NM001")> Public Str_GyouNo As String = Nothing                       ' 行連番
        <XmlElement(Order:=2, ElementName:="NM002")> Public Str_Goods_LinkNo As String = Nothing                 ' 商品データ連番
        <XmlElement(Order:=3, ElementName:="NM003")> Public Str_HinName As String = Nothing                      ' 品名
        ''' <summary>
        ''' The quantity is a single string, with no case or ball breakdown in this layout.
        ''' </summary>
        <XmlElement(Order:=4, ElementName:="NM004")> Public Str_Suu As String = Nothing                         ' 数量
        <XmlElement(Order:=5, ElementName:="NM005")> Public Str_Hikiai As String = Nothing                      ' 引当済
        ''' <summary>
        ''' The cost unit price and cost amount are independent strings. Neither is derived from
        ''' Str_Suu here.
        ''' </summary>
        <XmlElement(Order:=6, ElementName:="NM006")> Public Str_GenkaTanka As String = Nothing                  ' 原価単価
        <XmlElement(Order:=7, ElementName:="NM007")> Public Str_GenkaKin As String = Nothing                    ' 原価金額
        <XmlElement(Order:=8, ElementName:="NM008")> Public Str_BaikaTanka As String = Nothing                  ' 売価単価
        <XmlElement(Order:=9, ElementName:="NM009")> Public Str_BaikaKin As String = Nothing                    ' 売価金額
        <XmlElement(Order:=10, ElementName:="NM010")> Public Str_Bikou As String = Nothing                      ' 備考
        ''' <summary>
        ''' The tax groups occupy NM011 to NM016 in this layout.
        ''' </summary>
        <XmlElement(Order:=11, ElementName:="NM011")> Public Str_TaxGenkaKin1 As String = Nothing               ' 内消費税(原価)
        <XmlElement(Order:=12, ElementName:="NM012")> Public Str_TaxGenkaKin2 As String = Nothing               ' 非課税・不課税対象額(原価)
        <XmlElement(Order:=13, ElementName:="NM013")> Public Str_TaxGenkaKin3 As String = Nothing               ' 外消費税(原価)
        <XmlElement(Order:=14, ElementName:="NM014")> Public Str_TaxBaikaKin1 As String = Nothing               ' 内消費税(売価)
        <XmlElement(Order:=15, ElementName:="NM015")> Public Str_TaxBaikaKin2 As String = Nothing               ' 非課税・不課税対象額(売価)
        <XmlElement(Order:=16, ElementName:="NM016")> Public Str_TaxBaikaKin3 As String = Nothing               ' 外消費税(売価)
        <XmlElement(Order:=1000, ElementName:="NY091")> Public Str_Memo As String = Nothing                     ' メモ
        <XmlElement(Order:=1001, ElementName:="INPUTDATE")> Public Date_DataInputLastDay As Date = Nothing      ' 最終更新日
        <XmlIgnore()> Public Str_Goods_ReadNo As String = Nothing                                               ' 商品参照連番
    End Class

    ''' <summary>
    ''' 売上伝票 取引 一覧 スポーツ出荷項目データ取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_TypeE_Info
        Implements ICloneable


        ''' <summary>
        ''' 売上伝票 取引 一覧 スポーツ出荷項目データクラスクローン取得
        ''' </summary>
        ''' <returns>クローン作成データ</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDTbl_Uriage_Meisai_TypeE_Info   'ICloneable.Clone
            ' Shallow copy, identical in method to the other classes.
            Return CType(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_TypeE_Info)
        End Function

        ''' <summary>
        ''' Delegates to the typed Clone for callers holding an ICloneable reference.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
        <XmlElement(Order:=0, ElementName:="NM000")> Public Str_DAtamagaki_LinkNo As String = Nothing              ' 伝票データ連番
        <XmlElement(Order:=1, ElementName:="NM001")> Public Str_GyouNo As String = Nothing                       ' 行連番
        <XmlElement(Order:=2, ElementName:="NM002")> Public Str_Goods_LinkNo As String = Nothing                 ' 商品データ連番
        ''' <summary>
        ''' This layout stores an order number at NM003. The product name moves to Str_GoodsName at
        ''' NM005 instead of Str_HinName.
        ''' </summary>
        <XmlElement(Order:=3, ElementName:="NM003")> Public Str_OderNo As String = Nothing                       ' オーダー№
        <XmlElement(Order:=4, ElementName:="NM004")> Public Str_GoodsCode As String = Nothing                   ' 商品コード
        <XmlElement(Order:=5, ElementName:="NM005")> Public Str_GoodsName As String = Nothing                   ' 品名
        ''' <summary>
        ''' The model number is free text, with no format enforced.
        ''' </summary>
        <XmlElement(Order:=6, ElementName:="NM006")> Public Str_KataBan As String = Nothing                     ' 型番
        ''' <summary>
        ''' Quantity, unit price and amount at NM007 to NM009 are independent strings, with no
        ''' arithmetic link kept between them.
        ''' </summary>
        <XmlElement(Order:=7, ElementName:="NM007")> Public Str_Suu As String = Nothing                         ' 数量
        <XmlElement(Order:=8, ElementName:="NM008")> Public Str_Tanka As String = Nothing                       ' 単価
        <XmlElement(Order:=9, ElementName:="NM009")> Public Str_Kin As String = Nothing                       ' 金額
        ''' <summary>
        ''' Held as a string rather than a Boolean, so whatever text is stored round-trips
        ''' unchanged.
        ''' </summary>
        <XmlElement(Order:=10, ElementName:="NM010")> Public Str_MeisaiCheck As String = Nothing                ' 明細チェック
        <XmlElement(Order:=11, ElementName:="NM011")> Public Str_Tekiyo As String = Nothing                     ' 摘要
        ''' <summary>
        ''' The tax fields sit at NM012 to NM017, the same slots as in
        ''' NSDTbl_Uriage_Meisai_Gyousai_Info.
        ''' </summary>
        <XmlElement(Order:=12, ElementName:="NM012")> Public Str_TaxGenkaKin1 As String = Nothing               ' 内消費税(原価)
        <XmlElement(Order:=13, ElementName:="NM013")> Public Str_TaxGenkaKin2 As String = Nothing               ' 非課税・不課税対象額(原価)
        <XmlElement(Order:=14, ElementName:="NM014")> Public Str_TaxGenkaKin3 As String = Nothing               ' 外消費税(原価)
        <XmlElement(Order:=15, ElementName:="NM015")> Public Str_TaxBaikaKin1 As String = Nothing               ' 内消費税(売価)
        <XmlElement(Order:=16, ElementName:="NM016")> Public Str_TaxBaikaKin2 As String = Nothing               ' 非課税・不課税対象額(売価)
        <XmlElement(Order:=17, ElementName:="NM017")> Public Str_TaxBaikaKin3 As String = Nothing               ' 外消費税(売価)
        <XmlElement(Order:=1000, ElementName:="NY091")> Public Str_Memo As String = Nothing                     ' メモ
        <XmlElement(Order:=1001, ElementName:="INPUTDATE")> Public Date_DataInputLastDay As Date = Nothing      ' 最終更新日
        <XmlIgnore()> Public Str_Goods_ReadNo As String = Nothing                                               ' 商品参照連番
    End Class

    ''' <summary>
    ''' 売上伝票 取引 一覧 スポーツ出荷項目データ取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_Sports_Info
        Implements ICloneable


        ''' <summary>
        ''' 売上伝票 取引 一覧 スポーツ出荷項目データクラスクローン取得
        ''' </summary>
        ''' <returns>クローン作成データ</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDTbl_Uriage_Meisai_Sports_Info   'ICloneable.Clone
            ' Shallow copy, same as the other detail layouts.
            Return CType(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_Sports_Info)
        End Function

        ''' <summary>
        ''' Interface path that returns the typed Clone result as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
        <XmlElement(Order:=0, ElementName:="NM000")> Public Str_DAtamagaki_LinkNo As String = Nothing           ' 伝票データ連番
        <XmlElement(Order:=1, ElementName:="NM001")> Public Str_GyouNo As String = Nothing                    ' 行連番
        <XmlElement(Order:=2, ElementName:="NM002")> Public Str_Goods_LinkNo As String = Nothing              ' 商品データ連番
        <XmlElement(Order:=3, ElementName:="NM003")> Public Str_HinName As String = Nothing                   ' 品名
        <XmlElement(Order:=4, ElementName:="NM004")> Public Str_HinBan As String = Nothing                    ' 品番
        ''' <summary>
        ''' Four size and quantity pairs are interleaved from NM005 to NM013, with Str_Kikaku
        ''' between the first size and its quantity.
        ''' </summary>
        <XmlElement(Order:=5, ElementName:="NM005")> Public Str_Size1 As String = Nothing                     ' サイズ1
        <XmlElement(Order:=6, ElementName:="NM006")> Public Str_Kikaku As String = Nothing                    ' 規格
        <XmlElement(Order:=7, ElementName:="NM007")> Public Str_Suu1 As String = Nothing                      ' 数1
        <XmlElement(Order:=8, ElementName:="NM008")> Public Str_Size2 As String = Nothing                     ' サイズ2
        <XmlElement(Order:=9, ElementName:="NM009")> Public Str_Suu2 As String = Nothing                       ' 数2
        <XmlElement(Order:=10, ElementName:="NM010")> Public Str_Size3 As String = Nothing                    ' サイズ3
        <XmlElement(Order:=11, ElementName:="NM011")> Public Str_Suu3 As String = Nothing                     ' 数3
        <XmlElement(Order:=12, ElementName:="NM012")> Public Str_Size4 As String = Nothing                    ' サイズ4
        <XmlElement(Order:=13, ElementName:="NM013")> Public Str_Suu4 As String = Nothing                     ' 数4
        ''' <summary>
        ''' The total is stored, not computed. With Suu1 "2" and Suu2 "3", Str_TotalSuu stays
        ''' whatever was assigned, because nothing here sums the four quantities.
        ''' </summary>
        <XmlElement(Order:=14, ElementName:="NM014")> Public Str_TotalSuu As String = Nothing                 ' 数量計
        <XmlElement(Order:=15, ElementName:="NM015")> Public Str_Unit As String = Nothing                     ' 単位
        ''' <summary>
        ''' Although it looks like padding, it is an ordinary serialized element at NM016 and keeps
        ''' its slot in the Order sequence.
        ''' </summary>
        <XmlElement(Order:=16, ElementName:="NM016")> Public Str_Space As String = Nothing                     ' ｽﾍﾟｰｽ
        ''' <summary>
        ''' Unit price and amount at NM017 and NM018 are independent strings.
        ''' </summary>
        <XmlElement(Order:=17, ElementName:="NM017")> Public Str_Tanka As String = Nothing                    ' 単価
        <XmlElement(Order:=18, ElementName:="NM018")> Public Str_Kin As String = Nothing                      ' 金額
        <XmlElement(Order:=19, ElementName:="NM019")> Public Str_Bikou As String = Nothing                    ' 備考
        ''' <summary>
        ''' The tax groups take NM020 to NM025 here, the same slots as in
        ''' NSDTbl_Uriage_Meisai_Kashi_Info.
        ''' </summary>
        <XmlElement(Order:=20, ElementName:="NM020")> Public Str_TaxGenkaKin1 As String = Nothing             ' 内消費税(原価)
        <XmlElement(Order:=21, ElementName:="NM021")> Public Str_TaxGenkaKin2 As String = Nothing             ' 非課税・不課税対象額(原価)
        <XmlElement(Order:=22, ElementName:="NM022")> Public Str_TaxGenkaKin3 As String = Nothing             ' 外消費税(原価)
        <XmlElement(Order:=23, ElementName:="NM023")> Public Str_TaxBaikaKin1 As String = Nothing             ' 内消費税(売価)
        <XmlElement(Order:=24, ElementName:="NM024")> Public Str_TaxBaikaKin2 As String = Nothing             ' 非課税・不課税対象額(売価)
        <XmlElement(Order:=25, ElementName:="NM025")> Public Str_TaxBaikaKin3 As String = Nothing             ' 外消費税(売価)
        <XmlElement(Order:=1000, ElementName:="NY091")> Public Str_Memo As String = Nothing                   ' メモ
        <XmlElement(Order:=1001, ElementName:="INPUTDATE")> Public Date_DataInputLastDay As Date = Nothing    ' 最終更新日
        <XmlIgnore()> Public Str_Goods_ReadNo As String = Nothing                                             ' 商品参照連番
    End Class

    ''' <summary>
    ''' 売上伝票 取引 一覧 Turn around出荷項目データ取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_Turnaround_Info
        Implements ICloneable


        ''' <summary>
        ''' 売上伝票 取引 一覧 Turn around出荷項目データクラスクローン取得
        ''' </summary>
        ''' <returns>クローン作成データ</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDTbl_Uriage_Meisai_Turnaround_Info   'ICloneable.Clone
            ' Shallow copy of every field, returned with this class's type.
            Return CType(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_Turnaround_Info)
        End Function

        ''' <summary>
        ''' Delegates to the typed Clone for ICloneable callers.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
        <XmlElement(Order:=0, ElementName:="NM000")> Public Str_DAtamagaki_LinkNo As String = Nothing           ' 伝票データ連番
        <XmlElement(Order:=1, ElementName:="NM001")> Public Str_GyouNo As String = Nothing                    ' 行連番
        <XmlElement(Order:=2, ElementName:="NM002")> Public Str_Goods_LinkNo As String = Nothing              ' 商品データ連番
        <XmlElement(Order:=3, ElementName:="NM003")> Public Str_HinName As String = Nothing                   ' 品名
        <XmlElement(Order:=4, ElementName:="NM004")> Public Str_Kikaku As String = Nothing                    ' 規格
        <XmlElement(Order:=5, ElementName:="NM005")> Public Str_GoodsCode As String = Nothing                 ' 商品コード
        <XmlElement(Order:=6, ElementName:="NM006")> Public Str_Color As String = Nothing                     ' 色
        ''' <summary>
        ''' The pack count, size, case count and case unit are all text, so no numeric check applies
        ''' on load.
        ''' </summary>
        <XmlElement(Order:=7, ElementName:="NM007")> Public Str_IriSuu As String = Nothing                    ' 入り数
        <XmlElement(Order:=8, ElementName:="NM008")> Public Str_Size As String = Nothing                      ' サイズ
        <XmlElement(Order:=9, ElementName:="NM009")> Public Str_CaseSuu As String = Nothing                   ' ｹｰｽ数
        <XmlElement(Order:=10, ElementName:="NM010")> Public Str_Unit As String = Nothing                     ' ｹｰｽ単位
        ''' <summary>
        ''' The corrected quantity is stored alongside Str_Suu, not in place of it, so both values
        ''' survive a round trip.
        ''' </summary>
        <XmlElement(Order:=11, ElementName:="NM011")> Public Str_TeiseiSuu As String = Nothing                ' 訂正数
        <XmlElement(Order:=12, ElementName:="NM012")> Public Str_Suu As String = Nothing                      ' 数量
        <XmlElement(Order:=13, ElementName:="NM013")> Public Str_Hikiai As String = Nothing                   ' 引当済
        ''' <summary>
        ''' The category is kept as a string code, and no allowed values are enforced here.
        ''' </summary>
        <XmlElement(Order:=14, ElementName:="NM014")> Public Str_KBN As String = Nothing                      ' 区分
        <XmlElement(Order:=15, ElementName:="NM015")> Public Str_GenkaTanka As String = Nothing               ' 原価単価
        ''' <summary>
        ''' The existing comments for NM016 and NM019 read the same. The field names tell them apart
        ''' as the cost amount and the sale amount.
        ''' </summary>
        <XmlElement(Order:=16, ElementName:="NM016")> Public Str_GenkaKin As String = Nothing                 ' 金額
        ''' <summary>
        ''' The corrected cost and sale amounts at NM017 and NM020 sit beside the original amounts,
        ''' which they do not overwrite.
        ''' </summary>
        <XmlElement(Order:=17, ElementName:="NM017")> Public Str_TeiseiGenkaKin As String = Nothing           ' 訂正金額
        <XmlElement(Order:=18, ElementName:="NM018")> Public Str_BaikaTanka As String = Nothing               ' 単価
        <XmlElement(Order:=19, ElementName:="NM019")> Public Str_BaikaKin As String = Nothing                 ' 金額
        <XmlElement(Order:=20, ElementName:="NM020")> Public Str_TeiseiBaikaKin As String = Nothing           ' 訂正金額
        <XmlElement(Order:=21, ElementName:="NM021")> Public Str_Bikou As String = Nothing                    ' 備考
        ''' <summary>
        ''' Tax groups at NM022 to NM027, the highest NM slots of any layout in this file.
        ''' </summary>
        <XmlElement(Order:=22, ElementName:="NM022")> Public Str_TaxGenkaKin1 As String = Nothing             ' 内消費税(原価)
        <XmlElement(Order:=23, ElementName:="NM023")> Public Str_TaxGenkaKin2 As String = Nothing             ' 非課税・不課税対象額(原価)
        <XmlElement(Order:=24, ElementName:="NM024")> Public Str_TaxGenkaKin3 As String = Nothing             ' 外消費税(原価)
        <XmlElement(Order:=25, ElementName:="NM025")> Public Str_TaxBaikaKin1 As String = Nothing             ' 内消費税(売価)
        <XmlElement(Order:=26, ElementName:="NM026")> Public Str_TaxBaikaKin2 As String = Nothing             ' 非課税・不課税対象額(売価)
        <XmlElement(Order:=27, ElementName:="NM027")> Public Str_TaxBaikaKin3 As String = Nothing             ' 外消費税(売価)
        <XmlElement(Order:=1000, ElementName:="NY091")> Public Str_Memo As String = Nothing                   ' メモ
        <XmlElement(Order:=1001, ElementName:="INPUTDATE")> Public Date_DataInputLastDay As Date = Nothing    ' 最終更新日
        ''' <summary>
        ''' Not written to XML, so a deserialized object has it Nothing.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_ReadNo As String = Nothing                                             ' 商品参照連番
    End Class

    ''' <summary>
    ''' 2020.03.25 運送業者追加 伝票種類項目データ取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("N_Denpyo0")>
    Public Class NSDTbl_Manifest_DenpyouKind_Info
        Implements ICloneable


        ''' <summary>
        ''' 運送業者追加 伝票種類項目データ取得クラスクローン取得
        ''' </summary>
        ''' <returns>クローン作成データ</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDTbl_Manifest_DenpyouKind_Info   'ICloneable.Clone
            ' Shallow copy of the slip-kind record. Every field is a value type or a string, so
            ' the copy is independent of the original.
            Return CType(Me.MemberwiseClone(), NSDTbl_Manifest_DenpyouKind_Info)
        End Function

        ''' <summary>
        ''' Reached only through an ICloneable reference, and returns the same copy as the typed
        ''' Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
        ''' <summary>
        ''' The initializer uses Mdl_SystemMain.CstIntPub_DStyle_Unknown rather than 0.
        ''' XmlSerializer runs field initializers when it creates the object, so a record read from
        ''' XML without a DKIND element also keeps this value.
        ''' </summary>
        <XmlElement(Order:=0, ElementName:="DKIND")> Public Int_DenpyouKind As Integer = Mdl_SystemMain.CstIntPub_DStyle_Unknown      '' 伝票種類
        <XmlElement(Order:=1, ElementName:="JDNO")> Public Str_JisyaDenpyouNo As String = Nothing                                       '' 自社伝票番号
        ''' <summary>
        ''' Unset grant dates serialize as Date.MinValue, as with the other Date fields.
        ''' </summary>
        <XmlElement(Order:=2, ElementName:="GDAY")> Public Date_GrantDay As Date = Nothing                                              '' 交付日　
        <XmlElement(Order:=3, ElementName:="GNO")> Public Str_GrantNo As String = Nothing                                               '' 交付№
        <XmlElement(Order:=4, ElementName:="RNO")> Public Str_ReferenceNo As String = Nothing                                           '' 参照№
        ''' <summary>
        ''' The name fields GNAME, ONAME and TNAME are plain strings, with no length or content
        ''' checks here.
        ''' </summary>
        <XmlElement(Order:=5, ElementName:="GNAME")> Public Str_Entrepreneur_Name As String = Nothing                                   '' 業者名
        <XmlElement(Order:=6, ElementName:="ONAME")> Public Str_Office_Name As String = Nothing                                         '' 営業所名
        <XmlElement(Order:=7, ElementName:="TNAME")> Public Str_Tantousya_Name As String = Nothing                                      '' 担当者名
        ''' <summary>
        ''' XmlSerializer writes a Boolean as "true" or "false". It starts False and stays False
        ''' when PRNT is absent on load.
        ''' </summary>
        <XmlElement(Order:=8, ElementName:="PRNT")> Public Bln_DenpyouPrint As Boolean = False                                          '' 伝票印刷フラグ
        ''' <summary>
        ''' Unlike the detail layouts, INPUTDATE here has Order 9 and directly follows the other
        ''' elements, and none of this record's element names use the NM numbering.
        ''' </summary>
        <XmlElement(Order:=9, ElementName:="INPUTDATE")> Public Date_DataInputLastDay As Date = Nothing                                 '' 更新日

    End Class

End Class
