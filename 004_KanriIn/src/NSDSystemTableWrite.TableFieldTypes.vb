' Saves table-item input settings and slip move-control lists as XML files through
' NSDFile.NSDXmlFile, and declares the data shapes and slot enumerations that input screens share
' with those files. Each writer opens the XML helper in a Using block and passes it the target
' path, the declared type and the object. Any exception is caught inside the method and not
' rethrown, so callers get neither an exception nor a result to check. The XML classes fix element
' names and order with serialization attributes, while NSD_PG_TableFieldInfo is the in-memory form
' of one field's settings. The TextIndex enumerations give each control a zero-based slot and
' derive their bounds and counts from their own first and last members.
Option Explicit On

Imports SyneLin
Imports System.Xml.Serialization

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    ''' <summary>
    ''' Serializes ClsVal_Info as NSDTableItemInputInfo into the file named by StrVal_InfoFileName.
    ''' The path comes only from the argument; the object's FileName member is not read here. The
    ''' Using block disposes the helper even when WriteXmlFile throws, and the Try then absorbs that
    ''' exception, so the caller returns normally whether or not the file was written.
    ''' </summary>
    Public Sub Write_TableInputInfo(ByVal StrVal_InfoFileName As String, ByVal ClsVal_Info As NSDTableItemInputInfo)
        Try
            Using NSDXmlFile As New NSDFile.NSDXmlFile
                NSDXmlFile.WriteXmlFile(StrVal_InfoFileName, GetType(NSDTableItemInputInfo), ClsVal_Info)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the list to the path held in its own FileName member. A Nothing argument is filtered
    ''' out before FileName is read, so nothing is written and no exception escapes. Failures inside
    ''' the delegated write are already absorbed by the other overload, so this Try only guards the
    ''' check and the member access.
    ''' </summary>
    Public Sub Write_DenpyouMoveInfo(ByVal ClsVal_Info As NSDControlMove.NSD_CM_MoveInfo_List)
        Try
            If ClsVal_Info IsNot Nothing Then
                Write_DenpyouMoveInfo(ClsVal_Info.FileName, ClsVal_Info)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes the move list as NSDControlMove.NSD_CM_MoveInfo_List to the given path, using the
    ''' same dispose-then-absorb pattern as Write_TableInputInfo. The one-argument overload routes
    ''' here after taking the path from the list itself.
    ''' </summary>
    Public Sub Write_DenpyouMoveInfo(ByVal StrVal_InfoFileName As String, ByVal ClsVal_Info As NSDControlMove.NSD_CM_MoveInfo_List)
        Try
            Using NSDXmlFile As New NSDFile.NSDXmlFile
                NSDXmlFile.WriteXmlFile(StrVal_InfoFileName, GetType(NSDControlMove.NSD_CM_MoveInfo_List), ClsVal_Info)
            End Using
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Holds one field's input-screen settings in memory. It shares most member names and defaults
    ''' with NSDTableItemInputInfo_Entry, including Int_FieldNo. It also carries Int_SkipGroupNo,
    ''' Bln_Move, Bln_NothingMove and Int_MaxLineCount, which the XML entry lacks, and it has no
    ''' font-name member. Those members therefore have no counterpart on the other side.
    ''' </summary>
    Public Class NSD_PG_TableFieldInfo
        Implements ICloneable

#Region "テーブル項目情報ごとの表示、入力設定"
        Public Str_Name As String = Nothing                                             'テーブル項目情報名称
        Public Str_InsideName As String = Nothing                                       'テーブル項目内部名称
        Public Txt_IMEMode As ImeMode = ImeMode.[On]                                    'IMEモード
        Public Txt_InputString As NSDTextBox.INPUT_STRING = NSDTextBox.INPUT_STRING.ALL  'NSDTextBox：入力可能文字列パターン
        Public Txt_ReadOnly As Boolean = False                                          'NSDTextBox：読み取り専用（カーソル移動可能、データ入力不可）
        Public Int_ControlKind As NSD_INPUT_CONTROL_KIND = NSD_INPUT_CONTROL_KIND.Kind_TextBox                                                  'NSDTextBox：コントロール属性

        ''' <summary>
        ''' Int_LinkTableNo, Int_GroupNo, Int_SkipGroupNo and Int_FieldNo all start at -1. No
        ''' zero-based table, group or field number can take that value, so a number that was never
        ''' set can be told apart from 0.
        ''' </summary>
        Public Int_LinkTableNo As Integer = -1                  'リンクするテーブル番号
        Public Str_LinkFieldNo As String = Nothing              'リンクするテーブルフィールド番号文字列（CSV）
        Public Str_LinkDispFieldNo As String = Nothing          'リンクするテーブル表示フィールド番号文字列（CSV）
        Public Int_LinkSelectStyle As NSD_FIELDINFO_LINK_SELECT_STYLE = NSD_FIELDINFO_LINK_SELECT_STYLE.STYLE_CHANGE    'リンク選択時の動作スタイル

        Public Int_GroupNo As Integer = -1                          'グループ番号

        Public Int_SkipGroupNo As Integer = -1                      'スキップするグループ番号

        Public Int_MaxInputCount As Integer = 0               '【削除】入力可能文字数【削除】

        Public Int_InputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL         '入力スタイル
        Public Int_Specially_InputStyle As NSD_INPUT_SPECIALLY_STYLE = NSD_INPUT_SPECIALLY_STYLE.Style_Nomal  '特殊入力区分 

        Public Str_Explanation As String = Nothing              '入力時に表示する説明
        Public Str_ComboBoxContents As String = Nothing         'コンボボックスコントロールの場合の選択項目文字列
        Public Int_NecessaryInput As NSD_NecessaryInput_Style = NSD_NecessaryInput_Style.Style_OFF   '必須入力指定では、項目に必須入力あるのかを保持する
        Public Str_InitValue As String = Nothing                'レコード登録する際の初期値（任意）

        Public Bln_CtrlDataInput As Boolean = True                        'コントロールデータ入力（True or False）
        Public Bln_InputPgVisible As Boolean = True                       '入力画面NG表示（True or False）

        Public Int_HeaderMeisaiStyle As NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown                   'ヘッダー・明細入力スタイル
