' Holder classes nested in NSD_PG_CtrlInfo keep the settings and control references that go with
' screen controls. Three list-entry classes pair a display Name with a use kind, a style number or
' a data kind, and each returns Name from ToString, so any code that shows an entry as text sees
' its Name. NSD_PG_Text_LinkInfo ties a text box link to a table and field, and owns a list of
' NSD_PG_LINK_LABEL_INFO entries that its Dispose disposes one by one. The other classes hold
' references to buttons, forms, text boxes or table data. Their Dispose methods only drop those
' references and do not dispose the controls. Every constructor and Dispose swallows exceptions,
' so on failure an object keeps whatever values it had reached.
Option Explicit On

'==================================================
'クラス定義(NSD_PG_CtrlInfoクラス)
Public Class NSD_PG_CtrlInfo
    '==================================================
    'クラス定義(NSD_PG_HelpList_UseKindInfo) " ヘルプリストの使用種別
    Public Class NSD_PG_HelpList_UseKindInfo
        '==================================================
        '外部変数宣言：プロパティ
        Public Name As String = Nothing
        ''' <summary>
        ''' The only constructor takes a use kind, so this USE_OK initializer is always overwritten
        ''' by the value passed in.
        ''' </summary>
        Public Int_UseKind As NSDDataFile.NSD_DATA_USE_KIND = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        '==================================================
        '関数名    ：New
        '機能      ：コンストラクタ（初期値設定）
        '返り値    ：無し
        '機能説明  ：
        '備考      ：

        Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_UseKind As NSDDataFile.NSD_DATA_USE_KIND)
            ' A failure is swallowed here, and the object is then left with its field
            ' initializers.
            Try
                Name = StrVal_Name
                Int_UseKind = IntVal_UseKind

            Catch ex As Exception

            End Try

        End Sub

        '==================================================
        'オーバーライド定義
        '==================================================
        '関数名    ：ToString
        '機能      ：オーバーライドする文字を指定する為の関数
        '返り値    ：NDする文字
        '機能説明  ：
        '備考      ：
        Public Overrides Function ToString() As String


            ' The text is Name exactly as stored, so an entry built with Nothing as its name gives
            ' Nothing here.
            Return Name

        End Function
    End Class

    '==================================================
    'クラス定義(NSD_PG_Denpyou_StyleInfo) " 伝票出力設定の帳票設定一覧
    Public Class NSD_PG_Denpyou_StyleInfo
        '==================================================
        '外部変数宣言：プロパティ
        Public Name As String = Nothing
        ''' <summary>
        ''' No range is checked, so any Integer passed to the constructor is stored as it is.
        ''' </summary>
        Public Int_Style As Integer = 0

        '==================================================
        '関数名    ：New
        '機能      ：コンストラクタ（初期値設定）
        '返り値    ：無し
        '機能説明  ：
        '備考      ：

        Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_Style As Integer)
            Try
                Name = StrVal_Name
                Int_Style = IntVal_Style

            Catch ex As Exception

            End Try

        End Sub

        '==================================================
        'オーバーライド定義
        '==================================================
        '関数名    ：ToString
        '機能      ：オーバーライドする文字を指定する為の関数
        '返り値    ：NDする文字
        '機能説明  ：
        '備考      ：
        Public Overrides Function ToString() As String


            Return Name

        End Function
    End Class

    '==================================================
    'クラス定義(NSD_PG_Denpyou_DataKindInfo) " 伝票出力設定の種別一覧
    Public Class NSD_PG_Denpyou_DataKindInfo
        '==================================================
        '定数・ENUM宣言
        Enum NSD_DENPYOU_DATA_KIND                    'さがす・さがす（他の帳票）
            KIND_ALL = 0                    '全て
            KIND_DENPYOU_INPUT = 1                     '伝票入力
            KIND_DENPYOU_GET_OTHERDATA = 2                         '伝票入力（他の帳票の読込）
        End Enum

        '==================================================
        '外部変数宣言：プロパティ
        Public Name As String = Nothing
        ''' <summary>
        ''' As with the other entry classes, the KIND_ALL default is replaced by the constructor
        ''' argument.
        ''' </summary>
        Public Int_DataKind As NSD_DENPYOU_DATA_KIND = NSD_DENPYOU_DATA_KIND.KIND_ALL

        '==================================================
        '関数名    ：New
        '機能      ：コンストラクタ（初期値設定）
        '返り値    ：無し
        '機能説明  ：
        '備考      ：

        Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_DataKind As NSD_DENPYOU_DATA_KIND)
            Try
                Name = StrVal_Name
                Int_DataKind = IntVal_DataKind

            Catch ex As Exception

            End Try

        End Sub

        '==================================================
        'オーバーライド定義
        '==================================================
        '関数名    ：ToString
        '機能      ：オーバーライドする文字を指定する為の関数
        '返り値    ：NDする文字
        '機能説明  ：
        '備考      ：
        Public Overrides Function ToString() As String


            Return Name

        End Function
    End Class

    '==================================================
    'クラス定義(NSD_PG_Text_LinkInfo) " テキストボックスのリンク設定
    Public Class NSD_PG_Text_LinkInfo
        Implements IDisposable

        '==================================================
        '定数・ENUM宣言
        Enum NSD_PG_TEXT_LINK_SETTING_STYLE
            STYLE_SET_DATA_ANY_CTRL = 0             'AnyCtrl属性を設定するだけ(OSKサーバーの設定)
            STYLE_READ_AND_SELECT_CTRL = 1          '読み込みフォルダ設定と選択コントロール設定
            STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR = 2   '上の設定に加え何も選択していない場合にフォルダをクリアする
        End Enum

        '==================================================
        '外部変数宣言：プロパティ
        Public IntCls_LinkTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
        ''' <summary>
        ''' With the parameterless constructor the link stays at table Tbl_ServerKanri and field 0.
        ''' </summary>
        Public IntCls_LinkFieldNo As Integer = 0
        ''' <summary>
        ''' Only the two constructors that take a table and field fill this, and only when
        ''' ClsPub_SystemTableWrite exists at construction time. Otherwise it stays Nothing until it
        ''' is assigned directly.
        ''' </summary>
        Public StrCls_LinkFieldName As String = Nothing
        ''' <summary>
        ''' Only the three-argument constructor changes this. The other constructors leave auto
        ''' search on.
        ''' </summary>
        Public BlnCls_AutoSearch As Boolean = True
        ''' <summary>
        ''' Defaults to STYLE_SET_DATA_ANY_CTRL, and no constructor changes it.
        ''' </summary>
        Public IntCls_SettingStyle As NSD_PG_TEXT_LINK_SETTING_STYLE = NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_SET_DATA_ANY_CTRL
        Public Cls_SettingObject As Object = Nothing            '関連付け先コントロール
        ''' <summary>
        ''' Dispose casts each non-Nothing item to NSD_PG_LINK_LABEL_INFO with DirectCast. An item
        ''' of any other type throws, the catch swallows the error, and disposal stops at that item,
        ''' so the list is not cleared.
        ''' </summary>
        Public Cls_LinkLabelList As ArrayList = Nothing         'リンクラベルのリスト(NSD_PG_LINK_LABEL_INFO)

        '==================================================
        '関数名    ：New
        '機能      ：コンストラクタ（初期値設定）
        '返り値    ：無し
        '機能説明  ：
        '備考      ：

        Public Sub New()
            ' Leaves every field at its initializer: Tbl_ServerKanri, field 0, no name, auto
            ' search on, style 0 and no list.
            Try

            Catch ex As Exception

            End Try
        End Sub
        Public Sub New(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_FieldNo As Integer)
            Try
                IntCls_LinkTableNo = IntVal_TableNo
                IntCls_LinkFieldNo = IntVal_FieldNo
                ' If the system table object has not been created yet, the table and field numbers
                ' are still stored but no field name is looked up.
                If (ClsPub_SystemTableWrite IsNot Nothing) Then
                    ' Looks up the field name by table number and field number. If the lookup
                    ' throws, the two numbers are already set but the name stays Nothing.
                    StrCls_LinkFieldName = ClsPub_SystemTableWrite.GetTableFieldName(IntVal_TableNo, IntVal_FieldNo, -1)
                End If
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Works like the two-argument constructor and also sets the auto search flag.
        ''' </summary>
        Public Sub New(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_FieldNo As Integer, ByVal BlnVal_AutoSearch As Boolean)
            Try
                IntCls_LinkTableNo = IntVal_TableNo
                IntCls_LinkFieldNo = IntVal_FieldNo
                If (ClsPub_SystemTableWrite IsNot Nothing) Then
                    StrCls_LinkFieldName = ClsPub_SystemTableWrite.GetTableFieldName(IntVal_TableNo, IntVal_FieldNo, -1)
                End If
                ' This is set after the name lookup, so an exception from GetTableFieldName leaves
                ' auto search at True whatever was passed in.
                BlnCls_AutoSearch = BlnVal_AutoSearch
            Catch ex As Exception

            End Try
        End Sub

        '==================================================
        'overridesによる継承ルーチン
        '==================================================
        '関数名    ：Dispose
        '機能      ：オブジェクトを解放するためのルーチン
        '返り値    ：無し
        '機能説明  ：
        '備考      ：
        Public Overridable Sub Dispose() _
            Implements System.IDisposable.Dispose

            Try
                'リンクラベルの開放
                If (Cls_LinkLabelList IsNot Nothing) Then
                    ' Each non-Nothing slot is disposed and set to Nothing before the whole list
                    ' reference is dropped. A second Dispose call finds the list already Nothing
                    ' and does nothing.
                    For i As Integer = 0 To (Cls_LinkLabelList.Count - 1)
                        If (Cls_LinkLabelList.Item(i) IsNot Nothing) Then
                            ' This clears the entry's own references; the Label control it points
                            ' to is not disposed.
                            DirectCast(Cls_LinkLabelList.Item(i), NSD_PG_LINK_LABEL_INFO).Dispose()
                            Cls_LinkLabelList.Item(i) = Nothing
                        End If
                    Next
                    Cls_LinkLabelList = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class

    '==================================================
    'クラス定義(NSD_PG_LINK_LABEL_INFO) " リンクラベルのデータ保存用クラス
    Public Class NSD_PG_LINK_LABEL_INFO
        Implements IDisposable

        '==================================================
        '外部変数宣言：プロパティ
        Public IntCls_LinkTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        ''' <summary>
        ''' Dispose clears this and the label reference, but it leaves the table number as it was.
        ''' </summary>
        Public StrCls_LinkFieldName As String = Nothing
        ''' <summary>
        ''' Only a reference is kept here. Disposing this object never disposes the Label itself.
        ''' </summary>
        Public Cls_Label As Windows.Forms.Label = Nothing

        '==================================================
        'overridesによる継承ルーチン
        '==================================================
        '関数名    ：Dispose
        '機能      ：オブジェクトを解放するためのルーチン
        '返り値    ：無し
        '機能説明  ：
        '備考      ：
        Public Overridable Sub Dispose() _
            Implements System.IDisposable.Dispose

            ' Only the name and label references are dropped, so the table number stays readable
            ' through LinkTableNo after Dispose.
            Try
                StrCls_LinkFieldName = Nothing
                Cls_Label = Nothing

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' These properties wrap the public fields with no checks, so writing the field or the
        ''' property changes the same value.
        ''' </summary>
        Public Property LinkTableNo() As NSDSystemTable.TableNo
            Get
                Return (IntCls_LinkTableNo)
            End Get
            Set(ByVal value As NSDSystemTable.TableNo)
                IntCls_LinkTableNo = value
            End Set
        End Property
        Public Property LinkFieldName() As String
            Get
                Return (StrCls_LinkFieldName)
            End Get
            Set(ByVal value As String)
                StrCls_LinkFieldName = value
            End Set
        End Property
        Public Property Label() As Windows.Forms.Label
            Get
                Return (Cls_Label)
            End Get
            Set(ByVal value As Windows.Forms.Label)
                Cls_Label = value
            End Set
        End Property

    End Class

    '==================================================
    'クラス定義(NSD_PG_OtherFormRunInfo) " 他帳票起動ボタンデータ保管
    Public Class NSD_PG_OtherFormRunInfo
        Implements IDisposable

        '==================================================
        '外部変数宣言：プロパティ
        Public Int_Form_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
        ''' <summary>
        ''' No constructor sets this, so it stays Tbl_Unknown unless it is assigned directly.
        ''' </summary>
        Public Int_Form_CtrlTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        Public Cls_Button As Windows.Forms.Button = Nothing
        '==================================================
        '関数名    ：New
        '機能      ：コンストラクタ（初期値設定）
        '返り値    ：無し
        '機能説明  ：
        '備考      ：
        Public Sub New()
            Try

            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' The button is passed ByRef, but the constructor only reads it, so the caller's variable
        ''' is left unchanged.
        ''' </summary>
        Public Sub New(ByVal IntVal_Form_TableNo As NSDSystemTable.TableNo, ByRef ClsRef_Button As Windows.Forms.Button)
            Try
                Int_Form_TableNo = IntVal_Form_TableNo
                Cls_Button = ClsRef_Button
            Catch ex As Exception

            End Try
        End Sub

        '==================================================
        'overridesによる継承ルーチン
        '==================================================
        '関数名    ：Dispose
        '機能      ：オブジェクトを解放するためのルーチン
        '返り値    ：無し
        '機能説明  ：
        '備考      ：
        Public Overridable Sub Dispose() _
            Implements System.IDisposable.Dispose

            Try
                ' Only the reference is dropped. The Button stays on its form and is not disposed.
                If (Cls_Button IsNot Nothing) Then
                    Cls_Button = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Pairs a form reference with a table number. The parameterless constructor leaves the table
    ''' at Tbl_ServerKanri and the form as Nothing.
    ''' </summary>
    Public Class NSD_PG_OtherFormInfo
        '==================================================
        '外部変数宣言：プロパティ
        Public Int_Form_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
        Public Cls_Form As Windows.Forms.Form = Nothing
        '==================================================
        '関数名    ：New
        '機能      ：コンストラクタ（初期値設定）
        '返り値    ：無し
        '機能説明  ：
        '備考      ：
        Public Sub New()
            Try

            Catch ex As Exception

            End Try
        End Sub
    End Class

    '==================================================
    'クラス定義(NSD_PG_WriteButtonInfo) " 他帳票データの書き込み
    Public Class NSD_PG_WriteButtonInfo
        '==================================================
        '外部変数宣言：プロパティ
        Public Int_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
        ''' <summary>
        ''' As in NSD_PG_OtherFormRunInfo, this table number starts as Tbl_Unknown and nothing in
        ''' this class sets it.
        ''' </summary>
        Public Int_CtrlTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        ''' <summary>
        ''' Starts as Nothing, and nothing in this class assigns it.
        ''' </summary>
        Public Cls_TextBox As NSDTextBox = Nothing
        '==================================================
        '関数名    ：New
        '機能      ：コンストラクタ（初期値設定）
        '返り値    ：無し
        '機能説明  ：
        '備考      ：

        Public Sub New()
            Try

            Catch ex As Exception

            End Try
        End Sub
    End Class

    Public Class NSD_PG_TableInfo
        Implements IDisposable

        ''' <summary>
        ''' Has no initializer, so it starts at the enum's zero value until it is assigned.
        ''' </summary>
        Public TableNo As NSDSystemTable.TableNo
        Public FieldInfo As Object = Nothing        'テーブルの情報を格納
        ''' <summary>
        ''' This index and StdIndex both start at -1, and nothing in this class changes them.
        ''' </summary>
        Public TIndex As Integer = -1               'アクセス用のインデックス
        Public StdIndex As Integer = -1             'Select文の時のインデックス

        '==================================================
        'overridesによる継承ルーチン
        '==================================================
        '関数名    ：Dispose
        '機能      ：オブジェクトを解放するためのルーチン
        '返り値    ：無し
        '機能説明  ：
        '備考      ：
        Public Overridable Sub Dispose() _
            Implements System.IDisposable.Dispose

            ' Dispose drops only FieldInfo. TableNo and both indexes keep their values.
            Try
                FieldInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

End Class
