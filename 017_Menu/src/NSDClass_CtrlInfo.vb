' Provides helpers that move values between form controls and buffer fields, and that build a row
' of function-key labels. ChangeValueType asks NSDStrcInfo for the kind of a reflected field and
' converts any value to that kind, returning Nothing instead of throwing when conversion fails.
' NSD_Combobox_Info bundles a combo box with two related objects and two saved selection indexes.
' NSD_ControlFKeyInfo keeps an ArrayList of key items: callers register keys with SeyKeyInfo or
' AddKeyInfo, assign KeyPanel and the size properties, then call SetKeyPanel to create and lay out
' one clickable label per key; KeyEnabled, ChangeKeyString and Dispose find items through
' GetKeyIndexNo.
Imports SyneLin.NSDLabel.Txt_EventInfo
Imports System.Reflection
Imports SyneLin

Partial Public Class NSDClass
#Region "コントロールバッファ変換管理クラス(分割クラス)群"
#Region "人事マスター人事集計部分"
#Region "NSD_ControlToBuffer_Info"
    Partial Public Class NSD_ControlToBuffer_Info
        Implements IDisposable

#Region "値変換"
        ''' <summary>フィールドの型に合わせて値を変換します</summary>
        ''' <param name="Val_Field">変換先のフィールド情報</param>
        ''' <param name="ObjVal_Data">変換する値</param>
        ''' <param name="BlnVal_DateChangeString">True:日付を文字列に変換する</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ChangeValueType(ByRef Val_Field As FieldInfo, ByVal ObjVal_Data As Object, Optional ByVal BlnVal_DateChangeString As Boolean = False) As Object
            ' Classifies Val_Field through a new NSDStrcInfo and converts ObjVal_Data with the
            ' matching Convert method, so the boxed result has the field's own CLR type. For
            ' numeric kinds an empty string becomes zero of that type, and a non-string Nothing
            ' also gives zero because Convert's Object overloads map Nothing to the type's
            ' default. Any exception, such as FormatException for "abc" or OverflowException for
            ' "300" into a Byte, is caught and Nothing is returned. Val_Field is passed ByRef but
            ' is never reassigned.
            Dim Cls_StrcInfo As NSDStrcInfo = Nothing
            Dim ObjResult As Object = Nothing
            Try
                Cls_StrcInfo = New NSDStrcInfo
                ' There is no Case Else, so a kind not listed below leaves ObjResult as Nothing.
                Select Case Cls_StrcInfo.GetOneFieldType(Val_Field)
                    ' Unknown kinds are converted to Byte, exactly like Byte fields, so a value
                    ' below 0 or above 255 throws inside the Try and the method returns Nothing.
                    Case NSDStrcInfo.NSD_FieldType.Type_Unknown
                        If TypeOf ObjVal_Data Is String Then
                            ' IsNullOrEmpty catches only the empty string: a string of spaces goes
                            ' to Convert.ToByte, fails to parse, and yields Nothing rather than
                            ' zero.
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToByte("0")
                            Else
                                ObjResult = Convert.ToByte(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToByte(ObjVal_Data)
                        End If
                    ' Enum fields also come back as a Byte rather than as the enum type, so an
                    ' enum value whose underlying number exceeds 255 overflows and yields Nothing.
                    Case NSDStrcInfo.NSD_FieldType.Type_Enum
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToByte("0")
                            Else
                                ObjResult = Convert.ToByte(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToByte(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_Byte
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToByte("0")
                            Else
                                ObjResult = Convert.ToByte(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToByte(ObjVal_Data)
                        End If
                    ' SByte covers -128 to 127, so "200" overflows and the caller receives
                    ' Nothing.
                    Case NSDStrcInfo.NSD_FieldType.Type_SByte
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToSByte("0")
                            Else
                                ObjResult = Convert.ToSByte(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToSByte(ObjVal_Data)
                        End If
                    ' A negative string such as "-1" overflows an unsigned target and yields
                    ' Nothing; UInt16 further down applies the same rule.
                    Case NSDStrcInfo.NSD_FieldType.Type_UShort
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToUInt16("0")
                            Else
                                ObjResult = Convert.ToUInt16(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_Short
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToInt16("0")
                            Else
                                ObjResult = Convert.ToInt16(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToInt16(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_UInteger
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToUInt32("0")
                            Else
                                ObjResult = Convert.ToUInt32(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToUInt32(ObjVal_Data)
                        End If
                    ' Non-string inputs are rounded by Convert, which uses banker's rounding: a
                    ' Double 2.5 becomes 2 and 3.5 becomes 4, while the string "42" becomes Int32
                    ' 42.
                    Case NSDStrcInfo.NSD_FieldType.Type_Integer
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToInt32("0")
                            Else
                                ObjResult = Convert.ToInt32(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToInt32(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_ULong
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToUInt64("0")
                            Else
                                ObjResult = Convert.ToUInt64(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_Long
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToInt64("0")
                            Else
                                ObjResult = Convert.ToInt64(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToInt64(ObjVal_Data)
                        End If
                    ' String input is parsed with the current culture, so the accepted decimal
                    ' separator depends on the machine's regional settings; the same holds for
                    ' Double and Decimal.
                    Case NSDStrcInfo.NSD_FieldType.Type_Single
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToSingle("0")
                            Else
                                ObjResult = Convert.ToSingle(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToSingle(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_Double
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToDouble("0")
                            Else
                                ObjResult = Convert.ToDouble(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToDouble(ObjVal_Data)
                        End If
                    ' Char has no empty-string guard: Convert.ToChar of a string needs exactly one
                    ' character, so "" or "AB" throws and the method returns Nothing.
                    Case NSDStrcInfo.NSD_FieldType.Type_Char
                        ObjResult = Convert.ToChar(ObjVal_Data)
                    ' Convert.ToString turns Nothing into String.Empty and formats numbers with
                    ' the current culture.
                    Case NSDStrcInfo.NSD_FieldType.Type_String
                        ObjResult = Convert.ToString(ObjVal_Data)
                    ' The Boolean result is delegated to Mdl_Common.IsBool, with False passed as
                    ' its second argument.
                    Case NSDStrcInfo.NSD_FieldType.Type_Boolean
                        ObjResult = Mdl_Common.IsBool(ObjVal_Data, False)
                    ' Without the flag the result is a DateTime. With the flag, the parsed
                    ' DateTime goes to NSDDate.DateFormat with a pattern that has no time fields.
                    ' An empty string cannot be parsed as a date, so unlike the numeric cases it
                    ' yields Nothing, not a default.
                    Case NSDStrcInfo.NSD_FieldType.Type_Date
                        If BlnVal_DateChangeString Then
                            Dim Cls_Date As New NSDDate
                            ObjResult = Cls_Date.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd")
                            Cls_Date = Nothing
                        Else
                            ObjResult = Convert.ToDateTime(ObjVal_Data)
                        End If
                    ' Same as the date case, but the pattern adds 24-hour hours, minutes and
                    ' seconds.
                    Case NSDStrcInfo.NSD_FieldType.Type_Datetime
                        If BlnVal_DateChangeString Then
                            Dim Cls_DateTime As New NSDDate
                            ObjResult = Cls_DateTime.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd HH:mm:ss")
                            Cls_DateTime = Nothing
                        Else
                            ObjResult = Convert.ToDateTime(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_Decimal
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToDecimal("0")
                            Else
                                ObjResult = Convert.ToDecimal(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToDecimal(ObjVal_Data)
                        End If
                    ' The Int16, Int32 and Int64 kinds produce the same CLR types as the Short,
                    ' Integer and Long cases above, so a change to one conversion rule has to be
                    ' repeated in its twin case.
                    Case NSDStrcInfo.NSD_FieldType.Type_Int16
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToInt16("0")
                            Else
                                ObjResult = Convert.ToInt16(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToInt16(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_Int32
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToInt32("0")
                            Else
                                ObjResult = Convert.ToInt32(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToInt32(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_Int64
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToInt64("0")
                            Else
                                ObjResult = Convert.ToInt64(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToInt64(ObjVal_Data)
                        End If
                    ' The UInt16, UInt32 and UInt64 kinds mirror the UShort, UInteger and ULong
                    ' cases, with the same empty-string and overflow behaviour.
                    Case NSDStrcInfo.NSD_FieldType.Type_UInt16
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToUInt16("0")
                            Else
                                ObjResult = Convert.ToUInt16(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_UInt32
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToUInt32("0")
                            Else
                                ObjResult = Convert.ToUInt32(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Case NSDStrcInfo.NSD_FieldType.Type_UInt64
                        If TypeOf ObjVal_Data Is String Then
                            If String.IsNullOrEmpty(CStr(ObjVal_Data)) Then
                                ObjResult = Convert.ToUInt64("0")
                            Else
                                ObjResult = Convert.ToUInt64(ObjVal_Data)
                            End If
                        Else
                            ObjResult = Convert.ToUInt64(ObjVal_Data)
                        End If
                    ' Pointer-sized kinds are not converted: the input object, including Nothing,
                    ' is returned unchanged, so its type is whatever the caller passed.
                    Case NSDStrcInfo.NSD_FieldType.Type_Intptr
                        ObjResult = ObjVal_Data
                    Case NSDStrcInfo.NSD_FieldType.Type_UIntptr
                        ObjResult = ObjVal_Data
                End Select
            Catch ExThrow As Exception
            Finally
                ' Runs on both success and failure; the classifier is created for each call, so no
                ' state carries over from one conversion to the next.
                Cls_StrcInfo = Nothing
            End Try
            ' Nothing here means that either the kind had no matching case or a conversion threw.
            Return ObjResult
        End Function
#End Region

#Region "構造体設定変数"
        ''' <summary>コントロールバッファ変換管理クラス(人事マスター人事集計)で使用するコントロールの特定位置インデックスを管理する構造体クラスです</summary>
        ''' <remarks></remarks>
        Public Class NSD_CONTROL_SPECIALLY_INDEX_INFO
            ''' <summary>文字列コントロールの未入力保存フラグを、プロパティ設定時に格納するインデックス値を設定します</summary>
            ''' <remarks></remarks>
            Public IntCls_TextIndex_NoInput As Integer = 0

            ''' <summary>配列コントロールの先頭位置にある文字列コントロールのインデックスを管理するインデックス値を設定します</summary>
            ''' <remarks></remarks>
            Public IntCls_CmbValue_TextIndex As Integer = -1

            ''' <summary>メモ用の文字列コントロールの先頭位置にあるメモフラグコントロールのインデックスを管理するインデックス値を設定します</summary>
            ''' <remarks></remarks>
            Public IntCls_TextIndex_Memo As Integer = 0

        End Class

#End Region

    End Class
#End Region
#End Region
#End Region
#Region "一般コントロールボックス用コントロールクラス 変数定義"
#Region "コンボボックスコントロール用部品"
#Region "NSD_Combobox_Info"
    ''' <summary>コンボボックス関連コントロールを1つにまとめたクラスです</summary>
    ''' <remarks></remarks>
    Public Class NSD_Combobox_Info : Implements IDisposable
        ''' <summary>コンボボックスを設定します</summary>
        ''' <remarks></remarks>
        Public Cls_Cmb As ComboBox

        ''' <summary>指定のファンクションキーに設定するコントロールにコントラストを付ける機能を設定するクラスで使用するコントロールを設定します</summary>
        ''' <remarks></remarks>
        Public Cls_BColorChangeCtrl As Object

        ''' <summary>コンボボックスが存在するタブコントロールを設定します</summary>
        ''' <remarks></remarks>
        Public Cls_TabControl As Object

        ''' <summary>コンボボックスのリストから選択された直前項目インデックス番号を退避します</summary>
        ''' <remarks></remarks>
        Public Int_BeforeSelectedIndex As Integer = -1

        ''' <summary>コンボボックスのリストから選択された選択項目インデックス番号を退避します</summary>
        ''' <remarks></remarks>
        Public Int_SelectedIndex As Integer = -1

        ''' <summary>クラスのインスタンスを初期化します</summary>
        ''' <param name="ClsRef_Cmb">コンボボックスコントロールを設定します</param>
        ''' <param name="ClsRef_Ctrl">ファンクションキー制御、コントロールコントラスト関連クラスを設定します</param>
        ''' <param name="ClsRef_TabCtrl">コンボボックスが存在するタブコントロールを設定します</param>
        ''' <remarks></remarks>
        Public Sub New(ByRef ClsRef_Cmb As ComboBox, ByRef ClsRef_Ctrl As Object, ByRef ClsRef_TabCtrl As Object)
            ' Only stores the three references. The ByRef parameters are never reassigned, and
            ' both index fields keep their starting value of -1, the value ComboBox itself uses
            ' for no selection.
            Try
                '初期値設定
                Cls_Cmb = ClsRef_Cmb
                Cls_BColorChangeCtrl = ClsRef_Ctrl
                Cls_TabControl = ClsRef_TabCtrl
            Catch ExThrow As Exception
            Finally
            End Try
        End Sub

#Region "破棄処理"
        ''' <summary>コントロールが使用しているオブジェクトを破棄します</summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Only drops the three references; the ComboBox and the other objects are not disposed
            ' here, and the two index fields keep their last values.
            Try 'コントロールオブジェクトの解放を行います
                Cls_Cmb = Nothing
                Cls_BColorChangeCtrl = Nothing
                Cls_TabControl = Nothing

            Catch ExThrow As Exception
            Finally
            End Try
        End Sub
#End Region

    End Class

#End Region
#End Region
#Region "キーコントロールコントロール用部品"
#Region "NSD_ControlFKeyInfo"
    ''' <summary>パネルコントロール、ファンクションキー状態を取得・設定するクラス</summary>
    Partial Public Class NSD_ControlFKeyInfo
        Implements IDisposable

#Region "プロパティ変数設定"

#Region "key管理設定"

        ''' <summary>このコントロールを含んでいるFormへの参照を設定コントロール枠内に格納するコントロール群</summary>
        ''' <value>フォームオブジェクト/value>
        ''' <remarks></remarks>
        Private Cls_Form As Form = Nothing

        ''' <summary>ファンクションキーを設定するコントロールを格納するパネルコントロールを設定する</summary>
        ''' <value>パネルコントロールを設定する</value>
        ''' <remarks></remarks>
        Private Cls_Panel_Key As Panel = Nothing

        ''' <summary>ファンクションキーの情報を設定管理するクラスを設定する</summary>
        ''' <remarks></remarks>
        Private Cls_KeyList As Collections.ArrayList = Nothing

        ''' <summary>ファンクションキーを設定するコントロールの規定の高さを設定する</summary>
        ''' <remarks></remarks>
        Private IntCls_StdHeight As Integer = 0

        ''' <summary>Keyを設定するコントロールパネルに[Add]で追加した時の初期幅を設定する</summary>
        ''' <remarks></remarks>
        Private IntCls_InitWidth As Integer = 0

        ''' <summary>Keyを設定するコントロールパネルに[Add]で追加した時の初期高さを設定する</summary>
        ''' <remarks></remarks>
        Private IntCls_InitHeight As Integer = 0


#End Region

#Region "Key初期設定"
        ''' <summary>
        ''' Declares the Win32 SendMessage with Unicode marshalling; the Boolean return is
        ''' marshalled as a 4-byte BOOL, so any nonzero result reads as True.
        ''' </summary>
        <Runtime.InteropServices.DllImport("User32.dll", _
        CharSet:=Runtime.InteropServices.CharSet.Unicode)>
        Public Shared Function SendMessage( _
                            ByVal hWnd As IntPtr, _
                            ByVal Msg As Integer, _
                            ByVal wParam As Integer, _
                            ByVal lParam As IntPtr) As Boolean
        End Function
#End Region

#End Region
#Region "クラスのイベントマネージャ"
        ''' <summary>コンストラクタ 設定を元にインスタンス変数の初期化を行う</summary>
        Public Sub New()
            ' Leaves every field at its declared default; the key list is created later by the
            ' first AddKeyInfo.
            Try
            Catch ExThrow As Exception
            Finally
            End Try
        End Sub
        Public Sub New(ByVal IntPara_Ptr As IntPtr)
            Try
                ' Only the handle is stored; KeyPanel, the sizes and the keys still have to be
                ' assigned before SetKeyPanel.
                IntPtr_hWnd = IntPara_Ptr
            Catch ExThrow As Exception
            Finally
            End Try
        End Sub
#End Region
#Region "ファンクションキー制御部品処理"

#Region "ファンクションキー用パネル、ファンクションキー定義情報全削除"
        ''' <summary>ファンクションキー用パネル、ファンクションキー定義情報全削除</summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' For each item, undoes what SetKeyPanel built: detach the click handler, remove the
            ' label from its container, dispose the wrapper, then dispose the underlying Label.
            ' Any exception, for example a SetLabel that has no parent, is swallowed and leaves
            ' the later items and Cls_KeyList as they are.
            Try
                'キー設定初期化
                If Cls_KeyList IsNot Nothing Then

                    'キーコント定義削除
                    Dim IntLoopCount As Integer
                    For IntLoopCount = 0 To Cls_KeyList.Count - 1
                        Dim Cls_KeyItem As NSD_ControlFKeyInfo_KeyItem = Cls_KeyList.Item(IntLoopCount)
                        Cls_KeyItem.Int_Key = Keys.None
                        Cls_KeyItem.Str_Text = Nothing

                        'キーシーケンス部品のコントロールオブジェクトの解放を行います
                        If Cls_KeyItem.Cls_Label IsNot Nothing Then
                            ' The flag records whether Label_Click is attached, so the handler is
                            ' removed exactly once and the item is left in a state a later
                            ' SetKeyPanel can handle.
                            If Cls_KeyItem.Bln_SetEvent_Label_Click = True Then
                                RemoveHandler Cls_KeyItem.Cls_Label.Event_Label_Click, AddressOf Label_Click
                                Cls_KeyItem.Bln_SetEvent_Label_Click = False
                            End If
                            ' The displayed label is taken out of its container's Controls before
                            ' the wrapper is disposed; if Parent is Nothing this line throws and
                            ' ends the cleanup.
                            Cls_KeyItem.Cls_Label.SetLabel.Parent.Controls.Remove(Cls_KeyItem.Cls_Label.SetLabel)
                            Cls_KeyItem.Cls_Label.Dispose()
                            Cls_KeyItem.Cls_Label = Nothing
                        End If

                        'キーシーケンス部品のコントロールオブジェクトの解放を行います
                        If Cls_KeyItem.Cls_AddLabel IsNot Nothing Then
                            Cls_KeyItem.Cls_AddLabel.Dispose()
                            Cls_KeyItem.Cls_AddLabel = Nothing
                        End If
                        Cls_KeyItem = Nothing
                    Next
                    ' Once the list is gone, GetKeyIndexNo returns -1 for every key and KeyEnabled
                    ' reads False; a later AddKeyInfo creates a new list.
                    Cls_KeyList.Clear()
                    Cls_KeyList = Nothing
                End If
                '設定されているパネルコントロールをキーコントクラス基本枠から外します
                Cls_Panel_Key = Nothing
            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region "ファンクションキーを設定するコントロールを格納するパネルコントロールを取得・設定する"
        ''' <summary>ファンクションキーを設定するコントロールを格納するパネルコントロールを取得</summary>
        Public Property ParentForm() As Form
            Get
                ' Plain accessor over Cls_Form, which Dispose does not clear.
                ParentForm = Cls_Form
            End Get
            Set(ByVal Value As Form)
                Cls_Form = Value
            End Set
        End Property
        ''' <summary>ファンクションキーを設定するコントロールを格納するパネルコントロールを取得</summary>
        Public Property KeyPanel() As Panel
            Get
                ' Must be set before SetKeyPanel, which adds the labels to this panel and uses its
                ' height to centre them. Dispose drops the reference but does not dispose the
                ' panel.
                KeyPanel = Cls_Panel_Key
            End Get
            Set(ByVal Value As Panel)
                Cls_Panel_Key = Value
            End Set
        End Property
#End Region

#Region "Keyを設定するコントロールの初期幅・高さ、規定の幅・高さを取得・設定する"
        ''' <summary>KeyシーケンスラベルのStdHeightを取得</summary>
        Public Property StdHeight() As Integer
            Get
                ' Applied as the height of every label SetKeyPanel creates; a later change affects
                ' only labels built by the next SetKeyPanel call.
                StdHeight = IntCls_StdHeight
            End Get
            Set(ByVal Value As Integer)
                IntCls_StdHeight = Value
            End Set
        End Property


        ''' <summary>Keyを設定するコントロールの初期幅を取得</summary>
        Public Property InitWidth() As Integer
            Get
                ' Passed with InitHeight to AddBackPictureBox for each new label in SetKeyPanel,
                ' and read only at that moment.
                InitWidth = IntCls_InitWidth
            End Get
            Set(ByVal Value As Integer)
                IntCls_InitWidth = Value
            End Set
        End Property
        ''' <summary>Keyを設定するコントロールの初期高さを取得</summary>
        Public Property InitHeight() As Integer
            Get
                InitHeight = IntCls_InitHeight
            End Get
            Set(ByVal Value As Integer)
                IntCls_InitHeight = Value
            End Set
        End Property


#End Region

#Region "Ctrlファンクションキー項目の表示、非表示を取得・設定する"
        ''' <summary>ファンクションキー項目の表示、非表示を設定する</summary>
        Default Public Property KeyEnabled(ByVal IntVal_Key As Keys) As Boolean
            Get
                ' Assigning Nothing to a Boolean result stores False; the final assignment from
                ' Bln_Result decides the value returned.
                KeyEnabled = Nothing
                Dim Bln_Result As Boolean = False
                'キー情報設定
                Dim IntKeyIndexNo As Integer = GetKeyIndexNo(IntVal_Key)
                If IntKeyIndexNo <> -1 Then
                    'キーコントロールが存在する場合値設定
                    Dim Cls_KeyItem As NSD_ControlFKeyInfo_KeyItem = Cls_KeyList.Item(IntKeyIndexNo)
                    ' Cls_Label is set only by SetKeyPanel, so reading this before SetKeyPanel has
                    ' run for the key reads as False. A key that is not
                    ' registered reads as False.
                    If Cls_KeyItem.Cls_Label IsNot Nothing Then
                        ' The state is read from the NSDLabel wrapper, not from the WinForms Label
                        ' it was built on.
                        Bln_Result = Cls_KeyItem.Cls_Label.CtrlEnabled
                    End If
                End If
                KeyEnabled = Bln_Result
            End Get
            Set(ByVal value As Boolean)
                'キー情報設定
                Dim IntKeyIndexNo As Integer = GetKeyIndexNo(IntVal_Key)
                ' For an unregistered key, or before SetKeyPanel has created the item's label, the
                ' value is silently dropped and no error tells the caller.
                If IntKeyIndexNo <> -1 Then
                    'キーコントロールが存在する場合値設定
                    Dim Cls_KeyItem As NSD_ControlFKeyInfo_KeyItem = Cls_KeyList.Item(IntKeyIndexNo)
                    If Cls_KeyItem.Cls_Label IsNot Nothing Then
                        Cls_KeyItem.Cls_Label.CtrlEnabled = value
                    End If
                End If
            End Set
        End Property
        ''' <summary>ファンクションキー項目の表示、非表示(KeyEnabled と同じ)</summary>
        Public Property Item(ByVal IntVal_Key As Keys) As Boolean
            Get
                ' A named alias for the default KeyEnabled property, so both read and write the
                ' same label state.
                Return KeyEnabled(IntVal_Key)
            End Get
            Set(ByVal value As Boolean)
                KeyEnabled(IntVal_Key) = value
            End Set
        End Property
        ''' <summary>[Key]から、現在設定中の[KeyCLS]のインデックスNo.を取得する</summary>
        ''' <param name="IntVal_Key">対象KEYコード</param>
        ''' <returns>-1:該当なし 上記以外 適合するデータのインデックス番号</returns>
        ''' <remarks></remarks>
        Private Function GetKeyIndexNo(ByVal IntVal_Key As Keys) As Integer
            ' Scans linearly from index 0 and stops at the first match. If keys F1, F2, F1 were
            ' registered, F1 resolves to index 0 and the entry at index 2 is never reached by
            ' KeyEnabled or ChangeKeyString. Returns -1 while Cls_KeyList is Nothing, which is the
            ' state before the first AddKeyInfo and after Dispose.
            Dim IntResult As Integer = -1
            Try
                If Cls_KeyList IsNot Nothing Then
                    Dim IntLoopCount As Integer
                    For IntLoopCount = 0 To Cls_KeyList.Count - 1
                        Dim ClsInfo As NSD_ControlFKeyInfo_KeyItem = Cls_KeyList.Item(IntLoopCount)
                        If ClsInfo.Int_Key = IntVal_Key Then
                            IntResult = IntLoopCount
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            Return IntResult
        End Function

#End Region

#Region "ファンクションキー枠設定時に使用するボタン制御を設定する"
        ''' <summary>ファンクションキー枠設定時に使用するボタン制御を設定します</summary>
        ''' <remarks></remarks>
        Private IntCls_ButtonState As NSD_Control_Button_State = NSD_Control_Button_State.State_LeftAndReightLastItem
        ''' <summary>ファンクションキー枠設定時に使用するボタン制御を取得</summary>
        Public Property ButtonState() As NSD_Control_Button_State
            Get
                ' Plain accessor; the field starts as State_LeftAndReightLastItem.
                ButtonState = IntCls_ButtonState
            End Get
            Set(ByVal value As NSD_Control_Button_State)
                IntCls_ButtonState = value
            End Set
        End Property
#End Region

#Region "SetKeyPanelメソッドにて設定するファンクションキーボタンパネルの移動最終項目の幅を変更するか否かを取得・設定する"
        ''' <summary>SetKeyPanelメソッドにて設定するファンクションキーボタンパネルの移動最終項目の幅を変更するか否かを取得します</summary>
        ''' <value>True:幅を変更する False:幅は初期値</value>
        ''' <remarks></remarks>
        Private BlnCls_LastPanelAnchorStyles As Boolean = True
        ''' <summary>
        ''' When True, SetKeyPanel applies LastPanelAnchorStyles to the container of the last key's
        ''' label, so that container follows those panel edges when its parent is resized.
        ''' </summary>
        Public Property SetLastPanelAnchorStyles() As Boolean
            Get
                SetLastPanelAnchorStyles = BlnCls_LastPanelAnchorStyles
            End Get
            Set(ByVal value As Boolean)
                BlnCls_LastPanelAnchorStyles = value
            End Set
        End Property
#End Region

#Region "SetKeyPanelメソッドにて設定するファンクションキーボタンパネルの移動最終項目の幅を変更する場合、どの方向で設定するのかを取得・設定する"
        ''' <summary>SetKeyPanelメソッドにて設定するファンクションキーボタンパネルの移動最終項目の幅を変更する場合、どの方向で設定するのかを取得・設定する</summary>
        ''' <value>方向</value>
        ''' <remarks></remarks>
        Private IntCls_LastPanelAnchorStyles As AnchorStyles = (AnchorStyles.Bottom Or AnchorStyles.Right)
        ''' <summary>
        ''' Defaults to Bottom Or Right. SetKeyPanel reads it for the final item only, so a change
        ''' after SetKeyPanel has no effect until SetKeyPanel runs again.
        ''' </summary>
        Public Property LastPanelAnchorStyles() As AnchorStyles
            Get
                LastPanelAnchorStyles = IntCls_LastPanelAnchorStyles
            End Get
            Set(ByVal value As AnchorStyles)
                IntCls_LastPanelAnchorStyles = value
            End Set
        End Property
#End Region

#Region "関数"

#Region "表示キー情報を設定する"
        ''' <summary>表示キー情報を設定する</summary>
        Public Function SeyKeyInfo(ByVal IntVal_Key As Keys, ByVal StrVal_Msg As String) As Boolean
            ' The display text is the key's name from GetKeyInfoName, a line break, then
            ' StrVal_Msg, so the label shows the key name on the first line and the message on the
            ' second.
            Dim Bln_Result As Boolean = False
            Try
                'キー情報設定
                Dim Cls_NewItem As New NSD_ControlFKeyInfo_KeyItem
                With Cls_NewItem
                    .Int_Key = IntVal_Key
                    .Str_Text = GetKeyInfoName(IntVal_Key) & vbNewLine & StrVal_Msg
                End With
                'キーコントデータを追加
                AddKeyInfo(Cls_NewItem)
                ' True means the item was built and handed to AddKeyInfo; AddKeyInfo's own result
                ' is not checked, and nothing stops the same key from being added twice.
                Bln_Result = True
            Catch ExThrow As Exception
            Finally
            End Try
            Return Bln_Result
        End Function
#End Region

#Region "キーに表示する文言のみ変更する"
        ''' <summary>キーに表示する文言のみ変更する</summary>
        ''' <param name="IntVal_Key">変更を行うキーコード</param>
        ''' <param name="StrVal_Msg">キー文字列</param>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function ChangeKeyString(ByVal IntVal_Key As Keys, ByVal StrVal_Msg As String) As Boolean
            Dim Bln_Result As Boolean = False
            Try
                'キー情報設定
                Dim IntKeyIndexNo As Integer = GetKeyIndexNo(IntVal_Key)
                ' An unregistered key skips the update but still returns True; only an exception
                ' gives False.
                If IntKeyIndexNo <> -1 Then
                    'キーコントロールが存在する場合値設定
                    Dim Cls_KeyItem As NSD_ControlFKeyInfo_KeyItem = Cls_KeyList.Item(IntKeyIndexNo)
                    ' Str_Text is updated even before SetKeyPanel has run, so the next SetKeyPanel
                    ' shows the new text.
                    Cls_KeyItem.Str_Text = GetKeyInfoName(IntVal_Key) & vbNewLine & StrVal_Msg
                    If Cls_KeyItem.Cls_AddLabel IsNot Nothing Then
                        ' After SetKeyPanel, the new text is also written to Cls_AddLabel, the
                        ' Label created there. String.Clone returns the same instance, so this
                        ' copies the reference.
                        Cls_KeyItem.Cls_AddLabel.Text = CType(Cls_KeyItem.Str_Text.Clone, String)
                    End If
                End If
                Bln_Result = True
            Catch ExThrow As Exception
            Finally
            End Try
            Return Bln_Result
        End Function
#End Region

#Region "キーとメッセージ、処理を追加"
        ''' <summary>キーとメッセージ、処理を追加</summary>
        ''' <param name="ClsVal_KeyItem">キーとメッセージクラス</param>
        ''' <remarks></remarks>
        Public Function AddKeyInfo(ByVal ClsVal_KeyItem As NSD_ControlFKeyInfo_KeyItem) As Boolean
            Dim Bln_Result As Boolean = False
            Try
                ' Creating the list on demand lets keys be added before any other setup. There is
                ' no duplicate check, and the order of addition becomes the left-to-right order
                ' SetKeyPanel lays out.
                If Cls_KeyList Is Nothing Then
                    Cls_KeyList = New Collections.ArrayList
                End If
                'キーコント追加
                Cls_KeyList.Add(ClsVal_KeyItem)
                Bln_Result = True
            Catch ex As Exception
            End Try
            Return Bln_Result
        End Function
#End Region

#Region "コントロール内にキー設定部品を追加"
        ''' <summary>コントロール内にキー設定部品を追加</summary>
        ''' <remarks></remarks>
        Public Function SetKeyPanel() As Boolean
            ' Requires KeyPanel to be set and at least one AddKeyInfo call first. If either is
            ' missing, the dereference throws, the exception is swallowed and False is returned;
            ' with only the list missing, the panel has already been made visible. An exception
            ' part-way through leaves the labels built so far in place.
            Dim Bln_Result As Boolean = False
            Try
                ' Running left edge for the next label, starting at the panel's left edge.
                Dim IntWidthMax As Integer = 0

                'キー設定部品を追加
                Cls_Panel_Key.AutoScroll = True
                ' AutoScroll lets labels beyond the panel's width be reached by scrolling instead
                ' of being clipped.
                Cls_Panel_Key.Visible = True
                ' Each call creates a new label for every item in the list. Labels from an earlier
                ' call are removed and replaced here. Keys added after this call get no label until it runs
                ' again.
                For IntListCount As Integer = 0 To Cls_KeyList.Count - 1
                    Dim ClsMain As NSD_ControlFKeyInfo_KeyItem = _
                             CType(Cls_KeyList.Item(IntListCount), NSD_ControlFKeyInfo_KeyItem)

                    ' The handler is detached before the old wrapper is disposed, so repeated
                    ' calls do not leave Label_Click subscribed to a discarded label or attached
                    ' twice.
                    If ClsMain.Cls_Label IsNot Nothing Then
                        If ClsMain.Bln_SetEvent_Label_Click = True Then
                            RemoveHandler ClsMain.Cls_Label.Event_Label_Click, AddressOf Label_Click
                            ClsMain.Bln_SetEvent_Label_Click = False
                        End If
                        ClsMain.Cls_Label.SetLabel.Parent.Controls.Remove(ClsMain.Cls_Label.SetLabel)
                        ClsMain.Cls_Label.Dispose()
                        ClsMain.Cls_Label = Nothing
                    End If
                    If ClsMain.Cls_AddLabel IsNot Nothing Then
                        ClsMain.Cls_AddLabel.Dispose()
                        ClsMain.Cls_AddLabel = Nothing
                    End If

                    ' A new WinForms Label is created on each call and wrapped by NSDLabel; the
                    ' wrapper's SetLabel is what goes into the panel.
                    ClsMain.Cls_AddLabel = New Label
                    Dim Cls_NewLabel As New NSDLabel(CType(ClsMain.Cls_AddLabel, Object), 4, 4)
                    Cls_NewLabel.AutoSizeWHChange = True
                    Cls_Panel_Key.Controls.Add(Cls_NewLabel.SetLabel)

                    ' Uses InitWidth and InitHeight as they are when SetKeyPanel runs.
                    Cls_NewLabel.AddBackPictureBox(IntCls_InitWidth, IntCls_InitHeight)

                    With Cls_NewLabel.SetLabel
                        .BackColor = Drawing.Color.Transparent
                        .BorderStyle = BorderStyle.None

                        'テキストを中央に設定する
                        .TextAlign = ContentAlignment.MiddleCenter

                        'ラベル高さ指定を行います
                        Cls_NewLabel.Height = Me.IntCls_StdHeight

                        'キーを設定します
                        Cls_NewLabel.ClickKey = ClsMain.Int_Key

                        ' The wrapper is stored on the item before the handler is attached, so
                        ' KeyEnabled and Dispose can reach this label even if a later step throws.
                        ClsMain.Cls_Label = Cls_NewLabel

                        ' The flag was cleared when any earlier label was torn down, so the
                        ' handler is attached once for each new label.
                        If ClsMain.Bln_SetEvent_Label_Click = False Then
                            AddHandler Cls_NewLabel.Event_Label_Click, AddressOf Label_Click
                            ClsMain.Bln_SetEvent_Label_Click = True
                        End If

                        '表示するテキストを設定する
                        .Text = ClsMain.Str_Text

                        '親コントロールを設定する
                        Cls_NewLabel.Parent = Cls_Panel_Key
                        '位置を設定する
                        Cls_NewLabel.Left = IntWidthMax

                        ' Centres vertically, using SetLabel's height from the With block: a
                        ' 40-pixel panel and a 25-pixel label give (40 - 25) / 2 = 7.5.
                        Cls_NewLabel.Top = ((Cls_Panel_Key.Height - .Height) / 2)
                        ' Advances by the label's width plus a 4-pixel gap: labels 80 and 60
                        ' pixels wide land at 0 and 84, and a third would start at 148.
                        IntWidthMax = Cls_NewLabel.Left + Cls_NewLabel.Width + 4
                    End With

                    '左からの表示にする時は最終項目の位置を調整する
                    If IntListCount = Cls_KeyList.Count - 1 AndAlso BlnCls_LastPanelAnchorStyles = True Then
                        ' Only the last item is anchored, and only when SetLastPanelAnchorStyles
                        ' is True; the anchor is set on the parent of SetLabel, not on the label
                        ' itself.
                        Cls_NewLabel.SetLabel.Parent.Anchor = IntCls_LastPanelAnchorStyles
                    End If
                Next

                ' Reached only when every item was processed without an exception.
                Bln_Result = True
            Catch ex As Exception
            End Try
            Return Bln_Result
        End Function

#End Region

#End Region

#End Region

    End Class
#End Region

#End Region
#End Region

End Class
