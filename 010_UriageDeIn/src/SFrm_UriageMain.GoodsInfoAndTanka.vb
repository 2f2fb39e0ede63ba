' Fills the goods fields of a sales slip row from the goods master and the price master.
' SetControl_GoodsInfo and GetGoodsTankaInfo first look for a price record for the current
' customer, then for the customer's group. On the first hit they copy its prices into the goods
' common info; with no hit the master's own prices stay. SetControl_GoodsInfo and
' SetControl_ReadGoodsInfo then read the kind-specific goods record named by the slip kind chosen
' in Cmb_DenpyouKind and pass it to a per-kind setter. GetOneTanka builds the search key and reads
' one price record. SetControl_GoodsInfo_Hyakaten_01 writes the values into the row's text boxes.
Imports VB = Microsoft.VisualBasic

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "選択中の商品コードID"
#End Region

#Region "商品コードマスタ 読込処理(直接入力)"
    ''' <summary>
    ''' Used for direct entry. Applies the tax kind, overlays any customer or group price, then
    ''' reads the kind-specific goods record and hands it to the matching setter.
    ''' IntVal_Denpyou_Kind_Info defaults to -1 and is only passed on to the Kashi setter. Any
    ''' exception is caught and dropped, so a failure part way leaves whatever was already written
    ''' to the row or to ClsVal_GoodsCommonInfo in place.
    ''' </summary>
    Private Sub SetControl_GoodsInfo(ByVal IntVal_GyouNo As Integer, _
                                            ByVal ClsVal_GoodsCommonInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo, _
                                            Optional ByVal IntVal_Denpyou_Kind_Info As Integer = -1)
        Try
            '///////////////////////////////////////////////////////////////////////////
            '
            '   機能      : 商品コードマスタから確認情報の取得を行い画面へ反映します
            '
            '   返り値    : なし
            '///////////////////////////////////////////////////////////////////////////

#Region "変数定義部"
            Dim intGouNo As Integer
            Dim ClsDKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            Dim TableNo As NSDSystemTable.TableNo

            Dim ClsDFile As NSDDataFile.NSD_DataFileInfo
            Dim sysTable_GoodsLinkDataID As NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID
            Dim GoodsLinkNo As Long
            Dim ObjGoodsData As Object

            '///// 単価
            Dim intLoopCount As Integer
            Dim StrTankaKey As String
            Dim lngTankaDataKey1 As Long
            Dim lngTankaDataKey2 As Long
            Dim Tanka_DataStyle As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE

            Dim Rtn_Tanka As Object


#End Region

            With Me
                ' The slip kind object from the combo box decides the goods table and the setter,
                ' and it owns the row's tax number array and the text boxes. Nothing is checked
                ' here if no item is selected; the Catch below absorbs the error.
                ClsDKind = Cmb_DenpyouKind.SelectedItem

                ' These start values stay in place when the slip kind matches none of the cases
                ' below, and they are then used for the file lookup and the link index.
                TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_UNKNOWN

                '///// 課税区分
                If IsNumeric(ClsVal_GoodsCommonInfo.Str_TaxKind) = True Then
                    ' The row's tax number comes from the goods master's tax kind. It is set
                    ' before the price lookup, so a Str_TaxKind copied later from a price record
                    ' does not change this value. A non-numeric tax kind leaves the row's current
                    ' value unchanged.
                    ClsDKind.IntCls_TaxRituNo(IntVal_GyouNo) = ConvertInt32(ClsVal_GoodsCommonInfo.Str_TaxKind)
                End If

                '///// 単価を求めます
                For intLoopCount = 0 To 2
                    Select Case intLoopCount
                        Case 0, 1
                            Tanka_DataStyle = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer

                            lngTankaDataKey1 = 0
                            ' The second key part is the form's current goods ID in both passes.
                            ' Only the first key part and the style change between the customer
                            ' pass and the group pass.
                            lngTankaDataKey2 = Int64Prv_GoodsID

                            Select Case intLoopCount
                                Case 0
                                    Tanka_DataStyle = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                    ' Pass 0 keys the price search on the selected customer's ID.
                                    lngTankaDataKey1 = Int64Prv_CustomerID
                                Case 1
                                    Tanka_DataStyle = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup

                                    ' With no customer info loaded, the group pass searches with
                                    ' group 0.
                                    If Not ClsPrv_CustomerCommonInfo Is Nothing Then
                                        lngTankaDataKey1 = ClsPrv_CustomerCommonInfo.Int_GroupNo
                                    Else
                                        lngTankaDataKey1 = 0
                                    End If
                            End Select

                            StrTankaKey = vbNullString
                            ' The key is fixed width: the style number padded to 3 digits, then
                            ' each key part padded to 20 digits. For example, a style value of 2
                            ' with key1 15 and key2 4301 gives "002", then 18 zeros and "15", then
                            ' 16 zeros and "4301", 43 characters in all. A negative or longer
                            ' value would not fit this layout.
                            StrTankaKey = ConvertInt32(Tanka_DataStyle).ToString.PadLeft(3, "0"c)
                            StrTankaKey = StrTankaKey & lngTankaDataKey1.ToString.PadLeft(20, "0"c)

                            StrTankaKey = StrTankaKey & lngTankaDataKey2.ToString.PadLeft(20, "0"c)

                            Rtn_Tanka = Nothing
                            ' A miss leaves only the Select. The loop continues, so a customer
                            ' miss moves on to the group pass.
                            If Not GetOneTanka(StrTankaKey, Rtn_Tanka) Then
                                Exit Select
                            End If
                            ' Only the inner With is used for the assignments, and each value is
                            ' read through an explicit cast of Rtn_Tanka. The record read by
                            ' GetOneTanka must therefore be an NSDTbl_Tanka, or the cast throws
                            ' and the Catch ends the method.
                            With CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka)
                                With ClsVal_GoodsCommonInfo
                                    ' The five cost prices are copied only when the price record
                                    ' flags that it carries cost prices; otherwise the master's
                                    ' cost prices stay.
                                    If CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Bln_GenkaTanka = True Then
                                        .Str_GenkaTanka1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka1
                                        .Str_GenkaTanka2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka2
                                        .Str_GenkaTanka3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka3
                                        .Str_GenkaTanka4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka4
                                        .Str_GenkaTanka5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka5
                                    End If

                                    ' The five price, pack quantity and pack price triples, and
                                    ' the tax kind, are always taken from the price record. These
                                    ' values overwrite the master values in
                                    ' ClsVal_GoodsCommonInfo, which the per-kind setter below then
                                    ' reads.
                                    .Str_Tanka1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka1
                                    .Str_Irisuu1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu1
                                    .Str_TankaIrisuu1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu1
                                    .Str_Tanka2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka2
                                    .Str_Irisuu2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu2
                                    .Str_TankaIrisuu2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu2
                                    .Str_Tanka3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka3
                                    .Str_Irisuu3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu3
                                    .Str_TankaIrisuu3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu3
                                    .Str_Tanka4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka4
                                    .Str_Irisuu4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu4
                                    .Str_TankaIrisuu4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu4
                                    .Str_Tanka5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka5
                                    .Str_Irisuu5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu5
                                    .Str_TankaIrisuu5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu5
                                    .Str_TaxKind = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TaxKind

                                End With
                            End With
                            ' Stops after the first price record found, so a group price never
                            ' replaces a customer price.
                            Exit For
                        Case Else
                    End Select
                Next


                ' Maps the slip kind to the kind-specific goods table and to the matching link
                ' slot in the common info. Both must change together when a kind is added, and the
                ' same mapping appears in SetControl_ReadGoodsInfo.
                Select Case ClsDKind.Int_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten1Info


                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten02Info


                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKaguInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKashiInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsGyousaiInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeCInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeEInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSportsInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTurnaroundInfo

                End Select

                ' Read_DataFile fills this ByRef object. If the read fails it stays Nothing, and a
                ' setter may then receive Nothing; SetControl_GoodsInfo_Hyakaten_01 handles that
                ' case.
                ObjGoodsData = Nothing

                ClsDFile = Mdl_Common.ClsPub_DataFile.GetFileInfo(TableNo)
                intGouNo = 0

                ' The link ID array is indexed by the link enum value plus one, so the enum and
                ' the array layout must stay offset by exactly one. This slot holds the record
                ' number of the goods record in the kind-specific table.
                GoodsLinkNo = ClsVal_GoodsCommonInfo.Int64_LinkDataID(sysTable_GoodsLinkDataID + 1)

                ' The result of the read is not checked. The dispatch below always runs and relies
                ' on each setter to cope with a missing record.
                Mdl_Common.ClsPub_DataFile.Read_DataFile(ObjGoodsData, intGouNo, ClsDFile.FileNo, GoodsLinkNo)


                '///// 直接入力 読込商品コードごとのセット処理を振り分けます
                Select Case ClsDKind.Int_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                        ' Each branch casts the record to the table type chosen by the same slip
                        ' kind above. A mismatch between the two Select blocks would make the cast
                        ' throw.
                        SetControl_GoodsInfo_Hyakaten_01(ClsDKind, IntVal_GyouNo, _
                                                         CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsHyakaten1Info), ClsVal_GoodsCommonInfo)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                        SetControl_GoodsInfo_Hyakaten_02(ClsDKind, IntVal_GyouNo, _
                                                         CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsHyakaten02Info), ClsVal_GoodsCommonInfo)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        SetControl_GoodsInfo_Kagu(ClsDKind, IntVal_GyouNo, _
                                                  CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsKaguInfo), ClsVal_GoodsCommonInfo)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        ' Only the Kashi setter also receives the optional kind info passed in by
                        ' the caller.
                        SetControl_GoodsInfo_Kashi(ClsDKind, IntVal_GyouNo, _
                                                   CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsKashiInfo), _
                                                   ClsVal_GoodsCommonInfo, IntVal_Denpyou_Kind_Info)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        SetControl_GoodsInfo_Gyousai(ClsDKind, IntVal_GyouNo, _
                                                     CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsGyousaiInfo), ClsVal_GoodsCommonInfo)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        SetControl_GoodsInfo_Type_C(ClsDKind, IntVal_GyouNo, _
                                                    CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsTypeCInfo), ClsVal_GoodsCommonInfo)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        SetControl_GoodsInfo_Type_E(ClsDKind, IntVal_GyouNo, _
                                                    CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsTypeEInfo), ClsVal_GoodsCommonInfo)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                        SetControl_GoodsInfo_Sports(ClsDKind, IntVal_GyouNo, _
                                                   CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsSportsInfo), ClsVal_GoodsCommonInfo)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                        SetControl_GoodsInfo_Turnaround(ClsDKind, IntVal_GyouNo, _
                                                        CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsTurnaroundInfo), ClsVal_GoodsCommonInfo)
                End Select

            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "商品コードマスタ 読込処理(明細読込入力)"
    ''' <summary>
    ''' Used for detail-read entry. It chooses and reads the kind-specific goods record in the same
    ''' way as SetControl_GoodsInfo, but it does no tax or price overlay. The caller's common info
    ''' is passed on as given. Exceptions are swallowed in the same way.
    ''' </summary>
    Private Sub SetControl_ReadGoodsInfo(ByVal IntVal_GyouNo As Integer, _
                                          ByVal ClsVal_GoodsCommonInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo, _
                                          Optional ByVal IntVal_Denpyou_Kind_Info As Integer = -1)
        Try
            '///////////////////////////////////////////////////////////////////////////
            '
            '   機能      : 商品コードマスタから確認情報の取得を行い画面へ反映します
            '
            '   返り値    : なし
            '///////////////////////////////////////////////////////////////////////////

