' Translates a style and a control index into the list of old data layout field numbers that
' belong to that control, with one table for TYPE-C and one for TYPE-E. Both routines return their
' results through ByRef arrays. Three fixed check indexes are written first. Then the old-index
' array is either replaced by a freshly sized array or has only its first element overwritten.
' Header and footer styles share one table and the Meisai style has another; any other style or
' unmapped control index leaves the old-index array as the caller passed it. Neither routine reads
' or keeps class state, so calls can come in any order.
Option Strict Off
Option Explicit On

Imports System
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.ComponentModel.ArrayConverter
Imports Microsoft.VisualBasic.CompilerServices
Imports NSDSData


Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable


    ''' <summary>
    ''' データの意味によるデータレイアウトindexを取得.------TYPE-C
    ''' </summary>
    Private Sub GetOldAndNewDataIndex_TypeC(ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_CtrlIndex As Integer, ByRef IntRef_DataCheckIndex() As Integer, ByRef IntRef_OldIndex() As NSD_OLD_FILE_CONVERT.NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)

        ' Any exception is caught and discarded, and the caller keeps whatever had been written
        ' before the failing statement. Examples are a check array shorter than three elements, or
        ' an empty or Nothing old-index array reaching a single-element write.
        Try

            ' The three check indexes are written before the style is examined, so every style
            ' gets them, including styles with no table below. The caller's array must already
            ' hold at least three elements because it is never resized here.
            IntRef_DataCheckIndex(0) = 0
            IntRef_DataCheckIndex(1) = 34
            IntRef_DataCheckIndex(2) = 35

            ' Visual Basic Select Case does not fall through, so a Case with no statements does
            ' nothing. For example, Case 0 and Case 1 below do not share the body of Case 2.
            Select Case IntVal_HMStyle

                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                    ' The header and footer table for TYPE-C spans controls 0 to 24, but only the
                    ' cases with statements change IntRef_OldIndex.
                    Select Case IntVal_CtrlIndex

                        Case 0
                        Case 1
                        Case 2
                            ' ReDim without Preserve gives the ByRef parameter a new array with
                            ' upper bound 5, which is six elements. For example, style Header with
                            ' control 2 yields Tokuisaki_0, Tokuisaki_1, Tokuisaki_2, Tokuisaki_3,
                            ' EigyousyoCode and EigyousyoName_0, in that order.
                            ReDim IntRef_OldIndex(5)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_2
                            IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_3
                            IntRef_OldIndex(4) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoCode
                            IntRef_OldIndex(5) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_0

                        Case 3
                        Case 4
                            ' Single-field cases do not ReDim. They overwrite element 0 of the
                            ' array the caller already holds and leave its length and any later
                            ' elements as they were, so the caller must pass an array with at
                            ' least one element. Control 3 is a separate empty case and writes
                            ' nothing.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiCode

                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.MeisaiBikouName

                        Case 6
                        Case 7
                        Case 8
                            ' Control 8 gets a five-element array running from EigyousyoName_1
                            ' through TorihikisakiName_2. Controls 6 and 7 are separate empty
                            ' cases and get nothing.
                            ReDim IntRef_OldIndex(4)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_1
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikiKbn
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_0
                            IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_1
                            IntRef_OldIndex(4) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_2

                        Case 9
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TyuumonNo

                        Case 10
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GotyuumonnSya

                        Case 11
                            ' Upper bound 3 gives four elements, from Baikatanka through Bikou_0.
                            ReDim IntRef_OldIndex(3)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Baikatanka
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaiTeiseiKingaku
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaikaKingaku
                            IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_0

                        Case 12
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_1

                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_0

                        Case 14
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_1

                        ' Controls 15 to 24 have no mapping in the TYPE-C header table, so the
                        ' array and its contents stay unchanged.
                        Case 15
                        Case 16
                        Case 17
                        Case 18
                        Case 19
                        Case 20
                        Case 21
                        Case 22
                        Case 23
                        Case 24

                    End Select

                ' The Meisai table for TYPE-C covers controls 0 to 18.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Select Case IntVal_CtrlIndex

                        Case 0
                        Case 1
                        Case 2
                        Case 3
                            ' Only control 3 maps to the two-element pair HakkouDay and DenpyouNo;
                            ' controls 0 to 2 are empty cases.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HakkouDay
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DenpyouNo

                        Case 4
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HinName

                        Case 5
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Kikaku
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiSuu

                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Suu

                        Case 7
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_0

                        Case 8
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_1

                        Case 9
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tanka

                        Case 10
                            ' This gives two elements, TeiseiGenka followed by Genka.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenka
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Genka

                        ' Controls 11 to 18 have no mapping.
                        Case 11
                        Case 12
                        Case 13
                        Case 14
                        Case 15
                        Case 16
                        Case 17
                        Case 18

                    End Select

            End Select


        Catch ex As Exception

        Finally


        End Try


    End Sub


    ''' <summary>
    ''' データの意味によるデータレイアウトindexを取得.------TYPE-E
    ''' </summary>
    Private Sub GetOldAndNewDataIndex_TypeE(ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_CtrlIndex As Integer, ByRef IntRef_DataCheckIndex() As Integer, ByRef IntRef_OldIndex() As NSD_OLD_FILE_CONVERT.NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)


        ' Failures are swallowed as in the TYPE-C routine. For example, if the old-index array is
        ' Nothing, control 4 throws on its first assignment and returns with only the check
        ' indexes set.
        Try

            ' TYPE-E writes its own fixed check values 0, 41 and 42 where TYPE-C writes 0, 34 and
            ' 35. As in TYPE-C, they are written for every style.
            IntRef_DataCheckIndex(0) = 0
            IntRef_DataCheckIndex(1) = 41
            IntRef_DataCheckIndex(2) = 42


            Select Case IntVal_HMStyle

                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                    ' The TYPE-E header and footer controls run from 0 to 32, and fields sit at
                    ' different positions than in TYPE-C. For example, DenpyouNo is header control
                    ' 4 here but is part of Meisai control 3 in TYPE-C.
                    Select Case IntVal_CtrlIndex

                        Case 0
                        Case 1
                        Case 2
                        Case 3
                        Case 4
                            ' Within controls 0 to 4, only control 4 sets a field.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DenpyouNo
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_1
                        Case 6
                        Case 7
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_0
                        Case 8
                            ' Upper bound 3 gives four elements: Tokuisaki_1 to Tokuisaki_3, then
                            ' EigyousyoCode. Tokuisaki_0 comes instead from control 7 as a
                            ' single-element write.
                            ReDim IntRef_OldIndex(3)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_1
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_2
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_3
                            IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoCode

                        Case 9
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_0
                        Case 10
                            ' Three elements are produced: TorihikiKbn, TorihikisakiName_0 and
                            ' TorihikisakiName_1. TorihikisakiName_2 comes from control 11 as a
                            ' one-element write.
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikiKbn
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_0
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_1
                        Case 11
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_2
                        Case 12
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TyuumonNo
                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GotyuumonnSya
                        Case 14
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.MeisaiBikouName
                        Case 15
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiCode
                        Case 16
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HakkouDay
                        Case 17
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HinName
                        Case 18
                            ' Five elements are produced: the four Teki fields followed by
                            ' TotalSuu.
                            ReDim IntRef_OldIndex(4)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_0
                            IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_1
                            IntRef_OldIndex(4) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalSuu
                        Case 19
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiTotalSuu
                        Case 20
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GenkaKinGoukei
                        Case 21
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenkaKinGoukei
                        Case 22
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalBaikaKin
                        ' Controls 23 to 32 have no mapping.
                        Case 23
                        Case 24
                        Case 25
                        Case 26
                        Case 27
                        Case 28
                        Case 29
                        Case 30
                        Case 31
                        Case 32

                    End Select

                ' The TYPE-E Meisai table covers controls 0 to 19, and controls 0 to 2 set
                ' nothing.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Select Case IntVal_CtrlIndex

                        Case 0
                        Case 1
                        Case 2

                        Case 3
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Kikaku
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiSuu

                        ' Control 4 pairs Suu with Hikiai_0. Hikiai_1 comes alone from control 5
                        ' and goes into element 0 of the existing array.
                        Case 4
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Suu
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_0
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_1

                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tanka
                        Case 7
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenka
                        Case 8
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Genka
                        Case 9
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Baikatanka
                        Case 10
                            ' The two-element results here and at control 11 replace the caller's
                            ' array. A caller must therefore read the array's length after each
                            ' call rather than assume the size it passed in.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaiTeiseiKingaku
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaikaKingaku

                        Case 11
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_1

                        ' Controls 12 to 19 have no mapping.
                        Case 12
                        Case 13
                        Case 14
                        Case 15
                        Case 16
                        Case 17
                        Case 18
                        Case 19


                    End Select

            End Select


        Catch ex As Exception

        Finally


        End Try


    End Sub


End Class
