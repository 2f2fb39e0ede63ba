' Declares several row classes nested in NSDSystemTable that XmlSerializer maps to XML. Each class
' holds a line's values, mostly as strings with a few DateTime fields, under short element names
' NM000 upward, followed by NY091 and INPUTDATE. Fields marked XmlIgnore carry extra values in
' memory that are never written to or read from XML. Each class offers a typed Clone built on
' MemberwiseClone, and its ICloneable.Clone implementation forwards to that method, so callers get
' the same copy whichever way they ask. Option Strict On is why the Object returned by
' MemberwiseClone has to be cast explicitly.
Option Strict On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable


    ''' <summary>
    ''' 類別
    ''' : 百貨店
    ''' : （NSD_Uriage_Type01_Sheet1）
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDTbl_Uriage_Meisai_Hyakaten01_Info
        Implements ICloneable                                   'インターフェース ICloneable を実装

        ' * 要素

        ' * 要素23以降

        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_ReadNo As String = Nothing             ' 登録時に設定される

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
            ' MemberwiseClone makes a shallow copy of every instance field of the runtime object,
            ' including fields declared in any other declaration of this partial class, so a field
            ' added there is copied without touching this method. DirectCast is required because
            ' the call returns Object and Option Strict On forbids the implicit narrowing.
            Dim cloned As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info = DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)

            ' The XmlIgnore field Str_Goods_ReadNo is copied too, because MemberwiseClone pays no
            ' attention to serialization attributes; a copy made by serializing and reading back
            ' would come out with that field Nothing instead.
            Return cloned                            ' 全てのフィールド値が複製されたクローンを返
        End Function '複製

        ''' <summary>
        ''' This is a private explicit implementation. Code holding the object as ICloneable reaches
        ''' it, while code holding the class type sees only the typed Clone and needs no cast of the
        ''' result.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone      'インターフェース ICloneable
            ' Me.Clone binds to the public typed function above and not back to this member, which
            ' is private under a different name, so there is no recursion. The result widens to
            ' Object implicitly, which Option Strict allows.
            Return Me.Clone
        End Function

    End Class
    ''' <summary>
    ''' 
    ''' 類別
    ''' : 百貨店
    ''' : （NSD_Uriage_Type01_Sheet1）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_Hyakaten02_Info
        Implements ICloneable                                   'インターフェース ICloneable を実装

        ' * （NSD_Uriage_Type01_Sheet2）
        ' * 要素
        <XmlElement(ElementName:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String = Nothing        ' 0
        ''' <summary>
        ''' ElementName, not the field name, is what appears in the XML, so renaming a field keeps
        ''' existing files readable while changing an ElementName does not. The same NM names recur
        ''' in the other classes for different fields; for example, NM003 is Str_GoodsCode here but
        ''' Str_HinName in the Kagu class.
        ''' </summary>
        <XmlElement(ElementName:="NM001", Order:=1)>
        Public Str_GyouNo As String = Nothing                   ' 1
        ''' <summary>
        ''' Once any member carries an Order, XmlSerializer requires every serialized member of the
        ''' class to carry one, so a new element field needs an Order as well; XmlIgnore fields are
        ''' exempt.
        ''' </summary>
        <XmlElement(ElementName:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String = Nothing             ' 2
        <XmlElement(ElementName:="NM003", Order:=3)>
        Public Str_GoodsCode As String = Nothing                ' 3
        <XmlElement(ElementName:="NM004", Order:=4)>
        Public Str_HinName As String = Nothing                  ' 4
        ''' <summary>
        ''' Quantities and amounts are held as String, so XmlSerializer writes them exactly as
        ''' given, with no numeric formatting or checking. A field left Nothing is omitted from the
        ''' output, while an empty string is written as an empty element.
        ''' </summary>
        <XmlElement(ElementName:="NM005", Order:=5)>
        Public Str_OderSuu As String = Nothing                  ' 5
        <XmlElement(ElementName:="NM006", Order:=6)>
        Public Str_Unit As String = Nothing                  ' 6
        <XmlElement(ElementName:="NM007", Order:=7)>
        Public Str_TeiseiSuu As String = Nothing               ' 7
        <XmlElement(ElementName:="NM008", Order:=8)>
        Public Str_Syougou As String = Nothing                ' 8
        <XmlElement(ElementName:="NM009", Order:=9)>
        Public Str_GenkaTanka As String = Nothing              ' 9
        <XmlElement(ElementName:="NM010", Order:=10)>
        Public Str_TeiseiGenkaKin As String = Nothing               ' 10
        <XmlElement(ElementName:="NM011", Order:=11)>
        Public Str_GenkaKin As String = Nothing               ' 11
        <XmlElement(ElementName:="NM012", Order:=12)>
        Public Str_BaikaTanka As String = Nothing            ' 12
        <XmlElement(ElementName:="NM013", Order:=13)>
        Public Str_TeiseiBaikaKin As String = Nothing  ' 13
        <XmlElement(ElementName:="NM014", Order:=14)>
        Public Str_BaikaKin As String = Nothing               ' 14
        <XmlElement(ElementName:="NM015", Order:=15)>
        Public Str_Bikou As String = Nothing               ' 15
        ''' <summary>
        ''' The three TaxGenkaKin and three TaxBaikaKin fields are plain strings that nothing in
        ''' this class computes or compares, so their values must already be set by the caller
        ''' before serialization.
        ''' </summary>
        <XmlElement(ElementName:="NM016", Order:=16)>
        Public Str_TaxGenkaKin1 As String = Nothing               ' 16
        <XmlElement(ElementName:="NM017", Order:=17)>
        Public Str_TaxGenkaKin2 As String = Nothing               ' 17
        <XmlElement(ElementName:="NM018", Order:=18)>
        Public Str_TaxGenkaKin3 As String = Nothing               ' 18
        <XmlElement(ElementName:="NM019", Order:=19)>
        Public Str_TaxBaikaKin1 As String = Nothing               ' 19
        <XmlElement(ElementName:="NM020", Order:=20)>
        Public Str_TaxBaikaKin2 As String = Nothing               ' 20
        <XmlElement(ElementName:="NM021", Order:=21)>
        Public Str_TaxBaikaKin3 As String = Nothing               ' 21

        ' * 要素22以降
        <XmlElement(ElementName:="NY091", Order:=1000)>
        Public Str_Memo As String = Nothing             '  22
        ''' <summary>
        ''' Order values need only ascend, not be contiguous. NY091 at 1000 and INPUTDATE at 1001
        ''' are written after NM021 at 21, and new NM fields can take any Order below 1000 while
        ''' these two stay last. The trailing index comments count position (22, 23) and are not the
        ''' Order.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = Nothing    '  23　＜－入力時間

        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_ReadNo As String = Nothing             ' 登録時に設定される

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
            ' This one call copies all 22 element fields (NM000 to NM021), Str_Memo,
            ' Date_DataInputLastDay and Str_Goods_ReadNo; a field added to the class later is
            ' copied with no change here.
            Dim cloned As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info = DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)

            ' Strings are immutable and DateTime is a value type, so although the copy is shallow,
            ' assigning any field of the clone leaves the original unchanged.
            Return cloned                            ' 全てのフィールド値が複製されたクローンを返
        End Function '複製

        ''' <summary>
        ''' An ICloneable caller gets the typed clone boxed as Object and must cast it back to this
        ''' class to reach its fields.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone      'インターフェース ICloneable
            Return Me.Clone
        End Function

    End Class


    ''' <summary>
    ''' 類別
    ''' : 家具・ギフト
    ''' : （NSD_Uriage_Type02_Sheet1）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_Kagu_Info
        Implements ICloneable                                   'インターフェース ICloneable を実装

        ' * （NSD_Uriage_Type02_Sheet1）
        ' * 要素
        <XmlElement(ElementName:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String = Nothing        ' 0
        ''' <summary>
        ''' This layout differs from the class above from NM003 on. Str_HinName moves up to NM003,
        ''' Str_Kikaku, Str_Suu and Str_Hikiai appear, and there is no Str_GoodsCode, Str_OderSuu,
        ''' Str_Unit or Str_Syougou, so the tax fields end at NM020 instead of NM021.
        ''' </summary>
        <XmlElement(ElementName:="NM001", Order:=1)>
        Public Str_GyouNo As String = Nothing                   ' 1
        <XmlElement(ElementName:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String = Nothing             ' 2
        <XmlElement(ElementName:="NM003", Order:=3)>
        Public Str_HinName As String = Nothing                  ' 3
        <XmlElement(ElementName:="NM004", Order:=4)>
        Public Str_Kikaku As String = Nothing                  ' 4
        <XmlElement(ElementName:="NM005", Order:=5)>
        Public Str_TeiseiSuu As String = Nothing               ' 5
        <XmlElement(ElementName:="NM006", Order:=6)>
        Public Str_Suu As String = Nothing               ' 6
        <XmlElement(ElementName:="NM007", Order:=7)>
        Public Str_Hikiai As String = Nothing                ' 7
        <XmlElement(ElementName:="NM008", Order:=8)>
        Public Str_GenkaTanka As String = Nothing              ' 8
        <XmlElement(ElementName:="NM009", Order:=9)>
        Public Str_TeiseiGenkaKin As String = Nothing               ' 9
        <XmlElement(ElementName:="NM010", Order:=10)>
        Public Str_GenkaKin As String = Nothing               ' 10
        <XmlElement(ElementName:="NM011", Order:=11)>
        Public Str_BaikaTanka As String = Nothing            ' 11
        <XmlElement(ElementName:="NM012", Order:=12)>
        Public Str_TeiseiBaikaKin As String = Nothing  ' 12
        <XmlElement(ElementName:="NM013", Order:=13)>
        Public Str_BaikaKin As String = Nothing               ' 13
        <XmlElement(ElementName:="NM014", Order:=14)>
        Public Str_Bikou As String = Nothing               ' 14
        <XmlElement(ElementName:="NM015", Order:=15)>
        Public Str_TaxGenkaKin1 As String = Nothing               ' 15
        <XmlElement(ElementName:="NM016", Order:=16)>
        Public Str_TaxGenkaKin2 As String = Nothing               ' 16
        <XmlElement(ElementName:="NM017", Order:=17)>
        Public Str_TaxGenkaKin3 As String = Nothing               ' 17
        <XmlElement(ElementName:="NM018", Order:=18)>
        Public Str_TaxBaikaKin1 As String = Nothing               ' 18
        <XmlElement(ElementName:="NM019", Order:=19)>
        Public Str_TaxBaikaKin2 As String = Nothing               ' 19
        <XmlElement(ElementName:="NM020", Order:=20)>
        Public Str_TaxBaikaKin3 As String = Nothing               ' 20

        ' * 要素21以降
        <XmlElement(ElementName:="NY091", Order:=1000)>
        Public Str_Memo As String = Nothing             '  21
        ''' <summary>
        ''' A DateTime initialized with Nothing holds DateTime.MinValue, not a null. Being a value
        ''' type, it is always written by XmlSerializer, so an unset input time still appears in the
        ''' XML as that minimum value.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = Nothing    '  22　＜－入力時間

        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_ReadNo As String = Nothing             ' 登録時に設定される

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
            ' Returning the concrete class lets callers read fields of the copy without a cast.
            ' The ICloneable member below is implemented under another name, so the two signatures
            ' with different return types do not clash.
            Dim cloned As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info = DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)

            Return cloned                            ' 全てのフィールド値が複製されたクローンを返
        End Function '複製

        ''' <summary>
        ''' This forwards to the typed Clone, so both paths produce identical copies.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone      'インターフェース ICloneable
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 類別
    ''' : 菓子・食品
    ''' : （NSD_Uriage_Type03_Sheet1）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_Kashi_Info
        Implements ICloneable                                   'インターフェース ICloneable を実装

        ' * （NSD_Uriage_Type03_Sheet1）
        ' * 要素
        <XmlElement(ElementName:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String = Nothing        ' 0
        <XmlElement(ElementName:="NM001", Order:=1)>
        Public Str_GyouNo As String = Nothing                   ' 1
        <XmlElement(ElementName:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String = Nothing             ' 2
        ''' <summary>
        ''' Here NM003 is a DateTime, and NM018 is one too. XmlSerializer writes them in xs:dateTime
        ''' form, and reading an element whose text is not a valid date fails the whole
        ''' deserialization rather than leaving just that field empty.
        ''' </summary>
        <XmlElement(ElementName:="NM003", Order:=3)>
        Public Date_OrosiNewDay As DateTime = Nothing                  ' 3
        <XmlElement(ElementName:="NM004", Order:=4)>
        Public Str_HinName As String = Nothing                  ' 4
        <XmlElement(ElementName:="NM005", Order:=5)>
        Public Str_CommonCode As String = Nothing               ' 5
        <XmlElement(ElementName:="NM006", Order:=6)>
        Public Str_Contents1 As String = Nothing                ' 6
        <XmlElement(ElementName:="NM007", Order:=7)>
        Public Str_Contents2 As String = Nothing               ' 7
        <XmlElement(ElementName:="NM008", Order:=8)>
        Public Str_NiawaseCaseSuu As String = Nothing                ' 8
        <XmlElement(ElementName:="NM009", Order:=9)>
        Public Str_CaseSuu As String = Nothing              ' 9
        <XmlElement(ElementName:="NM010", Order:=10)>
        Public Str_NiawaseBallSuu As String = Nothing               ' 10
        <XmlElement(ElementName:="NM011", Order:=11)>
        Public Str_BallSuu As String = Nothing               ' 11
        <XmlElement(ElementName:="NM012", Order:=12)>
        Public Str_BaraSuu As String = Nothing            ' 12
        <XmlElement(ElementName:="NM013", Order:=13)>
        Public Str_Hikiai As String = Nothing  ' 13
        <XmlElement(ElementName:="NM014", Order:=14)>
        Public Str_NoTaxTanka As String = Nothing               ' 14
        <XmlElement(ElementName:="NM015", Order:=15)>
        Public Str_NoTaxKin As String = Nothing               ' 15
        <XmlElement(ElementName:="NM016", Order:=16)>
        Public Str_BaikaTanka As String = Nothing               ' 16
        <XmlElement(ElementName:="NM017", Order:=17)>
        Public Str_BaikaKin As String = Nothing               ' 17
        ''' <summary>
        ''' If Date_SyoumiDay is left unset, it is DateTime.MinValue and is still written, so code
        ''' that reads it back cannot tell an unset date from that value.
        ''' </summary>
        <XmlElement(ElementName:="NM018", Order:=18)>
        Public Date_SyoumiDay As DateTime = Nothing               ' 18
        <XmlElement(ElementName:="NM019", Order:=19)>
        Public Str_Bikou As String = Nothing               ' 19
        <XmlElement(ElementName:="NM020", Order:=20)>
        Public Str_TaxGenkaKin1 As String = Nothing               ' 20
        <XmlElement(ElementName:="NM021", Order:=21)>
        Public Str_TaxGenkaKin2 As String = Nothing               ' 21
        <XmlElement(ElementName:="NM022", Order:=22)>
        Public Str_TaxGenkaKin3 As String = Nothing               ' 22
        <XmlElement(ElementName:="NM023", Order:=23)>
        Public Str_TaxBaikaKin1 As String = Nothing               ' 23
        <XmlElement(ElementName:="NM024", Order:=24)>
        Public Str_TaxBaikaKin2 As String = Nothing               ' 24
        <XmlElement(ElementName:="NM025", Order:=25)>
        Public Str_TaxBaikaKin3 As String = Nothing               ' 25

        ' * 要素26以降
        <XmlElement(ElementName:="NY091", Order:=1000)>
        Public Str_Memo As String = Nothing             '  26
        ''' <summary>
        ''' With 26 NM elements, NM000 to NM025, this class uses the most Order values in this file,
        ''' still well below 1000, so NY091 and INPUTDATE remain last.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = Nothing    '  27　＜－入力時間

        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Case_Tanka As String = Nothing
        ''' <summary>
        ''' The Case, Bool and Bara values declared from here on are neither written nor read. After
        ''' a load from XML they are all Nothing until code sets them again; they survive Clone but
        ''' not a save-and-load round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Case_Irisuu1 As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Case_Irisuu2 As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Bool_Tanka As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Bool_Irisuu1 As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Bool_Irisuu2 As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Bara_Tanka As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Bara_Irisuu As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Case_GenkaTanka As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Bool_GenkaTanka As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_Bara_GenkaTanka As String = Nothing                ' 登録時に設定される
        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_BoolContents As String = Nothing
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_CaseContents As String = Nothing
        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_ReadNo As String = Nothing             ' 登録時に設定される

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
            ' The eleven Case, Bool and Bara price and count fields, the two contents fields and
            ' Str_Goods_ReadNo are all copied here even though XML never holds them, so a clone
            ' keeps values that a serialized copy would lose.
            Dim cloned As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info = DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)

            Return cloned                            ' 全てのフィールド値が複製されたクローンを返
        End Function '複製

        ''' <summary>
        ''' This forwards to the typed Clone above, so interface callers also get the fourteen
        ''' ignored fields copied.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone      'インターフェース ICloneable
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    '''  類別
    '''  : 行事関連（フランス）
    '''  : （NSD_Uriage_Type04_Sheet1）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_Gyousai_Info
        Implements ICloneable                                   'インターフェース ICloneable を実装

        ' * （NSD_Uriage_Type04_Sheet1）
        ' * 要素
        <XmlElement(ElementName:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String = Nothing        ' 0
        ''' <summary>
        ''' This class maps 18 NM elements. Str_Tanka and Str_Kin stand where the classes above
        ''' carry separate Genka and Baika fields, yet the six Tax fields keep both Genka and Baika
        ''' names.
        ''' </summary>
        <XmlElement(ElementName:="NM001", Order:=1)>
        Public Str_GyouNo As String = Nothing                   ' 1
        <XmlElement(ElementName:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String = Nothing             ' 2
        <XmlElement(ElementName:="NM003", Order:=3)>
        Public Str_HinName As String = Nothing                  ' 3
        <XmlElement(ElementName:="NM004", Order:=4)>
        Public Str_IriSuu As String = Nothing                  ' 4
        <XmlElement(ElementName:="NM005", Order:=5)>
        Public Str_CaseSuu As String = Nothing               ' 5
        <XmlElement(ElementName:="NM006", Order:=6)>
        Public Str_Suu As String = Nothing               ' 6
        <XmlElement(ElementName:="NM007", Order:=7)>
        Public Str_NouhinSuu As String = Nothing                ' 7
        <XmlElement(ElementName:="NM008", Order:=8)>
        Public Str_Hikiai As String = Nothing                ' 8
        <XmlElement(ElementName:="NM009", Order:=9)>
        Public Str_Tanka As String = Nothing              ' 9
        <XmlElement(ElementName:="NM010", Order:=10)>
        Public Str_Kin As String = Nothing               ' 10
        <XmlElement(ElementName:="NM011", Order:=11)>
        Public Str_Bikou As String = Nothing               ' 11
        <XmlElement(ElementName:="NM012", Order:=12)>
        Public Str_TaxGenkaKin1 As String = Nothing               ' 12
        <XmlElement(ElementName:="NM013", Order:=13)>
        Public Str_TaxGenkaKin2 As String = Nothing               ' 13
        <XmlElement(ElementName:="NM014", Order:=14)>
        Public Str_TaxGenkaKin3 As String = Nothing               ' 14
        <XmlElement(ElementName:="NM015", Order:=15)>
        Public Str_TaxBaikaKin1 As String = Nothing               ' 15
        <XmlElement(ElementName:="NM016", Order:=16)>
        Public Str_TaxBaikaKin2 As String = Nothing               ' 16
        <XmlElement(ElementName:="NM017", Order:=17)>
        Public Str_TaxBaikaKin3 As String = Nothing               ' 17

        ' * 要素18以降
        <XmlElement(ElementName:="NY091", Order:=1000)>
        Public Str_Memo As String = Nothing             '  18
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = Nothing    '  19　＜－入力時間

        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_ReadNo As String = Nothing             ' 登録時に設定される

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
            ' MemberwiseClone keeps the runtime type of Me, so an object of a type derived from
            ' this class clones as that derived type, and DirectCast to this class still succeeds
            ' because it accepts derived types.
            Dim cloned As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info = DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)

            Return cloned                            ' 全てのフィールド値が複製されたクローンを返
        End Function '複製

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone      'インターフェース ICloneable
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    '''  類別  ：（NSD_Uriage_TypeC_Sheet1）
    '''  項目  :　請求書（会場設営）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_TypeC_Info
        Implements ICloneable                                   'インターフェース ICloneable を実装

        ' * 要素
        <XmlElement(ElementName:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String = Nothing        ' 0
        ''' <summary>
        ''' This is the shortest layout in this file, with 17 NM elements (NM000 to NM016), so the
        ''' tax fields occupy NM011 to NM016 here. Code that looks up values by element name must
        ''' use this class's own mapping.
        ''' </summary>
        <XmlElement(ElementName:="NM001", Order:=1)>
        Public Str_GyouNo As String = Nothing                   ' 1
        <XmlElement(ElementName:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String = Nothing             ' 2
        <XmlElement(ElementName:="NM003", Order:=3)>
        Public Str_HinName As String = Nothing                  ' 3
        <XmlElement(ElementName:="NM004", Order:=4)>
        Public Str_Suu As String = Nothing               ' 4
        <XmlElement(ElementName:="NM005", Order:=5)>
        Public Str_Hikiai As String = Nothing                ' 5
        <XmlElement(ElementName:="NM006", Order:=6)>
        Public Str_GenkaTanka As String = Nothing              ' 6
        <XmlElement(ElementName:="NM007", Order:=7)>
        Public Str_GenkaKin As String = Nothing               ' 7
        <XmlElement(ElementName:="NM008", Order:=8)>
        Public Str_BaikaTanka As String = Nothing            ' 8
        <XmlElement(ElementName:="NM009", Order:=9)>
        Public Str_BaikaKin As String = Nothing               ' 9
        <XmlElement(ElementName:="NM010", Order:=10)>
        Public Str_Bikou As String = Nothing               ' 10
        <XmlElement(ElementName:="NM011", Order:=11)>
        Public Str_TaxGenkaKin1 As String = Nothing               ' 11
        <XmlElement(ElementName:="NM012", Order:=12)>
        Public Str_TaxGenkaKin2 As String = Nothing               ' 12
        <XmlElement(ElementName:="NM013", Order:=13)>
        Public Str_TaxGenkaKin3 As String = Nothing               ' 13
        <XmlElement(ElementName:="NM014", Order:=14)>
        Public Str_TaxBaikaKin1 As String = Nothing               ' 14
        <XmlElement(ElementName:="NM015", Order:=15)>
        Public Str_TaxBaikaKin2 As String = Nothing               ' 15
        <XmlElement(ElementName:="NM016", Order:=16)>
        Public Str_TaxBaikaKin3 As String = Nothing               ' 16

        ' * 要素17以降
        <XmlElement(ElementName:="NY091", Order:=1000)>
        Public Str_Memo As String = Nothing             '  17
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = Nothing    '  18　＜－入力時間


        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_ReadNo As String = Nothing             ' 登録時に設定される

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info
            ' As in every class here, the cast cannot fail: MemberwiseClone returns an object of
            ' the same runtime type as Me, which is this class or a type derived from it.
            Dim cloned As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info = DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)

            Return cloned                            ' 全てのフィールド値が複製されたクローンを返
        End Function '複製

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone      'インターフェース ICloneable
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    '''  類別  ：（NSD_Uriage_TypeD_Sheet1）
    '''  項目  :　請求書（イベント会場）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_Uriage_Meisai_TypeE_Info
        Implements ICloneable                                   'インターフェース ICloneable を実装

        ' * 要素
        <XmlElement(ElementName:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String = Nothing        ' 0
        ''' <summary>
        ''' Here NM003 to NM006 are Str_OderNo, Str_GoodsCode, Str_GoodsName and Str_KataBan.
        ''' Str_Tekiyo at NM011 sits just before the tax fields, the position the other classes give
        ''' to Str_Bikou.
        ''' </summary>
        <XmlElement(ElementName:="NM001", Order:=1)>
        Public Str_GyouNo As String = Nothing                   ' 1
        <XmlElement(ElementName:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String = Nothing             ' 2
        <XmlElement(ElementName:="NM003", Order:=3)>
        Public Str_OderNo As String = Nothing                   ' 3
        <XmlElement(ElementName:="NM004", Order:=4)>
        Public Str_GoodsCode As String = Nothing                ' 4
        <XmlElement(ElementName:="NM005", Order:=5)>
        Public Str_GoodsName As String = Nothing                ' 5
        <XmlElement(ElementName:="NM006", Order:=6)>
        Public Str_KataBan As String = Nothing                ' 6
        <XmlElement(ElementName:="NM007", Order:=7)>
        Public Str_Suu As String = Nothing               ' 7
        <XmlElement(ElementName:="NM008", Order:=8)>
        Public Str_Tanka As String = Nothing                ' 8
        <XmlElement(ElementName:="NM009", Order:=9)>
        Public Str_Kin As String = Nothing                ' 9
        ''' <summary>
        ''' Str_MeisaiCheck is a String like the rest, so whatever flag value it holds is written as
        ''' text; no boolean conversion happens on save or load.
        ''' </summary>
        <XmlElement(ElementName:="NM010", Order:=10)>
        Public Str_MeisaiCheck As String = Nothing              ' 10
        <XmlElement(ElementName:="NM011", Order:=11)>
        Public Str_Tekiyo As String = Nothing               ' 11
        <XmlElement(ElementName:="NM012", Order:=12)>
        Public Str_TaxGenkaKin1 As String = Nothing               ' 12
        <XmlElement(ElementName:="NM013", Order:=13)>
        Public Str_TaxGenkaKin2 As String = Nothing               ' 13
        <XmlElement(ElementName:="NM014", Order:=14)>
        Public Str_TaxGenkaKin3 As String = Nothing               ' 14
        <XmlElement(ElementName:="NM015", Order:=15)>
        Public Str_TaxBaikaKin1 As String = Nothing               ' 15
        <XmlElement(ElementName:="NM016", Order:=16)>
        Public Str_TaxBaikaKin2 As String = Nothing               ' 16
        <XmlElement(ElementName:="NM017", Order:=17)>
        Public Str_TaxBaikaKin3 As String = Nothing               ' 17

        ' * 要素18以降
        <XmlElement(ElementName:="NY091", Order:=1000)>
        Public Str_Memo As String = Nothing             '  18
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = Nothing    '  19　＜－入力時間


        ' * 保存用エレメント
        <System.Xml.Serialization.XmlIgnore()>
        Public Str_Goods_ReadNo As String = Nothing             ' 登録時に設定される


        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
            ' The clone is a separate object whose field values start out identical to the
            ' original's, Str_Goods_ReadNo included. Adding both to a list gives two rows that can
            ' then be changed independently.
            Dim cloned As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info = DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)

            Return cloned                            ' 全てのフィールド値が複製されたクローンを返
        End Function '複製

        ''' <summary>
        ''' Interface callers receive the typed clone as Object, and a cast back to
        ''' NSDTbl_Uriage_Meisai_TypeE_Info is needed to reach its fields.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone      'インターフェース ICloneable
            Return Me.Clone
        End Function

    End Class

End Class