#Region "変数定義部"
            Dim intGouNo As Integer
            Dim ClsDKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            Dim TableNo As NSDSystemTable.TableNo

            Dim ClsDFile As NSDDataFile.NSD_DataFileInfo
            Dim sysTable_GoodsLinkDataID As NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID
            Dim GoodsLinkNo As Long
            Dim ObjGoodsData As Object


#End Region

            With Me
                ClsDKind = Cmb_DenpyouKind.SelectedItem

                TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_UNKNOWN


                ' Same kind-to-table and kind-to-link mapping as in SetControl_GoodsInfo. A change
                ' to one must be repeated in the other.
                Select Case ClsDKind.Int_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten1Info


                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten02Info


                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKaguInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKashiInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsGyousaiInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeCInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeEInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSportsInfo

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                        sysTable_GoodsLinkDataID = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTurnaroundInfo

                End Select

                ObjGoodsData = Nothing

                ClsDFile = Mdl_Common.ClsPub_DataFile.GetFileInfo(TableNo)
                intGouNo = 0

                ' Link slot index is the enum value plus one, as in SetControl_GoodsInfo.
                GoodsLinkNo = ClsVal_GoodsCommonInfo.Int64_LinkDataID(sysTable_GoodsLinkDataID + 1)

                Mdl_Common.ClsPub_DataFile.Read_DataFile(ObjGoodsData, intGouNo, ClsDFile.FileNo, GoodsLinkNo)


                '///// 明細読込 読込商品コードごとのセット処理を振り分けます
                Select Case ClsDKind.Int_Kind
                    ' Only the Kashi kind has a setter in this branch. For every other kind the
                    ' goods record is read and then nothing is applied to the screen.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        ' The Kashi record read above is cast and passed on together with the
                        ' caller's optional kind info.
                        SetControl_ReadGoodsInfo_Kashi(ClsDKind, IntVal_GyouNo, _
                                                       CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsKashiInfo), _
                                                       ClsVal_GoodsCommonInfo, IntVal_Denpyou_Kind_Info)

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround

                End Select

            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "商品名　単価取得処理"

    ''' <summary>
    ''' Reads the goods common record whose ID is stored in the text box Tag, returns it through
    ''' ClsRef_GoodsCommonInfo, and overlays customer or group prices as SetControl_GoodsInfo does.
    ''' The return value is a Boolean held in an Object. It is True only when the common record was
    ''' read; a missing price record does not make it False. An exception at any point returns the
    ''' value reached so far.
    ''' </summary>
    Public Function GetGoodsTankaInfo(ByVal OneText As NSDTextBox, _
                                      ByRef ClsRef_GoodsCommonInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo) As Object
        '///////////////////////////////////////////////////////////////////////////
        '
        '   機能      : 商品情報と単価を取得します
        '
        '   返り値    : 取得できた場合 True
        '///////////////////////////////////////////////////////////////////////////
        Dim Bln_Ret As Boolean = False

        Try

            '///// タグに商品コードのIDがセットされている場合のみ処理を行います
            If OneText.SetTextBox.Tag Is Nothing = False Then
                ' The Tag is compared with 0 by late binding. A Tag of Nothing or 0 means no goods
                ' is selected, and the function returns False without touching
                ' ClsRef_GoodsCommonInfo.
                If OneText.SetTextBox.Tag <> 0 Then

                    Dim lngGoodsID As Long

                    ' The Tag value itself is the record number in the goods common table.
                    lngGoodsID = CLng(OneText.SetTextBox.Tag)

                    Dim ClsDFile As NSDDataFile.NSD_DataFileInfo

                    Dim intGouNo As Integer
                    Dim GoodsLinkNo As Long
                    Dim ObjGoodsData As Object

                    '///// 単価
                    Dim intLoopCount As Integer
                    Dim StrTankaKey As String
                    Dim lngTankaDataKey1 As Long
                    Dim lngTankaDataKey2 As Long
                    Dim Tanka_DataStyle As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE

                    Dim Rtn_Tanka As Object


                    ObjGoodsData = Nothing

                    ' Unlike the kind-specific reads, this reads the shared goods common table
                    ' directly by the ID from the Tag.
                    ClsDFile = Mdl_Common.ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                    intGouNo = 0

                    GoodsLinkNo = lngGoodsID

                    ' The caller's reference is replaced only after a successful read, so a failed
                    ' read leaves the caller's object as it was.
                    If Mdl_Common.ClsPub_DataFile.Read_DataFile(ObjGoodsData, intGouNo, ClsDFile.FileNo, GoodsLinkNo) = True Then
                        ClsRef_GoodsCommonInfo = CType(ObjGoodsData, NSDSystemTable.NSDTbl_GoodsCommonInfo)


                        '///// 単価を求めます
                        For intLoopCount = 0 To 2
                            ' Same two-pass search as in SetControl_GoodsInfo: customer first,
                            ' then group, with pass 2 idle.
                            Select Case intLoopCount
                                Case 0, 1
                                    Tanka_DataStyle = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer

                                    lngTankaDataKey1 = 0
                                    ' The second key part is the form's Int64Prv_GoodsID, not the
                                    ' ID read from the Tag, so the price found depends on that
                                    ' field's current value.
                                    lngTankaDataKey2 = Int64Prv_GoodsID

                                    Select Case intLoopCount
                                        Case 0
                                            Tanka_DataStyle = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                            lngTankaDataKey1 = Int64Prv_CustomerID
                                        Case 1
                                            Tanka_DataStyle = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup

                                            If Not ClsPrv_CustomerCommonInfo Is Nothing Then
                                                lngTankaDataKey1 = ClsPrv_CustomerCommonInfo.Int_GroupNo
                                            Else
                                                lngTankaDataKey1 = 0

                                            End If
                                    End Select

                                    StrTankaKey = vbNullString
                                    StrTankaKey = ConvertInt32(Tanka_DataStyle).ToString.PadLeft(3, "0"c)
                                    StrTankaKey = StrTankaKey & lngTankaDataKey1.ToString.PadLeft(20, "0"c)

                                    StrTankaKey = StrTankaKey & lngTankaDataKey2.ToString.PadLeft(20, "0"c)

                                    Rtn_Tanka = Nothing
                                    ' A miss falls through to the next pass. With no price record
                                    ' found, the master prices just read remain in
                                    ' ClsRef_GoodsCommonInfo.
                                    If Not GetOneTanka(StrTankaKey, Rtn_Tanka) Then
                                        Exit Select
                                    End If
                                    With CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka)
                                        With ClsRef_GoodsCommonInfo
                                            If CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Bln_GenkaTanka = True Then
                                                .Str_GenkaTanka1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka1
                                                .Str_GenkaTanka2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka2
                                                .Str_GenkaTanka3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka3
                                                .Str_GenkaTanka4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka4
                                                .Str_GenkaTanka5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_GenkaTanka5
                                            End If

                                            .Str_Tanka1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka1
                                            .Str_Irisuu1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu1
                                            .Str_TankaIrisuu1 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu1
                                            .Str_Tanka2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka2
                                            .Str_Irisuu2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu2
                                            .Str_TankaIrisuu2 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu2
                                            .Str_Tanka3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka3
                                            .Str_Irisuu3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu3
                                            .Str_TankaIrisuu3 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu3
                                            .Str_Tanka4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka4
                                            .Str_Irisuu4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu4
                                            .Str_TankaIrisuu4 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu4
                                            .Str_Tanka5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka5
                                            .Str_Irisuu5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_Irisuu5
                                            .Str_TankaIrisuu5 = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TankaIrisuu5
                                            .Str_TaxKind = CType(Rtn_Tanka, NSDSystemTable.NSDTbl_Tanka).Str_TaxKind
                                        End With
                                    End With

                                    ' The first price hit ends the search, so customer prices take
                                    ' priority over group prices.
                                    Exit For
                                Case Else
                            End Select
                        Next
                        ' Success here means only that the common record was read. A price match
                        ' is not required.
                        Bln_Ret = True
                    End If

                End If
            End If

        Catch ex As Exception
        End Try
        Return Bln_Ret
    End Function

    ''' <summary>
    ''' Looks up one price record by a key built as in the callers. It fills every key field of
    ''' search definition 0 of the price table with the same search value, runs an exact-match
    ''' search, and reads the record only when exactly one match comes back. Returns True only if
    ''' that read succeeds; ObjRef_Tanka is set by Read_DataFile. Zero or several matches, or any
    ''' exception, return False.
    ''' </summary>
    Private Function GetOneTanka(ByVal StrVal_SearchData As String, _
                                 ByRef ObjRef_Tanka As Object) As Boolean
        Dim blnRet As Boolean = False

        Try
            Dim De_Search_Tanka() As SFrm_HelpList.NSD_PG_HelpList_AutoSearchInfo
            Dim ClsDFile As NSDDataFile.NSD_DataFileInfo
            Dim ArgInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
            Dim sortInfo As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            '///// ArgInfo = ClsDFile.GetArgumentInfo();で使用

            '///// GetInputSearchKeyData関数で使用
            Dim SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
            Dim GetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE
            Dim mojisuu As Integer

            '///// 単価マスタ 検索
            Dim lngArgNo As Integer

            ClsDFile = Mdl_Common.ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_Tanka)

            Dim ObjSearchData As Object
            Dim StrTankaKey As String

            Dim intLoopCount As Integer

            '//////////////////
            '///// 取得方法を設定します
            Dim intSearchNum As Integer
            Dim intSearchNo As Integer
            intSearchNum = 0
            ' Search definition 0 of the price table decides how many key fields the search uses.
            ' All the arrays below are sized from this count.
            mojisuu = ClsDFile.SearchInfo(intSearchNum).FieldNames.Length

            ' Every key field is matched exactly, so a partial key never selects a record.
            ReDim GetStyle(mojisuu - 1)
            For intLoopCount = 0 To GetStyle.Length - 1
                GetStyle(intLoopCount) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Next
            ' Gives a fixed two-character prefix "10", which is placed before the caller's key.
            StrTankaKey = Convert.ToString(10).PadLeft(2, "0"c)

            ' One sort and search entry per key field of definition 0. Each entry gets a cloned
            ' field name and a single search value.
            sortInfo = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            ReDim sortInfo.Item(mojisuu - 1)
            ReDim De_Search_Tanka(mojisuu - 1)

            For intSearchNo = 0 To mojisuu - 1
                De_Search_Tanka(intSearchNo) = New SFrm_HelpList.NSD_PG_HelpList_AutoSearchInfo
                sortInfo.Item(intSearchNo) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                With sortInfo.Item(intSearchNo)
                    ' Cloning gives each entry its own copy of the field name rather than sharing
                    ' the file definition's array element.
                    .FieldName = ClsDFile.SearchInfo(intSearchNum).FieldNames(intSearchNo).Clone
                    ReDim .SearchData(0)

                    ' The full search value is the "10" prefix followed by the caller's
                    ' 43-character key from the price loops, 45 characters in all.
                    .SearchData(0) = StrTankaKey & StrVal_SearchData
                End With
            Next

            '// 検索キーを設定します
            '// 入力の設定を行います

            '///// 　検索タイトル名
            SearchInfo = ClsDFile.SearchInfo(intSearchNum)

            '// 入力エリアに設定を行います

            ObjSearchData = Mdl_Common.ClsPub_DataFile.SetDataClassSearchKeyData(ClsDFile, sortInfo)

            '///// 引数情報を取得します
            ArgInfo = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
            ' Builds the argument info for search 0 from the key data object prepared just above.
            ' This object must be created from sortInfo first, or the search would carry no key.
            ArgInfo = Mdl_Common.ClsPub_DataFile.GetArgumentInfo(ClsDFile, intSearchNum, 0, ObjSearchData, SearchInfo, Nothing)

            ' Passed by reference to GetInputSearchKeyData below as the argument number.
            lngArgNo = 1
            '///// 実際の検索を行います
            Dim SearchKeyData() As NSDDataFile.NSD_DATA_SearchKeyInfo
            SearchKeyData = Nothing

            Dim TankaKey As Long

            Dim TankaFileNo As NSDDataFile.NSD_FILE_NO

            Dim IndexDataCount As Integer
            Dim blnShortageData As Boolean


            ' A successful search must also return exactly one key entry. When several entries
            ' match, no record is read and the method returns False.
            If Mdl_Common.ClsPub_DataFile.GetInputSearchKeyData(ArgInfo, GetStyle, SearchInfo, intSearchNum, _
                                      SearchKeyData, lngArgNo, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, _
                                      blnShortageData) = True AndAlso SearchKeyData.Length = 1 Then

                IndexDataCount = 0

                '///// 検索キーのデータ数は1です
                '///// 単価マスタに単価があった場合は複数データとなるため1単価に絞ります

                TankaKey = SearchKeyData(0).Int64_RecodeNo

                ' The file number is looked up again by table name for the read, and the single
                ' match's record number is used as the read key.
                TankaFileNo = Mdl_Common.ClsPub_DataFile.GetFileInfo(Mdl_Common.ClsPub_Table.TableName.Tbl_Tanka).FileNo
                ' Record position 0 is read into the caller's object. Only a successful read sets
                ' the True result.
                If Mdl_Common.ClsPub_DataFile.Read_DataFile(ObjRef_Tanka, IndexDataCount, TankaFileNo, TankaKey) = True Then
                    blnRet = True
                End If


            End If


        Catch ex As Exception

        End Try
        ' False unless the single-match search and the read both succeeded.
        Return blnRet
    End Function

