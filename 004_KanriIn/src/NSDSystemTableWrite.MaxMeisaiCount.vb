' Works out layout facts for slip forms: how many detail lines each slip kind holds, whether an
' amount text box on the sales-detail table is shown, and which slip/detail table pairs get their
' detail move information set up. The three GetMaxMeisaiCount overloads are separate lookup tables
' keyed by different kind enumerations, and each returns 0 for a kind it does not list. The two
' visibility checks report through a ByRef flag, not through their Boolean result.
' Init_DM_MoveInfo reads the company's pattern list to find which slip large categories are in
' use, then calls Init_DenpyouMeisaiMoveInfo for those categories. Every method catches and
' discards its own exceptions, so callers see only the default or partial result.
Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "各帳票で編集した明細管理情報"

#End Region 'テンプレートで作成した明細管理、および明細定型管理

#Region "金額記入欄判定処理（貸方）"

    ''' <summary>指定された金額記入欄から、貸方であれば表示フラグを設定する</summary>
    ''' <param name="IntVal_TableNo">テーブル番号</param>
    ''' <param name="IntVal_TextIndexNo">テキストボックス番号</param>
    ''' <param name="BlnRef_Visibled">表示フラグ</param>
    ''' <param name="IntVal_StyleNo2">[DefaultValue="-1"]指定した伝票種類区分の場合のみ値を設定</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsDenpyouInputTextBox_Kashi( _
            ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
            ByVal IntVal_TextIndexNo As Integer, _
            ByRef BlnRef_Visibled As Boolean, _
            Optional ByVal IntVal_StyleNo2 As Integer = -1 _
        ) As Boolean
        ' The result starts as False and no branch below assigns it. Every Case body below is also
        ' empty, so BlnRef_Visibled keeps whatever value the caller passed in.
        IsDenpyouInputTextBox_Kashi = False

        '条件式（IntVal_TableNo＝ Integer）
        Try
            ' Only the sales-detail table has a nested check on the text box index. Indexes 0 to
            ' 17 are matched, and the customer table matches with no action.
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai            '売上明細
                    Select Case IntVal_TextIndexNo
                        Case 16
                        Case 17
                        Case 0
                        Case 1
                        Case 2
                        Case 3
                        Case 4
                        Case 5
                        Case 6
                        Case 7
                        Case 8
                        Case 9
                        Case 10
                        Case 11
                        Case 12
                        Case 13
                        Case 14
                        Case 15
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "金額記入欄判定処理（Sports）"

    ''' <summary>指定された金額記入欄から、Sports伝票であれば表示フラグを設定する</summary>
    ''' <param name="IntVal_TableNo">テーブル番号</param>
    ''' <param name="IntVal_TextIndexNo">テキストボックス番号</param>
    ''' <param name="BlnRef_Visibled">表示フラグ</param>
    ''' <param name="IntVal_StyleNo2">[DefaultValue="-1"]指定した伝票種類区分の場合のみ値を設定</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsDenpyouInputTextBox_Sports( _
            ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
            ByVal IntVal_TextIndexNo As Integer, _
            ByRef BlnRef_Visibled As Boolean, _
            Optional ByVal IntVal_StyleNo2 As Integer = -1 _
        ) As Boolean

        ' The Boolean result stays False on every path; the answer is carried only by
        ' BlnRef_Visibled.
        IsDenpyouInputTextBox_Sports = False
        '条件式（IntVal_TableNo＝ Integer）
        Try
            ' The flag is forced to True first, so any table, text box index or style number not
            ' matched below, including the default style of -1, leaves the box visible.
            BlnRef_Visibled = True
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai            '売上明細
                    ' Only text box indexes 6 and 8 to 14 on the sales-detail table depend on the
                    ' style number. Index 7 and any other index stay visible.
                    Select Case IntVal_TextIndexNo
                        Case 6
                            ' Index 6 follows the opposite rule from indexes 8 to 14. With style
                            ' 601 it is shown and the others are hidden; with style 602 it is
                            ' hidden and the others are shown.
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = True
                                Case 602
                                    BlnRef_Visibled = False
                            End Select
                        ' Indexes 8 to 14 all use the same rule. For example, index 9 with style
                        ' 601 sets the flag to False, index 9 with style 602 sets it to True, and
                        ' index 9 with style 600 leaves the True set earlier.
                        Case 8
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = False
                                Case 602
                                    BlnRef_Visibled = True
                            End Select
                        Case 9
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = False
                                Case 602
                                    BlnRef_Visibled = True
                            End Select
                        Case 10
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = False
                                Case 602
                                    BlnRef_Visibled = True
                            End Select
                        Case 11
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = False
                                Case 602
                                    BlnRef_Visibled = True
                            End Select
                        Case 12
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = False
                                Case 602
                                    BlnRef_Visibled = True
                            End Select
                        Case 13
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = False
                                Case 602
                                    BlnRef_Visibled = True
                            End Select
                        Case 14
                            '古いシステムのパターン
                            Select Case IntVal_StyleNo2
                                Case 601
                                    BlnRef_Visibled = False
                                Case 602
                                    BlnRef_Visibled = True
                            End Select
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "伝票定型情報登録Window"

    ''' <summary>伝票種類から伝票行数を取得する</summary>
    ''' <param name="IntVal_DenpyouKind">伝票の大別（伝票種別）</param>
    ''' <returns>伝票行数</returns>
    ''' <remarks></remarks>
    Public Function GetMaxMeisaiCount(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND) As Integer
        ' Zero is the answer for any kind not listed, including the four new kinds at the end
        ' whose cases are empty. Callers that size arrays from this value get no detail lines for
        ' those kinds.
        GetMaxMeisaiCount = 0
        Try
            ' This is a plain lookup from the slip kind to its line count, and only 5, 6, 8, 9, 10
            ' and 20 occur. For example, D_Turnaround_2 returns 9, D_Turnaround_3 returns 10, and
            ' D_Turnaround_4 or D_6Line_New returns 20.
            Select Case IntVal_DenpyouKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line
                    GetMaxMeisaiCount = 5
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line
                    GetMaxMeisaiCount = 5
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                    GetMaxMeisaiCount = 5
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                    GetMaxMeisaiCount = 5
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji
                    GetMaxMeisaiCount = 5
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_6Line
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Tegaki6Line
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Type2
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                    GetMaxMeisaiCount = 8

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2
                    GetMaxMeisaiCount = 8

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                    GetMaxMeisaiCount = 20
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2
                    GetMaxMeisaiCount = 9
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3
                    GetMaxMeisaiCount = 10
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                    GetMaxMeisaiCount = 20

                ' The unknown kind is still given a count of 6, unlike unlisted kinds, which get
                ' 0.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
                    GetMaxMeisaiCount = 6

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_AkaDenKaitori
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_AoKaitori
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Shita
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_TegakiBlack_up
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_TegakiBlue_up
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_TegakiRed
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_5Line_Without_Tax
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_5Line_New
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_6Line_New
                    GetMaxMeisaiCount = 20

                ' These four matched kinds assign nothing, so they return the initial 0.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_New_Sports01
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_New_Sports02
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_New_DS02
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_New_MS02

            End Select
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "伝票定型情報登録Window(拡張版)"

    ''' <summary>伝票種類から伝票行数を取得する</summary>
    ''' <param name="IntVal_DenpyouKind">伝票の大別（伝票種別）(拡張版)</param>
    ''' <param name="IntVal_Saiken_Style">参照する伝票</param>
    ''' <returns>伝票行数</returns>
    ''' <remarks></remarks>
    Public Function GetMaxMeisaiCount(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, ByVal IntVal_Saiken_Style As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE, ByVal IntVal_StyleNo As Integer) As Integer
        ' Zero is returned for any style, kind or style-number combination that no branch below
        ' assigns.
        GetMaxMeisaiCount = 0

        Try
            ' The credit style is checked first. Only the sales style looks at the slip kind, the
            ' deposit style uses one fixed count, and the purchase and payment styles fall through
            ' with 0.
            Select Case IntVal_Saiken_Style
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    Select Case IntVal_DenpyouKind
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            ' Department-store slips are the only kind whose count also depends on
                            ' IntVal_StyleNo: 0 gives 6, 1 gives 8, and any other number leaves 0.
                            Select Case IntVal_StyleNo
                                Case 0
                                    GetMaxMeisaiCount = 6
                                Case 1
                                    GetMaxMeisaiCount = 8
                            End Select
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                            GetMaxMeisaiCount = 6
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                            GetMaxMeisaiCount = 6
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                            GetMaxMeisaiCount = 8
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                            GetMaxMeisaiCount = 6
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                            GetMaxMeisaiCount = 6
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                            GetMaxMeisaiCount = 8
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                            GetMaxMeisaiCount = 20
                        ' The manifest, delivery-company and delivery-list kinds are matched but
                        ' assign nothing, so they return 0.
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList
                    End Select
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    ' Every deposit-style request returns 6, whatever slip kind or style number is
                    ' passed.
                    GetMaxMeisaiCount = 6
                ' Purchase and payment styles return 0.
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
            End Select
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "伝票定型情報登録Window(自由定型管理対応版)"

    ''' <summary>伝票種類から伝票行数を取得する</summary>
    ''' <param name="IntVal_DenpyouKind">伝票の大別（伝票種別）</param>
    ''' <returns>伝票行数</returns>
    ''' <remarks></remarks>
    Public Function GetMaxMeisaiCount(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND, ByVal IntVal_StyleNo As Integer) As Integer
        ' Same lookup idea as the first overload, but keyed by the header-kind enumeration. Kinds
        ' not listed return 0.
        GetMaxMeisaiCount = 0
        Try
            ' Counts here match the first overload for the shared names, e.g. D_Hyakaten02 gives 8
            ' and D_Turnaround gives 20, and the deposit slip gives 6.
            Select Case IntVal_DenpyouKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_NyuukinDenpyou
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    GetMaxMeisaiCount = 20
                ' The delivery-company header kinds are matched without a value and so return 0.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Galdenex
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sagawa
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Seinou
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Yupack
            End Select
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "移動情報を一式初期化(定型管理単位)"

    ''' <summary>移動情報を一式初期化(定型管理単位、パターン単位）</summary>
    ''' <param name="StrVal_Folder">[Optinal]フォルダ名指定</param>
    ''' <param name="IntVal_Saiken_Style">[Optinal]移動情報を取得する債権種類を指定</param>
    ''' <param name="IntVal_DataStyleNo">[Optinal]パターン番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Init_DM_MoveInfo(Optional ByVal StrVal_Folder As String = Nothing, Optional ByVal IntVal_Saiken_Style As NSD_DENPYOU_SAIKEN_STYLE = NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN, Optional ByVal IntVal_DataStyleNo As Integer = -1) As Boolean

        ' The result is set to True only when the run completes; an exception caught below leaves
        ' it False.
        Init_DM_MoveInfo = False
        ' The last index of the category flags and of the first dimension of the move-info list.
        ' The arrays therefore run 0 to 14, giving 15 slip large categories.
        Const DenpCount As Integer = 14
        Dim intIndex1 As Integer            'ループインデックス

        Try
            '伝票の大別ごとの使用有無
            Dim blnExist_Ari(DenpCount) As Boolean

            '明細移動情報の領域確保
            If Cls_DenpyouMeisaiMoveInfoList Is Nothing Then
                ' The shared list is allocated as 15 categories by 4 credit styles only when it
                ' does not exist yet. An existing list is kept at its current size and contents.
                ReDim Preserve Cls_DenpyouMeisaiMoveInfoList(DenpCount, 3)
            End If

            ' A category is marked as used when a pattern slot is switched on through Item and
            ' also has a non-null entry in Cls_MyName. A DenpyouLargeStyle outside 0 to 14 throws
            ' here, which ends the run with a False result.
            With ClsPub_Table.MyCompanyInfo
                'パターン自由使用一覧
                For intIndex1 = 0 To .Cls_MyName.Length - 1
                    If .Item(intIndex1) Then
                        'パターンが使われていた場合のみ
                        If .Cls_MyName(intIndex1) Is Nothing = False Then
                            blnExist_Ari(.Cls_MyName(intIndex1).DenpyouLargeStyle) = True
                        End If
                    End If
                Next
            End With

            Dim aryMajorTblNo() As NSDSystemTable.TableNo       '配列の伝票テーブル
            Dim aryMeisaiTblNo() As NSDSystemTable.TableNo      '配列の明細テーブル
            Dim intSStart As Integer                            'ループ初めを設定(初期値は取得引数)
            Dim intSEnd As Integer                              'ループ終わりを設定(初期値は取得引数)

            Dim I As Integer


            ' Categories with no active pattern are skipped entirely, so their move information is
            ' left as it was.
            For I = 0 To DenpCount
                If blnExist_Ari(I) Then


                    '更新するテーブルを決定
                    ReDim aryMajorTblNo(3)
                    ' Index positions tie the arrays to credit styles: 0 sales, 1 deposit, 2
                    ' purchase, 3 payment. Each slip table sits at the same index as its detail
                    ' table.
                    aryMajorTblNo(0) = NSDSystemTable.TableNo.Tbl_UriageDenpyou      '売上伝票
                    aryMajorTblNo(1) = NSDSystemTable.TableNo.Tbl_NyukinDenpyou      '入金伝票
                    aryMajorTblNo(2) = NSDSystemTable.TableNo.Tbl_SiireDenpyou       '仕入伝票
                    aryMajorTblNo(3) = NSDSystemTable.TableNo.Tbl_SiharaiDenpyou     '支払伝票
                    '更新するテーブルを決定
                    ReDim aryMeisaiTblNo(3)
                    aryMeisaiTblNo(0) = NSDSystemTable.TableNo.Tbl_UriageMeisai        '売上明細
                    aryMeisaiTblNo(1) = NSDSystemTable.TableNo.Tbl_NyukinMeisai        '入金明細
                    aryMeisaiTblNo(2) = NSDSystemTable.TableNo.Tbl_SiireMeisai         '仕入明細
                    aryMeisaiTblNo(3) = NSDSystemTable.TableNo.Tbl_SiharaiMeisai       '支払明細

                    'パラメータどおりの場合
                    intSStart = IntVal_Saiken_Style
                    ' With no style given, the range covers one style only. A value of -1 for
                    ' start or end is widened to the full range 0 to 3.
                    intSEnd = IntVal_Saiken_Style
                    If intSStart = -1 Then
                        '指定なしの場合は全種類
                        intSStart = 0
                    End If
                    If intSEnd = -1 Then
                        intSEnd = 3
                    End If

                    ' For example, a style value of 1 processes only the deposit slip and detail
                    ' pair, while -1 processes all four pairs. A value outside -1 to 3 throws on
                    ' the array index and makes the method return False.
                    For intIndex1 = intSStart To intSEnd
                        If aryMajorTblNo(intIndex1) <= 38 _
                            AndAlso aryMeisaiTblNo(intIndex1) <= 38 Then
                            '移動情報の保持
                            Init_DenpyouMeisaiMoveInfo(I, intIndex1, aryMajorTblNo(intIndex1), aryMeisaiTblNo(intIndex1), StrVal_Folder, IntVal_DataStyleNo)
                        End If
                    Next
                End If

            Next

            ' Reached only when every used category has been processed without an exception. Calls
            ' already made before a failure are not undone.
            Init_DM_MoveInfo = True
        Catch ex As Exception

        End Try

    End Function

#End Region

End Class
