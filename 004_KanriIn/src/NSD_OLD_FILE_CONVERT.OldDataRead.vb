' Decodes the fixed binary layout of an old-format form definition held in the byte array
' DataLayout, and reads fixed-size records from old data files into memory. Each parser walks a
' byte offset passed ByRef. It starts from the caller's offset (GetOldDataHeader always starts
' from zero), reads each field in a fixed order and hands back the offset past its block, so the
' calls must follow the order in which the blocks appear. GetOldDataAllDataLayOutType repeats
' GetOldDataDataLayOutType once per item and then reads a footer flag; GetOldDataLayOutType2_2
' does the same with GetOldDataLayOutType2_1 for a counted list. The two record readers seek to a
' 1-based record number times the record size and retry on exceptions, sleeping
' IntPub_FileReadWriteRetryTime between attempts.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Threading

Partial Public Class NSD_OLD_FILE_CONVERT
	Implements IDisposable

	'帳票データの先頭に印字対象伝票データが存在する。
	'	0:売上, Cst_Prn_MITS_Uriage
	' 	1:仕入, Cst_Prn_MITS_Sire
	'	2:仮売上, Cst_Prn_MITS_Kari_Uriage
	'	3:仮仕入, Cst_Prn_MITS_Kari_Sire
	'	4:返品, Cst_Prn_MITS_Henpin
	' 	5:サンプル, Cst_Prn_MITS_Sample
	' 	6:見積, Cst_Prn_MITS_Miseki
	'   7:発注書
	'	8:家具
	'	9:貸出
	'	10:行再
	'	11:タイプC

	Class NSD_OLD_DATA
		Implements IDisposable

        'ファイルバージョン
        Public Int32_FileVersion As Integer = 0
        '整合性チェック。データ書き込み時、以下の3つの文字"JET"が設定
        Public Str_CheckString As String = Nothing
        '印字対象伝票
        Public Int32_PrintDenpyou As Integer = 0
        'ファイルの種類
        Public Int32_FileKind As Integer = 0
        '帳票レイアウトの種類
        Public Int32_LayOutKind As Integer = 0
        '行の飛ばし方、レコード飛ばし方
        Public Int32_SkipRow As Integer = 0
        Public Int32_SkipRecordCount As Integer = 0
        '端数処理の設定
        Public Int32_HasuuSyori As Integer = 0
        'NSDワープロの標準伝票を作成するかのフラグ
        Public Int32_StdDenpyou As Integer = 0
        'ファイル変換時、伝票データ（0.005.00.txt）の内容チェック
        Public Int32_CsvDenpyoDataCheck As Integer = 0
        '１レコード（１行）の長さ
        Public Int16_OneRecordSize As Short = 0
        'RS232Cの改行コード
        Public Int16_CrLf_Kind As Short = 0
        ''' <summary>
        ''' Read only so that the header offset moves past its two-byte slot.
        ''' </summary>
        Public Int16_Dummy As Short = 0
        ''' <summary>
        ''' Raw Int16 from the header slot after Int16_Dummy; it is kept as a number, not turned
        ''' into a Boolean like the neighbouring flags.
        ''' </summary>
        Public Int16_TorihikisakiReadData As Short
        'メモリ中、明細情報、空行のチェック処理をするか
        Public Bln_MeisaiSpaceLineCheck As Boolean = False
        ''' <summary>
        ''' Two entries, filled from two consecutive 25-byte Shift_JIS slots; the text is not
        ''' trimmed, so any padding bytes stay in the strings.
        ''' </summary>
        Public Str_MeisaiSpaceLine() As String = Nothing
        '
        Public Int16_TeiseiGoukeiCalcKind As Short = 0
        '単一罫線の指定
        Public Int16_CancellationlineStyle As Short = 0
        '項目の罫線の形状
        Public Bln_OneCancellationlineStyle() As Boolean
        '
        Public Bln_AllCancellationlineStyle() As Boolean
        'ゼロの罫線印字
        Public Int16_CancellationZeroPrint As Short = 0
        '数値の桁数を超えた値をセットする場合の印字方法。True:“OVER SIZE"と印字する。False:印字しない
        Public Bln_OverFlowNotPrint As Boolean = False
        '
        Public Bln_CsvNoCheckDummyOn As Boolean = False

        '単価、金額は値がゼロの場合は印字する
        Public Bln_TankaKingakuZeroPrint As Boolean = False

        ''' <summary>
        ''' The array sizes set here fix how much the header parser consumes: it reads one Int16 per
        ''' element of each cancel-line array, so changing 21 shifts every field read after them.
        ''' </summary>
        Public Sub New()

            Try
                '罫線の項目数 + 4（Cst_Prn_L_End = 21）
                ReDim Str_MeisaiSpaceLine(2 - 1)
                ReDim Bln_OneCancellationlineStyle(21 - 1)
                ReDim Bln_AllCancellationlineStyle(21 - 1)

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Erase sets each array to Nothing, so a disposed instance can no longer be filled by
        ''' GetOldDataHeader: indexing the arrays throws, the exception is caught and that call
        ''' returns False.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                Erase Str_MeisaiSpaceLine
                Erase Bln_OneCancellationlineStyle
                Erase Bln_AllCancellationlineStyle

            Catch ex As Exception

            End Try
        End Sub

	End Class

	''' <summary>
	''' MITSファイルの先頭に書かれていた値
	''' </summary>
	''' <remarks></remarks>
    Class NSD_OLD_DATA_LAYOUT_TYPE

        'データ番号
        Public Int16_DataNo As Short = 0

        '使用有無
        Public Bln_Use As Boolean = False

        '出力名称
        Public Str_Name As String = Nothing

        '定型値
        Public Str_FixValue As String = Nothing

        'ユーザーは以下の項目は直接設定できない
        '計算項目
        Public Bln_CalcItem As Boolean = False

        '計算有無
        Public Bln_Calc As Boolean = False

        '開始位置
        Public Int16_StartNo As Short = 0

        '桁数
        Public Int16_KetaSuu As Short = 0

        '小数点以下チェック
        Public Bln_DesimalKetaCheck As Boolean = False

        '小数点以下の桁数
        Public Int16_DesimalKetaSuu As Short = 0

        'NO
        Public Bln_No As Boolean = False

        'ゼロ
        Public Bln_Zero As Boolean = False

        'ゼロ取り扱い
        Public Bln_ZeroIsNull As Boolean = False

        'ｽﾍﾟｰｽ追加するか
        Public Bln_AddData As Boolean = False

        '追加するｽﾍﾟｰｽの個数
        Public Int16_AddSpaceCount As Short = 0

        '追加するスペースの開始位置
        Public Int16_StartNo2 As Short = 0
        '追加するスペースを設定する桁数
        Public Int16_KetaSuu2 As Short = 0

        '追加するスペース設定する処理・機能
        '0:通常の使われ方	1: ‘0をセット 2:‘1’をセットなど
        Public Int16_AddSpaceStrStyle As Short = 0

        '文字を抽出するスタイル
        'インデックスなら０、対象文字列なら１が設定される
        Public Int16_Int_GetStyle0 As Short = 0

        '抽出する対象文字列が入り、インデックス0/1共登録されている場合、
        'どちらのインデックス値を使うとスタイル設定が変わる
        Public Int16_Int_GetStyle1 As Short = 0

        ''' <summary>
        ''' This and the four Int32 fields below are read so that each item record keeps its full
        ''' byte count and the offset lands on the next record.
        ''' </summary>
        Public Int16_Dummy As Short = 0

        Public Int32_Dummy0 As Integer = 0
        Public Int32_Dummy1 As Integer = 0
        Public Int32_Dummy2 As Integer = 0
        Public Int32_Dummy3 As Integer = 0

    End Class

    ''' <summary>
    ''' MITSファイルの記録項目を新しいレイアウトに変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Class NSD_OLD_ALL_DATA_LAYOUT_TYPE
        Implements IDisposable

        ''' <summary>
        ''' One entry per item record; when GetOldDataAllDataLayOutType receives an existing
        ''' instance, the length of this array, not IntVal_MaxIndex, decides how many records are
        ''' read.
        ''' </summary>
        Public Cls_Item() As NSD_OLD_DATA_LAYOUT_TYPE

	End Class

    '帳票定義綴りファイルデータの読み込み
    Private Function GetOldDataHeader(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND,
                                      ByRef ClsRef_Old As NSD_OLD_DATA, _
                                      ByRef IntRef_Point As Integer) As Boolean
        ' Returns True only when every header field was read and the print slip type suits
        ' IntVal_Kind; IntRef_Point is output only, since parsing always starts at offset 0 of
        ' DataLayout.
        Dim BlnRtn As Boolean = False
        Try
            Dim IntTmp As Integer = 0
            Dim Int0 As Integer
            ' An existing instance is reused and overwritten field by field, so its arrays must
            ' still have the sizes set by the constructor.
            If ClsRef_Old Is Nothing Then
                ClsRef_Old = New NSD_OLD_DATA
            End If
            IntTmp = 0
            'ファイルバージョン
            ClsRef_Old.Int32_FileVersion = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            '
            ClsRef_Old.Str_CheckString = Chr(DataLayout(IntTmp)) & Chr(DataLayout(IntTmp + 1)) & Chr(DataLayout(IntTmp + 2))
            IntTmp += 3
            '印字対象伝票種類
            ClsRef_Old.Int32_PrintDenpyou = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            ' Rejects a file whose slip type does not belong to the requested header kind; for
            ' example, D_Kagu accepts only 8 and D_Hyakaten02 only 7. A mismatch jumps to the
            ' label with BlnRtn still False and IntRef_Point untouched, while the version, check
            ' string and slip type already stored stay in ClsRef_Old. A kind not listed here
            ' passes without a check.
            Select Case IntVal_Kind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case 0, 1, 2, 3, 4, 5, 6, 15
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case 7
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case 8
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case 9
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case Cst_Prn_D_Gyousai
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case Cst_Prn_D_Type_C
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case Cst_Prn_D_Type_E
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    Select Case ClsRef_Old.Int32_PrintDenpyou
                        Case 13, 14
                        Case Else
                            GoTo GetOldDataHeader_Err
                    End Select
            End Select

            'ファイルの種類
            '帳票
            '0:未設定, 1:在庫, 2:明細
            'CSV
            '0:入力, 1:出力
            ClsRef_Old.Int32_FileKind = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            'レイアウトの種類
            '0:液晶T目, 1:新・液晶T目, 2:ドットT目, 3:汎用T目, 4:承認
            ClsRef_Old.Int32_LayOutKind = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            '行の飛ばし方
            '0:しない, 1:行数で, 2:レコード数で
            ClsRef_Old.Int32_SkipRow = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            '行飛ばしの行数、レコード数
            ClsRef_Old.Int32_SkipRecordCount = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            '端数処理の設定
            '0:四捨五入, 1:切上げ, 2:切り捨て
            ClsRef_Old.Int32_HasuuSyori = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            'My伝票を作成するかチェックフラグ
            ClsRef_Old.Int32_StdDenpyou = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            'ファイル変換時、CSVデータのチェック
            ClsRef_Old.Int32_CsvDenpyoDataCheck = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            '１レコード（１行）の長さ
            ClsRef_Old.Int16_OneRecordSize = ConvertInt16(DataLayout, IntTmp)
            ' After the seven Int32 settings, the header switches to Int16 fields.
            IntTmp += Int16Size

            'RS232Cの改行コード
            '0:改行コード0D, 1:改行コード0D0A
            ClsRef_Old.Int16_CrLf_Kind = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            'ダミー
            ClsRef_Old.Int16_Dummy = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            'RS232C、ファイル入力処理時、パソコン取引先CSVデータを読み込む
            'から、パソコン帳票処理へ直接データを登録している。
            ClsRef_Old.Int16_TorihikisakiReadData = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            'メモリ中、明細情報、空行のチェック処理をするか
            ClsRef_Old.Bln_MeisaiSpaceLineCheck = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            'メモリ中、明細情報が空であると判断する行の文字列
            '空行を判断するデータの文字列①
            ClsRef_Old.Str_MeisaiSpaceLine(0) = Encoding.GetEncoding("Shift_JIS").GetString(DataLayout, IntTmp, 25)
            ' Each pattern string occupies a fixed 25-byte slot whether or not it is full, so the
            ' offset always advances by 25.
            IntTmp += 25
            '空行を判断するデータの文字列②
            ClsRef_Old.Str_MeisaiSpaceLine(1) = Encoding.GetEncoding("Shift_JIS").GetString(DataLayout, IntTmp, 25)
            IntTmp += 25

            '訂正後合計の計算方法
            '0:超過額合計, 1:合計超過額
            ClsRef_Old.Int16_TeiseiGoukeiCalcKind = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '罫線の指定
            '0:なし, 1:単一罫線, 2:すべて罫線, 3:水平罫線, 4:鉛直罫線
            ClsRef_Old.Int16_CancellationlineStyle = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '項目の罫線の形状
            'ini_txtに基づき初期値を設定
            For Int0 = 0 To ClsRef_Old.Bln_OneCancellationlineStyle.Length - 1
                ' The loop count comes from the array length set in the constructor, so this block
                ' consumes 21 Int16 slots.
                ClsRef_Old.Bln_OneCancellationlineStyle(Int0) = CBool2(ConvertInt16(DataLayout, IntTmp), False)
                '罫線の種類数×Int16Size
                IntTmp += Int16Size
            Next Int0

            'ini_txtに基づき初期値を設定
            For Int0 = 0 To ClsRef_Old.Bln_AllCancellationlineStyle.Length - 1
                ' Together with the loop above this takes 42 Int16 slots; with a two-byte
                ' Int16Size that is 84 bytes.
                ClsRef_Old.Bln_AllCancellationlineStyle(Int0) = CBool2(ConvertInt16(DataLayout, IntTmp), False)
                '罫線の種類数×Int16Size
                IntTmp += Int16Size
            Next Int0

            'ゼロの罫線印字
            '0:印字する
            '1:印字しない
            ClsRef_Old.Int16_CancellationZeroPrint = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '数値の桁数を超えた値をセットする場合の印字方法
            ClsRef_Old.Bln_OverFlowNotPrint = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '
            ClsRef_Old.Bln_CsvNoCheckDummyOn = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '単価、金額は値がゼロの場合は印字する
            ClsRef_Old.Bln_TankaKingakuZeroPrint = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '予約領域
            IntTmp += (31 * 2)

            ' The offset returned points past the reserved stretch of 31 two-byte slots; with a
            ' 4-byte Int32Size and a 2-byte Int16Size the whole header spans 257 bytes.
            IntRef_Point = IntTmp
            BlnRtn = True
' The label sits inside the Try, so a validation failure reaches the return with BlnRtn False,
' just as an exception does.
GetOldDataHeader_Err:

        Catch ex As Exception

        Finally
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Reads the item table: one fixed-size record per element of Cls_Item, then an Int16 footer
    ''' flag stored in BlnCls_Footer. Nothing is returned; after an exception the caller's offset
    ''' stays where it was.
    ''' </summary>
    Private Sub GetOldDataAllDataLayOutType(ByVal IntVal_MaxIndex As Integer, _
                                            ByRef ClsRef_Old As NSD_OLD_ALL_DATA_LAYOUT_TYPE, _
                                            ByRef IntRef_Point As Integer)
        Try
            Dim IntTmp As Integer = 0
            Dim Int16Idx As Short = 0
            Dim Int0 As Integer
            Dim Int1 As Integer
            If ClsRef_Old Is Nothing Then
                ClsRef_Old = New NSD_OLD_ALL_DATA_LAYOUT_TYPE
                ' ReDim takes an upper bound, so IntVal_MaxIndex 20 gives 21 items, all created
                ' here before reading starts.
                ReDim ClsRef_Old.Cls_Item(IntVal_MaxIndex)
                For Int1 = 0 To ClsRef_Old.Cls_Item.Length - 1
                    ClsRef_Old.Cls_Item(Int1) = New NSD_OLD_DATA_LAYOUT_TYPE
                Next Int1
            End If
            ' Item records follow one another with no gap, starting exactly at the caller's
            ' offset.
            IntTmp = IntRef_Point
            Int0 = 0
            Int16Idx = 0
            For Int1 = 0 To ClsRef_Old.Cls_Item.Length - 1
                ' Passing the array element ByRef lets GetOldDataDataLayOutType create a missing
                ' item in place. Because that method advances the offset even when a record fails,
                ' the loop stays aligned on the later records.
                GetOldDataDataLayOutType(ClsRef_Old.Cls_Item(Int1), IntTmp)
            Next Int1
            'フッター
            ClsRef_Old.BlnCls_Footer = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size
            ' The offset returned covers every item record plus the footer slot.
            IntRef_Point = IntTmp

        Catch ex As Exception

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Reads one item record field by field from IntRef_Point; the offset is written back only at
    ''' the end, so on success it moves by exactly the bytes consumed.
    ''' </summary>
    Private Sub GetOldDataDataLayOutType(ByRef ClsRef_Old As NSD_OLD_DATA_LAYOUT_TYPE, _
                                         ByRef IntRef_Point As Integer)
        Try

            Dim IntTmp As Integer = 0
            Dim Int16Idx As Short = 0
            Dim Int0 As Integer
            If ClsRef_Old Is Nothing Then
                ClsRef_Old = New NSD_OLD_DATA_LAYOUT_TYPE
            End If
            IntTmp = IntRef_Point
            Int0 = 0
            Int16Idx = 0

            '項目データ番号
            ClsRef_Old.Int16_DataNo = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '項目使用有無
            ClsRef_Old.Bln_Use = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '項目名称
            ClsRef_Old.Str_Name = Encoding.GetEncoding("Shift_JIS").GetString(DataLayout, IntTmp, 64)
            IntTmp += 64

            '定型値
            ClsRef_Old.Str_FixValue = Encoding.GetEncoding("Shift_JIS").GetString(DataLayout, IntTmp, 30)
            IntTmp += 30

            '計算項目
            ClsRef_Old.Bln_CalcItem = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '計算有無
            ClsRef_Old.Bln_Calc = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '開始場所
            ClsRef_Old.Int16_StartNo = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '桁数
            ClsRef_Old.Int16_KetaSuu = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '小数点以下チェック
            ClsRef_Old.Bln_DesimalKetaCheck = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '小数点以下の桁数
            ClsRef_Old.Int16_DesimalKetaSuu = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            'No
            ClsRef_Old.Bln_No = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            'ゼロ
            ClsRef_Old.Bln_Zero = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            'ゼロ取り扱い
            ClsRef_Old.Bln_ZeroIsNull = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            'スペース追加するか
            ClsRef_Old.Bln_AddData = CBool2(ConvertInt16(DataLayout, IntTmp), False)
            IntTmp += Int16Size

            '追加するスペースの個数
            ClsRef_Old.Int16_AddSpaceCount = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '追加するスペース開始場所
            ClsRef_Old.Int16_StartNo2 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '追加するスペースの桁数
            ClsRef_Old.Int16_KetaSuu2 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '追加するスペースを設定する処理・機能
            '0:通常の使われ方	1: ‘0をセット 2:‘1’をセットなど
            ClsRef_Old.Int16_AddSpaceStrStyle = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '文字を抽出するスタイル
            'インデックスなら０、対象文字列なら１が設定される
            ClsRef_Old.Int16_Int_GetStyle0 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '抽出する対象文字列が入り、インデックス0/1共登録されている場合、
            'どちらのインデックス値を使うとスタイル設定が変わる
            ClsRef_Old.Int16_Int_GetStyle1 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            'Inin_iodev.txt 内のダミーデータ(Dummy=	0,)
            ClsRef_Old.Int16_Dummy = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            'Inin_iodev.txt 内のダミーデータ(Dummy=	0, 0, 0, 0,)
            ClsRef_Old.Int32_Dummy0 = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size
            ClsRef_Old.Int32_Dummy1 = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size
            ClsRef_Old.Int32_Dummy2 = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size
            ClsRef_Old.Int32_Dummy3 = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            IntRef_Point = IntTmp

        Catch ex As Exception
            ' On an exception the offset still moves by one whole record, matching the success
            ' path: 19 Int16 fields, the 64-byte name, the 30-byte fixed value and 4 Int32
            ' dummies. With Int16Size 2 and Int32Size 4 that is 148 bytes. Since IntRef_Point was
            ' not yet updated, this adds to the record's starting offset.
            IntRef_Point += 19 * Int16Size + 64 + 30 + 4 * Int32Size

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Reads a counted list: an Int32 count, then a gap of Cst_Prn_D_Gyousai bytes, then that many
    ''' records. A count of zero or less allocates nothing and skips two bytes plus the same gap
    ''' instead.
    ''' </summary>
    Private Sub GetOldDataLayOutType2_2(ByRef ClsRef_Old As NSD_OLD_DATA_LAYOUT_TYPE_2_2, _
                                        ByRef IntRef_Point As Integer)
        Try
            Dim IntTmp As Integer = 0
            Dim Int16Idx As Short = 0
            Dim Int0 As Integer
            Dim Int1 As Integer
            If ClsRef_Old Is Nothing Then
                ClsRef_Old = New NSD_OLD_DATA_LAYOUT_TYPE_2_2
            End If

            IntTmp = IntRef_Point
            Int1 = 0
            Int16Idx = 0

            'フッター
            ClsRef_Old.Int32_DataCount = ConvertInt32(DataLayout, IntTmp)
            IntTmp += Int32Size

            If ClsRef_Old.Int32_DataCount > 0 Then
                ' ReDim leaves the elements Nothing; GetOldDataLayOutType2_1 creates each one
                ' through its ByRef parameter.
                ReDim ClsRef_Old.Cls_LayOut2(ClsRef_Old.Int32_DataCount - 1)
                '項目分を取得する
                IntTmp += Cst_Prn_D_Gyousai   '10
                For Int0 = 0 To ClsRef_Old.Cls_LayOut2.Length - 1
                    GetOldDataLayOutType2_1(ClsRef_Old.Cls_LayOut2(Int0), IntTmp)
                Next Int0
            Else
                IntTmp += (1 * 2)
                IntTmp += Cst_Prn_D_Gyousai   '10
            End If

            ' If an exception occurs anywhere above, this line is not reached and the caller's
            ' offset stays at the start of the list.
            IntRef_Point = IntTmp

        Catch ex As Exception

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Reads one condition record: two Int16 numbers, a 30-byte condition text, four Int16 values
    ''' and two 30-byte value texts, each text passed through Cls_String.NSDTrim after Shift_JIS
    ''' decoding. With two-byte Int16 fields a record spans 102 bytes. On an exception the offset is
    ''' left unchanged.
    ''' </summary>
    Private Sub GetOldDataLayOutType2_1(ByRef ClsRef_Old As NSD_OLD_DATA_LAYOUT_TYPE_2_1, _
                                        ByRef IntRef_Point As Integer)
        Try
            Dim IntTmp As Integer = 0
            Dim Int16Idx As Short = 0
            Dim Int0 As Integer
            If ClsRef_Old Is Nothing Then
                ClsRef_Old = New NSD_OLD_DATA_LAYOUT_TYPE_2_1
            End If
            IntTmp = IntRef_Point
            Int0 = 0
            Int16Idx = 0

            '
            ClsRef_Old.Int16_DataSetNo = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '
            ClsRef_Old.Int16_DataSortNo = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '条件
            ClsRef_Old.Str_JyouKen = Cls_String.NSDTrim(Encoding.GetEncoding("Shift_JIS").GetString(DataLayout, IntTmp, 30))
            IntTmp += 30

            '作成条件
            '0：と
            '1：かつ
            'の設定
            ClsRef_Old.Int16_RunKbn_0 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size
            ClsRef_Old.Int16_RunKbn_1 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '相手No 1,2,3
            ClsRef_Old.Int16_AiteNo_0 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size
            ClsRef_Old.Int16_AiteNo_1 = ConvertInt16(DataLayout, IntTmp)
            IntTmp += Int16Size

            '値0
            ClsRef_Old.Str_Vaule_0 = Cls_String.NSDTrim(Encoding.GetEncoding("Shift_JIS").GetString(DataLayout, IntTmp, 30))
            IntTmp += 30

            '値1
            ClsRef_Old.Str_Vaule_1 = Cls_String.NSDTrim(Encoding.GetEncoding("Shift_JIS").GetString(DataLayout, IntTmp, 30))
            IntTmp += 30

            IntRef_Point = IntTmp

        Catch ex As Exception

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Reads record IntVal_RecodeNo (1-based) of 256 bytes from the named file and unpacks it into
    ''' a new NSD_OLD_KANRI_DATA. A missing file or a failed read returns False without replacing
    ''' ClsRef_OldKanri.
    ''' </summary>
    Private Function GetOldData_KanriData(ByVal StrVal_Name As String, ByVal IntVal_RecodeNo As Integer, ByRef ClsRef_OldKanri As NSD_OLD_KANRI_DATA) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            If Cls_File.IsFile(StrVal_Name) = False Then
                GoTo GetOldData_KanriData_Err
            End If
            Dim IntRwSize As Integer = 256
            Dim Int0 As Integer
            Dim IntTmp As Integer
            Dim LngSeekPos As Long
            Dim IntFileRwSize As Integer
            Dim BlnFileReadWriteChk As Boolean = False
            Dim BlnFileReadRetryCheck As Boolean = False
            Dim IntRtyCount As Integer = 0
            Dim ByteTmp() As Byte = Nothing
            Do
                BlnFileReadRetryCheck = False
                Try
                    ReDim ByteTmp((IntRwSize) - 1)
                    ' Opening with Read access and ReadWrite sharing lets this coexist with
                    ' other handles. A file that cannot be opened takes the same
                    ' retry path as a locked one.
                    Using FileStrm = New FileStream(StrVal_Name, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 8, FileOptions.RandomAccess)
                        ' Record 1 starts at offset 0; record 3 starts at 256 * 2 = 512.
                        LngSeekPos = IntRwSize * (IntVal_RecodeNo - 1)
                        FileStrm.Seek(LngSeekPos, SeekOrigin.Begin)
                        IntFileRwSize = FileStrm.Read(ByteTmp, 0, ByteTmp.Length)
                        ' A short read, such as a record past the end of the file, is not retried:
                        ' the loop ends and the function returns False.
                        If IntFileRwSize = ByteTmp.Length Then
                            BlnFileReadWriteChk = True
                        Else
                            BlnFileReadRetryCheck = False
                        End If
                        FileStrm.Close()
                    End Using
                Catch ex As Exception
                    ' Only exceptions are retried. With IntPub_FileReadWriteRetryCount 3 the file
                    ' is tried three times, with two sleeps in between, before the loop gives up.
                    IntRtyCount += 1
                    If IntRtyCount < IntPub_FileReadWriteRetryCount Then
                        BlnFileReadRetryCheck = True
                        'タイムアウト設定（Mdl_CommonのGetRegistryInfoで取得）
                        Thread.Sleep(IntPub_FileReadWriteRetryTime)
                    End If
                End Try
            Loop While BlnFileReadRetryCheck = True
            If BlnFileReadWriteChk = False Then
                GoTo GetOldData_KanriData_Err
            End If
            IntTmp = 0
            ClsRef_OldKanri = New NSD_OLD_KANRI_DATA
            With ClsRef_OldKanri
                ' The record holds three 20-byte Shift_JIS names, then Cst_Prn_D_Gyousai Int32
                ' counts, the same number of Int32 maximum counts and 100 raw bytes. That is 60 +
                ' 8 × Cst_Prn_D_Gyousai + 100 bytes, which fits the 256-byte buffer only while
                ' Cst_Prn_D_Gyousai is at most 12; beyond that the byte copy below runs past the
                ' buffer and the call returns False.
                ReDim .Str_CustomerName(3 - 1)
                ReDim .Int32_DataCount(Cst_Prn_D_Gyousai - 1)
                ReDim .Int32_MaxDataCount(Cst_Prn_D_Gyousai - 1)
                ReDim .Byte_Data(99)
                .Str_CustomerName(0) = Encoding.GetEncoding("Shift_JIS").GetString(ByteTmp, IntTmp, 20)
                IntTmp += 20
                .Str_CustomerName(1) = Encoding.GetEncoding("Shift_JIS").GetString(ByteTmp, IntTmp, 20)
                IntTmp += 20
                .Str_CustomerName(2) = Encoding.GetEncoding("Shift_JIS").GetString(ByteTmp, IntTmp, 20)
                IntTmp += 20
                For Int0 = 0 To .Int32_DataCount.Length - 1
                    .Int32_DataCount(Int0) = ConvertInt32(ByteTmp, IntTmp)
                    IntTmp += 4
                Next Int0
                For Int0 = 0 To .Int32_MaxDataCount.Length - 1
                    .Int32_MaxDataCount(Int0) = ConvertInt32(ByteTmp, IntTmp)
                    IntTmp += 4
                Next Int0
                For Int0 = 0 To .Byte_Data.Length - 1
                    ' Byte_Data takes the bytes directly after the maximum counts; IntTmp is not
                    ' advanced here, because the loop index supplies the offset.
                    .Byte_Data(Int0) = ByteTmp(IntTmp + Int0)
                Next Int0
            End With
            BlnRtn = True
GetOldData_KanriData_Err:

        Catch ex As Exception
        Finally
        End Try
        Return BlnRtn
    End Function

    '帳票定義綴りファイルデータを記録する配列
    Private Function GetOldRowData(ByRef ClsRef_FileStream As FileStream, _
                                   ByVal IntVal_RecodeNo As Integer, _
                                   ByVal IntVal_Size As Integer, _
                                   ByRef ByteRef_Data() As Byte) As Boolean
        ' Reads record IntVal_RecodeNo (1-based) of IntVal_Size bytes from a stream the caller
        ' opened and still owns. This function neither opens nor closes it and leaves its position
        ' after the record. On success ByteRef_Data receives a copy of the record and True is
        ' returned; a short read or exhausted retries leave ByteRef_Data as it was.
        Dim BlnFileRtn As Boolean = False
        Try
            Dim IntRwSize As Integer = IntVal_Size
            Dim IntFileRwSize As Integer
            Dim BlnFileReadWriteChk As Boolean = False
            Dim BlnFileReadRetryCheck As Boolean = False
            Dim IntRtyCount As Integer = 0
            Dim LngSeekPos As Long
            Dim ByteTmp() As Byte = Nothing

            Do
                BlnFileReadRetryCheck = False
                Try

                    ReDim ByteTmp((IntRwSize) - 1)
                    LngSeekPos = IntRwSize * (IntVal_RecodeNo - 1)
                    ClsRef_FileStream.Seek(LngSeekPos, SeekOrigin.Begin)
                    IntFileRwSize = ClsRef_FileStream.Read(ByteTmp, 0, ByteTmp.Length)
                    If IntFileRwSize = ByteTmp.Length Then

                        '取得したデータをコピー
                        ByteRef_Data = CType(ByteTmp.Clone, Byte())
                        BlnFileReadWriteChk = True
                        ' Continue Do goes to the loop test; BlnFileReadRetryCheck was reset to
                        ' False at the top of this pass, so the loop ends with the data in hand.
                        Continue Do
                    End If
                    BlnFileReadRetryCheck = False

                Catch ex As Exception
                    IntRtyCount += 1
                    ' Same retry rule as GetOldData_KanriData: only exceptions from Seek or Read
                    ' are retried, up to IntPub_FileReadWriteRetryCount attempts in all.
                    If IntRtyCount < IntPub_FileReadWriteRetryCount Then
                        BlnFileReadRetryCheck = True
                        'タイムアウト設定（Mdl_CommonのGetRegistryInfoで取得）
                        'ユーザ設定画面より設定可能/ExecSettingの設定
                        Thread.Sleep(IntPub_FileReadWriteRetryTime)
                    End If
                End Try
            Loop While BlnFileReadRetryCheck = True

            If BlnFileReadWriteChk = False Then
                ' Exit Function returns the function's default value, False.
                Exit Function
            End If

            BlnFileRtn = True

        Catch ex As Exception

        Finally
        End Try
        GetOldRowData = BlnFileRtn
    End Function


End Class
