' Declares the data holders and enums used by the unit-price form, and fills and drives its
' ListView. LV_AddOneLine turns one NSD_PG_LV_SORT_DATA_INFO record into a row: three text
' columns, then the price strings built from the record's NSDTbl_Tanka, with the record ID kept in
' the row's Tag. Pressing Enter or double-clicking a selected row both go through
' Btn_Edit.PerformClick, so editing has a single entry point. The selection also switches
' Btn_Delete on and off, and a per-column flag array can stop columns from being resized.
Option Strict On
Option Explicit On

Imports NSD_DenpyoDataInfo
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSDDataFile

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

#Region " クラス定数・構造体 "

#Region " クラス定数用構造体 "


    ''' <summary>選択している項目情報</summary>
    Public Class NSD_PG_SELECT_STD_INFO
        Public Str_Name As String = Nothing
        Public Int_Style As NSDTbl_Tanka.NSD_TANKA_DATA_STYLE = NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer

        ''' <summary>
        ''' A ComboBox shows an object through ToString, so Cmb_SelectStd lists these items by
        ''' Str_Name; LV_AddOneLine casts its SelectedItem back to this class.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.Str_Name
        End Function
    End Class

    ''' <summary>データ取得書き込み情報</summary>
    Friend Class NSD_PG_DataReadWriteInfo
        Implements ICloneable

        Friend Obj_ClsData() As Object = Nothing                               'データクラス
        Friend Int_TableFileNoList() As NSD_FILE_NO = Nothing                  'テーブルファイルNo
        Friend Int_LinkDataInfo() As NSD_CustomerCommonInfo_LinkDataID = Nothing '外部キー

        ''' <summary>クラスの複製を作成する</summary>
        Public Overloads Function Clone() As NSD_PG_DataReadWriteInfo
            ' MemberwiseClone copies only the fields, so the clone and the original share the same
            ' three arrays; changing an element through one is seen through the other.
            Return DirectCast(Me.MemberwiseClone, NSD_PG_DataReadWriteInfo)
        End Function
        ''' <summary>
        ''' The interface member is private and hands off to the typed Clone, so callers get
        ''' NSD_PG_DataReadWriteInfo without a cast.
        ''' </summary>
        Private Function IClone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

    End Class

    ''' <summary>テキストボックス　整列情報</summary>
    Public Class NSD_PG_Text_MaintenanceInfo
        Public Int_CtrlStyle As NSD_D_DDI_ITEM_CTRL_STYLE = NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing  'コントロールスタイル

        ''' <summary>
        ''' -1 in both index fields means no item or text has been chosen yet.
        ''' </summary>
        Public Int_ItemIndex As Integer = -1        '項目Index
        Public Int_TextIndex As Integer = -1        'テキストIndex
        Public Cls_TextList As ArrayList = Nothing  'テキストデータ
        Public Cls_CtrlList As ArrayList = Nothing  'コントロールデータ
        Public Cls_Item As NSD_DDI_DCI_Item = Nothing   '対象の項目情報
    End Class

    ''' <summary>データセット用構造体（伝票数・データファイル種別）</summary>
    Public Class NSD_PG_SettingInfo
        Public Int_SelectNo As Integer = 0 '選択している画面No
        Public Int_DataFileStyle As NSD_DenpyouSettingFileInfo.NSD_DENPYOU_READ_DATA_FILE_STYLE

    End Class

    ''' <summary>出力場所情報</summary>
    Public Class NSD_PG_MaintenanceCtrlSettingInfo
        Public Int_CStyle As NSDControlMove.NSD_CM_Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

        Public Cls_DKind As NSD_OneTableCtrlInfo = Nothing
        Public Ctrl_TabPage As TabPage = Nothing
        Public Int_MIndex As Integer = 0
        Public Int_TxtBoxIndex As Integer = 0
        Public Int_CheckBoxIndex As Integer = 0
        Public Int_CmbBoxIndex As Integer = 0
        Public Int_SkipGroupNo As Integer = -1
        Public Int_SIndex As Integer = 0
    End Class

    ''' <summary>タグチェック項目情報</summary>
    Public Class NSD_PG_TagItemSize
        Public Bln_SetOk As Boolean = False              'セットOK（TRUE：数値をセット FALSE：未処理）
        Public SetBound() As Boolean                    'セット済み（TRUE：セット済み FALSE：未セット）
        Public Bounds() As Rectangle                    'RECT構造体情報
        ''' <summary>
        ''' -1 in these size fields, and in Sng_Height, means not yet measured; Bln_SetOk records
        ''' whether values have been set.
        ''' </summary>
        Public Int_TabWakuWidth As Integer = -1         '縦線幅
        Public Int_AfterSpaceX As Integer = -1          '２項目目開始位置
        Public Int_AfterSpaceWidth As Integer = -1      '２項目間スペース幅
        Public Sng_Height As Single = -1                'Height
    End Class
    Public Class NSD_PG_CustomerWriteDataInfo
        Public Int_DataKind As NSD_CUSTOMER_KIND = NSD_CUSTOMER_KIND.KIND_UNKNOWN   '書き込み対象のデータ種別　（選択してある種別）
        Public Obj_Data As Object = Nothing                                         '書き込みデータ
    End Class

    ''' <summary>
    ''' One ListView row's source data; LV_AddOneLine stores Int_RecodeID in the row's Tag so
    ''' handlers can find the record again.
    ''' </summary>
    Public Class NSD_PG_LV_SORT_DATA_INFO
        Public Int_RecodeID As Long = 0 'データID
        Public Str_GroupKbun As String = Nothing
        Public Str_No As String = Nothing
        Public Str_Name As String = Nothing
        Public Cls_Tanka As NSDTbl_Tanka = Nothing
    End Class

#End Region

#Region "列挙定数"


    ''' <summary>列挙定数（リストビュー列番号）</summary>
    Public Enum NSDColumnsNo As Integer
        ''' <summary>
        ''' The values must follow the order in which LV_AddOneLine adds columns: three text columns
        ''' (0 to 2), then 21 price subitems from its loop (3 to 23), giving 24 columns in all.
        ''' </summary>
        Columns_GroupKbn         ' 列No     0
        Columns_No                '          1
        Columns_Name              '          2
        Columns_CheckGentanka     '          3    チェック
        Columns_GentankaValue1               '          4
        Columns_GentankaValue2               '          5
        Columns_GentankaValue3               '          6
        Columns_GentankaValue4               '          7
        Columns_GentankaValue5              '          8
        Columns_TankaValue1              '          9
        Columns_TankaIrisuu1             '          10
        Columns_TankaValue2              '          11
        Columns_TankaIrisuu2             '          12
        Columns_TankaIrisuu2_1             '          13
        Columns_TankaValue3          '          14
        Columns_TankaIrisuu3                '          15
        Columns_TankaIrisuu3_2                '          16
        Columns_TankaValue4                '          17
        Columns_TankaIrisuu4               '          18
        Columns_TankaIrisuu4_3               '          19
        Columns_TankaValue5               '          20
        Columns_TankaIrisuu5               '          21
        Columns_TankaIrisuu5_4             '          22
        Columns_TaxKbn         '          23

        ''' <summary>
        ''' MaxIndex has the same value as Columns_TaxKbn, 23, which is the last column index.
        ''' </summary>
        MaxIndex = 23               '最終列No
    End Enum
    Friend Enum NSD_PG_CtrlTableInfo As Integer
        Table_Unknown = -1
        Table_CustomerCommonInfo = 0 'テーブル（得意先）
        ''' <summary>
        ''' Both table entries have the value 0, so the two names compare as equal.
        ''' </summary>
        Table_GoodsCommonInfo = 0 '品名情報テーブル

        MaxIndex = 0
    End Enum

