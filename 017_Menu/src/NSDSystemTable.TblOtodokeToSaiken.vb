' Defines record types that the program stores as XML through XmlSerializer: master records for
' customers, profiles, staff, vehicles and several lookup lists, plus payment-method,
' payment-slip, payment-detail and billing records. Each type is a set of public fields. The
' XmlElement attributes give each field a short element name and an Order, and the Order numbers
' alone fix the sequence of elements in the written XML. Most types end with the same pair: a
' use-kind integer (N999, Order 999) and a last-input date (INPUTDATE, Order 1000). Apart from
' Clone, the types have no behaviour. Clone makes a MemberwiseClone copy, so string and value
' fields become independent between the copies but array fields stay shared.
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports SyneLin.NSDCommon
Imports SyneLin.NSDConst
Imports SyneLin.NSDEnum
Imports SyneLin.NSDException
Imports SyneLin.NSDFunc
Imports SyneLin.NSDSystem.NSDSystemConst

Partial Public Class NSDSystemTable

    '' ********************************************************************
    ''' <summary>
    ''' お届け先データ
    ''' </summary>
    ' '================================================================
    <XmlRoot(ElementName:="Ot")> _
    Public Class NSDTbl_OtodokeInfo
        Implements ICloneable

        ''' <summary>
        ''' XmlSerializer writes elements in ascending Order. Once any member of a class carries an
        ''' Order, every serialized member must carry one, so a field added to this class needs its
        ''' own Order or serializing the class throws. The -1 default means a new record reads -1
        ''' until a caller assigns a customer link, so "unset" is not the same as internal number 0.
        ''' </summary>
        <XmlElement(ElementName:="N000", Order:=0)> _
         Public Int64_CustomerLinkID As Long = -1                ' 顧客マスタDB 内部番号

        ''' <summary>
        ''' These string fields start as Nothing. XmlSerializer writes no element for a Nothing
        ''' string, so a record with only a few fields filled produces only those elements plus the
        ''' value-type ones.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=1)> _
        Public Str_No As String = Nothing                        ' 帳票データNo

        <XmlElement(ElementName:="N002", Order:=2)> _
        Public Str_Name As String = Nothing                      ' 名称

        <XmlElement(ElementName:="N003", Order:=3)> _
        Public Str_KanaName As String = Nothing                  ' 名称（フリガナ）

        <XmlElement(ElementName:="N004", Order:=4)> _
        Public Str_ZipCode As String = Nothing                   ' 郵便番号

        <XmlElement(ElementName:="N005", Order:=5)> _
        Public Str_Address As String = Nothing                   ' 住所

        <XmlElement(ElementName:="N006", Order:=6)> _
        Public Str_Tel_1 As String = Nothing                     ' 連絡先１

        <XmlElement(ElementName:="N007", Order:=7)> _
        Public Str_Tel_2 As String = Nothing                     ' 連絡先２

        <XmlElement(ElementName:="N008", Order:=8)> _
        Public Str_EMail As String = Nothing                     ' EMAIL

        <XmlElement(ElementName:="N009", Order:=9)> _
        Public Str_Memo As String = Nothing                      ' 備考

        ''' <summary>
        ''' Orders 999 and 1000 leave the whole range below 999 free. Business fields can be added
        ''' with smaller Order values while N999 and INPUTDATE stay the last two elements; here 0 to
        ''' 9 are used.
        ''' </summary>
        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        ''' <summary>
        ''' DateTime is a value type, so XmlSerializer always writes INPUTDATE, even when no caller
        ''' has stamped it. An untouched record therefore carries the minimum DateTime in its XML
        ''' rather than leaving the element out.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_OtodokeInfo

            ' MemberwiseClone creates an object of the same runtime type, so this DirectCast
            ' cannot fail. Every field here is a string, Integer, Long or DateTime, and strings
            ' cannot be changed in place, so editing the copy leaves this instance as it was.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_OtodokeInfo)

        End Function

        ''' <summary>
        ''' This is a private explicit implementation. Callers holding the concrete type see only
        ''' the typed Clone and need no cast, while code working through ICloneable still gets the
        ''' same copy, typed as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Me.Clone resolves to the public typed function, because this member's own name is
            ' ICloneable_Clone. There is no recursion.
            Return Me.Clone()
        End Function

    End Class

    '' ********************************************************************
    ''' <summary>
    ''' 個人情報マスター（ プロフィールＤＢ ）
    ''' </summary>
    ' '================================================================
    <XmlRoot(ElementName:="PB")> _
    Public Class NSDTbl_PBInfo
        Implements ICloneable

        ''' <summary>
        ''' XmlSerializer enforces no uniqueness on Str_No. A list of profiles with repeated numbers
        ''' serializes and reads back without error, so any rule about distinct numbers must be kept
        ''' by the code that assigns them.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=1)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=2)> _
        Public Str_Name As String = Nothing                      ' 会社名　または　個人の屋号

        <XmlElement(ElementName:="N003", Order:=3)> _
        Public Str_PersonalName As String = Nothing              ' 個人名

        <XmlElement(ElementName:="N004", Order:=4)> _
        Public Str_KanaName As String = Nothing                  ' フリガナ　（複数入力可能：*区切）

        <XmlElement(ElementName:="N005", Order:=5)> _
        Public Str_ZipCode As String = Nothing                   ' 郵便番号

        <XmlElement(ElementName:="N006", Order:=6)> _
        Public Str_Address_1 As String = Nothing                 ' 住所１　－　郵便番号から住所情報を取得できる場合であっても、部屋番号などはここに入力する

        <XmlElement(ElementName:="N007", Order:=7)> _
        Public Str_Address_2 As String = Nothing                 ' 住所２　－　郵便番号から検索された　住所

        <XmlElement(ElementName:="N008", Order:=8)> _
        Public Str_Tel_1 As String = Nothing                     ' 連絡先１

        <XmlElement(ElementName:="N009", Order:=9)> _
        Public Str_Tel_2 As String = Nothing                     ' 連絡先２

        <XmlElement(ElementName:="N010", Order:=10)> _
        Public Str_Tel_3 As String = Nothing                     ' 連絡先３

        ''' <summary>
        ''' In this class the Order values do not follow the element names. N011 to N013 carry
        ''' Orders 15 to 17 and N014 to N017 carry 11 to 14, so the XML runs N001 to N010, then
        ''' N014, N015, N016, N017, N011, N012, N013, N999, INPUTDATE. Changing one of these Orders
        ''' moves that element in the written XML.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=15)> _
        Public Str_Gyousyu As String = Nothing                   ' 業種

        <XmlElement(ElementName:="N012", Order:=16)> _
        Public Str_DE_Place_No As String = Nothing              ' 排出業場登録（排出予定地）

        <XmlElement(ElementName:="N013", Order:=17)> _
        Public Str_Collection_No As String = Nothing             ' 収集運搬業者

        ''' <summary>
        ''' Order 11 places N014 directly after N010 even though it is declared after N013.
        ''' Reordering the field declarations would not change the output; only the Order values do.
        ''' </summary>
        <XmlElement(ElementName:="N014", Order:=11)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類１

        <XmlElement(ElementName:="N015", Order:=12)> _
        Public Str_URL As String = Nothing                       ' ＵＲＬ

        <XmlElement(ElementName:="N016", Order:=13)> _
        Public Str_EMail As String = Nothing                     ' ＥＭＡＩＬ

        <XmlElement(ElementName:="N017", Order:=14)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        ''' <summary>
        ''' The business fields here reach Order 17, well below 999. A field added later must take
        ''' an Order under 999 to appear before the N999 and INPUTDATE pair.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '================================================================
        Public Function Clone() As NSDTbl_PBInfo

            ' The result is a new NSDTbl_PBInfo whose fields equal this one's at the moment of the
            ' call. Afterwards, changes to either instance do not show in the other, because no
            ' field holds a mutable reference.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_PBInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    '===========================================================================================
    ''' <summary>
    ''' 担当者マスターデータ
    ''' </summary>
    '===========================================================================================
    Public Class NSDTbl_Tantousya
        Implements ICloneable

        ''' <summary>
        ''' This class has no XmlRoot, so when it is serialized as the top object the root element
        ''' takes the class name NSDTbl_Tantousya instead of a short name like Ot or PB. Orders
        ''' start at 0, one below each element name's digits: N001 is Order 0 and N007 is Order 6.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Syozoku As String = Nothing                   ' 所属

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_PersonalName As String = Nothing              ' 名称

        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_KanaName As String = Nothing                  ' 名称のカナ表示

        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Tel_1 As String = Nothing                     ' 連絡先１

        <XmlElement(ElementName:="N006", Order:=5)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        <XmlElement(ElementName:="N007", Order:=6)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_Tantousya

            ' Same shallow copy as the other records. With only strings and value types present,
            ' the clone is fully independent.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Tantousya)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Vehicle record with no XmlRoot and no common base with the other records. It shares only the
    ''' N999/INPUTDATE tail and the ICloneable contract.
    ''' </summary>
    Public Class NSDTbl_Syaryou
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_SyaryouBangou As String = Nothing             ' 車両番号

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Syasyu As String = Nothing                    ' 車種
        ''' <summary>
        ''' Despite its Str_ prefix, this field is an Integer starting at 0. Unlike the string
        ''' fields, it is always written as an N004 element, even when unset, and reading XML back
        ''' requires the N004 text to parse as an integer or deserialization fails.
        ''' </summary>
        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_SyasyuNo As Integer = 0                    ' 車種

        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        <XmlElement(ElementName:="N006", Order:=5)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_Syaryou

            ' The copy holds the Integer field by value, so changing Str_SyasyuNo on the clone
            ' does not affect this record.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Syaryou)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' This class and the four after it (HaikibutuName, ToxicSubstance, DisposalMethod, Kind) have
    ''' the same fields: Str_No, Str_Contents1, Str_Contents2, Str_Bunrui1, Str_Memo, then the
    ''' use-kind and date tail. They share no base type, only ICloneable, so each must be handled by
    ''' its own code even though the shapes match.
    ''' </summary>
    Public Class NSDTbl_Nisugata
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Contents1 As String = Nothing                 ' 名称

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Contents2 As String = Nothing                 ' 名称のカナ表示

        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_Nisugata

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Nisugata)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Same layout as NSDTbl_Nisugata. Only the Order on N005 differs, and that difference does not
    ''' change the element sequence.
    ''' </summary>
    Public Class NSDTbl_HaikibutuName
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Contents1 As String = Nothing                 ' 名称

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Contents2 As String = Nothing                 ' 名称のカナ表示

        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        ''' <summary>
        ''' Order 5 skips 4, but only relative order counts. The XML still runs N001, N002, N003,
        ''' N004, N005 with nothing in between.
        ''' </summary>
        <XmlElement(ElementName:="N005", Order:=5)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_HaikibutuName

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_HaikibutuName)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Same field layout and Orders 0 to 4 as NSDTbl_Nisugata, so its XML differs from that class
    ''' only in the root or element name it is written under.
    ''' </summary>
    Public Class NSDTbl_ToxicSubstance
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Contents1 As String = Nothing                 ' 名称

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Contents2 As String = Nothing                 ' 名称のカナ表示

        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_ToxicSubstance

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_ToxicSubstance)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Another record with the shared five-field lookup layout. Its Clone is equally shallow and
    ''' equally independent, because all fields are strings or value types.
    ''' </summary>
    Public Class NSDTbl_DisposalMethod                ''処分方法
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Contents1 As String = Nothing                 ' 名称

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Contents2 As String = Nothing                 ' 名称のカナ表示

        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_DisposalMethod

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_DisposalMethod)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' The last of the five classes with the Contents1/Contents2 layout. The class after it renames
    ''' those two fields.
    ''' </summary>
    Public Class NSDTbl_Kind                           '種類
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Contents1 As String = Nothing                 ' 名称

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Contents2 As String = Nothing                 ' 名称のカナ表示

        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_Kind

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Kind)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Same positions and Orders as the lookup classes above, but the two text fields are
    ''' Str_UnitMark and Str_UnitName. Code that reads Str_Contents1 from those classes has no
    ''' matching field here, even though both sit under N002 and N003.
    ''' </summary>
    Public Class NSDTbl_Unit                           ''単位
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        ''' <summary>
        ''' N002 holds the unit mark and N003 the unit name. Both are plain strings with no link
        ''' between them enforced here.
        ''' </summary>
        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_UnitMark As String = Nothing                 ' 名称

        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_UnitName As String = Nothing                 '名称

        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１

        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_Unit

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Unit)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Ten free-text slots, N002 to N011 with Orders 1 to 10, are followed by Bunrui1 and memo at
    ''' N012 and N013. The slots are separate fields, not an array, so code that walks them must
    ''' name each one, and adding an eleventh slot means adding a field and shifting the later
    ''' Orders.
    ''' </summary>
    Public Class NSDTbl_Bikou                           ''備考マスターデータ
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Contents1 As String = Nothing                 ' データ１～数
        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Contents2 As String = Nothing                 ' データ２～数
        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Contents3 As String = Nothing                 ' データ３～数
        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Contents4 As String = Nothing                 ' データ４～数
        <XmlElement(ElementName:="N006", Order:=5)> _
        Public Str_Contents5 As String = Nothing                 ' データ５～数
        <XmlElement(ElementName:="N007", Order:=6)> _
        Public Str_Contents6 As String = Nothing                 ' データ６～数
        <XmlElement(ElementName:="N008", Order:=7)> _
        Public Str_Contents7 As String = Nothing                 ' データ７～数
        <XmlElement(ElementName:="N009", Order:=8)> _
        Public Str_Contents8 As String = Nothing                 ' データ８～数
        <XmlElement(ElementName:="N010", Order:=9)> _
        Public Str_Contents9 As String = Nothing                 ' データ９～数
        ''' <summary>
        ''' The element digits run one ahead of the slot number: slot 10 is element N011 with Order
        ''' 10. Code mapping slot numbers to element names has to add one.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=10)> _
        Public Str_Contents10 As String = Nothing                 ' データ１0～数
        <XmlElement(ElementName:="N012", Order:=11)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１
        <XmlElement(ElementName:="N013", Order:=12)> _
        Public Str_Memo As String = Nothing                      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_Bikou

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Bikou)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Two classification pairs, each a code followed by its name (N002/N003 and N004/N005).
    ''' Nothing here checks that a code and its name agree.
    ''' </summary>
    Public Class NSDTbl_Gyousyu                           ''業種マスターデータ
        Implements ICloneable

        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing                        ' ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）

        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Classification01 As String = Nothing                 ' 業種分類①
        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Str_Classification_Name01 As String = Nothing                 ' 業種分類名称①
        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Classification02 As String = Nothing                 ' 業種分類②
        <XmlElement(ElementName:="N005", Order:=4)> _
        Public Str_Classification_Name02 As String = Nothing                 ' 業種分類名称②
        <XmlElement(ElementName:="N006", Order:=5)> _
        Public Str_Bunrui1 As String = Nothing                   ' 分類項目１
        <XmlElement(ElementName:="N007", Order:=6)> _
        Public Str_Memo As String = Nothing                      ' 備考


        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = 0                        ' USE KIND

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue ' データの更新日付（管理に使用）

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_Gyousyu
            ' Same shallow copy as the other records. Every field is a string or value type.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Gyousyu)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>入金入力：入金方法データ</summary>
    Public Class CYRIBEXTbl_NyuukinStyle
        Implements ICloneable

        ''' <summary>ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）</summary>
        <XmlElement(ElementName:="N001", Order:=0)> _
        Public Str_No As String = Nothing

        ''' <summary>名称</summary>
        <XmlElement(ElementName:="N002", Order:=1)> _
        Public Str_Name As String = Nothing

        ''' <summary>集計区分</summary>
        <XmlElement(ElementName:="N003", Order:=2)> _
        Public Int_Kbn As Integer = Nothing

        ''' <summary>備考</summary>
        <XmlElement(ElementName:="N004", Order:=3)> _
        Public Str_Memo As String = Nothing

        ''' <summary>USE KIND</summary>
        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer = Nothing

        ''' <summary>データの更新日付（管理に使用）</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime = Nothing


        ''' <summary>
        ''' クラス複製ルーチン
        ''' </summary>
        Public Function Clone() As CYRIBEXTbl_NyuukinStyle
            ' The typed copy. Int_Kbn, Int_UseKind and Date_DataInputLastDay are initialised with
            ' Nothing, which for value types means 0 and the minimum DateTime, so a clone of a new
            ' record carries those defaults.
            Return DirectCast(Me.MemberwiseClone(), CYRIBEXTbl_NyuukinStyle)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function


        ''' <summary>入金方法集計区分</summary>
        Public Enum CYRIBEX_NYUUKIN_SYUUKEI_KBN
            ''' <summary>現金</summary>
            KBN_0 = 0
            ''' <summary>手形</summary>
            KBN_1 = 1
            ''' <summary>その他</summary>
            KBN_2 = 2

            ''' <summary>
            ''' MaxIndex has the same value as KBN_2, which is 2. A loop from 0 To MaxIndex
            ''' therefore visits 0, 1 and 2, the three categories. Adding a KBN_3 without moving
            ''' MaxIndex to it would leave the new value out of such loops. Because two names share
            ''' 2, Enum.GetValues lists both, and converting 2 to text may give either name. Int_Kbn
            ''' starts at 0, the KBN_0 value.
            ''' </summary>
            MaxIndex = KBN_2
        End Enum

    End Class


    ''' <summary>入金伝票データ（入金情報テーブル）</summary>
    Public Class NSDTbl_NyuukinDenpyou
        Implements ICloneable

        ''' <summary>入金入力オブジェクトの伝票種類：入金伝票データ</summary>
        <XmlElement(ElementName:="DKIND", Order:=0)> _
        Public Int_DenpyouKind As Integer = Mdl_SystemMain.CstIntPub_DStyle_NyukinDenpyou

        ''' <summary>ＮＯ　－　他のテーブルからはこの番号を使う（ユーザーの入力番号）</summary>
        <XmlElement(ElementName:="JDNO", Order:=1)> _
        Public Str_JisyaDenpyouNo As String = Nothing

        ''' <summary>伝票日付</summary>
        <XmlElement(ElementName:="NDAY", Order:=2)> _
        Public Date_NyukinDay As Date = Nothing

        ''' <summary>伝票処理日付</summary>
        <XmlElement(ElementName:="NPDAY", Order:=3)> _
        Public Date_NyukinProcessDay As Date = Nothing

        ''' <summary>委託先リンク番号</summary>
        <XmlElement(ElementName:="NY004", Order:=4)> _
        Public Str_Nyukin_LinkNo As String = Nothing

        ''' <summary>委託先名称</summary>
        <XmlElement(ElementName:="NY005", Order:=5)> _
        Public Str_NyukinName As String = Nothing

        ''' <summary>委託先担当者リンク番号</summary>
        <XmlElement(ElementName:="NY006", Order:=6)> _
        Public Str_NyukinTantousya_LinkNo As String = Nothing

        ''' <summary>委託先担当者名称</summary>
        <XmlElement(ElementName:="NY007", Order:=7)> _
        Public Str_NyukinTantousyaName As String = Nothing

        ''' <summary>備考</summary>
        <XmlElement(ElementName:="NY008", Order:=8)> _
        Public Str_Memo As String = Nothing

        ''' <summary>入金合計金額</summary>
        <XmlElement(ElementName:="NY009", Order:=9)> _
        Public Int_NyukinTotalMoney As Long = 0

        ''' <summary>入金明細の内部ID。入金区分の数だけデータが存在する。</summary>
        <XmlElement(ElementName:="MID", Order:=999)> _
        Public Int64_MeisaiID() As Long = Nothing

        ''' <summary>データの更新日付（管理に使用）</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As Date = Nothing

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_NyuukinDenpyou

            ' MemberwiseClone copies the Int64_MeisaiID array reference, not its contents. The
            ' clone and the original share one array: setting an element through either is seen by
            ' both, while assigning a new array to one field leaves the other alone. The other
            ' fields are strings, Longs, Integers and Dates, so they are independent.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_NyuukinDenpyou)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Without parentheses this still calls the typed Clone above. The explicit ICloneable
            ' member is reached only through an ICloneable reference, never by this name.
            Return Me.Clone
        End Function

    End Class


    ''' <summary>入金入力：入金先データテーブル（入金情報テーブル）</summary>
    Public Class NSDTbl_NyuukinMeisai
        Implements ICloneable

        ''' <summary>売上内部 LinkNo</summary>
        <XmlElement(ElementName:="NM01", Order:=1)> _
        Public Str_DAtamagaki_LinkNo As String = Nothing

        ''' <summary>入金入力　行番号</summary>
        <XmlElement(ElementName:="NM02", Order:=2)> _
        Public Str_GyouNo As String = Nothing

        ''' <summary>入金方法 内部LinkNo</summary>
        <XmlElement(ElementName:="NM03", Order:=3)> _
        Public Str_NyukinStyle_LinkNo As String = Nothing

        ''' <summary>入金方法 名称</summary>
        <XmlElement(ElementName:="NM04", Order:=4)> _
        Public Str_NyukinStyleName As String = Nothing

        ''' <summary>入金方法 金額</summary>
        <XmlElement(ElementName:="NM05", Order:=5)> _
        Public Str_NyukinMoney As String = Nothing

        ''' <summary>入金日付</summary>
        <XmlElement(ElementName:="NM06", Order:=6)> _
        Public Date_Day As Date = Nothing

        ''' <summary>備考</summary>
        <XmlElement(ElementName:="NY091", Order:=91)> _
        Public Str_Memo As String = Nothing

        ''' <summary>データの更新日付（管理に使用）</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As Date = Nothing

        '===================================================================================================
        '　機能：クラス複製ルーチン
        '　引数：なし
        '　戻値：なし
        '===================================================================================================
        Public Function Clone() As NSDTbl_NyuukinMeisai

            ' Every field here is a string or Date, so the copy is independent of this record.
            ' Str_NyukinMoney is held as text, so the copy carries the same text and any
            ' arithmetic needs the caller to parse it.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_NyuukinMeisai)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' The typed Clone is returned as Object for ICloneable callers. The runtime type stays
            ' NSDTbl_NyuukinMeisai, so a later DirectCast back succeeds.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>請求データ</summary>
    Partial Public Class CYRIBEXTbl_Saiken

        ''' <summary>売上伝票リンク番号</summary>
        <XmlElement(ElementName:="SA001", Order:=1)> _
        Public Str_Seikyu_LinkNo As String

        ''' <summary>売上伝票発生日付（請求開始日）</summary>
        <XmlElement(ElementName:="SA002", Order:=2)> _
        Public Date_Seikyu_StartDay As DateTime

        ''' <summary>請求終了日付（請求終了日）</summary>
        <XmlElement(ElementName:="SA003", Order:=3)> _
        Public Date_Seikyu_EndDay As DateTime

        ''' <summary>請求処理日付（今回請求日）</summary>
        <XmlElement(ElementName:="SA004", Order:=4)> _
        Public Date_Seikyu_ProcessDay As DateTime

        ''' <summary>売上件数</summary>
        <XmlElement(ElementName:="SA005", Order:=5)> _
        Public Int_UriageCount As Integer

        ''' <summary>入金件数</summary>
        <XmlElement(ElementName:="SA006", Order:=6)> _
        Public Int_NyukinCount As Integer


        '''繰越金額
        <XmlElement(ElementName:="SA007", Order:=7)> _
        Public Int_KurikosiMoney As Long

        '''入金合計金額
        <XmlElement(ElementName:="SA008", Order:=8)> _
        Public Int_NyuukinMoney1 As Long

        '''入金手数料
        <XmlElement(ElementName:="SA009", Order:=9)> _
        Public Int_NyuukinMoney2 As Long

        '''過不足
        <XmlElement(ElementName:="SA010", Order:=10)> _
        Public Int_NyuukinMoney3 As Long

        '''売上金額
        <XmlElement(ElementName:="SA011", Order:=11)> _
        Public Int_UriagekinMoney1 As Long

        '''値引き金額
        <XmlElement(ElementName:="SA012", Order:=12)> _
        Public Int_UriagekinMoney2 As Long

        '''値引き消費税
        <XmlElement(ElementName:="SA013", Order:=13)> _
        Public Int_UriagekinMoney3 As Long

        '''調整額
        <XmlElement(ElementName:="SA014", Order:=14)> _
        Public Int_UriagekinMoney4 As Long

        '''消費税
        <XmlElement(ElementName:="SA015", Order:=15)> _
        Public Int_UriageTax As Long

        '''入金額計
        <XmlElement(ElementName:="SA016", Order:=16)> _
        Public Int_TotalNyuukinMoney As Long

        '''売上額計
        <XmlElement(ElementName:="SA017", Order:=17)> _
        Public Int_TotalUriagekinMoney As Long

        '''請求額
        <XmlElement(ElementName:="SA018", Order:=18)> _
        Public Int_SeikyuMoney As Long

        '''非課税　売上額
        <XmlElement(ElementName:="SA019", Order:=19)> _
        Public Int_UriageTax1 As Long

        '''課税対象　売上額
        <XmlElement(ElementName:="SA020", Order:=20)> _
        Public Int_UriageTax2 As Long

        ''' <summary>課税対象　売上額</summary>
        <XmlElement(ElementName:="SA021", Order:=21)> _
        Public Int_UriageTax3 As Long


        ''' <summary>備考</summary>
        <XmlElement(ElementName:="NY091", Order:=91)> _
        Public Str_Memo As String

        ''' <summary>USE KIND</summary>
        <XmlElement(ElementName:="N999", Order:=999)> _
        Public Int_UseKind As Integer

        ''' <summary>データの更新日付</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As DateTime

    End Class

End Class
