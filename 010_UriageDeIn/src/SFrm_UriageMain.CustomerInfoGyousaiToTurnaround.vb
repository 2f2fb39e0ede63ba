' Fills the sales-slip header text boxes on the main form from customer master data, with one
' method per slip body type (Gyousai, Type C, Type E, Sports, Turnaround) and one for a delivery
' destination read by ID. Each per-type method gets the field-index table for its body type from
' ClsPub_SystemTableWrite. It then walks a fixed numbered sequence that pairs a header item with a
' customer field, and passes each non-empty value to SetControl_TextValue before running
' TextBox_LostFocus_Sub on that box. SetControl_TextValue either shows the string as given or, for
' boxes marked for ID input, reads the master record for that ID, shows one of its fields and
' fills matching linked labels. Every method catches all exceptions and returns quietly, so a
' failure partway leaves earlier boxes written and later ones untouched.
Option Explicit On

Imports Uriage_DeIn.CYRIBEXSystemTable.NSDTbl_CustomerGyousaiInfo
Imports Uriage_DeIn.CYRIBEXSystemTableWrite


Imports Uriage_DeIn.CYRIBEXSystemTable.NSDTbl_CustomerTypeCInfo
Imports Uriage_DeIn.CYRIBEXSystemTable.NSDTbl_CustomerTypeEInfo
Imports Uriage_DeIn.CYRIBEXSystemTable.NSDTbl_CustomerSportsInfo
Imports Uriage_DeIn.CYRIBEXSystemTable.NSDTbl_CustomerTurnaroundInfo

Imports GalteDor

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    '/*----------------------------------------------------------------*/
    '/* 伝票操作コントロール指定クラス定義                             */
    '/*----------------------------------------------------------------*/
    'カレント処理を行っている伝票操作コントロール情報格納エリア

