' Works out how many detail lines each kind of slip allows, decides which sales-detail text boxes
' to show for a tax style, and sets up the layout data for line-item text boxes. The three
' GetMaxMeisaiCount overloads each map a different slip classification enum to a line limit. Each
' returns 0 for a kind it does not list, or when an exception is caught.
' IsDenpyouInputTextBox_Sports returns its show-or-hide decision through its ByRef argument.
' Init_DM_MoveInfo reads the enabled large slip styles from Mdl_Common.ClsPub_Table.MyCompanyInfo
' and makes sure the shared Cls_DenpyouMeisaiMoveInfoList array exists. It then calls
' Init_DenpyouMeisaiMoveInfo once for each enabled style and each requested ledger style, passing
' the matching header and detail tables.
Option Strict Off
Option Explicit On
Partial Public Class NSDSystemTableWrite
    Implements System.IDisposable

    ''' <summary>
    ''' スポーツ用伝票入力テキストボックスを表示するかどうかをテキストインデックス情報と借方用伝票比例情報の種類から判断します。
    ''' </summary>
    ''' <param name="IntVal_TableNo">判断するテーブル番号</param>
    ''' <param name="IntVal_TextIndexNo">判断するｔテキストインデックス</param>
    ''' <param name="BlnRef_Visibled">表示するかどうか</param>
    ''' <param name="IntVal_StyleNo2">借方用伝票比例情報の種類番号(-1の場合は判断に係らず処理を行います)</param>
    ''' <returns>常にFalse</returns>
    Private Function IsDenpyouInputTextBox_Sports(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_TextIndexNo As Integer, ByRef BlnRef_Visibled As Boolean, Optional ByVal IntVal_StyleNo2 As Integer = -1) As Boolean

        ' The function result is never changed from False, so callers must read the decision from
        ' BlnRef_Visibled, not from the return value.
        IsDenpyouInputTextBox_Sports = False
        Try
            ' Visible is the starting answer, so anything not matched below leaves the box shown:
            ' another table, text index 7, or a style number other than 601 and 602 (including the
            ' default of -1).
            BlnRef_Visibled = True
            Select Case IntVal_TableNo
                ' This case has no body, so this table always keeps the visible result set above.
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info

                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    ' Only text indices 6 and 8 through 14 of the sales-detail table depend on the
                    ' style, and for each of them styles 601 and 602 give opposite answers.
                    Select Case IntVal_TextIndexNo
                        ' Index 6 is shown only under style 601 and hidden under 602; for example,
                        ' index 6 with style 602 sets BlnRef_Visibled to False.
                        Case 6
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = True
                                Case 602 '税10%
                                    BlnRef_Visibled = False
                            End Select
                        ' Indices 8 to 14 follow the reverse rule: hidden under 601 and shown
                        ' under 602. Switching between these two styles therefore swaps which
                        ' group of boxes appears.
                        Case 8
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = False
                                Case 602 '税10%
                                    BlnRef_Visibled = True
                            End Select
                        Case 9
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = False
                                Case 602 '税10%
                                    BlnRef_Visibled = True
                            End Select
                        Case 10
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = False
                                Case 602 '税10%
                                    BlnRef_Visibled = True
                            End Select
                        Case 11
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = False
                                Case 602 '税10%
                                    BlnRef_Visibled = True
                            End Select
                        Case 12
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = False
                                Case 602 '税10%
                                    BlnRef_Visibled = True
                            End Select
                        Case 13
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = False
                                Case 602 '税10%
                                    BlnRef_Visibled = True
                            End Select
                        Case 14
                            Select Case IntVal_StyleNo2
                                Case 601 '税8%
                                    BlnRef_Visibled = False
                                Case 602 '税10%
                                    BlnRef_Visibled = True
                            End Select
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 伝票の種類から最大明細数を返します。
    ''' </summary>
    ''' <param name="IntVal_DenpyouKind">伝票の大分類番号</param>
    ''' <returns>最大明細数</returns>
    Public Function GetMaxMeisaiCount(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND) As Integer
        ' Zero is the answer for any kind not listed below and whenever an exception is caught, so
        ' a result of 0 means no kind was matched.
        GetMaxMeisaiCount = 0

        Try
            ' Select Case stops at the first matching Case. If any of the plain numbers 1 to 9
            ' further down equals the value of a named kind above, the named case wins and the
            ' numeric one is never reached.
            Select Case IntVal_DenpyouKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01 '百貨店伝票01種
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02 '百貨店伝票02種
                    GetMaxMeisaiCount = 8
                ' The five-line Kaitori and Itaku variants return 5, with or without a GaiMoji
                ' suffix; the six-line variants return 6.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line '買取
                    GetMaxMeisaiCount = 5
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line '委託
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
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu '家具伝票
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi '貸衣装伝票
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai '業務委託伝票
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C 'タイプC専用伝票
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E 'タイプE専用伝票
                    GetMaxMeisaiCount = 6
                ' All three sports kinds allow 8 lines.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports 'スポーツ伝票
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1 'スポーツ伝票1種
                    GetMaxMeisaiCount = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2 'スポーツ伝票2種
                    GetMaxMeisaiCount = 8
                ' Turnaround kinds vary the most: the base and _4 kinds allow 20 lines, _2 allows
                ' 9 and _3 allows 10. The right-side, type and handwritten kinds allow 6.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround 'ターンアラウンド伝票
                    GetMaxMeisaiCount = 20
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1 'ターンアラウンド伝票(右側)
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2 'ターンアラウンド伝票2
                    GetMaxMeisaiCount = 9
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type 'ターンアラウンドタイプ伝票
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1 'ターンアラウンドタイプ伝票1
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki 'ターンアラウンド手書き伝票
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1 'ターンアラウンド手書き伝票
                    GetMaxMeisaiCount = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3 'ターンアラウンド3
                    GetMaxMeisaiCount = 10
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4 'ターンアラウンド4
                    GetMaxMeisaiCount = 20
                ' D_Unknown still gets 6 lines rather than 0.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
                    GetMaxMeisaiCount = 6
                ' Raw numeric values are matched here, after all named kinds. Value 9 gives 20
                ' lines; 2, 5 and 8 give 8; and 1, 3, 4, 6 and 7 give 6.
                Case 1
                    GetMaxMeisaiCount = 6
                Case 2
                    GetMaxMeisaiCount = 8
                Case 3
                    GetMaxMeisaiCount = 6
                Case 4
                    GetMaxMeisaiCount = 6
                Case 5
                    GetMaxMeisaiCount = 8
                Case 6
                    GetMaxMeisaiCount = 6
                Case 7
                    GetMaxMeisaiCount = 6
                Case 8
                    GetMaxMeisaiCount = 8
                Case 9
                    GetMaxMeisaiCount = 20
            End Select
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' 伝票の種類から最大明細数を返します。
    ''' </summary>
    ''' <param name="IntVal_DenpyouKind">伝票の大分類番号</param>
    ''' <param name="IntVal_Saiken_Style">最大明細数を取得するテーブルの種類番号</param>
    ''' <param name="IntVal_StyleNo">伝票スタイル番号</param>
    ''' <returns>最大明細数</returns>
    Public Function GetMaxMeisaiCount(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, ByVal IntVal_Saiken_Style As NSD_DENPYOU_SAIKEN_STYLE, ByVal IntVal_StyleNo As Integer) As Integer
        ' Only STYLE_Uriage and STYLE_Nyukin can produce a non-zero result. Purchase and payment
        ' styles, unlisted kinds and caught exceptions all return 0.
        GetMaxMeisaiCount = 0

        Try
            ' The ledger style is checked first, so the slip kind matters only for sales.
            Select Case IntVal_Saiken_Style
                Case Is = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    Select Case IntVal_DenpyouKind
                        ' Visual Basic does not fall through between Case clauses. These empty
                        ' cases, from D_Manifest to D_OtodokeList, therefore return 0 and do not
                        ' share the D_Hyakaten branch below.
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest 'マニフェスト
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex 'ヤマト
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa '佐川
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou '西濃
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack 'ゆうパック
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList 'お届け先
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten '百貨店伝票で登録している場合は
                            ' For D_Hyakaten the count depends on the registered style number: 0
                            ' gives 6 and 1 gives 8. Any other number leaves the result at 0.
                            Select Case IntVal_StyleNo
                                Case 0  '0種で登録されている場合
                                    GetMaxMeisaiCount = 6
                                Case 1  '1種で登録している場合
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
                    End Select
                Case Is = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    ' STYLE_Nyukin gets 6 lines whatever the slip kind or style number.
                    GetMaxMeisaiCount = 6
                ' These two styles have empty bodies and keep the result at 0.
                Case Is = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                Case Is = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
            End Select
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' 伝票の種類から最大明細数を返します。
    ''' </summary>
    ''' <param name="IntVal_DenpyouKind">伝票の大分類番号</param>
    ''' <returns>最大明細数</returns>
    Public Function GetMaxMeisaiCount(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND,
                                      ByVal IntVal_StyleNo As Integer) As Integer
        ' Unlisted header kinds and caught exceptions return 0.
        GetMaxMeisaiCount = 0

        Try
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
                ' The D_Galdenex, D_Sagawa, D_Seinou and D_Yupack cases have empty bodies, so they
                ' return 0, the same as an unlisted kind.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Galdenex

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sagawa

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Seinou

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Yupack

            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 伝票明細項目各テキストボックスの表示位置や大きさを記録したファイルの初期化を行います。
    ''' </summary>
    ''' <returns>True:正常終了、False:異常終了</returns>
    Public Function Init_DM_MoveInfo(Optional ByVal StrVal_Folder As String = Nothing, Optional ByVal IntVal_Saiken_Style As NSD_DENPYOU_SAIKEN_STYLE = NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN, Optional ByVal IntVal_DataStyleNo As Integer = -1) As Boolean
        ' The result is set to True only when the run completes; an exception caught below
        ' leaves it False.
        Init_DM_MoveInfo = False
        Try

            ' The upper bound is inclusive, so there is one flag for each style number from 0 up
            ' to STYLE_Manifest_Galdenex_ShukkaraiIraisyo.
            Dim Bln_UseProject(NSD_DENPYOU_STYLE_NO.STYLE_Manifest_Galdenex_ShukkaraiIraisyo) As Boolean

            Dim CompanyInfo As NSDSystemTable.NSDMyCompany_Info
            '====================================================================
            '使用しているプロジェクト情報を取得します
            '--------------------------------------------------------------------
            If Cls_DenpyouMeisaiMoveInfoList Is Nothing Then
                ' ReDim Preserve on an array that is Nothing simply allocates it. The first
                ' dimension covers style numbers 0 to STYLE_Manifest_Galdenex_ShukkaraiIraisyo and
                ' the second covers ledger styles 0 to STYLE_Siharai. Later calls keep the
                ' existing array and its contents.
                ReDim Preserve Cls_DenpyouMeisaiMoveInfoList(NSD_DENPYOU_STYLE_NO.STYLE_Manifest_Galdenex_ShukkaraiIraisyo,
                                                     NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai)
            End If

            CompanyInfo = Mdl_Common.ClsPub_Table.MyCompanyInfo

            ' If the company info or its Cls_MyName array is Nothing, this loop throws. The
            ' exception is caught and the method returns False before any initializer is called.
            For intLoop As Integer = 0 To CompanyInfo.Cls_MyName.Length - 1

                ' An entry counts only when its exclusive style flag is on and its Cls_MyName slot
                ' is filled. Its DenpyouLargeStyle then marks that large style as used, so several
                ' entries that share one large style all set the same single flag.
                If CompanyInfo.ExclusiveDenpyouStyle(CType(intLoop, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) = True Then

                    If Not (CompanyInfo.Cls_MyName(intLoop) Is Nothing) Then
                        ' A DenpyouLargeStyle above the upper bound of Bln_UseProject raises an
                        ' index exception, which ends the whole run with False.
                        Bln_UseProject(CType(CompanyInfo.Cls_MyName(intLoop).DenpyouLargeStyle, NSD_DENPYOU_STYLE_NO)) = True

                    End If

                End If

            Next intLoop

            '===================================================================
            Dim Tbl_Denpyou,
                Tbl_Meisai As NSDSystemTable.TableNo
            ' Both arrays are indexed by ledger style, which pairs each style's header table with
            ' its detail table at the same index.
            Dim AryTbl_Denpyou(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai) As NSDSystemTable.TableNo
            Dim AryTbl_Meisai(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai) As NSDSystemTable.TableNo


            ' Style numbers are visited in ascending order, and unused ones are skipped entirely.
            For intProject = 0 To NSD_DENPYOU_STYLE_NO.STYLE_Manifest_Galdenex_ShukkaraiIraisyo

                ' The four header and detail table pairs do not depend on the style number, so
                ' every pass writes the same values into both arrays.
                If Bln_UseProject(CType(intProject, NSD_DENPYOU_STYLE_NO)) = True Then

                    '売上テーブル
                    AryTbl_Denpyou(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage) = NSDSystemTable.TableNo.Tbl_UriageDenpyou

                    '入金テーブル
                    AryTbl_Denpyou(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin) = NSDSystemTable.TableNo.Tbl_NyukinDenpyou

                    '仕入テーブル
                    AryTbl_Denpyou(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire) = NSDSystemTable.TableNo.Tbl_SiireDenpyou

                    '仕払テーブル
                    AryTbl_Denpyou(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai) = NSDSystemTable.TableNo.Tbl_SiharaiDenpyou

                    '================================================================

                    '売上明細テーブル
                    AryTbl_Meisai(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage) = NSDSystemTable.TableNo.Tbl_UriageMeisai

                    '入金明細テーブル
                    AryTbl_Meisai(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin) = NSDSystemTable.TableNo.Tbl_NyukinMeisai

                    '仕入明細テーブル
                    AryTbl_Meisai(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire) = NSDSystemTable.TableNo.Tbl_SiireMeisai

                    '仕払明細テーブル
                    AryTbl_Meisai(NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai) = NSDSystemTable.TableNo.Tbl_SiharaiMeisai

                    Dim LoopStartNo As Integer
                    Dim LoopEndNo As Integer
                    ' A specific ledger style limits the inner loop to that one style.
                    LoopStartNo = IntVal_Saiken_Style
                    LoopEndNo = IntVal_Saiken_Style


                    ' A value of -1 widens the range to every style from STYLE_Uriage to
                    ' STYLE_Siharai. For example, passing STYLE_Nyukin runs one iteration, while
                    ' -1 runs one iteration per ledger style.
                    If LoopStartNo = -1 Then LoopStartNo = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    If LoopEndNo = -1 Then LoopEndNo = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai

                    ' A ledger style outside 0 to STYLE_Siharai would index past the table arrays
                    ' and end the run with False through the catch.
                    For intSaikenStyle = LoopStartNo To LoopEndNo

                        Tbl_Denpyou = AryTbl_Denpyou(intSaikenStyle)
                        Tbl_Meisai = AryTbl_Meisai(intSaikenStyle)

                        ' A pair is initialized only when both table numbers are at or below
                        ' TBL_ENDofUSER_TABLE. If either is above it, that ledger style is skipped
                        ' without an error.
                        If Tbl_Denpyou <= NSDSystemTable.TableNo.TBL_ENDofUSER_TABLE Then
                            If Tbl_Meisai <= NSDSystemTable.TableNo.TBL_ENDofUSER_TABLE Then
                                ' The style loop index is passed by its numeric value as an
                                ' NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, so the two enums are
                                ' matched by number. The folder and data style number arguments
                                ' pass through unchanged.
                                Call Init_DenpyouMeisaiMoveInfo(CType(intProject, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO), CType(intSaikenStyle, NSD_DENPYOU_SAIKEN_STYLE), Tbl_Denpyou, Tbl_Meisai, StrVal_Folder, IntVal_DataStyleNo)

                            End If
                        End If
                    Next intSaikenStyle
                End If
            Next intProject
            ' This line is reached only after every used style has been processed. An exception
            ' from Init_DenpyouMeisaiMoveInfo skips it and leaves False, even though the calls for
            ' earlier styles have already been made.
            Init_DM_MoveInfo = True

        Catch ex As Exception

        End Try
    End Function

End Class
