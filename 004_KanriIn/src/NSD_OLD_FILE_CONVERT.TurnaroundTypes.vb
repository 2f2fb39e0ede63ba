' Declares the data shapes used when a data layout file is read into objects. These are a header
' record, two enums of item positions, the per-item record filled by GetOldDataDataLayOutType, the
' ledger condition records filled by GetOldDataLayOutType2_2 and GetOldDataLayOutType2_1, a sort
' item holder and the conversion error numbers. The record classes are plain field holders whose
' fields match, in name and order, what those readers assign, but the byte layout is fixed by the
' readers, not by these declarations. NSD_OLD_ALL_DATA_LAYOUT_TYPE allocates one item record per
' NSD_ItemIndex slot. OldData_DataLayoutSetNo numbers a longer item list, so values must be mapped
' between the two enums rather than reused.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable
#Region "データレイアウトファイルオブジェクト変換用"
    Partial Public Class NSD_DataLayout_Turnaround
        Implements IDisposable
        '削除分===================================================================================================
        Public Class NSD_OLD_DATA
            Implements IDisposable
            ''' <summary>
            ''' Every scalar field here starts at zero, False or Nothing. Only the three arrays are
            ''' created, by the constructor.
            ''' </summary>
            Public Int32_FileVersion As Integer = 0 'ファイルバージョン
            ''' <summary>
            ''' データレイアウトをチェックを行うための文字列設定(その０・その１共通)
            ''' </summary>
            Public Str_CheckString As String = Nothing
            Public Int32_PrintDenpyou As Integer = 0 '印字伝票種類
            Public Int32_FileKind As Integer = 0 'ファイル種類
            Public Int32_LayOutKind As Integer = 0 'データレイアウトファイル種類　1=その０　2=その１
            ''' <summary>
            ''' 印字開始行
            ''' </summary>
            Public Int32_SkipRow As Integer = 0
            ''' <summary>
            ''' 印字開始列
            ''' </summary>
            Public Int32_SkipByte As Integer = 0
            Public Int32_HasuuSyori As Integer = 0 '端数処理区分('Ver00.01.07から追加)
            ''' <summary>
            ''' 標準書式名称(ログファイル出力時に追加)
            ''' </summary>
            ''' <remarks></remarks>
            Public Int32_StdDenpyou As Integer = 0

            ''' <summary>
            ''' Csvデータ時、伝票データをチェックするしないの情報
            ''' </summary>
            ''' <remarks></remarks>
            Public Int32_CsvDenpyoDataCheck As Integer = 0

            Public Int16_OneRecordSize As Short = 0 '''１レコードサイズ作り直し用

            Public Int16_CrLf_Kind As Short = 0 '改行区分 (1=CR 2=LF 3=CR+LF)
            ''' <summary>
            ''' 端数処理区分(CYRIBEXGlobalModule.vb参照)
            ''' </summary>
            Public Int16_HasuuSyoriKind As Short = 0 '端数処理区分
            ''' <summary>
            ''' Having no initializer, this field still starts at 0, the default for Short, like its
            ''' neighbours.
            ''' </summary>
            Public Int16_TorihikisakiReadData As Short '仕入先データ読込区分
            ''' <summary>
            ''' 明細行の空行が登録されているかをチェック
            ''' </summary>
            Public Bln_MeisaiSpaceLineCheck As Boolean = False '明細行の空行が登録されているかをチェック
            ''' <summary>
            ''' 明細行の空行
            ''' </summary>
            Public Str_MeisaiSpaceLine() As String = Nothing '明細行の空行
            Public Int16_TeiseiGoukeiCalcKind As Short = 0 '訂正伝票時、合計計算対象にマイナスの伝票を追加するか追加しないか
            ''' <summary>
            ''' 解約線スタイル選択
            ''' </summary>
            ''' <remarks></remarks>
            Public Int16_CancellationlineStyle As Short = 0 '0=UnKnown 1=2=3=4=5=
            '解約線の処理方法を変更('Ver00.0223から追加
            Public Bln_OneCancellationlineStyle() As Boolean '解約利用区分(０＝しない　１＝する) 行以内
            ''' <summary>
            ''' 解約利用区分(０＝しない　１＝する) データ全体に対して
            ''' </summary>
            ''' <remarks></remarks>
            Public Bln_AllCancellationlineStyle() As Boolean '解約利用区分(０＝しない　１＝する) データ全体に対して
            ''' <summary>
            ''' 解約利用区分をする場合もっとも左上の場所に印字する場合に数値金額ゼロならば印字するカ否か
            ''' (金額項目のみ関係)
            ''' </summary>
            ''' <remarks></remarks>
            Public Int16_CancellationZeroPrint As Short = 0 '解約利用区分をする場合もっとも左上の場所に印字する場合に数値金額ゼロならば印字するカ否か

            ''' <summary>
            ''' 特殊な金額表示をする場合
            ''' </summary>
            ''' <remarks></remarks>
            Public Bln_OverFlowNotPrint As Boolean = False
            ''' <summary>
            ''' 原単価の小数点表示(table定義書の項目の小数点より１桁分多く表示する)
            ''' </summary>
            ''' <remarks></remarks>
            Public Int16_GenTankaDecimalPointPrintStyle As Short = 0
            ''' <summary>
            ''' 数量の小数点表示(table定義書の項目の小数点より１桁分多く表示する)
            ''' </summary>
            ''' <remarks></remarks>
            Public Int16_SuuryouDecimalPointPrintStyle As Short = 0

            ''' <summary>
            ''' CSVデータ(伝票No)チェック未チェック時不査
            ''' </summary>
            ''' <remarks>CSVデータ(伝票No)チェック未チェック時不査
            '''-1の場合、探し(カーソル表示)のデータチェック未チェック時作成復元ファイルデータは不査
            ''' Ver00.01.37から追加</remarks>
            Public Bln_CsvNoCheckDummyOn As Boolean = False
            ''' <summary>
            ''' 金額項目 0の場合は印字を行う・行わない
            ''' Ver00.01.48から追加
            ''' </summary>
            ''' <remarks></remarks>
            Public Byte_MoneyZeroPrint As Byte = 0
            ''' <summary>
            ''' データレイアウトファイルのItem_No_SetNo.Cが訂正ありで自動設定かを設定する
            ''' </summary>
            ''' <remarks></remarks>
            Public Byte_TeiseiAriAutoSet As Byte = 0
            ''' <summary>
            ''' 訂正伝票を合計する場合には上下同文字もしくは数値が一致した場合を伝票と認識するかチェックするか
            ''' </summary>
            ''' <remarks></remarks>
            Public Byte_CheckTeiseiSuu As Byte = 0
            ''' <summary>
            ''' CSV-CTL,SEN-CTL,EPC-CTL,BCQ-CTL,POC-CTLの各ユニコード設定
            ''' </summary>
            ''' <remarks></remarks>
            Public Byte_Csv_DirectState As Byte = 0
            Public Sub New() 'コンストラクタ
                Try
                    ' Str_MeisaiSpaceLine gets two slots, indexes 0 and 1, both Nothing until
                    ' assigned. Indexing beyond 1 throws IndexOutOfRangeException.
                    ReDim Str_MeisaiSpaceLine(2 - 1)
                    ' Both cancellation arrays get 21 Boolean slots, indexes 0 to 20, all False.
                    ' Because they are sized alike, an index that is valid for one is valid for
                    ' the other.
                    ReDim Bln_OneCancellationlineStyle(21 - 1)
                    ReDim Bln_AllCancellationlineStyle(21 - 1)
                Catch ex As System.Exception
                End Try
            End Sub

            ''' <summary>
            ''' Only the three arrays are released, and the scalar fields keep their values. Nothing
            ''' in this class recreates the arrays, so indexing them after Dispose throws
            ''' NullReferenceException. A second call has the same effect as the first.
            ''' </summary>
            Public Overridable Sub Dispose() Implements IDisposable.Dispose
                Try
                    'この中で、このオブジェクトに対してのみ必要な（一応）後片付けを行う（全てのメンバーがオブジェクトの場合）
                    Str_MeisaiSpaceLine = Nothing
                    Bln_OneCancellationlineStyle = Nothing
                    Bln_AllCancellationlineStyle = Nothing
                Catch ex As System.Exception
                End Try
            End Sub

        End Class