#Region "顧客情報取得処理"

    ''' <summary>
    ''' Writes ten Gyousai customer fields into the header boxes of ClsRef_DKind. The index table
    ''' turns each header item of the Gyousai enum into a position in ClsRef_DKind.Cls_TextBox, and
    ''' that position is what SetControl_TextValue and TextBox_LostFocus_Sub receive.
    ''' </summary>
    Private Sub SetControl_CustomerInfo_Gyousai(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal ClsVal_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerGyousaiInfo)
        Try
            Dim CyribexT_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerGyousaiInfo
            Dim ClsTableIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim Str_SetString As String
            Dim Int_SetIndex As Integer
            Dim N_SetCount As Integer
            Dim E_Index As CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex

            '指定伝票の情報格納テーブルのインデックス情報を取得する
            ClsTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex(CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                                       CYRIBEX_DenpyoDataInfo.CYRIBEX_DenpyouBodyType.Type_TypeGyousai_Info)

            ' N_SetCount selects the next field in the Select below. When it reaches 10, Case Else
            ' ends the method.
            N_SetCount = 0
            Int_SetIndex = 0
            ' Starting value only: every case assigns E_Index before the lookup, and Case Else
            ' leaves before any lookup happens.
            E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_JisyaDenpyouNo

            CyribexT_CustomerInfo = ClsVal_CustomerInfo

            ' A missing record is replaced with a new instance so the loop can read its members
            ' without a null reference. Which boxes are written then depends on what that class
            ' leaves in its fields.
            If CyribexT_CustomerInfo Is Nothing Then
                CyribexT_CustomerInfo = New CYRIBEXSystemTable.NSDTbl_CustomerGyousaiInfo
            End If

            ' The loop has no condition of its own and runs until Case Else exits. A new field
            ' needs the next unused case number, because a gap in the numbering ends the loop at
            ' the gap.
            Do While True

                Str_SetString = Nothing

                '設定情報に応じて、処理を行う
                Select Case N_SetCount

                    ' The case number is the position in the write sequence. Each box is written
                    ' and gets its lost-focus call before the next case runs.
                    Case 0 '得意先名X
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TokuisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_Name

                    ' The delivery code goes through SetControl_TextValue like the others. If that
                    ' box's field info marks it for ID input, the code is resolved through its
                    ' master table instead of being shown verbatim.
                    Case 1 '送り先CD
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiCode
                        Str_SetString = CyribexT_CustomerInfo.Str_OtodokeCode

                    Case 2 '送り先名Ｘ
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_OtodokeName

                    Case 3 '送り先住所名X
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiAddress
                        Str_SetString = CyribexT_CustomerInfo.Str_OtodokeAddress

                    Case 4 '取引先略称名X
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TorihikisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_TName

                    Case 5 '取引先区分X
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TorihikisakiKbun
                        Str_SetString = CyribexT_CustomerInfo.Str_TKbn

                    Case 6 '分類CD(得意先別)
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_BunruiCode
                        Str_SetString = CyribexT_CustomerInfo.Str_BunruiCode

                    Case 7 '伝票区分
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_DenpyouKbn
                        Str_SetString = CyribexT_CustomerInfo.Str_DenpyouKbn

                    Case 8 '取引先CD
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TorihikisakiCode
                        Str_SetString = CyribexT_CustomerInfo.Str_TCode

                    Case 9 '明細備考
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_MeisaiBikou
                        Str_SetString = CyribexT_CustomerInfo.Str_MeisaiBikou

                    ' Reached when N_SetCount becomes 10, after all ten fields. This is the normal
                    ' way out of the loop.
                    Case Else
                        Exit Sub

                End Select

                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定対象がなかったら、スキップする
                If String.IsNullOrEmpty(Str_SetString) = True Then
                Else
                    '設定処理 
                    Call SetControl_TextValue(ClsRef_DKind, Int_SetIndex, Str_SetString)
                    ' Runs only for boxes that were just written. A field with a null or empty
                    ' value gets neither call, so its box keeps whatever it held before.
                    Call TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Int_SetIndex))
                End If


                ' The count advances only after both calls return. If either call throws, the
                ' catch ends the method and the remaining fields are not set.
                N_SetCount = N_SetCount + 1

            Loop

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 顧客情報(行・責情報)[送り先情報] を指定する処理
    ''' </summary>
    ''' <param name="IntVal_ID"></param>
    ''' <remarks></remarks>
    Private Sub SetControl_CustomerInfo_Gyousai_Otodokesaki(ByVal IntVal_ID As Long)

        ' Reads the delivery-destination record for IntVal_ID and writes its ID, name and address
        ' into the Gyousai header boxes of the form-level Cls_NowDenpyouKind rather than a
        ' passed-in slip kind. Unlike the per-type methods, it does not call TextBox_LostFocus_Sub
        ' after writing.
        Try
            Dim ClsOtodoke As CYRIBEXSystemTable.NSDTbl_OtodokeInfo
            Dim Str_SetString As String
            Dim Int_SetIndex As Integer
            Dim N_SetCount As Integer
            Dim E_Index As CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex

            ' Receives the record from Read_DataFile. It is typed as Object and is treated as an
            ' NSDTbl_OtodokeInfo further down.
            Dim CulT_DummySysTable As Object
            Dim Cls_Dsys_FileInfo As CYRIBEXDataFile.NSD_DataFileInfo

            Dim ClsTableIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo

            'ダミーインスタンス
            CulT_DummySysTable = Nothing

            '取得するマスタ情報の格納ファイル情報を取得
            Cls_Dsys_FileInfo = ClsPub_DataFile.GetFileInfo(CYRIBEXSystemTable.TableNo.Tbl_OtodokeInfo)

            ' N_SetCount is reused here only as the second argument to Read_DataFile, passed as 0.
            ' It does no counting in this method.
            N_SetCount = 0
            '指定されたID情報をもとに、取得処理を行う
            If ClsPub_DataFile.Read_DataFile(CulT_DummySysTable, _
                                              N_SetCount, _
                                              Cls_Dsys_FileInfo.FileNo, _
                                              IntVal_ID, Nothing) = False Then
                ' A failed read returns before any box is touched.
                Exit Sub
            End If

            '指定伝票の情報格納テーブルのインデックス情報を取得する
            ClsTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex(CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                                       CYRIBEX_DenpyoDataInfo.CYRIBEX_DenpyouBodyType.Type_TypeGyousai_Info)

            N_SetCount = 0
            Int_SetIndex = 0
            ' E_Index and Int_SetIndex are both reassigned before each use below, so these
            ' starting values are never read.
            E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_JisyaDenpyouNo

            '送り先情報の顧客マスタの情報を設定
            ClsOtodoke = CulT_DummySysTable

            '送り先ID
            E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiCode
            ' ToString of a Long never gives an empty string, so the code box is always passed to
            ' SetControl_TextValue. For example, ID 125 gives "125". If that box is ID-input
            ' style, an ID of 0 gives "0" and the box is cleared instead.
            Str_SetString = IntVal_ID.ToString

            If String.IsNullOrEmpty(Str_SetString) = True Then
            Else
                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定処理 
                Call SetControl_TextValue(Cls_NowDenpyouKind, Int_SetIndex, Str_SetString)
            End If

            '送り先名
            E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiName
            ' If Read_DataFile left the object as Nothing or as another type, the cast above or
            ' this member read throws. The catch then ends the method with only the code box
            ' written.
            Str_SetString = ClsOtodoke.Str_Name
            If String.IsNullOrEmpty(Str_SetString) = True Then
            Else
                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定処理 
                Call SetControl_TextValue(Cls_NowDenpyouKind, Int_SetIndex, Str_SetString)
            End If

            '送り先住所名
            E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiAddress
            ' Name and address are each skipped when empty, so those boxes keep their earlier text
            ' in that case.
            Str_SetString = ClsOtodoke.Str_Address
            If String.IsNullOrEmpty(Str_SetString) = True Then
            Else
                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定処理 
                Call SetControl_TextValue(Cls_NowDenpyouKind, Int_SetIndex, Str_SetString)
            End If

            ClsOtodoke = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Type C variant of the same loop over its own index table and enum. It writes four fields:
    ''' customer name, partner name and two class codes.
    ''' </summary>
    Private Sub SetControl_CustomerInfo_Type_C(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal ClsVal_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerTypeCInfo)
        Try
            Dim CyribexT_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerTypeCInfo
            Dim ClsTableIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim Str_SetString As String
            Dim Int_SetIndex As Integer
            Dim N_SetCount As Integer
            Dim E_Index As CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex

            '指定伝票の情報格納テーブルのインデックス情報を取得する
            ClsTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex(CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                                       CYRIBEX_DenpyoDataInfo.CYRIBEX_DenpyouBodyType.Type_TypeC_Info)

            N_SetCount = 0
            Int_SetIndex = 0
            E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_JisyaDenpyouNo

            ' A null record is replaced with a new instance so member reads below do not throw.
            CyribexT_CustomerInfo = ClsVal_CustomerInfo

            If CyribexT_CustomerInfo Is Nothing Then
                CyribexT_CustomerInfo = New CYRIBEXSystemTable.NSDTbl_CustomerTypeCInfo
            End If

            Do While True

                Str_SetString = Nothing

                '設定情報に応じて、処理を行う
                Select Case N_SetCount

                    ' Case order is write order. Each written box gets its lost-focus handling
                    ' before the next case.
                    Case 0 '得意先名X
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TokuisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_Name

                    Case 1 '取引先名X
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TorihikisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_TName

                    Case 2 '分類CD(科目コードA)
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_BunruiCodeA
                        Str_SetString = CyribexT_CustomerInfo.Str_BunruiCodeA

                    Case 3 '分類CD(科目コードB)
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_BunruiCodeB
                        Str_SetString = CyribexT_CustomerInfo.Str_BunruiCodeB

                    ' Reached at N_SetCount = 4, once the four fields have been handled.
                    Case Else
                        Exit Sub

                End Select

                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定対象がなかったら、スキップする
                If String.IsNullOrEmpty(Str_SetString) = True Then
                Else
                    '設定処理 
                    Call SetControl_TextValue(ClsRef_DKind, Int_SetIndex, Str_SetString)
                    ' Only boxes that received a value get this call.
                    Call TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Int_SetIndex))
                End If


                ' An exception in either call above ends the method through the catch before this
                ' line, leaving later fields unset.
                N_SetCount = N_SetCount + 1

            Loop

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Type E variant with ten fields: customer name, delivery area, partner code and name,
    ''' orderer, delivery class, ordering shop code and name, and receipt-check code and name.
    ''' </summary>
    Private Sub SetControl_CustomerInfo_Type_E(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal ClsVal_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerTypeEInfo)
        Try
            Dim CyribexT_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerTypeEInfo
            Dim ClsTableIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim Str_SetString As String
            Dim Int_SetIndex As Integer
            Dim N_SetCount As Integer
            Dim E_Index As CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex

            '指定伝票の情報格納テーブルのインデックス情報を取得する
            ClsTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex(CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                                       CYRIBEX_DenpyoDataInfo.CYRIBEX_DenpyouBodyType.Type_TypeE_Info)

            N_SetCount = 0
            Int_SetIndex = 0
            E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_JisyaDenpyouNo

            CyribexT_CustomerInfo = ClsVal_CustomerInfo

            ' The substitute instance keeps the member reads below from hitting a null reference.
            If CyribexT_CustomerInfo Is Nothing Then
                CyribexT_CustomerInfo = New CYRIBEXSystemTable.NSDTbl_CustomerTypeEInfo
            End If

            Do While True

                Str_SetString = Nothing

                '設定情報に応じて、処理を行う
                Select Case N_SetCount

                    Case 0 '得意先名X
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TokuisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_Name

                    Case 1 '納品地域
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_NouhinArea
                        Str_SetString = CyribexT_CustomerInfo.Str_NouhinArea

                    Case 2 '取引先CD
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TorihikisakiCode
                        Str_SetString = CyribexT_CustomerInfo.Str_TCode

                    Case 3 '取引先名X
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TorihikisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_TName

                    Case 4 '発注者
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_OderName
                        Str_SetString = CyribexT_CustomerInfo.Str_Hatyuusya

                    Case 5 '納品区分
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_NouhinKbn
                        Str_SetString = CyribexT_CustomerInfo.Str_NouhinKbn

                    ' The shop code box is written and its lost-focus handling runs before the
                    ' shop name box is written in the next case.
                    Case 6 '発注店CD
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_OderShopCode
                        Str_SetString = CyribexT_CustomerInfo.Str_HatyutenCode

                    Case 7 '発注店
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_OderShopName
                        Str_SetString = CyribexT_CustomerInfo.Str_HatyutenName

                    Case 8 '受領確認CD
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_JuryoukakuninCode
                        Str_SetString = CyribexT_CustomerInfo.Str_JyuryouCheckCode

                    Case 9 '受領確認者
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_JuryoukakuninName
                        Str_SetString = CyribexT_CustomerInfo.Str_JyuryouCheckName

                    ' Reached at N_SetCount = 10, after the receipt-check name.
                    Case Else
                        Exit Sub

                End Select

                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定対象がなかったら、スキップする
                If String.IsNullOrEmpty(Str_SetString) = True Then
                Else
                    '設定処理 
                    Call SetControl_TextValue(ClsRef_DKind, Int_SetIndex, Str_SetString)
                    ' Skipped fields get no lost-focus call, so their boxes are not processed.
                    Call TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Int_SetIndex))
                End If


                N_SetCount = N_SetCount + 1

            Loop

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sports variant with eight fields. It starts with the slip sub-kind and ends with the
    ''' transport method and freight class.
    ''' </summary>
    Private Sub SetControl_CustomerInfo_Sports(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal ClsVal_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerSportsInfo)
        Try
            Dim CyribexT_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerSportsInfo
            Dim ClsTableIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim Str_SetString As String
            Dim Int_SetIndex As Integer
            Dim N_SetCount As Integer
            Dim E_Index As CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex

            '指定伝票の情報格納テーブルのインデックス情報を取得する
            ClsTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex(CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                                       CYRIBEX_DenpyoDataInfo.CYRIBEX_DenpyouBodyType.Type_TypeSports_Info)

            N_SetCount = 0
            Int_SetIndex = 0
            E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_JisyaDenpyouNo

            CyribexT_CustomerInfo = ClsVal_CustomerInfo

            If CyribexT_CustomerInfo Is Nothing Then
                CyribexT_CustomerInfo = New CYRIBEXSystemTable.NSDTbl_CustomerSportsInfo
            End If

            Do While True

                Str_SetString = Nothing

                '設定情報に応じて、処理を行う
                Select Case N_SetCount

                    ' Case 0 stores Int_Denpyou_Style into a String, converting it on assignment.
                    ' A numeric value such as 0 becomes "0", which is not empty, so this box is
                    ' written whenever the conversion succeeds.
                    Case 0 '伝票の種別
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DenpyouSubKind
                        Str_SetString = CyribexT_CustomerInfo.Int_Denpyou_Style

                    Case 1 '得意先名
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TokuisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_Name

                    Case 2 '伝票固有項目1 タイトル
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Title_Field_A
                        Str_SetString = CyribexT_CustomerInfo.Str_A_Title

                    Case 3 '伝票固有項目1 内容
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Contens_Field_A
                        Str_SetString = CyribexT_CustomerInfo.Str_A_Content

                    Case 4 '取引先CD
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TorihikisakiCode
                        Str_SetString = CyribexT_CustomerInfo.Str_TCode

                    Case 5 '取引先名
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TorihikisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_TName

                    Case 6 '運送方法
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_UnsouHouhou
                        Str_SetString = CyribexT_CustomerInfo.Str_UnsouHouhou

                    Case 7 '運賃区分
                        E_Index = CYRIBEXSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_UntinKbn
                        Str_SetString = CyribexT_CustomerInfo.Str_UntinKbn


                    ' Reached at N_SetCount = 8, after the freight class.
                    Case Else
                        Exit Sub

                End Select

                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定対象がなかったら、スキップする
                If String.IsNullOrEmpty(Str_SetString) = True Then
                Else
                    '設定処理 
                    Call SetControl_TextValue(ClsRef_DKind, Int_SetIndex, Str_SetString)
                    ' Lost-focus handling runs per written box, in case order.
                    Call TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Int_SetIndex))
                End If


                N_SetCount = N_SetCount + 1

            Loop

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turnaround variant with twenty fields. These are the slip sub-kind and class, twelve generic
    ''' fields (A to L), partner name and code, vehicle name, shop name and code, and an internal
    ''' class code.
    ''' </summary>
    Private Sub SetControl_CustomerInfo_Turnaround(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal ClsVal_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerTurnaroundInfo)
        Try
            Dim CyribexT_CustomerInfo As CYRIBEXSystemTable.NSDTbl_CustomerTurnaroundInfo
            Dim ClsTableIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim Str_SetString As String
            Dim Int_SetIndex As Integer
            Dim N_SetCount As Integer
            Dim E_Index As CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex

            '指定伝票の情報格納テーブルのインデックス情報を取得する
            ClsTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex(CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                                       CYRIBEX_DenpyoDataInfo.CYRIBEX_DenpyouBodyType.Type_TypeTurnaroundInfo)

            N_SetCount = 0
            Int_SetIndex = 0
            E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_JisyaDenpyouNo

            CyribexT_CustomerInfo = ClsVal_CustomerInfo

            If CyribexT_CustomerInfo Is Nothing Then
                CyribexT_CustomerInfo = New CYRIBEXSystemTable.NSDTbl_CustomerTurnaroundInfo
            End If

            Do While True

                Str_SetString = Nothing

                '設定情報に応じて、処理を行う
                Select Case N_SetCount

                    ' As in the Sports method, Int_Denpyou_Style is converted to a string. A
                    ' numeric value, including 0, is never empty and is always passed on.
                    Case 0 '伝票副種別
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_DenpyouSubKind
                        Str_SetString = CyribexT_CustomerInfo.Int_Denpyou_Style

                    Case 1 '伝票区分
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_DenpyoKbn
                        Str_SetString = CyribexT_CustomerInfo.Str_DKbn

                    Case 2 '固有項目1
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_A
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_A

                    Case 3 '固有項目2
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_B
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_B

                    Case 4 '固有項目3
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_C
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_C

                    Case 5 '固有項目4
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_D
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_D

                    Case 6 '取引先名
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TorihikisakiName
                        Str_SetString = CyribexT_CustomerInfo.Str_TName

                    Case 7 '固有項目5
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_E
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_E

                    Case 8 '車名
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_SyaName
                        Str_SetString = CyribexT_CustomerInfo.Str_SyaName

                    Case 9 '店舗名
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_ShopName
                        Str_SetString = CyribexT_CustomerInfo.Str_TenName

                    Case 10 '店舗CD
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_ShopCode
                        Str_SetString = CyribexT_CustomerInfo.Str_MiseCode

                    Case 11 '内部部課コード
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_BunruiCode
                        Str_SetString = CyribexT_CustomerInfo.Str_BunruiCode

                    ' The partner code comes after the partner name at case 6. The name box is
                    ' therefore written and processed before the code box's own processing runs.
                    Case 12 '取引先CD
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TorihikisakiCode
                        Str_SetString = CyribexT_CustomerInfo.Str_TCode

                    Case 13 '固有項目6
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_F
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_F

                    Case 14 '固有項目7
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_G
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_G

                    Case 15 '固有項目8
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_H
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_H

                    Case 16 '固有項目9
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_I
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_I

                    Case 17 '固有項目10
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_J
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_J

                    Case 18 '固有項目11
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_K
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_K

                    Case 19 '固有項目12
                        E_Index = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_L
                        Str_SetString = CyribexT_CustomerInfo.Str_Field_L

                    ' Reached at N_SetCount = 20. A new item needs case 20, with Case Else still
                    ' last.
                    Case Else
                        Exit Sub

                End Select

                'インデックス位置を検索
                Int_SetIndex = ClsTableIndex.Items(E_Index)

                '設定対象がなかったら、スキップする
                If String.IsNullOrEmpty(Str_SetString) = True Then
                Else
                    '設定処理 
                    Call SetControl_TextValue(ClsRef_DKind, Int_SetIndex, Str_SetString)
                    ' Runs the lost-focus handling only for boxes that received a value.
                    Call TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Int_SetIndex))
                End If


                N_SetCount = N_SetCount + 1

            Loop

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' 指定されたインデックスに設定情報を格納する
    ''' </summary>
    ''' <param name="ClsRef_DKind">ref 伝票種別共通処理クラス</param>
    ''' <param name="IntVal_SetIndex">int 設定する項目のインデックス番号</param>
    ''' <param name="StrVal_SetData">string 設定する内容文字列</param>
    ''' <remarks></remarks>
    Private Sub SetControl_TextValue( _
                        ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                        ByVal IntVal_SetIndex As Integer, _
                        ByVal StrVal_SetData As String _
                                )

        ' Writes one value into the box at IntVal_SetIndex. The box's field info decides whether
        ' the string is shown as given or treated as a master ID that is looked up, shown through
        ' one record field and copied into linked labels. Any exception ends the method with no
        ' report.
        Try
            Dim ClsTextInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo

            Dim N_MasterID As Long
            Dim CulT_DummySysTable As Object
            ' Filled by Read_DataFile. A first element of 0 is treated as "no record found".
            Dim N_ReadIDList() As Long
            Dim Cyribex_File_No As CYRIBEXDataFile.NSD_FILE_NO
            Dim N_Open_Flag As Integer
            Dim TempCls_Txt As CYRIBEXTextBox

            ' One linked label entry: the label, plus the table number and field name it shows.
            Dim Cyribex_PG_LinkLabel As CYRIBEX_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
            Dim Cyribex_PG_LinkInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo

            ' Holds the record field name for the box text first. It is then reused for each
            ' label's value in the loop.
            Dim Str_Pickup_Sql As String

            Dim N_Count As Integer

            ' Passed unallocated to Read_DataFile. The no-record check below reads element 0, so a
            ' read that returns True must also return this array with at least one element.
            N_ReadIDList = Nothing

            ' IntVal_SetIndex must be a valid position in Cls_TextBox, and that box's SetObject
            ' must be a CYRIBEX_PG_Text_DenpyoInfo. Otherwise the error is caught below and
            ' nothing is written.
            TempCls_Txt = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)

            ClsTextInfo = Nothing
            ClsTextInfo = DirectCast(TempCls_Txt.SetObject, NSD_PG_Text_DenpyoInfo).Cls_FieldInfo

            ' Only Style_SetIDValue boxes go through a master lookup. Every other style falls to
            ' Case Else and shows the string unchanged.
            Select Case ClsTextInfo.Int_Specially_InputStyle

                Case CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                    CulT_DummySysTable = Nothing
                    ' 0 stands for "no ID" and stays 0 when the input is not numeric.
                    N_MasterID = 0

                    '確定情報か　00 であったら、表示情報削除後抜ける
                    If IsNumeric(StrVal_SetData) = True Then
                        ' IsNumeric accepts forms that CLng rounds or cannot hold. "0042" gives
                        ' 42, "2.5" gives 2 under banker's rounding, and a 20-digit string
                        ' overflows, which the catch turns into no change.
                        N_MasterID = CLng(StrVal_SetData)
                    End If

                    ' Empty, non-numeric and zero input (such as "00") all clear the box through
                    ' InitCtrol_TextBoxValue instead of looking anything up.
                    If N_MasterID = 0 Then
                        '内容初期化
                        Call InitCtrol_TextBoxValue(ClsRef_DKind.Cls_TextBox(IntVal_SetIndex))
                        Exit Sub
                    End If

                    ' N_Open_Flag is passed as 0, the same value the delivery-destination method
                    ' passes through N_SetCount. The DirectCast of UseTableName's result to
                    ' NSD_DataFileInfoName throws if the entry is another type, and the catch then
                    ' ends the method.
                    N_Open_Flag = 0

                    'マスタファイル情報取得
                    Cyribex_File_No = DirectCast(ClsPub_DataFile.UseTableName(ClsTextInfo.Int_LinkTableNo), CYRIBEXDataFile.NSD_DataFileInfoName).FileNo

                    '指定されたID情報をもとに、取得処理を行う
                    If ClsPub_DataFile.Read_DataFile(CulT_DummySysTable, _
                                                      N_Open_Flag, _
                                                      Cyribex_File_No, _
                                                      N_MasterID, N_ReadIDList) = False Then

                        ' A failed read leaves the box exactly as it was. By contrast, a read that
                        ' succeeds but finds no record clears the box below.
                        Exit Sub
                    End If

                    '該当データがない場合、終了
                    If N_ReadIDList(0) = 0 Then

                        '内容初期化
                        Call InitCtrol_TextBoxValue(ClsRef_DKind.Cls_TextBox(IntVal_SetIndex))
                        Exit Sub

                    End If

                    ' Tag keeps the numeric ID as a Long while Text shows the looked-up field. For
                    ' input "0042", Tag becomes 42. Tag is set before the field lookup, so a
                    ' failing lookup below leaves the new Tag with the old Text.
                    TempCls_Txt.SetTextBox.Tag = N_MasterID

                    ' The name returned must match a public instance field of the record object,
                    ' because the next line finds it by reflection.
                    Str_Pickup_Sql = ClsPub_SystemTableWrite.GetTableFieldName(ClsTextInfo.Int_LinkTableNo, _
                                                                               ClsTextInfo.Str_LinkFieldNo, _
                                                                               -1)

                    ' GetField returns Nothing when no such field exists, and GetValue on it then
                    ' throws into the outer catch. Otherwise the field's value is converted to
                    ' text on assignment.
                    TempCls_Txt.SetTextBox.Text = CulT_DummySysTable.GetType.GetField(Str_Pickup_Sql).GetValue(CulT_DummySysTable)

                    '内部で指定されたリンク情報がある場合、そちらに設定を行う
                    '通常、名前設定で利用
                    If TempCls_Txt.SetLinkInfoObject Is Nothing = True Then
                        ' Without a link object, only the box itself is updated. Labels are filled
                        ' only through a CYRIBEX_PG_Text_LinkInfo.
                        Exit Sub
                    End If

                    ' Link objects of any other type are ignored, and the method ends with only
                    ' the box updated.
                    If TypeOf (TempCls_Txt.SetLinkInfoObject) Is CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo = False Then
                        Exit Sub
                    End If

                    ' The TypeOf check above guarantees this late-bound assignment holds an
                    ' NSD_PG_Text_LinkInfo.
                    Cyribex_PG_LinkInfo = TempCls_Txt.SetLinkInfoObject

                    ' A link object without a label list has nothing more to fill.
                    If Cyribex_PG_LinkInfo.Cls_LinkLabelList Is Nothing Then
                        Exit Sub
                    End If


                    ' Every label in the list is visited. Entries that are null or point at
                    ' another table are skipped without stopping the loop.
                    For N_Count = 0 To Cyribex_PG_LinkInfo.Cls_LinkLabelList.Count - 1

                        If Cyribex_PG_LinkInfo.Cls_LinkLabelList(N_Count) Is Nothing Then
                            Continue For
                        End If

                        Cyribex_PG_LinkLabel = Cyribex_PG_LinkInfo.Cls_LinkLabelList(N_Count)

                        ' Only labels tied to the same master table as the box can read from this
                        ' record. Labels for other tables keep their text.
                        If Cyribex_PG_LinkLabel.LinkTableNo <> ClsTextInfo.Int_LinkTableNo Then
                            Continue For
                        End If

                        ' Reset per label, so a failed lookup leaves Nothing rather than the
                        ' previous label's value.
                        Str_Pickup_Sql = Nothing

                        Try
                            ' The inner catch confines a bad field name to this label, which then
                            ' gets Nothing, and lets the loop continue with the next one.
                            Str_Pickup_Sql = CulT_DummySysTable.GetType.GetField(Cyribex_PG_LinkLabel.LinkFieldName).GetValue(CulT_DummySysTable)
                        Catch ex1 As Exception
                        End Try

                        ' Setting Nothing on a WinForms Label leaves it with empty text, so a
                        ' label whose field lookup failed is blanked.
                        Cyribex_PG_LinkLabel.Label.Text = Str_Pickup_Sql

                    Next

                Case Else

                    ' Non-ID styles copy the string into the box verbatim, without touching Tag or
                    ' linked labels.
                    TempCls_Txt.SetTextBox.Text = StrVal_SetData


            End Select

            TempCls_Txt = Nothing


        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