#End Region

#Region "プライベート変数"


#End Region

#End Region

#Region "LV Data"

    ''' <summary>
    ''' リストビューデータ一行追加
    ''' </summary>
    ''' <param name="ObjVal_Data"></param>
    ''' <remarks></remarks>
    Private Sub LV_AddOneLine(ByVal ObjVal_Data As NSD_PG_LV_SORT_DATA_INFO)

        ' Any exception ends the method without a message; a row that Items.Add has already
        ' inserted stays in the list with the subitems added so far.
        Try
#Region "コードチェック"
            ' If nothing is selected, SelectedItem is Nothing and no row is added; an item of
            ' another type makes CType throw, which the Catch swallows.
            Dim ClsSelectStd As NSD_PG_SELECT_STD_INFO = CType(Cmb_SelectStd.SelectedItem, NSD_PG_SELECT_STD_INFO)
            If ClsSelectStd Is Nothing Then Exit Sub

#End Region
            With ObjVal_Data
                Dim ClsTanka As NSDTbl_Tanka = .Cls_Tanka

                Dim CodeName As String = Nothing

                Dim info As ListViewItem = Nothing


                With LV_Data

                    ' Items.Add with text creates the row and fills column 0; each SubItems.Add
                    ' then fills the next column in NSDColumnsNo order.
                    info = .Items.Add(ObjVal_Data.Str_GroupKbun)
                    info.SubItems.Add(ObjVal_Data.Str_No)
                    info.SubItems.Add(ObjVal_Data.Str_Name)

                    Dim tanka As NSD_DenpyoDataInfo.NSD_TankaInfo = New NSD_DenpyoDataInfo.NSD_TankaInfo
                    ' The loop covers i = 0 to 21 and skips 8, so it adds 21 subitems; the row
                    ' ends with columns 0 to 23. Each remaining i is cast to NSD_TANAKA_STYLE to
                    ' choose which string GetTankaString returns.
                    For i As Integer = 0 To 21
                        Select Case i
                            Case 8
                            Case Else
                                CodeName = tanka.GetTankaString(ClsTanka, CType(i, NSD_DenpyoDataInfo.NSD_TankaInfo.NSD_TANAKA_STYLE), True)
                                info.SubItems.Add(CodeName)
                        End Select
                    Next

                    ' The ID is stored as a boxed Long, so code that reads Tag must unbox it as
                    ' Long.
                    info.Tag = ObjVal_Data.Int_RecodeID
                End With

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter works only when a row is selected, and then it does the same as a double-click.
    ''' </summary>
    Private Sub LV_Data_KeyDown(sender As Object, e As KeyEventArgs) Handles LV_Data.KeyDown
        Try

            Select Case e.KeyCode
                Case Keys.Enter
                    With LV_Data
                        If .SelectedItems IsNot Nothing AndAlso .SelectedItems.Count > 0 Then
                            Btn_Edit.PerformClick()
                        End If
                    End With
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The selection check stops an empty-area double-click from opening the editor with nothing
    ''' chosen.
    ''' </summary>
    Private Sub LV_Data_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LV_Data.MouseDoubleClick
        Try
            With LV_Data
                If .SelectedItems IsNot Nothing AndAlso .SelectedItems.Count > 0 Then
                    Btn_Edit.PerformClick()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LV_Data_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LV_Data.SelectedIndexChanged
        Try
            ' Delete is enabled exactly when at least one row is selected, and this runs again on
            ' every selection change.
            If LV_Data.SelectedItems Is Nothing OrElse LV_Data.SelectedItems.Count = 0 Then
                Btn_Delete.Enabled = False
            Else
                Btn_Delete.Enabled = True

            End If

        Catch ex As Exception

        End Try
    End Sub



    Private Sub LV_Data_ColumnWidthChanging(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles LV_Data.ColumnWidthChanging
        ' BlnCls_ColumsWidthLock is read by column index, so it needs an entry for every column up
        ' to NSDColumnsNo.MaxIndex; this handler has no Try block. Setting Cancel keeps a locked
        ' column at its current width.
        If Me.BlnCls_ColumsWidthLock(e.ColumnIndex) Then
            e.Cancel = True
            e.NewWidth = 0
        End If

    End Sub


#End Region

End Class