#Region "データレイアウトファイル2種類２種類目用"
#Region "Enumeration"
        ''' <summary>
        ''' UnKnown is -1, so DataCheck0 is 0 and each later member counts up by one. MaxIndex is an
        ''' alias of DataCheck2 (81), not an extra member. This enum has TokuisakiNo, SyouhinNo and
        ''' PrintKind, which NSD_ItemIndex lacks. The two agree only up to E_2 (17): Syamei is
        ''' 19 here but 18 there, and TotalSuu_0 is 52 here but 50 there. Casting one to the other
        ''' by integer value maps items to the wrong slot, so convert by member name.
        ''' </summary>
        Public Enum OldData_DataLayoutSetNo
            ''' <summary>
            ''' At −1, UnKnown lies outside every array, so using it as an index throws.
            ''' </summary>
            UnKnown = -1
            DataCheck0
            A_0
            A_1
            A_2
            B_0
            B_1
            B_2
            C_0
            C_1
            C_2
            D_0
            D_1
            D_2
            Teisei
            JituDay
            E_0
            E_1
            E_2
            ''' <summary>
            ''' TokuisakiNo (18) has no counterpart in NSD_ItemIndex. From here on, each member is
            ''' one higher than the member of the same name there.
            ''' </summary>
            TokuisakiNo
            Syamei
            Tenmei
            MiseCode
            Bunrui
            DenpyouKBN
            DenpyoNo
            TorihikiCode
            Torihikisaki_0
            Torihikisaki_1
            Torihikisaki_2
            HatyuDay
            NouhinDay
            Bin
            ''' <summary>
            ''' SyouhinNo (32) is the second member without a counterpart. From HinName on (33 here,
            ''' 31 there), the gap grows to two.
            ''' </summary>
            SyouhinNo
            HinName
            Kikaku
            SyouhinCode_0
            SyouhinCode_1
            Color
            IriSuu
            Size
            ''' <summary>
            ''' CaseType sits where NSD_ItemIndex has Index_Case. Likewise UriKin_0/1 sit where it
            ''' has Index_SellPrice_0/1, and TotalKin_0/1 where it has Index_TotalPrice_0/1. A plain
            ''' name match finds no partner for these five.
            ''' </summary>
            CaseType
            Unit
            Suuryo_0
            Suuryo_1
            Hikiai
            KBN
            GenTanka
            GenkaPrice_0
            GenkaPrice_1
            UriTanka
            UriKin_0
            UriKin_1
            TotalSuu_0 '20101112 Suuryo_0_0
            TotalSuu_1 '20101112 Suuryo_0_1
            TotalGenkaPrice_0
            TotalGenkaPrice_1
            TotalKin_0
            TotalKin_1
            ''' <summary>
            ''' PrintKind (58) is the third member without a counterpart. From F_0 on (59 here, 56
            ''' there), the gap is three, so DataCheck2 ends at 81 against 78, and values 79 to 81
            ''' would be out of range for Cls_Item.
            ''' </summary>
            PrintKind
            F_0
            F_1
            G_0
            G_1
            G_2
            H_0
            H_1
            I_0
            I_1
            I_2
            J_0
            J_1
            J_2
            K_0
            K_1
            K_2
            L_0
            L_1
            L_2
            L_3
            L_4
            DataCheck1
            DataCheck2
            ''' <summary>
            ''' A loop from 0 To MaxIndex visits 82 values, DataCheck0 through DataCheck2, and never
            ''' reaches UnKnown.
            ''' </summary>
            MaxIndex = DataCheck2
        End Enum