#End Region

#Region "直接入力タブ"
#Region "百貨店1 コントロールセット"
    ''' <summary>
    ''' Writes seven values into the given row of the Hyakaten 1 slip's detail text boxes. Five come
    ''' from the kind-specific goods record; cost price 1 and sale price 1 come from the common
    ''' info, which already carries any customer or group price overlay. Empty values are skipped,
    ''' so existing box text stays. Exceptions are swallowed, leaving the fields set so far in
    ''' place.
    ''' </summary>
    Private Sub SetControl_GoodsInfo_Hyakaten_01(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                                 ByVal IntVal_GyouNo As Integer, _
                                       ByVal ClsVal_GoodsInfo As NSDSystemTable.NSDTbl_GoodsHyakaten1Info, _
                                       ByVal ClsVal_GoodsCommonInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo)

        Dim uriInfo_Meisai As NSDSystemTable.NSDTbl_GoodsHyakaten1Info

        Dim ClsDItem As NSDSystemTableWrite.NSDTableItemIndexInfo

        '///// 項目名の件数を取得します(各テーブル件数が異なる場合があるため記録に使用したテーブル名で取得を行います)
        Dim intMaxCount As Integer                                  '///// 項目名件数(テーブル項目件数)
        Dim intMeisaiName_MaxCount As Integer                      '///// 明細行数

        Dim Uriage_TabNo As Integer
        Dim TableNo_UriMeisai As NSDSystemTable.TableNo
        Dim TableNo_UriDenpo As NSDSystemTable.TableNo
        Dim UriIndex As Integer
        Dim ControlKey As Integer

        Dim TextIndex As NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex
        Dim ControlString As String

        Try
            '/////////////////////////
            '///// 初期設定
            Uriage_TabNo = 1                                                                    '///// タブNo
            TableNo_UriDenpo = NSDSystemTable.TableNo.Tbl_UriageDenpyou                         '///// 売上伝票
            TableNo_UriMeisai = NSDSystemTable.TableNo.Tbl_UriageMeisai                         '///// 売上明細

            ' The item index table for the sales detail on tab 1 maps each TextIndex to the
            ' field's position within one detail row.
            ClsDItem = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(TableNo_UriMeisai, Uriage_TabNo)
            ' The header's text box count comes from the slip table and the per-row count from the
            ' detail table, both for tab 1. Detail boxes follow all the header boxes in the text
            ' box array.
            intMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_UriDenpo, Uriage_TabNo, _
                                                                                      NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                     NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            intMeisaiName_MaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_UriMeisai, Uriage_TabNo, _
                                                                                       NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                      NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '///// 取得開始項目の情報を得ます
            TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_DAtamagaki_LinkNo

            '///////////
            '///// 百貨店1データを取得します
            uriInfo_Meisai = ClsVal_GoodsInfo

            ' A missing goods record is replaced by a new one so that its fields can still be
            ' read. The two price fields from the common info are still written.
            If uriInfo_Meisai Is Nothing Then uriInfo_Meisai = New NSDSystemTable.NSDTbl_GoodsHyakaten1Info

            ' Each pass picks one target field and its value. Passes 5 and 6 take prices from the
            ' common info rather than from the kind-specific record.
            For intLoopCount As Integer = 0 To 6
                ControlString = vbNullString

                Select Case intLoopCount
                    Case 0
                        TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_A
                        ControlString = uriInfo_Meisai.Str_A
                    Case 1
                        TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_HinName
                        ControlString = uriInfo_Meisai.Str_HinName
                    Case 2
                        TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Unit
                        ControlString = uriInfo_Meisai.Str_Unit

                    Case 3
                        TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Hikiai
                        ControlString = uriInfo_Meisai.Str_Hikiai

                    Case 4
                        TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_D
                        ControlString = uriInfo_Meisai.Str_MeisaiD
                    Case 5
                        TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GenkaTanka
                        ' Cost price 1 is taken after the price overlay, so a customer or group
                        ' cost price replaces the master's only when the price record carried cost
                        ' prices.
                        ControlString = ClsVal_GoodsCommonInfo.Str_GenkaTanka1
                    Case 6
                        TextIndex = NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_BaikaTanka
                        ' Sale price 1 is the first of the five price tiers copied from the price
                        ' record or kept from the master.
                        ControlString = ClsVal_GoodsCommonInfo.Str_Tanka1
                End Select

                '////////////////////////////////////////////////
                '///// コントロールキー取得開始
                UriIndex = ClsDItem.Items(TextIndex)
                '///// 明細行の位置まで加算します
                ControlKey = UriIndex + _
                                    (intMaxCount + _
                                    (intMeisaiName_MaxCount * IntVal_GyouNo) _
                                   )
                '///// コントロールキー取得終了
                '////////////////////////////////////////////////

                If String.IsNullOrEmpty(ControlString) = True Then Continue For
                ' The control key is the field's index within a row, plus the header box count,
                ' plus the row number times the per-row count. For example, field index 5, 30
                ' header boxes, 12 boxes per row and row 2 give 5 + 30 + 24 = 59. Empty values
                ' were skipped just above. The text is set before TextBox_LostFocus_Sub runs, so
                ' that routine sees the new value for this box.
                ClsRef_DKind.Cls_TextBox(ControlKey).SetTextBox.Text = ControlString

                TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(ControlKey))

            Next


        Catch ex As Exception

        End Try
    End Sub
#End Region
#End Region

End Class
