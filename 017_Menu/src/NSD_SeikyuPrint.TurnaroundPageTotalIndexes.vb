' Builds the default page-total ("頁計") layout for the turnaround invoice and declares the enums
' that index its layout arrays. Init_PageTotal reallocates the PageTotal_EntryItems grid (rows by
' NSD_Item_Index2Style columns) and Int_PageTotalItemsStyle. It then fills every cell with a fresh
' item info: hidden, with a title or data style. The page-total row is then turned on with fixed
' positions, fonts and number formatting. The remaining enums give index names and MaxIndex bounds
' for other layout arrays.
Imports CYRIBEXPrinterPrintInfo
Imports CYRIBEXClass
Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

    Partial Public Class NSDSeikyu_Turnaround
        Implements IDisposable

        ''' <summary>
        ''' 請求書のレイアウト上の初期化
        ''' </summary>
        Private Sub Init_PageTotal(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
            ' Keep this in step with CYRIBEX_PageTotal_Index. The rows are sized here, not by
            ' that enum's MaxIndex.
            Const CONST_PAGETOTAL_USE_ITEMS As Integer = 1

            '-- 頁計に使用する項目数で定義
            Try
                ' ReDim without Preserve drops any earlier entries. The upper bounds are
                ' CONST_PAGETOTAL_USE_ITEMS - 1 = 0 and MaxIndex = 1, so the result is a 1×2 grid:
                ' row 0, with a title cell and a data cell.
                ReDim ClsRef_Info.PageTotal_EntryItems(CONST_PAGETOTAL_USE_ITEMS - 1, NSD_Item_Index2Style.MaxIndex)
                ' One usage-style slot per page-total row, so this array must have the same row
                ' count as the grid above.
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(CONST_PAGETOTAL_USE_ITEMS - 1)

                '-- 頁計
                With ClsRef_Info
                    ' Both loop bounds come from UBound of the arrays just allocated, so changing
                    ' the constant changes how many rows are filled. With the constant at 1,
                    ' UBound is 0 and only Index_PageTotal (0) is visited.
                    For L_LoopIndex1 As NSD_PageTotal_Index = NSD_PageTotal_Index.Index_PageTotal To UBound(ClsRef_Info.PageTotal_EntryItems, 1)
                        For l_LoopIndex2 As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.PageTotal_EntryItems, 2)
                            ' Each cell gets its own new instance, so the settings below never
                            ' touch another cell.
                            ClsRef_Info.PageTotal_EntryItems(L_LoopIndex1, l_LoopIndex2) = New NSDPPI_Seikyu_ItemInfo
                            With ClsRef_Info.PageTotal_EntryItems(L_LoopIndex1, l_LoopIndex2)
                                ' Every cell starts hidden; only the Index_PageTotal row is
                                ' switched back on further down.
                                .Bln_Print = False
                                Select Case l_LoopIndex2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_TitleName
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Data
                                End Select
                                ' This is written once per column, so twice per row, always with
                                ' the same value. It marks the row as using both its title cell
                                ' and its data cell.
                                ClsRef_Info.Int_PageTotalItemsStyle(L_LoopIndex1) = CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                                If L_LoopIndex1 = NSD_PageTotal_Index.Index_PageTotal Then
                                    .Bln_Print = True

                                    ' Both cells of the row share this item name; only the fixed
                                    ' text, position and font differ by style.
                                    .Str_ItemName = "頁計"
                                    Select Case l_LoopIndex2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "頁計(御買上額)"
                                            ' The title sits at X 58.0 and the data at X 66.5,
                                            ' both at Y 61.75, so label and amount print on one
                                            ' line.
                                            .Sng_Print_X = 58.0
                                            .Sng_Print_Y = 61.75
                                            ' A Clone of the shared standard font is assigned
                                            ' rather than the shared instance itself.
                                            .Cls_Font = DirectCast(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5
                                            .Sng_Print_Y = 61.75
                                            .Cls_Font = DirectCast(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)

                                            ' Thousands separators with no decimals, e.g. 1234567
                                            ' prints as "1,234,567" and 0 as "0".
                                            .Str_ChangeFormat = "{0:#,##0}"

                                            '-- 文字数による幅指定
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            ' The width is given as 11 characters, with the text
                                            ' right-aligned inside it. A 9-character "1,234,567"
                                            ' therefore ends at the right edge of that field.
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                                    End Select
                                End If
                                ' Any cell that was not given a font above gets the default for
                                ' its style: gothic for titles, mincho for data.
                                If .Cls_Font Is Nothing Then
                                    Select Case l_LoopIndex2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Cls_Font = DirectCast(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Cls_Font = DirectCast(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                End If
                            End With
                        Next
                    Next
                End With
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Indexes the detail-line columns from 0 (Index_Day1) to 18 (Index_GoodsCode), which is 19
        ''' values. MaxIndex aliases the last one so that loops and ReDim can use it as an inclusive
        ''' bound.
        ''' </summary>
        Public Enum NSD_Meisai_Index As Integer
            Index_Day1 = 0
            Index_NDenpyouNo
            Index_NyuukinKbn
            Index_NyuukinKin
            Index_NyuukinBikou
            Index_NyuukinTotal
            Index_DenpyouNo
            Index_HinName
            Index_Kikaku
            Index_Color
            Index_Irisuu
            Index_Size
            Index_Case
            Index_Unit
            Index_Suu
            Index_Tanka
            Index_Kin
            Index_Bikou
            Index_GoodsCode
            MaxIndex = Index_GoodsCode
        End Enum

    End Class


    ''' <summary>
    ''' Four customer fields, 0 to 3; MaxIndex = 3.
    ''' </summary>
    Public Enum CYRIBEX_Customer_Index As Integer
        Index_ZipCode
        Index_Address
        Index_Name
        Index_CodeNo
        MaxIndex = Index_CodeNo
    End Enum

    ''' <summary>
    ''' The second dimension of PageTotal_EntryItems: 0 is the title cell and 1 is the data cell.
    ''' </summary>
    Public Enum NSD_Item_Index2Style As Integer
        Style_Title
        Style_Data
        MaxIndex = Style_Data
    End Enum

    Public Enum CYRIBEX_Keisen_Style As Integer
        Style_All
        Style_DataConnected
        MaxIndex = Style_DataConnected
    End Enum


    ''' <summary>
    ''' A single row, so MaxIndex is 0; Init_PageTotal's row count has to match it.
    ''' </summary>
    Public Enum NSD_PageTotal_Index As Integer
        Index_PageTotal
        MaxIndex = Index_PageTotal
    End Enum

    ''' <summary>
    ''' Ten money fields, 0 to 9; MaxIndex = 9.
    ''' </summary>
    Public Enum CYRIBEX_SeikyuMoney_Index As Integer
        Index_BeforeSeikyuMoney
        Index_NyuukinMoney
        Index_KurikosiMoney
        Index_UriageMoney
        Index_TaxMoney
        Index_SeikyuMoney
        Index_UriageMoney2
        Index_TaxMoney2
        Index_UriageMoney3
        Index_TaxMoney3
        MaxIndex = Index_TaxMoney3
    End Enum


    ''' <summary>
    ''' The regular entries run from 0 (Index_Title) to 34 (Index_RegistrationNumber). PhotoItem1 to
    ''' PhotoItem10 follow as 35 to 44, so a loop or array bounded by MaxIndex does not reach the
    ''' photo items.
    ''' </summary>
    Public Enum CYRIBEX_MyCompanyInfo_Index As Integer
        Index_Title
        Index_PrintSimeDay
        Index_PrintDay
        Index_PageNo
        Index_ZipCode
        Index_Address
        Index_Name
        Index_TEL
        Index_FAX
        Index_Bank1
        Index_Bank2
        Index_Bank3
        Index_Bank4
        Index_Bank5
        Index_Msg1
        Index_Msg2
        Index_Msg3
        Index_Msg4
        Index_Msg5
        Index_Msg6
        Index_Msg7
        Index_Msg8
        Index_Msg9
        Index_Msg10
        Index_After_Msg1
        Index_After_Msg2
        Index_After_Msg3
        Index_After_Msg4
        Index_After_Msg5
        Index_After_Msg6
        Index_After_Msg7
        Index_After_Msg8
        Index_After_Msg9
        Index_After_Msg10
        Index_RegistrationNumber
        MaxIndex = Index_RegistrationNumber
        ' 写真の項目（NSDDenpyouPrint が2ページ目以降にだけ印字する。既定のレイアウトに行は無い）
        PhotoItem1 = MaxIndex + 1
        PhotoItem2
        PhotoItem3
        PhotoItem4
        PhotoItem5
        PhotoItem6
        PhotoItem7
        PhotoItem8
        PhotoItem9
        PhotoItem10
    End Enum

End Class