#End Region
#Region "変換後のデータレイアウトクラス"
        ''' <summary>
        ''' Holds one item record, filled field by field by GetOldDataDataLayOutType in exactly this
        ''' declaration order. Adding or moving a field here changes nothing that is read unless
        ''' that reader changes with it.
        ''' </summary>
        Public Class NSD_OLD_DATA_LAYOUT_TYPE '変換前用(ver3進んだためVer4ではいらない)
            Public Int16_DataNo As Short = 0
            Public Bln_Use As Boolean = False
            Public Str_Name As String = Nothing
            Public Str_FixValue As String = Nothing
            Public Bln_CalcItem As Boolean = False
            Public Bln_Calc As Boolean = False
            Public Int32_StartNo As Integer = 0
            Public Int32_KetaSuu As Integer = 0
            Public Bln_DesimalKetaCheck As Boolean = False
            Public Int32_DesimalKetaSuu As Integer = 0
            Public Bln_No As Boolean = False
            Public Bln_Zero As Boolean = False
            Public Bln_ZeroIsNull As Boolean = False
            Public Bln_AddData As Boolean = False
            Public Int32_AddSpaceCount As Integer = 0
            Public Int32_StartNo2 As Integer = 0
            Public Int32_KetaSuu2 As Integer = 0
            '↓↓V20.07.2019追加　秘書に数字をもっていかれました
            Public Int16_AddSpaceStrStyle As Short = 0 '0=片側　1=両サイド
            Public Int16_Int_GetStyle0 As Short = 0 '集計単位(取得方法分類) 0=使用  1=金額  2=内容  3=数量
            Public Int16_Int_GetStyle1 As Short = 0 '集計単位(取得方法分類) 0=使用  1=金額  2=内容  3=数量
            '↓↓Ver00.01.20 合計数字おまけ
            Public Int16_Dummy As Short = 0
            Public Int32_Dummy0 As Integer = 0
            Public Int32_Dummy1 As Integer = 0
            Public Int32_Dummy2 As Integer = 0
            Public Int32_Dummy3 As Integer = 0

            Public Sub New()
            End Sub
        End Class

        ''' <summary>
        ''' This holds one item record per NSD_ItemIndex slot. Cls_Item is indexed by that
        ''' enum, not by OldData_DataLayoutSetNo.
        ''' </summary>
        Public Class NSD_OLD_ALL_DATA_LAYOUT_TYPE
            Implements IDisposable
            ''' <summary>
            ''' データ部
            ''' </summary>
            ''' <remarks></remarks>
            Public Cls_Item() As NSD_OLD_DATA_LAYOUT_TYPE = Nothing

            ''' <summary>
            ''' 0=データレイアウト1　1=データレイアウト2 2=データレイアウト3
            ''' (解約と更新のデータレイアウトをユニコード対応のためフッター部分へ変更)
            ''' </summary>
            ''' <remarks></remarks>
            Public BlnCls_Footer As Boolean = False
            ''' <summary>
            ''' 項目名
            ''' </summary>
            ''' <remarks></remarks>
            Enum NSD_ItemIndex
                ''' <summary>
                ''' The values start at 0 with no UnKnown member, so each one can be used directly
                ''' as an index into Cls_Item.
                ''' </summary>
                Index_DataCheck0 = 0
                Index_A_0 '会社名
                Index_A_1 '会社郵便番号
                Index_A_2 '会社住所(1行目)
                Index_B_0 '作成日付
                Index_B_1 '作成日付カタカナ
                Index_B_2 '作成日付和暦
                Index_C_0 '帳簿ページ
                Index_C_1 '帳簿ページカタカナ
                Index_C_2 '帳簿ページ和暦
                Index_D_0 '印字日付
                Index_D_1 '印字日付カタカナ
                Index_D_2 '印字日付和暦
                Index_Teisei
                Index_JituDay
                Index_E_0 '実施日付
                Index_E_1 '実施日付カタカナ
                Index_E_2 '実施日付和暦
                Index_Syamei '社名
                Index_Tenmei '店名
                Index_MiseCode
                Index_Bunrui
                Index_DenpyouKBN
                Index_DenpyoNo
                Index_TorihikiCode
                Index_Torihikisaki_0 '取引先
                Index_Torihikisaki_1 '取引先カナ
                Index_Torihikisaki_2 '取引先電話番号
                Index_HatyuDay
                Index_NouhinDay
                Index_Bin
                Index_HinName
                Index_Kikaku
                Index_SyouhinCode_0 'Kotei
                Index_SyouhinCode_1
                Index_Color
                Index_IriSuu
                Index_Size
                Index_Case
                Index_Unit
                Index_Suuryo_0
                Index_Suuryo_1
                Index_Hikiai
                Index_KBN
                Index_GenTanka
                Index_GenkaPrice_0
                Index_GenkaPrice_1
                Index_UriTanka
                Index_SellPrice_0
                Index_SellPrice_1
                Index_TotalSuu_0
                Index_TotalSuu_1
                Index_TotalGenkaPrice_0
                Index_TotalGenkaPrice_1
                Index_TotalPrice_0
                Index_TotalPrice_1
                Index_F_0 '担当者
                Index_F_1 '担当者電話番号
                Index_G_0 '商品名(解約用)
                Index_G_1
                Index_G_2
                Index_H_0 '社員CD
                Index_H_1
                Index_I_0 '取引先(解約用)
                Index_I_1
                Index_I_2
                Index_J_0 '解約理由
                Index_J_1
                Index_J_2
                Index_K_0 '詳細内容
                Index_K_1
                Index_K_2
                Index_L_0 '解約情報(承認No,本人確認No,証明種類)
                Index_L_1
                Index_L_2
                Index_L_3
                Index_L_4
                Index_DataCheck1
                Index_DataCheck2
                ''' <summary>
                ''' MaxIndex equals Index_DataCheck2, which is 78, so it names the last slot and not
                ''' a count.
                ''' </summary>
                MaxIndex = Index_DataCheck2
            End Enum
            Public Sub New()
                Try
                    ' ReDim takes an upper bound, so MaxIndex 78 yields 79 slots, 0 to 78.
                    ReDim Cls_Item(NSD_ItemIndex.MaxIndex)
                    Dim i As Integer = Nothing
                    ' Each slot gets its own empty record. GetOldDataDataLayOutType, when given a
                    ' slot, therefore finds it not Nothing and overwrites its fields instead of
                    ' creating a new record.
                    For i = 0 To Cls_Item.Length - 1
                        Cls_Item(i) = New NSD_OLD_DATA_LAYOUT_TYPE
                    Next
                Catch ex As Exception
                End Try
            End Sub
            Public Overridable Sub Dispose() Implements IDisposable.Dispose
                Try
                    ' Clearing each slot before dropping the array also empties the array for any
                    ' other holder of the same reference. A second call finds Cls_Item Nothing and
                    ' does nothing.
                    If Cls_Item Is Nothing = False Then
                        Dim i As Integer = Nothing
                        For i = 0 To Cls_Item.Length - 1
                            Cls_Item(i) = Nothing
                        Next
                        Cls_Item = Nothing
                    End If
                Catch ex As Exception
                End Try
            End Sub
        End Class

        '元帳データレイアウト
        '2.項目名定義
        Public Class NSD_OLD_DATA_LAYOUT_TYPE_2_1 '変換前用(ver3進んだためVer4ではいらない)
            Public Int16_DataSetNo As Short = 0
            Public Int16_DataSortNo As Short = 0
            Public Str_JyouKen As String = Nothing
            Public Int16_RunKbn_0 As Short = 0
            Public Int16_RunKbn_1 As Short = 0
            Public Int16_AiteNo_0 As Short = 0
            Public Int16_AiteNo_1 As Short = 0
            Public Str_Vaule_0 As String = Nothing
            Public Str_Vaule_1 As String = Nothing
            Public Sub New()
            End Sub
        End Class

        Public Class NSD_OLD_DATA_LAYOUT_TYPE_2_2 '変換前用(ver3進んだためVer4ではいらない)
            ''' <summary>
            ''' When this count is positive, Cls_LayOut2 has exactly this many entries. Otherwise
            ''' Cls_LayOut2 is not touched and stays Nothing on a new object, so test it before
            ''' looping.
            ''' </summary>
            Public Int32_DataCount As Integer = 0
            Public Cls_LayOut2() As NSD_OLD_DATA_LAYOUT_TYPE_2_1 = Nothing
            Public Sub New()
            End Sub
        End Class
#End Region

#End Region
    End Class

    'Class CYRIBEX_DataLayout_SortItem削除分=============================================================================================

    Public Class NSD_OLD_DATA_SORT_ITEM
        ''' <summary>
        ''' The old and new values are typed Object, so any record type can be stored, and a caller
        ''' must cast when it reads them back.
        ''' </summary>
        Public IntCls_IndexNo As Integer
        Public IntCls_HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
        Public ObjCls_OldData As Object
        Public ObjCls_NewData As Object
        Public Sub New()
            ' Assigning Nothing to an Integer stores 0, so a new item starts with index 0.
            IntCls_IndexNo = Nothing
            IntCls_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            ObjCls_OldData = Nothing
            ObjCls_NewData = Nothing
        End Sub
    End Class
#End Region

#Region "Enumeration"
    ''' <summary>
    ''' Only ERR_NOERR is zero, so any nonzero member marks one of the failure cases.
    ''' </summary>
    Public Enum NSD_ERR_NO
        ERR_NOERR = 0
        ERR_NOT_DataLayoyFile = 10       'データレイアウトファイルではない
        ERR_NOT_ReadVersion = 50         '指定されたバージョンでは読み込めない
        ERR_NOT_Read = 100
        '============================================
    End Enum
#End Region
End Class