#End Region


#Region "移動制御"
        ''' <summary>
        ''' Int_FieldNo has a counterpart in the XML entry (element N21). Bln_Move, Bln_NothingMove
        ''' and Int_MaxLineCount below have none, so only this move-control member has a place in
        ''' the settings file.
        ''' </summary>
        Public Int_FieldNo As Integer = -1
        'フィールド番号
        '　ヘッダー　A,B,C・・・Z
        '　明細　1,2,3・・・
        Public Bln_Move As Boolean = False
        '移動制御するのかを格納

        Public Bln_NothingMove As Boolean = False
        '移動制御整数に含めないフラグ trueの場合は含めない


        Public Int_MaxLineCount As Integer = 1
        '複数行の数 デフォルトは１
        '項目が伝票から飛び出るときの制御
#End Region

        ''' <summary>
        ''' Returns a shallow copy made by MemberwiseClone. The copy has its own fields, so
        ''' assigning any member on it leaves the original untouched. Only objects referenced by
        ''' both would be shared, and the String members are immutable.
        ''' </summary>
        Public Function Clone() As NSD_PG_TableFieldInfo
            Return CType(Me.MemberwiseClone(), NSD_PG_TableFieldInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable implementation that returns Object. It forwards to the typed Clone,
        ''' so both paths yield the same shallow copy, and callers holding the concrete type avoid a
        ''' cast.
        ''' </summary>
        Function Clone1() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

    End Class

    ''' <summary>
    ''' Gives each text box on this screen a slot from 0 to 14. Txt_Contents1–10 take 1–10,
    ''' Txt_Bunrui1 11, Txt_Memo 12, Txt_UseKind 13 and Txt_DataInputLastDay 14. The trailing
    ''' summary members reuse values already taken, so StartIndex and Txt_No are both 0.
    ''' Enum.GetValues returns such duplicates, and GetName or ToString may report either name for a
    ''' shared value.
    ''' </summary>
    Public Enum NSD_Bikou_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Contents1           '件名コントロール1[NSDTextBox]
        Txt_Contents2           '件名コントロール2[NSDTextBox]
        Txt_Contents3           '件名コントロール3[NSDTextBox]
        Txt_Contents4           '件名コントロール4[NSDTextBox]
        Txt_Contents5           '件名コントロール5[NSDTextBox]
        Txt_Contents6           '件名コントロール6[NSDTextBox]
        Txt_Contents7           '件名コントロール7[NSDTextBox]
        Txt_Contents8           '件名コントロール8[NSDTextBox]
        Txt_Contents9           '件名コントロール9[NSDTextBox]
        Txt_Contents10          '件名コントロール10[NSDTextBox]
        Txt_Bunrui1             '分類1[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' TextBoxCount = MaxIndex − StartIndex + 1 = 14 − 0 + 1 = 15. A member inserted before
        ''' Txt_DataInputLastDay pushes that member up, and MaxIndex and the count follow
        ''' automatically. A member appended after it is left out unless MaxIndex is repointed.
        ''' </summary>
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' Slots run from 0 (Txt_No) to 5 (Txt_DataInputLastDay), so MaxIndex is 5, TextBoxCount is 6
    ''' and there are no check boxes.
    ''' </summary>
    Public Enum NSD_Bunrui_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Kbun                'コードコントロール[NSDTextBox]
        Txt_Name                'NAMEコントロール[NSDTextBox]
        Txt_Memo                'メモコントロール[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' The first series numbers the controls from 0 to 23. Txt_Denpyou_Style is 19, Txt_Memo 20,
    ''' Txt_UseKind 21, Txt_LinkDataParentID 22 and Txt_DataInputLastDay 23.
    ''' </summary>
    Public Enum NSD_CustomerHyakaten1Info_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Name                '得意先名コントロール[NSDTextBox]
        Txt_HCode               '本部コントロール[NSDTextBox]
        Txt_MiseBetu            '店舗別コントールコントロール[NSDTextBox]
        Txt_HinbetuNo           '品別No[NSDTextBox]
        Txt_TCode               '取引先コードコントロール[NSDTextBox]
        Txt_TName               '取引先名コントロール[NSDTextBox]
        Txt_TaxKind             '税抜区分コントロール[NSDTextBox]
        Txt_Syubetu1            '種別1コントロール[NSDTextBox]
        Txt_Syubetu2            '種別2コントロール[NSDTextBox]
        Txt_NouhinArea          '納品地コントロール[NSDTextBox]
        Txt_MisedashiArea       '見出し地[NSDTextBox]
        Txt_UribaName           '売場名[NSDTextBox]
        Txt_NaisenNo            '内線No[NSDTextBox]
        Txt_Tantousya           '担当行者[NSDTextBox]
        Txt_ColumnB             '項目B[NSDTextBox]
        Txt_ColumnC             '項目C[NSDTextBox]
        Txt_ColumnD             '項目D[NSDTextBox]
        Txt_MeisaiColumnA       '明細部項目A[NSDTextBox]
        Txt_Denpyou_Style       '伝票スタイル
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク先マスター項目[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****************↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
        Txt_Move_No = 0                      'Noコントロール[NSDTextBox]
        ''' <summary>
        ''' Txt_Move_No = 0 restarts the count, giving a second numbering of the same controls.
        ''' Txt_Move_Denpyou_Style takes 1, where Txt_Denpyou_Style is 19. Txt_Move_Name through
        ''' Txt_Move_MeisaiColumnA then take 2–19, one above their Txt_ counterparts (Txt_Name is
        ''' 1). From Memo onward both series agree on 20–23.
        ''' </summary>
        Txt_Move_Denpyou_Style              '伝票スタイル
        Txt_Move_Name                       '得意先名コントロール[NSDTextBox]
        Txt_Move_HCode                      '本部コントロール[NSDTextBox]
        Txt_Move_MiseBetu                   '店舗別コントールコントロール[NSDTextBox]
        Txt_Move_HinbetuNo                  '品別No[NSDTextBox]
        Txt_Move_TCode                      '取引先コードコントロール[NSDTextBox]
        Txt_Move_TName                      '取引先名コントロール[NSDTextBox]
        Txt_Move_TaxKind                    '税抜区分コントロール[NSDTextBox]
        Txt_Move_Syubetu1                   '種別1コントロール[NSDTextBox]
        Txt_Move_Syubetu2                   '種別2コントロール[NSDTextBox]
        Txt_Move_NouhinArea                 '納品地コントロール[NSDTextBox]
        Txt_Move_MisedashiArea              '見出し地[NSDTextBox]
        Txt_Move_UribaName                  '売場名[NSDTextBox]
        Txt_Move_NaisenNo                   '内線No[NSDTextBox]
        Txt_Move_Tantousya                  '担当行者[NSDTextBox]
        Txt_Move_ColumnB                    '項目B[NSDTextBox]
        Txt_Move_ColumnC                    '項目C[NSDTextBox]
        Txt_Move_ColumnD                    '項目D[NSDTextBox]
        Txt_Move_MeisaiColumnA              '明細部項目A[NSDTextBox]
        Txt_Move_Memo                       'メモ[NSDTextBox]
        Txt_Move_UseKind                    '利用区分[NSDTextBox]
        Txt_Move_LinkDataParentID           'リンク先マスター項目[NSDTextBox]
        Txt_Move_DataInputLastDay           'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        ''' <summary>
        ''' MaxIndex is Txt_Move_DataInputLastDay, which is 23, the same as Txt_DataInputLastDay, so
        ''' TextBoxCount is 24 whichever series a caller uses. This holds only while both series end
        ''' on the same value.
        ''' </summary>
        MaxIndex = Txt_Move_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Slots run from 0 to 12, with Txt_MeisaiBikou at 8 and Txt_DataInputLastDay at 12, so
    ''' TextBoxCount is 13.
    ''' </summary>
    Public Enum NSD_CustomerKaguInfo_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Name                'NAMEコントロール[NSDTextBox]
        Txt_EigyousyoCode       '事務所コードコントロール[NSDTextBox]
        Txt_EigyousyoName       '事務所名コントロール[NSDTextBox]
        Txt_TorihikiKbn         '取引区分[NSDTextBox]
        Txt_OrderName           'オーダー名[NSDTextBox]
        Txt_TCode               '取引先コードコントロール[NSDTextBox]
        Txt_TName               '取引先コントロール[NSDTextBox]
        Txt_MeisaiBikou         '明細備考[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク先ID[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' Slots run from 0 to 14, with Txt_CalcStyle at 10 and Txt_DataInputLastDay at 14, so
    ''' TextBoxCount is 15.
    ''' </summary>
    Public Enum NSD_CustomerKashiInfo_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Name                'NAMEコントロール[NSDTextBox]
        Txt_ECode               'Eコード[NSDTextBox]
        Txt_1Code               '1コード[NSDTextBox]
        Txt_3Code               '3コード[NSDTextBox]
        Txt_OtodokeCode         'お届け先コード[NSDTextBox]
        Txt_ChainCode           'チェーンコード[NSDTextBox]
        Txt_TCode               '取引先コード[NSDTextBox]
        Txt_TName               '取引先名[NSDTextBox]
        Txt_MakerCode           'メーカーコード[NSDTextBox]
        Txt_CalcStyle           '計算スタイル[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク先ID[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' Slots run from 0 to 8 and Txt_DataInputLastDay is 8, so TextBoxCount is 9.
    ''' </summary>
    Public Enum NSD_CustomerTypeCInfo_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Name                'NAMEコントロール[NSDTextBox]
        Txt_TName               '取引先コントロール[NSDTextBox]
        Txt_BunruiCodeA         '分類コードA[NSDTextBox]
        Txt_BunruiCodeB         '分類コードB[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク元ID[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' Slots run from 0 to 14, with the two Jyuryou members at 9 and 10, so TextBoxCount is 15.
    ''' </summary>
    Public Enum NSD_CustomerTypeEInfo_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Name                'NAMEコントロール[NSDTextBox]
        Txt_NouhinArea          '納品地コントロール[NSDTextBox]
        Txt_TCode               '取引先コードコントロール[NSDTextBox]
        Txt_TName               '取引先名コントロール
        Txt_Hatyuusya           '発注者コントロール
        Txt_NouhinKbn           '納品区分コントロール
        Txt_HatyutenCode        '発注店コードコントロール
        Txt_HatyutenName        '発注店名コントロール
        Txt_JyuryouCheckCode    '受領チェック区分コード
        Txt_JyuryouCheckName    '受領チェック区分名
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク元ID[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum

    
    ''' <summary>
    ''' Slots run from 0 to 5, so MaxIndex is 5 and TextBoxCount is 6.
    ''' </summary>
    Public Enum NSD_CustomerOtodokeListInfo_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_OtodokeID           '送り状問配達先ID[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク先ID[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
        ''' <summary>
        ''' MaxOtodokeIDCount is an explicit 1000, separate from the slot numbering. Because it
        ''' comes last and has its own value, it shifts no other member.
        ''' </summary>
        MaxOtodokeIDCount = 1000
    End Enum

    ''' <summary>
    ''' Slots run from 0 to 24. Txt_Denpyou_Style is 7, Txt_Field_A to Txt_Field_L take 8–19 and
    ''' Txt_TName is 20, so MaxIndex is 24 and TextBoxCount is 25.
    ''' </summary>
    Public Enum NSD_CustomerTurnaroundInfo_TextIndex

        Txt_No = 0                  'Noコントロール[NSDTextBox]
        Txt_SyaName                 '車名コントロール
        Txt_TenName                 '店名コントロール
        Txt_MiseCode                '店コードコントロール
        Txt_BunruiCode              '分類コードコントロール
        Txt_DKbn                    'D区分コントロール
        Txt_TCode                   '取引先コードコントロール
        Txt_Denpyou_Style           '伝票スタイル
        Txt_Field_A                 '欄Aコントロール
        Txt_Field_B                 '欄Bコントロール
        Txt_Field_C                 '欄Cコントロール
        Txt_Field_D                 '欄Dコントロール
        Txt_Field_E                 '欄Eコントロール
        Txt_Field_F                 '欄Fコントロール
        Txt_Field_G                 '欄Gコントロール
        Txt_Field_H                 '欄Hコントロール
        Txt_Field_I                 '欄Iコントロール
        Txt_Field_J                 '欄Jコントロール
        Txt_Field_K                 '欄Kコントロール
        Txt_Field_L                 '欄Lコントロール
        Txt_TName                   '取引先名コントロール
        Txt_Memo                    'メモコントロール
        Txt_UseKind                 '利用区分コントロール
        Txt_LinkDataParentID        'リンク先ID
        Txt_DataInputLastDay        '最終更新日コントロール
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' MaxIndex is a literal 3 that equals STYLE_Siharai. A loop from 0 to MaxIndex therefore
    ''' visits the four styles and never STYLE_UNKNOWN (-1). Because MaxIndex is a literal, adding a
    ''' style needs MaxIndex raised by hand.
    ''' </summary>
    Public Enum NSD_DENPYOU_SAIKEN_STYLE
        STYLE_UNKNOWN = -1
        STYLE_Uriage = 0  '"得意先売り上げテーブル"
        STYLE_Nyukin = 1  '"入金データテーブル"
        STYLE_Siire = 2   '"仕入れデータテーブル"
        STYLE_Siharai = 3  '"支払データテーブル"
        MaxIndex = 3
    End Enum

    ''' <summary>
    ''' Slots run from 0 to 14, with Txt_TCode at 9 and Txt_DataInputLastDay at 14, so TextBoxCount
    ''' is 15.
    ''' </summary>
    Public Enum NSD_CustomerGyousaiInfo_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Name                'NAMEコントロール[NSDTextBox]
        Txt_OtodokeCode         'お届け先コード[NSDTextBox]
        Txt_OtodokeName         'お届け先名[NSDTextBox]
        Txt_OtodokeAddress      'お届け先住所[NSDTextBox]
        Txt_TName               '取引先名[NSDTextBox]
        Txt_TKbn                '取引先区分[NSDTextBox]
        Txt_BunruiCode          '分類コード[NSDTextBox]
        Txt_DenpyouKbn          '伝票区分[NSDTextBox]
        Txt_TCode               '取引先コード[NSDTextBox]
        Txt_MeisaiBikou         '明細備考[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク先ID[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' Slots run from 0 to 27. The marker comment does not break the numbering, so Txt_TaxKind is 9
    ''' after Txt_Nefuda at 8. Txt_DataInputLastDay is 27, so TextBoxCount is 28.
    ''' </summary>
    Public Enum NSD_CustomerHyakaten02Info_TextIndex
        Txt_No = 0              'Noコントロール[NSDTextBox]
        Txt_Name                'NAMEコントロール[NSDTextBox]
        Txt_IDCode              'ID
        Txt_HCode               '本部
        Txt_MiseCode            '店コード
        Txt_SiireKeitai         '仕入れ形態
        Txt_HinbetuNo           '品別No
        Txt_A                   'A
        Txt_Nefuda              '値札
        '******
        Txt_TaxKind             '税抜区分
        Txt_TCode               '取引先コードコントロール[NSDTextBox]
        Txt_BR                  'BR
        Txt_TName               '取引先名コントロール[NSDTextBox]
        Txt_NouhinArea          '納品地コントロール[NSDTextBox]
        Txt_MisedashiArea       '見出し地[NSDTextBox]
        Txt_UribaName           '売場名[NSDTextBox]
        Txt_NaisenNo            '内線No[NSDTextBox]
        Txt_Tantousya           '担当行者[NSDTextBox]
        Txt_NefudaHouHou        '値札処理方法[NSDTextBox]
        Txt_ColumnB             '項目B[NSDTextBox]
        Txt_ColumnC             '項目C[NSDTextBox]
        Txt_ColumnD             '項目D[NSDTextBox]
        Txt_TaxCalc1            '税計算その１[NSDTextBox]
        Txt_TaxCalc2            '税計算その２[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataParentID    'リンク先マスター項目[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum


    ''' <summary>
    ''' Slots run from 0 to 12. Txt_Denpyou_Style is 8 and Txt_DataInputLastDay is 12, so
    ''' TextBoxCount is 13.
    ''' </summary>
    Public Enum NSD_CustomerSportInfo_TextIndex
        Txt_No = 0                  'Noコントロール[NSDTextBox]
        Txt_Name                    'NAMEコントロール[NSDTextBox]
        Txt_A_Title                 'Aタイトル[NSDTextBox]
        Txt_A_Content               'A内容[NSDTextBox]
        Txt_TCode                   '取引先コード[NSDTextBox]
        Txt_TName                   '取引先名[NSDTextBox]
        Txt_UnsouHouhou             '運送方法[NSDTextBox]
        Txt_UntinKbn                '運賃区分[NSDTextBox]
        Txt_Denpyou_Style           '伝票スタイル
        Txt_Memo                    'メモ[NSDTextBox]
        Txt_UseKind                 '利用区分[NSDTextBox]
        Txt_LinkDataParentID        'リンク先ID[NSDTextBox]
        Txt_DataInputLastDay        'データ入力日付[NSDTextBox]
        '*****
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' ID_UNKNOWN and ID_CustomerCommonInfo take -2 and -1, and the detail tables run from 0
    ''' (Hyakaten1) to 9 (OtodokeList). This order differs from the order the TextIndex enumerations
    ''' are declared in, with Gyousai at 4 and Sports at 7. NSD_CustomerCommonInfo_TextIndex counts
    ''' these IDs as ID_CustomerOtodokeListInfo + 1, so an ID appended after it is not counted.
    ''' </summary>
    Public Enum NSD_CustomerCommonInfo_LinkDataID
        ID_UNKNOWN = -2
        ID_CustomerCommonInfo = -1
        ID_CustomerHyakaten1Info = 0
        ID_CustomerHyakaten02Info
        ID_CustomerKaguInfo
        ID_CustomerKashiInfo
        ID_CustomerGyousaiInfo
        ID_CustomerTypeCInfo
        ID_CustomerTypeEInfo
        ID_CustomerSportsInfo
        ID_CustomerTurnaroundInfo
        ID_CustomerOtodokeListInfo
    End Enum

    ''' <summary>
    ''' Unlike the other enumerations, text boxes and check boxes share one slot sequence here. The
    ''' three Chk_ members sit at 9–11 between Txt_Okurijyou_Name (8) and Txt_Name (12). Txt_Memo is
    ''' 36 and Txt_DataInputLastDay is 39.
    ''' </summary>
    Public Enum NSD_CustomerCommonInfo_TextIndex
        Txt_No = 0              '管理用コントロール
        Txt_RName               '略名コントロール[NSDTextBox]
        Txt_Furigana            '振り仮名コントロール[NSDTextBox]
        Txt_ZipCode             '郵便番号コントロール[NSDTextBox]
        Txt_Address             '住所コントロール[NSDTextBox]
        Txt_Tel_1               '電話[NSDTextBox]
        Txt_Tel_2
        Txt_Tel_3
        Txt_Okurijyou_Name      '送り状名[NSDTextBox]
        Chk_Okurijyou_Otodokesaki   '送り状お届け先フラグ[NSDChkBox]
        Chk_Okurijyou_Irainushi     '送り状依頼主フラグ[NSDChkBox]
        Chk_Okurijyou_Triatukai     '送り状取り扱い[NSDChkBox]
        Txt_Name                '正式名称（屋号）
        Txt_SimeDay1            '締め日1コントロール[NSDTextBox]
        Txt_SeikyuMonth1        '請求月1コントロール[NSDTextBox]
        Txt_SeikyuDay1          '請求日1コントロール[NSDTextBox]
        Txt_SimeDay2            '締め日2コントロール[NSDTextBox]
        Txt_SeikyuMonth2        '請求月2コントロール[NSDTextBox]
        Txt_SeikyuDay2          '請求日2コントロール[NSDTextBox]
        Txt_SimeDay3            '締め日3コントロール[NSDTextBox]
        Txt_SeikyuMonth3        '請求月3コントロール[NSDTextBox]
        Txt_SeikyuDay3          '請求日3コントロール[NSDTextBox]
        Txt_TaxKbn              '課税区分[NSDTextBox]
        Txt_TaxRitu             '消費税率[NSDTextBox]
        Txt_TaxHasuu            'Taxハスウ[NSDTextBox]
        Txt_SeikyuMoneyKbn      '請求金区分[NSDTextBox]
        Txt_SeikyuKind          '請求種別区分[NSDTextBox]
        Txt_SeikyuPrintHikae    '請求書控用印刷[NSDTextBox]
        Txt_GroupNo             'グループ[NSDTextBox]
        Txt_DataTrikomiCode     'データ取込き業者コード[NSDTextBox]
        Txt_StdCustomerStyle    '基準得意先スタイル[NSDTextBox]
        Txt_PrintPatternNo      '印刷パターン番号[NSDTextBox]
        Txt_Bikou1              '備考１[NSDTextBox]
        Txt_Bikou2              '備考２[NSDTextBox]
        Txt_URL                 'URL[NSDTextBox]
        Txt_EMail               'EMail[NSDTextBox]
        Txt_Memo                'メモ[NSDTextBox]
        Txt_UseKind             '利用区分[NSDTextBox]
        Txt_LinkDataID          'リンク先テーブル識別コード[NSDTextBox]
        Txt_DataInputLastDay    'データ入力日付[NSDTextBox]
        '***********
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' TextBoxCount is Txt_Memo − StartIndex + 1 = 36 − 0 + 1 = 37, which covers slots 0–36,
        ''' including the check-box slots 9–11. Txt_UseKind, Txt_LinkDataID and Txt_DataInputLastDay
        ''' at 37–39 fall outside this count, although MaxIndex still reaches 39.
        ''' </summary>
        TextBoxCount = Txt_Memo - StartIndex + 1
        ''' <summary>
        ''' CheckBoxCount is 11 − 9 + 1 = 3. This holds only while the Chk_ members stay adjacent,
        ''' with Chk_Okurijyou_Otodokesaki first and Chk_Okurijyou_Triatukai last.
        ''' </summary>
        CheckBoxCount = Chk_Okurijyou_Triatukai - Chk_Okurijyou_Otodokesaki + 1
        ''' <summary>
        ''' MaxLinkDataIDCount is 9 + 1 = 10, the number of non-negative link IDs from 0 to 9. The
        ''' two negative IDs are excluded.
        ''' </summary>
        MaxLinkDataIDCount = CInt(NSD_CustomerCommonInfo_LinkDataID.ID_CustomerOtodokeListInfo) + 1
    End Enum


#Region "データ入力情報ファイルクラス"

    'テーブル入力情報リスト
    <XmlRoot(ElementName:="NSDTILII")>
    Public Class NSDTableItemListInputInfoList
        ''' <summary>
        ''' Because XmlElement is placed on an array, XmlSerializer writes each entry as its own
        ''' List element directly under NSDTILII, with no wrapper. Once any member carries Order,
        ''' XmlSerializer requires it on every serialized member, so a new member needs one too.
        ''' </summary>
        <XmlElement(ElementName:="List", Order:=0)>
        Public List As NSDTableItemInputInfo()
        ''' <summary>
        ''' The index arrays follow all List elements as repeated CIndex elements. Each one holds a
        ''' flat run of Items integers.
        ''' </summary>
        <XmlElement(ElementName:="CIndex", Order:=1)>
        Public CtrlIndexNo As NSDTableItemIndexInfo()
    End Class

    'テーブル入力情報
    <XmlRoot(ElementName:="NSDTIII")>
    Public Class NSDTableItemInputInfo
        ''' <summary>
        ''' As array items, the entries are written under the name Items. Their ENT root name
        ''' applies only when an entry is serialized on its own, just as each NSDTableItemInputInfo
        ''' inside the list file appears as List rather than NSDTIII.
        ''' </summary>
        <XmlElement(ElementName:="Items", Order:=0)>
        Public Items As NSDTableItemInputInfo_Entry()
        ''' <summary>
        ''' FileName is neither written nor read by the serializer, so the file itself never
        ''' contains its path. Write_TableInputInfo takes the path as a separate argument.
        ''' </summary>
        <XmlIgnore()>
        Public FileName As String = Nothing
    End Class

    'テーブル入力インデックス情報
    <XmlRoot(ElementName:="NSDTIII2")>
    Public Class NSDTableItemIndexInfo
        ''' <summary>
        ''' Each integer is written as its own Items element, in array order, with no wrapper.
        ''' </summary>
        <XmlElement(ElementName:="Items", Order:=0)>
        Public Items As Integer()
    End Class

    'テーブル項目情報エントリ
    <XmlRoot(ElementName:="ENT")>
    Public Class NSDTableItemInputInfo_Entry

#Region "テーブル項目情報ごとの表示、入力設定"
        ''' <summary>
        ''' The names N00 to N22 identify each value on disk, independently of the field names, so
        ''' renaming a field leaves existing files readable. Changing an ElementName does not:
        ''' XmlSerializer skips unknown elements, and the renamed field keeps its initializer
        ''' default. String members left as Nothing are omitted when written and read back as
        ''' Nothing.
        ''' </summary>
        <XmlElement(ElementName:="N00", Order:=0)>
        Public Str_Name As String = Nothing                                             'テーブル項目情報名称
        <XmlElement(ElementName:="N01", Order:=1)>
        Public Txt_IMEMode As ImeMode = ImeMode.[On]                                    'IMEモード
        <XmlElement(ElementName:="N02", Order:=2)>
        Public Txt_InputString As NSDTextBox.INPUT_STRING = NSDTextBox.INPUT_STRING.ALL  'NSDTextBox：入力可能文字列パターン
        <XmlElement(ElementName:="N03", Order:=3)>
        Public Txt_ReadOnly As Boolean = False                                          'NSDTextBox：読み取り専用（カーソル移動可能、データ入力不可）
        <XmlElement(ElementName:="N04", Order:=4)>
        Public Int_ControlKind As NSD_INPUT_CONTROL_KIND = NSD_INPUT_CONTROL_KIND.Kind_TextBox                                                  'NSDTextBox：コントロール属性

        <XmlElement(ElementName:="N05", Order:=5)>
        Public Int_LinkTableNo As Integer = -1                  'リンクするテーブル番号
        <XmlElement(ElementName:="N06", Order:=6)>
        Public Str_LinkFieldNo As String = Nothing              'リンクするテーブルフィールド番号文字列（CSV）
        <XmlElement(ElementName:="N07", Order:=7)>
        Public Str_LinkDispFieldNo As String = Nothing          'リンクするテーブル表示フィールド番号文字列（CSV）
        <XmlElement(ElementName:="N08", Order:=8)>
        Public Int_LinkSelectStyle As NSD_FIELDINFO_LINK_SELECT_STYLE = NSD_FIELDINFO_LINK_SELECT_STYLE.STYLE_CHANGE    'リンク選択時の動作スタイル

        <XmlElement(ElementName:="N09", Order:=9)>
        Public Int_GroupNo As Integer = -1                          'グループ番号
        <XmlElement(ElementName:="N10", Order:=10)>
        Public Int_MaxInputCount As Integer = 0               '【削除】入力可能文字数【削除】
        <XmlElement(ElementName:="N11", Order:=11)>
        Public Int_InputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL         '入力スタイル
        <XmlElement(ElementName:="N12", Order:=12)>
        Public Int_Specially_InputStyle As NSD_INPUT_SPECIALLY_STYLE = NSD_INPUT_SPECIALLY_STYLE.Style_Nomal  '特殊入力区分 

        ''' <summary>
        ''' Str_InsideName is written as N13, after the input-style settings, even though it sits
        ''' second in NSD_PG_TableFieldInfo. On disk, the element name and Order decide where a
        ''' value goes, not the member's position in either class.
        ''' </summary>
        <XmlElement(ElementName:="N13", Order:=13)>
        Public Str_InsideName As String = Nothing                       'テーブル項目内部名称
        <XmlElement(ElementName:="N14", Order:=14)>
        Public Str_Explanation As String = Nothing              '入力時に表示する説明
        <XmlElement(ElementName:="N15", Order:=15)>
        Public Str_ComboBoxContents As String = Nothing         'コンボボックスコントロールの場合の選択項目文字列
        <XmlElement(ElementName:="N16", Order:=16)>
        Public Int_NecessaryInput As NSD_NecessaryInput_Style = NSD_NecessaryInput_Style.Style_OFF   '必須入力指定では、項目に必須入力あるのかを保持する
        <XmlElement(ElementName:="N17", Order:=17)>
        Public Str_InitValue As String = Nothing                'レコード登録する際の初期値（任意）

        <XmlElement(ElementName:="N18", Order:=18)>
        Public Bln_CtrlDataInput As Boolean = True                        'コントロールデータ入力（True or False）
        <XmlElement(ElementName:="N19", Order:=19)>
        Public Bln_InputPgVisible As Boolean = True                       '入力画面NG表示（True or False）

        <XmlElement(ElementName:="N20", Order:=20)>
        Public Int_HeaderMeisaiStyle As NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown                   'ヘッダー・明細入力スタイル
        ''' <summary>
        ''' Int_FieldNo keeps the -1 default of NSD_PG_TableFieldInfo, so a file without N21 reads
        ''' back with the same unset value used in memory.
        ''' </summary>
        <XmlElement(ElementName:="N21", Order:=21)>
        Public Int_FieldNo As Integer = -1          'フィールド番号（ヘッダー・明細）
        ''' <summary>
        ''' Str_FontName is the only member here with a string default other than Nothing. A file
        ''' written before N22 existed reads back with this font name, not Nothing.
        ''' </summary>
        <XmlElement(ElementName:="N22", Order:=22)>
        Public Str_FontName As String = "MS UI Gothic"
#End Region
    End Class

#End Region

End Class
