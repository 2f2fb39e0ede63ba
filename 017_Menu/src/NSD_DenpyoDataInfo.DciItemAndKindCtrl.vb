' Holds the settings of one dynamically built slip control item and of its setting conditions in
' classes ready for XmlSerializer, plus the runtime registry of controls, indexes and helper
' objects kept for one slip kind. The two item classes keep their state in public fields that
' carry short XML element names. Their properties are XmlIgnore wrappers over those same fields,
' so each value is written to XML only once, under its short name. Both item classes clone through
' MemberwiseClone, so a copy shares its arrays and object references with its source. The registry
' class is filled elsewhere after its constructor resets every member. Its Dispose releases the
' disposable members in a fixed order inside one Try that absorbs any exception.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSD_DenpyoDataInfo
    ''' <summary>
    ''' 動的コントロールアイテムインフォ
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("NSDDDI_DCII")> _
    Public Class NSD_DDI_DCI_Item
        Implements ICloneable

#Region "値"

        'スタイル
        <System.Xml.Serialization.XmlElement("I00")> Public Int_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
        'スタイル値
        <System.Xml.Serialization.XmlElement("I01")> Public Str_FixValue As String
        '設定条件 渡し
        <System.Xml.Serialization.XmlElement("I02_1")> Public Bln_SetConditions As Boolean
        '設定条件
        <System.Xml.Serialization.XmlElement("I02")> Public Cls_Conditions() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
        ''' <summary>
        ''' XmlElement on an array field makes XmlSerializer write one I03 element per entry with no
        ''' wrapping element. An array left at Nothing writes no elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("I03")> Public Int_AddItemNoList() As Integer
        ''' <summary>
        ''' The constructor does not set this field, so it stays Nothing until code fills it. Clone
        ''' shares the same array instance rather than copying it.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("I04")> Public Int_DivisionItemNoList() As Integer
        '自動計算 渡し
        <System.Xml.Serialization.XmlElement("I05_1")> Public Bln_AutoCalc As Boolean
        ''' <summary>
        ''' The I05_2 to I05_6 arrays are declared and serialized independently of each other.
        ''' Nothing in this class ties their lengths or their order together, and the constructor
        ''' leaves all of them Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("I05_2")> Public Int_AutoCalcSourceIndexNo() As Integer
        <System.Xml.Serialization.XmlElement("I05_3")> Public Int_AutoCalcItemIndex() As Integer
        <System.Xml.Serialization.XmlElement("I05_4")> Public Int_AutoCalcSubItemIndex() As Integer
        ''' <summary>
        ''' The element type is an enum, so XmlSerializer writes each entry by its enum member name
        ''' rather than by its number.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("I05_5")> Public Int_AutoCalcItemFormulaNo() As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo
        <System.Xml.Serialization.XmlElement("I05_6")> Public Str_AutoCalcItemValue() As String
        '四捨五入を使用する
        <System.Xml.Serialization.XmlElement("I05_7")> Public Bln_CheckHasuu As Boolean
        '四捨五入の計算方法
        <System.Xml.Serialization.XmlElement("I05_8")> Public Int_HasuuStyle As NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle
        '訂正区分
        <System.Xml.Serialization.XmlElement("I05_9")> Public Bln_CheckTeiseiKbn As Boolean
        '総訂正を行う
        <System.Xml.Serialization.XmlElement("I05_10")> Public Bln_CheckTotalTeisei As Boolean
        '総訂正時の計算方法
        <System.Xml.Serialization.XmlElement("I05_11")> Public Int_TotalTeiseiCalcStyle As NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle
        '計算時にデータがないための０の入力を行わない
        <System.Xml.Serialization.XmlElement("I05_12")> Public Bln_CalcAllNothingClearData As Boolean
        '複写
        <System.Xml.Serialization.XmlElement("I06_1")> Public Bln_Copy As Boolean
        ''' <summary>
        ''' Bln_Copy is only a flag. This class never checks it against whether the two copy arrays
        ''' are filled, so the flag and the arrays can disagree after deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("I06_2")> Public Int_CopyItemIndex() As Integer
        <System.Xml.Serialization.XmlElement("I06_3")> Public Int_CopyItemCopyNo() As NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_CopyNo
        '消費税計算
        <System.Xml.Serialization.XmlElement("I07_1")> Public Bln_TaxCalc As Boolean
        '数値切替
        <System.Xml.Serialization.XmlElement("I08_1")> Public Bln_ChangeSuu As Boolean
        ''' <summary>
        ''' The three I08 arrays for the number switch are separate. The constructor sets only
        ''' Bln_ChangeSuu, to False, and leaves these arrays Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("I08_2")> Public Int_SourceChangeIndex() As Integer
        <System.Xml.Serialization.XmlElement("I08_3")> Public Bln_SourceChangeInit() As Boolean
        <System.Xml.Serialization.XmlElement("I08_4")> Public Str_SourceChangeInitIndex() As String
        ''' <summary>
        ''' XmlIgnore keeps this flag and the string below out of the XML, so they are runtime state
        ''' only. An item read back from XML gets them from the constructor, as False and Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Bln_TextBox_TextChanged As Boolean
        <System.Xml.Serialization.XmlIgnore()> Public Str_TextBox_TextChanged As String

        'ID
        <System.Xml.Serialization.XmlElement("II01_1")> Public IntCls_ID As Integer
        '表示していないコントロールインデックス
        <System.Xml.Serialization.XmlElement("II01_2")> Public IntCls_Index As Integer
        'コントロール種位置
        <System.Xml.Serialization.XmlElement("II01_3")> Public IntCls_CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
        'データ種分類
        <System.Xml.Serialization.XmlElement("II01_4")> Public IntCls_ItemDataStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE
        'コントロールスタイル
        <System.Xml.Serialization.XmlElement("II01_5")> Public IntCls_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
        '表示・非表示
        <System.Xml.Serialization.XmlElement("II01_6")> Public IntCls_DispStyle As NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE
        'データチェック
        <System.Xml.Serialization.XmlElement("II01_7")> Public BlnCls_DataCheck As Boolean
        'アイテム名称
        <System.Xml.Serialization.XmlElement("II01_8")> Public StrCls_Name As String
        ''' <summary>
        ''' StrCls_Data has no wrapping property in this class. The Data property reads and writes
        ''' ObjCls_Data instead, so the two fields hold separate values.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("II01_9")> Public StrCls_Data As String
        'データ
        <System.Xml.Serialization.XmlElement("II01_10")> Public ObjCls_Data As Object
        'サンプルデータ
        <System.Xml.Serialization.XmlElement("II01_11")> Public StrCls_SampleData As String
        'コントロールスタイル設定インデックス
        <System.Xml.Serialization.XmlElement("II01_12")> Public IntCls_HeaderStyleCtrlIndex As Integer
        'ゼロ設定
        <System.Xml.Serialization.XmlElement("II01_13")> Public IntCls_ZeroStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE
        '取得行数
        <System.Xml.Serialization.XmlElement("II01_14")> Public IntCls_GetNoStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_NO_STYLE
        'データ行数
        <System.Xml.Serialization.XmlElement("II01_15")> Public IntCls_GetNo As Integer
        '取得データ
        <System.Xml.Serialization.XmlElement("II01_16")> Public IntCls_GetDataStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE
        '状態数
        <System.Xml.Serialization.XmlElement("II01_17")> Public IntCls_DataStateNo As Integer
        '桁数
        <System.Xml.Serialization.XmlElement("II01_18")> Public IntCls_DataKetaSuu As Integer
        '小数点桁数
        <System.Xml.Serialization.XmlElement("II01_19")> Public IntCls_DecimalSuu As Integer
        '前置改行設定
        <System.Xml.Serialization.XmlElement("II01_20")> Public IntCls_AddBeforeCrLf As Integer
        '先頭符号設定
        <System.Xml.Serialization.XmlElement("II01_21")> Public BlnCls_SetNumberSign As Boolean
        '設定開始行数
        <System.Xml.Serialization.XmlElement("II01_22")> Public IntCls_SetNumberSign_StartNo As Integer
        '設定 桁数
        <System.Xml.Serialization.XmlElement("II01_23")> Public IntCls_SetNumberSign_KetaSuu As Integer
        'プラス符号設定値
        <System.Xml.Serialization.XmlElement("II01_24")> Public StrCls_SetNumberSign_Plus As String
        'マイナス符号設定値
        <System.Xml.Serialization.XmlElement("II01_25")> Public StrCls_SetNumberSign_Minus As String
        'マクロ
        <System.Xml.Serialization.XmlElement("II01_26")> Public StrCls_Macro As String
        'マクロ使用時に値を再表示するか
        <System.Xml.Serialization.XmlElement("II01_27")> Public BlnCls_Macro As Boolean
        'アイテムの設定機能
        <System.Xml.Serialization.XmlElement("IADS")> Public Cls_AddStyle() As NSD_DenpyoDataInfo.ItemInfo_ADDSTYLE
        'データの設定スタイル
        <System.Xml.Serialization.XmlElement("ISTS")> Public IntCls_SettingStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_SETTING_STYLE
        'その他指定アイテムのアイテム
        <System.Xml.Serialization.XmlElement("OTER01")> Public Cls_OtherItem() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item

#End Region

#Region "初期値"
        ''' <summary>
        ''' XmlSerializer creates each instance through this parameterless constructor before it
        ''' applies the elements it finds. Every value set here is therefore what an element missing
        ''' from the XML leaves behind. IDs and control indexes start at -1, a value no array index
        ''' can take, counts start at 0, and arrays such as Cls_Conditions and Cls_OtherItem start
        ''' at Nothing. Bln_SetConditions and Bln_CalcAllNothingClearData are the only flags that
        ''' start True.
        ''' </summary>
        Public Sub New()
            'スタイルの初期値
            Int_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            'スタイル値の初期値
            Str_FixValue = Nothing
            '設定条件 渡し
            Bln_SetConditions = True
            '設定条件
            Cls_Conditions = Nothing
            '自動計算 渡し
            Bln_AutoCalc = False
            '四捨五入を使用する
            Bln_CheckHasuu = False
            '四捨五入の計算方法
            Int_HasuuStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            '訂正区分
            Bln_CheckTeiseiKbn = False
            '総訂正を行う
            Bln_CheckTotalTeisei = False
            '総訂正時の計算方法
            Int_TotalTeiseiCalcStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
            '計算時にデータがないための０の入力を行わない
            Bln_CalcAllNothingClearData = True
            '複写
            Bln_Copy = False
            '消費税計算
            Bln_TaxCalc = False
            '数値切替
            Bln_ChangeSuu = False
            ' This runtime-only pair is reset here. Because XmlSerializer cannot set XmlIgnore
            ' fields, a freshly deserialized item always starts with False and Nothing in them.
            Bln_TextBox_TextChanged = False
            Str_TextBox_TextChanged = Nothing

            'ID
            IntCls_ID = -1
            '表示していないコントロールインデックスの初期値
            IntCls_Index = -1
            'コントロール種位置
            IntCls_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing
            'データ種分類
            IntCls_ItemDataStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_Data
            'コントロールスタイル
            IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            '表示・非表示
            IntCls_DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
            'データチェック
            BlnCls_DataCheck = False

            'アイテム名称
            StrCls_Name = Nothing
            '修正
            StrCls_Data = Nothing
            'データ
            ObjCls_Data = Nothing
            'サンプルデータ
            StrCls_SampleData = Nothing
            'コントロールスタイル設定インデックス
            IntCls_HeaderStyleCtrlIndex = -1

            'ゼロ設定
            IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_NoChange
            '取得行数
            IntCls_GetNoStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_NO_STYLE.Style_AllGet
            'データ行数
            IntCls_GetNo = 0
            '取得データ
            IntCls_GetDataStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_NoChange
            '状態数
            IntCls_DataStateNo = 0
            '桁数
            IntCls_DataKetaSuu = 0
            '小数点桁数
            IntCls_DecimalSuu = 0
            '前置改行設定
            IntCls_AddBeforeCrLf = 0
            '先頭符号設定
            BlnCls_SetNumberSign = False
            '設定開始行数
            IntCls_SetNumberSign_StartNo = 0
            '設定 桁数
            IntCls_SetNumberSign_KetaSuu = 0
            'プラス符号設定値
            StrCls_SetNumberSign_Plus = Nothing
            'マイナス符号設定値
            StrCls_SetNumberSign_Minus = Nothing
            'マクロ
            StrCls_Macro = Nothing
            'マクロ使用時に値を再表示するか
            BlnCls_Macro = False
            'アイテムの設定機能
            Cls_AddStyle = Nothing
            'データの設定スタイル
            IntCls_SettingStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_SETTING_STYLE.Style_SetData
            'その他指定アイテムのアイテム
            Cls_OtherItem = Nothing

        End Sub
#End Region

#Region "アイテム"

        ''' <summary>
        ''' アイテム番号
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property ID() As Integer
            Get
                ' None of the pass-through properties in this region checks its value. Any
                ' integer, including -1, is stored exactly as given.
                Return IntCls_ID
            End Get
            Set(ByVal Value As Integer)
                IntCls_ID = Value
            End Set
        End Property


        ''' <summary>
        ''' アイテム名
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property Name() As String
            Get
                Return StrCls_Name
            End Get
            Set(ByVal Value As String)
                StrCls_Name = Value
            End Set
        End Property

        ''' <summary>
        ''' アイテムのサンプルデータ
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property SampleData() As String
            Get
                Return StrCls_SampleData
            End Get
            Set(ByVal Value As String)
                StrCls_SampleData = Value
            End Set
        End Property

        ''' <summary>
        ''' 表示していないコントロールインデックス
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property CtrlIndex() As Integer
            Get
                ' CtrlIndex wraps IntCls_Index, which the constructor sets to -1. Callers see -1
                ' until an index is assigned.
                Return IntCls_Index
            End Get
            Set(ByVal Value As Integer)
                IntCls_Index = Value
            End Set
        End Property

        ''' <summary>
        ''' コントロールスタイルによるコントロールインデックス
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property HeaderStyleCtrlIndex() As Integer
            Get
                ' HeaderStyleCtrlIndex also starts at -1, so index 0 always means a real position.
                Return IntCls_HeaderStyleCtrlIndex
            End Get
            Set(ByVal Value As Integer)
                IntCls_HeaderStyleCtrlIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' コントロールスタイル
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property CtrlStyle() As NSD_D_DDI_ITEM_CTRL_STYLE
            Get
                ' The setter stores the enum value unchecked. With Option Strict Off, an integer
                ' converted to this enum that matches no member is kept as it is.
                Return IntCls_CtrlStyle
            End Get
            Set(ByVal Value As NSD_D_DDI_ITEM_CTRL_STYLE)
                IntCls_CtrlStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' ヘッダースタイル
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property HeaderStyle() As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            Get
                ' HeaderStyle wraps IntCls_HeaderStyle (II01_5), not Int_HeaderStyle (I00), even
                ' though both fields have the same enum type. The two are stored and serialized
                ' independently, and changing one does not change the other.
                Return IntCls_HeaderStyle
            End Get
            Set(ByVal Value As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE)
                IntCls_HeaderStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' 表示非表示
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property DispStyle() As CYRIBEX_D_DDI_ITEM_DISP_STYLE
            Get
                Return IntCls_DispStyle
            End Get
            Set(ByVal Value As CYRIBEX_D_DDI_ITEM_DISP_STYLE)
                IntCls_DispStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' データを書き込む時に値がゼロの場合の設定
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property ZeroStyle() As NSD_D_DDI_ITEM_ZERO_STYLE
            Get
                Return IntCls_ZeroStyle
            End Get
            Set(ByVal Value As NSD_D_DDI_ITEM_ZERO_STYLE)
                IntCls_ZeroStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' 取得行数設定
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property GetNoStyle() As NSD_D_DDI_ITEM_GET_NO_STYLE
            Get
                ' GetNoStyle and GetNo are stored in separate fields. The constructor pairs
                ' Style_AllGet with a GetNo of 0.
                Return IntCls_GetNoStyle
            End Get
            Set(ByVal Value As NSD_D_DDI_ITEM_GET_NO_STYLE)
                IntCls_GetNoStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' 取得行数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property GetNo() As Integer
            Get
                Return IntCls_GetNo
            End Get
            Set(ByVal Value As Integer)
                IntCls_GetNo = Value
            End Set
        End Property

        ''' <summary>
        ''' データを取得する時の値の設定
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property GetDataStyle() As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE
            Get
                Return IntCls_GetDataStyle
            End Get
            Set(ByVal Value As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE)
                IntCls_GetDataStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' データ状態番号
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property DataStateNo() As Integer
            Get
                Return IntCls_DataStateNo
            End Get
            Set(ByVal Value As Integer)
                IntCls_DataStateNo = Value
            End Set
        End Property

        ''' <summary>
        ''' データ桁数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property DataKetaSuu() As Integer
            Get
                ' DataKetaSuu and DecimalSuu are independent integers that both start at 0.
                ' Nothing here keeps the decimal count below the total digit count.
                Return IntCls_DataKetaSuu
            End Get
            Set(ByVal Value As Integer)
                IntCls_DataKetaSuu = Value
            End Set
        End Property

        ''' <summary>
        ''' データ小数点桁数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property DecimalSuu() As Integer
            Get
                Return IntCls_DecimalSuu
            End Get
            Set(ByVal Value As Integer)
                IntCls_DecimalSuu = Value
            End Set
        End Property

        ''' <summary>
        ''' 種分類
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property ItemDataStyle() As NSD_D_DDI_ITEM_DATA_STYLE
            Get
                Return IntCls_ItemDataStyle
            End Get
            Set(ByVal Value As NSD_D_DDI_ITEM_DATA_STYLE)
                IntCls_ItemDataStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' データチェック
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property DataCheck() As Boolean
            Get
                Return BlnCls_DataCheck
            End Get
            Set(ByVal Value As Boolean)
                BlnCls_DataCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' データチェックデータ
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property DataCheckData() As String
            Get
                ' DataCheckData reads and writes StrCls_SampleData, the same field that SampleData
                ' uses. Setting one property changes what the other returns; for example,
                ' DataCheckData = "A" makes SampleData return "A".
                Return StrCls_SampleData
            End Get
            Set(ByVal Value As String)
                StrCls_SampleData = Value
            End Set
        End Property

        ''' <summary>
        ''' データ
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property Data() As Object
            Get
                ' Data holds whatever object is assigned to it. Clone copies only the reference,
                ' so a mutable object stored here is shared by the original and all its copies.
                Return ObjCls_Data
            End Get
            Set(ByVal Value As Object)
                ObjCls_Data = Value
            End Set
        End Property

#End Region

#Region "ICloneable メンバ"

        ''' <summary>
        ''' MemberwiseClone gives a shallow copy: value fields and string references are copied, but
        ''' every array and ObjCls_Data point to the same instances as in the source. This includes
        ''' Cls_Conditions, Cls_AddStyle, Cls_OtherItem and the index lists. Replacing a whole array
        ''' on the copy leaves the source alone, but writing an element, for example
        ''' copy.Int_AddItemNoList(0) = 5, changes the source as well.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return MemberwiseClone()
        End Function

#End Region

    End Class

    ''' <summary>
    ''' コントロールアイテムの設定条件クラス
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("NSDDDI_DCIIC")> _
    Public Class NSD_DDI_DCI_Item_Conditions
        Implements ICloneable

#Region "初期値"
        ''' <summary>
        ''' XmlSerializer uses this parameterless constructor, so these defaults remain for any C0x
        ''' element absent from the XML. Int_Change_No starts at -1, below the documented range in
        ''' which 0 is the copy source and 1 upward are copy destinations of other items. The
        ''' formula starts as NO_Equal.
        ''' </summary>
        Public Sub New()
            '値
            Str_Value = Nothing
            '計算式
            Int_FormulaNo = NSD_D_DDI_FORMULA_NO.NO_Equal
            '変更するインデックス 0・・・複写元,1~・・・その他の項目の複写先
            Int_Change_No = -1
            '変更する値
            Str_ChangeValue = Nothing
            'データの設定スタイル
            IntCls_SettingStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_SETTING_STYLE.Style_SetData

        End Sub
#End Region

#Region "値"

        ''' <summary>
        ''' 値
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("C01")> Public Str_Value As String
        ''' <summary>
        ''' 計算式
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("C02")> Public Int_FormulaNo As NSD_D_DDI_FORMULA_NO
        ''' <summary>
        ''' 変更するインデックス 0・・・複写元,1~・・・その他の項目の複写先
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("C03")> Public Int_Change_No As Integer
        ''' <summary>
        ''' 変更する値
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("C04")> Public Str_ChangeValue As String
        ''' <summary>
        ''' データの設定スタイル
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("C05")> Public IntCls_SettingStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_SETTING_STYLE

#End Region

#Region "ICloneable メンバ"

        ''' <summary>
        ''' Every field of this class is either a String or a value type. The shallow
        ''' MemberwiseClone therefore gives a copy that no later assignment to the source can
        ''' affect.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return MemberwiseClone()
        End Function

#End Region


    End Class

    ''' <summary>
    ''' 伝票種ごとのコントロールリスト
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSD_DenpyouKindCtrlInfo
        Implements IDisposable

#Region "初期値"
        ''' <summary>
        ''' Resets every member to an empty state. Objects and arrays become Nothing, file numbers
        ''' and the rebuild style become their unknown members, and most single control indexes
        ''' become -1 so that an unset index can be told apart from index 0. Int_Kind is not
        ''' assigned here, so it keeps the enum's zero value. Not every flag starts False:
        ''' Bln_DayPcDateTime, Bln_Day2InitTime, BlnCls_SetTaxDispIndex and
        ''' BlnCls_SetTaxCutDispIndex start True.
        ''' </summary>
        Public Sub New()
            '伝票種の名称
            Str_Name = Nothing

            '伝票種に対する専用ルーチン
            Int_DenpyouExclusiveNo = 0

            '再建方法
            Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN

            '伝票ヘッダーファイル番号
            Int_HeaderFileNo = NSDDataFile.NSD_FILE_NO.File_UnKnown
            '伝票明細ファイル番号
            Int_MeisaiFileNo = NSDDataFile.NSD_FILE_NO.File_UnKnown

            'データ明細最大行数
            Int_MaxMeisaiCount = 0

            'グループ
            Cls_GB = Nothing

            'テキストデータリスト
            Cls_TextBox = Nothing
            'テキスト
            Cls_TextBoxList = Nothing
            'チェックボックスデータリスト
            Cls_CheckBox = Nothing
            'コントロールリスト
            Cls_CtrlList = Nothing

            '// 特殊コントロール //

            Cls_TextBoxDenpyouSubKind = Nothing
            ' These special text boxes are held by reference only. Dispose later sets them to
            ' Nothing without calling their own Dispose.
            Cls_TextBoxCustomer = Nothing
            Cls_TextBoxCustomerName = Nothing

            'データ設定なし制御用索引
            Int_HeaderTextIndexList = Nothing
            ' Int_MeisaiTextIndexList is a two-dimensional array. Dispose sets it and
            ' Int_HeaderTextIndexList to Nothing, but the two control-index lists reset on the
            ' next lines keep their references after Dispose.
            Int_MeisaiTextIndexList = Nothing
            Int_HeaderTextCtrlIndexList = Nothing
            Int_FooterTextCtrlIndexList = Nothing

            '訂正コントロールリスト 画面表示されていないコントロールも含みます
            Cls_Ctrl_TeiseiList = Nothing

            '伝票読込ユーザーインフォ
            Cls_Read_FileInfo = Nothing
            ' Cls_Read_InitFileInfo is reset here but is not touched by Dispose, unlike
            ' Cls_Read_FileInfo.
            Cls_Read_InitFileInfo = Nothing

            '読み込みヘッダー・明細 保存用インフォ
            Cls_ReadData = Nothing
            ' This list and Cls_ReadData are both ArrayLists. Dispose clears both and releases
            ' them.
            Cls_ReadDataFileName = Nothing

            'テキスト・チェックボックス・ラベルリスト
            Cls_CtrlMoveInfo = Nothing

            '現在のプリンタの情報
            Cls_RunInfo = Nothing

            ' This index uses -1 for unset. Cls_Common_TextBoxIndexs, on the next line, is a list
            ' that Dispose clears.
            IntCls_JisyaDenpyouNo_TextBoxIndex = -1
            Cls_Common_TextBoxIndexs = Nothing

            'デフォルト値設定保持変数
            Bln_DayPcDateTime = True
            ' This single date index starts at -1, while its flag Bln_DayPcDateTime starts True.
            IntCls_SetDay_TextBoxIndex = -1

            Bln_Day2InitTime = True
            ' The second and third date index members are arrays, so they start as Nothing rather
            ' than -1 like the single IntCls_SetDay_TextBoxIndex.
            IntCls_SetDay2_TextBoxIndex = Nothing
            Bln_Day2PcDateTime = False

            Bln_Day3InitTime = False
            IntCls_SetDay3_TextBoxIndex = Nothing
            ' Both billing-date indexes start at -1 and are left as they are by Dispose.
            IntCls_SeikyuCheckDayIndex = -1
            IntCls_SeikyuDayIndex = -1

            'フォーカス制御用
            IntCls_LastTextIndex = -1

            '伝票計算時の計算スタイル
            Int_HasuuStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up

            '伝票データファイルクラス内にある配列番号
            IntCls_FileNo = -1

            '対象となるデータ管理クラスオブジェクト
            ObjCls_DataClassObject = Nothing
            'データ明細管理クラスオブジェクト
            ObjCls_MeisaiDataClassObject = Nothing

            'ヘッダー計算情報クラス
            Cls_HeaderClacInfo = Nothing

            'データの消費税率計算一覧
            IntCls_TaxCheckDayIndex = -1
            '明細消費税を計算するためのテキストコントロールインデックス(消費税)
            IntCls_MeisaiTaxMoneyIndex1_1 = Nothing
            ' The four detail tax index members are arrays and start as Nothing. The four header
            ' tax indexes below are single integers that start at -1.
            IntCls_MeisaiTaxMoneyIndex1_2 = Nothing
            IntCls_MeisaiTaxMoneyIndex2_1 = Nothing
            IntCls_MeisaiTaxMoneyIndex2_2 = Nothing

            IntCls_HeaderTaxMoneyIndex1_1 = -1
            IntCls_HeaderTaxMoneyIndex1_2 = -1
            IntCls_HeaderTaxMoneyIndex2_1 = -1
            IntCls_HeaderTaxMoneyIndex2_2 = -1

            'ヘッダー消費税合計

            IntCls_TaxDispIndex = -1
            ' Both Set flags start True while the indexes they accompany start at -1.
            BlnCls_SetTaxDispIndex = True

            IntCls_TaxCutDispIndex = -1
            BlnCls_SetTaxCutDispIndex = True

            'ヘッダー計算に使用する消費税原価金額
            IntCls_Header_TaxGenkaKin1_Index = -1
            ' The three cost-amount and three sale-amount header indexes all start at -1, and
            ' Dispose does not change them.
            IntCls_Header_TaxGenkaKin2_Index = -1
            IntCls_Header_TaxGenkaKin3_Index = -1
            'ヘッダー計算に使用する消費税売価金額
            IntCls_Header_TaxBaikaKin1_Index = -1
            IntCls_Header_TaxBaikaKin2_Index = -1
            IntCls_Header_TaxBaikaKin3_Index = -1

            '伝票印字情報クラス
            Cls_PrintInfo = Nothing

            '伝票構造情報フォルダ
            Str_DenpyoReadStructureInformationFolder = Nothing
            '伝票読込データレイアウトファイル
            Str_DenpyoReadDataLayoutFileName = Nothing

            '訂正コントロールリスト 画面表示されていないコントロールも含みます
            Cls_MeisaiInfo = Nothing
            ' Cls_GoodsIDTextBoxList is an ArrayList. Dispose only clears it and drops it.
            Cls_GoodsIDTextBoxList = Nothing

        End Sub
#End Region

#Region "Dispose"

        ''' <summary>
        ''' 破棄処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            ' All of the cleanup sits in one Try with an empty Catch, so Dispose does not pass
            ' exceptions on. If one step fails, every later step is skipped and those fields keep
            ' their references. Each step tests for Nothing and then sets the field to Nothing, so
            ' a second call finds those fields empty and does no more work on them.
            Try

                If Cls_Ctrl_TeiseiList Is Nothing = False Then

                    ' For i = 0 To Count - 1 runs zero times on an empty list, because the range
                    ' is 0 To -1. The list is still cleared and released afterwards.
                    For i As Integer = 0 To Cls_Ctrl_TeiseiList.Count - 1
                        If Cls_Ctrl_TeiseiList(i) Is Nothing = False Then
                            ' Each entry that is not Nothing is cast with DirectCast to
                            ' NSD_TeiseiInfo. An entry of any other type raises
                            ' InvalidCastException, which the outer Catch absorbs, and the cleanup
                            ' ends at that point.
                            DirectCast(Cls_Ctrl_TeiseiList(i), NSD_DenpyouKindCtrlInfo.NSD_TeiseiInfo).Dispose()
                            ' The slot is set to Nothing right after its object is disposed, so
                            ' the list holds no disposed object when it is cleared.
                            Cls_Ctrl_TeiseiList(i) = Nothing
                        End If
                    Next

                    Cls_Ctrl_TeiseiList.Clear()
                    Cls_Ctrl_TeiseiList = Nothing

                End If

                ' The header calculation infos are disposed entry by entry, and then the array
                ' itself is dropped. An array of length 0 skips the loop and is still set to
                ' Nothing.
                If Cls_HeaderClacInfo Is Nothing = False Then

                    For i As Integer = 0 To Cls_HeaderClacInfo.Length - 1
                        If Cls_HeaderClacInfo(i) Is Nothing = False Then
                            Cls_HeaderClacInfo(i).Dispose()
                            Cls_HeaderClacInfo(i) = Nothing
                        End If
                    Next

                    Cls_HeaderClacInfo = Nothing

                End If

                ' Cls_MeisaiInfo is a single object, so it is disposed directly through its own
                ' Dispose.
                If Cls_MeisaiInfo Is Nothing = False Then
                    Cls_MeisaiInfo.Dispose()
                    Cls_MeisaiInfo = Nothing
                End If
                ' Clear only removes references. The goods ID text boxes themselves are not
                ' disposed here.
                If Cls_GoodsIDTextBoxList Is Nothing = False Then
                    Cls_GoodsIDTextBoxList.Clear()
                    Cls_GoodsIDTextBoxList = Nothing
                End If

                ' The group box is only dereferenced, not disposed. The control itself stays alive
                ' wherever else it is referenced.
                If Cls_GB Is Nothing = False Then
                    Cls_GB = Nothing
                End If

                ' The three special text boxes are also only dereferenced here. Whether they are
                ' disposed depends on whether the same instances sit in Cls_TextBox.
                If Cls_TextBoxDenpyouSubKind Is Nothing = False Then
                    Cls_TextBoxDenpyouSubKind = Nothing
                End If

                If Cls_TextBoxCustomer Is Nothing = False Then
                    Cls_TextBoxCustomer = Nothing
                End If

                If Cls_TextBoxCustomerName Is Nothing = False Then
                    Cls_TextBoxCustomerName = Nothing
                End If

                'テキストボックス
                If Cls_TextBox Is Nothing = False Then

                    For i As Integer = 0 To Cls_TextBox.Length - 1
                        If Cls_TextBox(i) Is Nothing = False Then
                            ' TableInfo is disposed only when it is an NSD_PG_TableInfo. Any other
                            ' type of table info stays set, and only the text box itself is
                            ' disposed.
                            If Cls_TextBox(i).TableInfo Is Nothing = False Then
                                If TypeOf Cls_TextBox(i).TableInfo Is NSD_PG_CtrlInfo.NSD_PG_TableInfo Then
                                    DirectCast(Cls_TextBox(i).TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo).Dispose()
                                    ' The table info is released before the text box that holds
                                    ' it, so the text box's own Dispose finds TableInfo already
                                    ' Nothing.
                                    Cls_TextBox(i).TableInfo = Nothing
                                End If
                            End If
                            Cls_TextBox(i).Dispose()
                            Cls_TextBox(i) = Nothing
                        End If
                    Next

                    Cls_TextBox = Nothing

                End If

                ' This ArrayList of text boxes is cleared without disposing its elements.
                If Cls_TextBoxList Is Nothing = False Then
                    Cls_TextBoxList.Clear()
                    Cls_TextBoxList = Nothing
                End If

                'チェックボックス
                If Cls_CheckBox Is Nothing = False Then

                    ' The check boxes follow the same pattern as the text boxes: each one that is
                    ' not Nothing is disposed and its slot emptied, and then the array is dropped.
                    For i As Integer = 0 To Cls_CheckBox.Length - 1
                        If Cls_CheckBox(i) Is Nothing = False Then
                            Cls_CheckBox(i).Dispose()
                            Cls_CheckBox(i) = Nothing
                        End If
                    Next

                    Cls_CheckBox = Nothing

                End If

                ' The general control list is only cleared; its controls are not disposed here.
                If Cls_CtrlList Is Nothing = False Then
                    Cls_CtrlList.Clear()
                    Cls_CtrlList = Nothing
                End If

                ' These two arrays are set to Nothing without a test, because dropping an array
                ' reference needs none.
                Int_HeaderTextIndexList = Nothing
                Int_MeisaiTextIndexList = Nothing

                ' Clear drops the stored text box indexes before the list itself is released.
                If Cls_Common_TextBoxIndexs Is Nothing = False Then
                    Cls_Common_TextBoxIndexs.Clear()
                    Cls_Common_TextBoxIndexs = Nothing
                End If

                ' The read-file info is only dereferenced. Its Init counterpart is left untouched.
                If Cls_Read_FileInfo Is Nothing = False Then
                    Cls_Read_FileInfo = Nothing
                End If

                '読み込みヘッダー・明細 保存用インフォ
                If Cls_ReadData Is Nothing = False Then
                    ' Clear drops the stored header and detail entries. Nothing inside them is
                    ' disposed.
                    Cls_ReadData.Clear()
                    Cls_ReadData = Nothing
                End If
                If Cls_ReadDataFileName Is Nothing = False Then
                    Cls_ReadDataFileName.Clear()
                    Cls_ReadDataFileName = Nothing
                End If

                ' The move info owns its own resources, so it is disposed through its own Dispose
                ' before being dropped.
                If Cls_CtrlMoveInfo Is Nothing = False Then
                    Cls_CtrlMoveInfo.Dispose()
                    Cls_CtrlMoveInfo = Nothing
                End If

                ' The printer run info is only dereferenced, not disposed.
                If Cls_RunInfo Is Nothing = False Then
                    Cls_RunInfo = Nothing
                End If

                ' The print info entries are disposed one by one. This is the last step of the
                ' cleanup, so any exception in an earlier step leaves these entries undisposed.
                If Cls_PrintInfo Is Nothing = False Then

                    For i As Integer = 0 To Cls_PrintInfo.Length - 1
                        If Cls_PrintInfo(i) Is Nothing = False Then
                            Cls_PrintInfo(i).Dispose()
                            Cls_PrintInfo(i) = Nothing
                        End If
                    Next

                    Cls_PrintInfo = Nothing

                End If

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "値"

        ''' <summary>
        ''' 伝票種の名称
        ''' </summary>
        ''' <remarks></remarks>
        Public Str_Name As String
        ''' <summary>
        ''' Name is a plain wrapper over the public Str_Name field. Code may use either one, with
        ''' the same result.
        ''' </summary>
        Public Property Name() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal Value As String)
                Str_Name = Value
            End Set
        End Property

        ''' <summary>
        ''' 伝票種
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_Kind As NSD_DENPYOU_KIND

        ''' <summary>
        ''' 伝票種に対する専用ルーチン
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_DenpyouExclusiveNo As Integer

        ''' <summary>
        ''' 再建方法
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE

        ''' <summary>
        ''' 伝票ヘッダーファイル番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_HeaderFileNo As NSDDataFile.NSD_FILE_NO
        ''' <summary>
        ''' 伝票明細ファイル番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_MeisaiFileNo As NSDDataFile.NSD_FILE_NO

        ''' <summary>
        ''' データ明細最大行数
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_MaxMeisaiCount As Integer

        ''' <summary>
        ''' グループ
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_GB As System.Windows.Forms.GroupBox

        ''' <summary>
        ''' テキストデータリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_TextBox() As NSDTextBox
        ''' <summary>
        ''' テキスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_TextBoxList As System.Collections.ArrayList

        ''' <summary>
        ''' チェックボックスデータリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_CheckBox() As NSDCheckBox

        ''' <summary>
        ''' コントロールリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_CtrlList As System.Collections.ArrayList

        ' // 特殊コントロール //

        ''' <summary>
        ''' 伝票区分テキストボックス
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_TextBoxDenpyouSubKind As NSDTextBox
        ''' <summary>
        ''' 得意先コード
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_TextBoxCustomer As NSDTextBox
        ''' <summary>
        ''' 得意先名称
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_TextBoxCustomerName As NSDTextBox

        'データ設定なし制御用索引
        Public Int_HeaderTextIndexList() As Integer
        ''' <summary>
        ''' This is a two-dimensional index table, indexed with two subscripts. Dispose sets it to
        ''' Nothing along with Int_HeaderTextIndexList.
        ''' </summary>
        Public Int_MeisaiTextIndexList(,) As Integer

        ''' <summary>
        ''' The header and footer control-index arrays start as Nothing and are not changed by
        ''' Dispose.
        ''' </summary>
        Public Int_HeaderTextCtrlIndexList() As Integer
        Public Int_FooterTextCtrlIndexList() As Integer

        ''' <summary>
        ''' 訂正コントロールリスト 画面表示されていないコントロールも含みます
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_Ctrl_TeiseiList As System.Collections.ArrayList

        ''' <summary>
        ''' 伝票読込ユーザーインフォ
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_Read_FileInfo As NSD_Denpyo_ReadData_Info
        ''' <summary>
        ''' This second read-info reference is set to Nothing by the constructor but is left as it
        ''' is by Dispose.
        ''' </summary>
        Public Cls_Read_InitFileInfo As NSD_Denpyo_ReadData_Info
        ''' <summary>
        ''' 読み込みヘッダー・明細 保存用インフォ
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_ReadData As System.Collections.ArrayList
        ''' <summary>
        ''' This list is kept beside Cls_ReadData. Dispose clears and releases both.
        ''' </summary>
        Public Cls_ReadDataFileName As System.Collections.ArrayList

        ''' <summary>
        ''' テキスト・チェックボックス・ラベルリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_CtrlMoveInfo As NSDControlMove.NSD_C_MoveInfo
        ''' <summary>
        ''' 現在のプリンタの情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_RunInfo As NSDPrinterInfo.RunInfo

        ''' <summary>
        ''' This index is -1 when unset.
        ''' </summary>
        Public IntCls_JisyaDenpyouNo_TextBoxIndex As Integer
        ''' <summary>
        ''' Dispose clears this ArrayList and then drops it.
        ''' </summary>
        Public Cls_Common_TextBoxIndexs As System.Collections.ArrayList

        'デフォルト値設定保持変数
        Public Bln_DayPcDateTime As Boolean
        Public IntCls_SetDay_TextBoxIndex As Integer

        Public Bln_Day2InitTime As Boolean
        ''' <summary>
        ''' The index arrays for the second and third date settings start as Nothing, while their
        ''' Bln_ flags start True for Day2InitTime and False for Day3InitTime.
        ''' </summary>
        Public IntCls_SetDay2_TextBoxIndex() As Integer
        Public Bln_Day2PcDateTime As Boolean

        Public Bln_Day3InitTime As Boolean
        Public IntCls_SetDay3_TextBoxIndex() As Integer

        ''' <summary>
        ''' Both billing-date indexes start at -1.
        ''' </summary>
        Public IntCls_SeikyuCheckDayIndex As Integer
        Public IntCls_SeikyuDayIndex As Integer

        'フォーカス制御用
        Public IntCls_LastTextIndex As Integer

        '伝票計算時の計算スタイル
        Public Int_HasuuStyle As NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle

        '伝票データファイルクラス内にある配列番号
        Public IntCls_FileNo As Integer

        '対象となるデータ管理クラスオブジェクト
        Public ObjCls_DataClassObject As Object
        'データ明細管理クラスオブジェクト
        Public ObjCls_MeisaiDataClassObject As Object

        'ヘッダー計算情報クラス
        Public Cls_HeaderClacInfo() As NSD_DenpyouCalcInfo

        'データの消費税率計算一覧
        Public IntCls_TaxCheckDayIndex As Integer
        ''' <summary>
        ''' IntCls_TaxRituNo is set neither by the constructor nor by Dispose. It keeps its default
        ''' Nothing until code fills it.
        ''' </summary>
        Public IntCls_TaxRituNo() As Integer
        '明細消費税を計算するためのテキストコントロールインデックス(消費税)
        Public IntCls_MeisaiTaxMoneyIndex1_1() As Integer
        ''' <summary>
        ''' All four detail tax index arrays start as Nothing, and Dispose does not reset them.
        ''' </summary>
        Public IntCls_MeisaiTaxMoneyIndex1_2() As Integer
        Public IntCls_MeisaiTaxMoneyIndex2_1() As Integer
        Public IntCls_MeisaiTaxMoneyIndex2_2() As Integer

        ''' <summary>
        ''' Each of the four header tax indexes is -1 until assigned.
        ''' </summary>
        Public IntCls_HeaderTaxMoneyIndex1_1 As Integer
        Public IntCls_HeaderTaxMoneyIndex1_2 As Integer
        Public IntCls_HeaderTaxMoneyIndex2_1 As Integer
        Public IntCls_HeaderTaxMoneyIndex2_2 As Integer

        'ヘッダー消費税合計
        Public IntCls_TaxDispIndex As Integer
        ''' <summary>
        ''' This flag starts True in the constructor and is never reset by Dispose.
        ''' </summary>
        Public BlnCls_SetTaxDispIndex As Boolean

        ''' <summary>
        ''' This index starts at -1 and its companion flag starts True, mirroring
        ''' IntCls_TaxDispIndex.
        ''' </summary>
        Public IntCls_TaxCutDispIndex As Integer
        Public BlnCls_SetTaxCutDispIndex As Boolean

        'ヘッダー計算に使用する消費税原価金額
        Public IntCls_Header_TaxGenkaKin1_Index As Integer
        Public IntCls_Header_TaxGenkaKin2_Index As Integer
        Public IntCls_Header_TaxGenkaKin3_Index As Integer
        'ヘッダー計算に使用する消費税売価金額
        Public IntCls_Header_TaxBaikaKin1_Index As Integer
        Public IntCls_Header_TaxBaikaKin2_Index As Integer
        Public IntCls_Header_TaxBaikaKin3_Index As Integer

        '伝票印字情報クラス
        Public Cls_PrintInfo() As NSD_PrintInfo

        '伝票構造情報フォルダ
        Public Str_DenpyoReadStructureInformationFolder As String
        '伝票読込データレイアウトファイル
        Public Str_DenpyoReadDataLayoutFileName As String

        ''' <summary>
        ''' 訂正コントロールリスト 画面表示されていないコントロールも含みます
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_MeisaiInfo As NSD_DenpyouMeisaiCtrlInfo
        ''' <summary>
        ''' This is an ArrayList. Dispose clears it without disposing its elements.
        ''' </summary>
        Public Cls_GoodsIDTextBoxList As System.Collections.ArrayList

#End Region
    End Class

End Class
