' Builds, loads and saves invoice layout files, and defines a set of preset fonts and the
' department-store (Hyakaten01) invoice variant that fills a layout with defaults and sample rows.
' GetSeikyuLayoutFileName derives a per-variant folder and layout file path from the variant
' object's MyName. Read_SeikyuLayout and Write_SeikyuLayout feed that path to the XML helper. Each
' walks the same five item arrays and two line arrays, in opposite directions, so a layout written
' by one can be read back by the other. NSDSeikyu_Hyakaten01 relies on its own NSD_SeikyuPrint
' instance for the company, customer and billed-amount sections and fills the line, detail and
' page-total sections itself.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

#Region "請求書レイアウト  共通処理"
    ''' <summary>
    ''' Returns the layout file path for one invoice variant and, through the ByRef folder argument,
    ''' the variant's own folder. With folder "Layouts", a NSDSeikyu_Hyakaten01 object and the
    ''' default page number 0, StrRef_Folder becomes "Layouts" passed through
    ''' AddLastDirectorySeparatorChar plus "Hyakaten01". The result is that folder passed through
    ''' AddLastDirectorySeparatorChar again, then the printer info's LayoutFileName, then "0". A
    ''' different IntVal_PNo gives a different file in the same folder.
    ''' </summary>
    Public Function GetSeikyuLayoutFileName(ByRef StrRef_Folder As String, ByVal ClsVal_SeikyuPrint As Object, Optional ByVal IntVal_PNo As Integer = 0) As String
        Dim StrTmp_FName As String = Nothing
        Dim Cls_PrinterInfo As NSDPrinterInfo = Nothing
        Try
            Cls_PrinterInfo = New NSDPrinterInfo
            ' When no variant object is given, the method returns Nothing and leaves StrRef_Folder
            ' unchanged.
            If ClsVal_SeikyuPrint Is Nothing = False Then
                Using Cls_NSDFile As NSDFile = New NSDFile
                    StrTmp_FName = Cls_NSDFile.AddLastDirectorySeparatorChar(StrRef_Folder)
                    ' Each supported variant exposes MyName on its own type, so every type needs
                    ' its own cast branch. An object of any other type adds no name, which makes
                    ' StrRef_Folder just the separated base folder and puts the layout file
                    ' directly inside it.
                    If TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_Hyakaten01 = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_Hyakaten01).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_Hyakaten02 = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_Hyakaten02).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_Kagu = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_Kagu).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_Kashi = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_Kashi).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_Gyousai = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_Gyousai).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_TypeC = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_TypeC).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_TypeE = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_TypeE).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_Sports = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_Sports).MyName
                    ElseIf TypeOf ClsVal_SeikyuPrint Is NSDSeikyu_Turnaround = True Then
                        StrTmp_FName += CType(ClsVal_SeikyuPrint, NSDSeikyu_Turnaround).MyName
                    End If
                    ' The caller's folder is overwritten only here, after the variant name is
                    ' added and before the layout file name is appended.
                    StrRef_Folder = CStr(StrTmp_FName.Clone)

                    'レイアウトファイル
                    StrTmp_FName = Cls_NSDFile.AddLastDirectorySeparatorChar(StrTmp_FName) & Cls_PrinterInfo.LayoutFileName & IntVal_PNo.ToString
                End Using
            End If
        Catch ex As Exception
        Finally
            Cls_PrinterInfo = Nothing
        End Try
        ' Exceptions are swallowed, so after a failure the caller gets whatever path had been
        ' built so far, or Nothing.
        Return StrTmp_FName
    End Function

    ''' <summary>
    ''' Loads a layout from XML into ClsRef_LayOutInfo and returns True on success. A missing file
    ''' or a failed XML read returns False. After a successful read, the stored entry arrays and
    ''' colours are turned back into their working form, and the file name can be recorded on the
    ''' layout.
    ''' </summary>
    Public Function Read_SeikyuLayout(ByVal StrVal_FileName As String, _
                                        ByRef ClsRef_LayOutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, _
                                        Optional ByVal BlnVal_SetFileName As Boolean = True) As Boolean
        Dim BlnTmp_flg As Boolean = False
        Try
            'レイアウトファイルが指定される
            Using Cls_NSDFile As NSDFile = New NSDFile
                ' When the file does not exist, no read is attempted. The method then returns
                ' False and does not change ClsRef_LayOutInfo.
                If Cls_NSDFile.IsFile(StrVal_FileName) = True Then
                    Using Cls_NSDXml As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                        'レイアウトファイルが読込されたとき
                        BlnTmp_flg = Cls_NSDXml.ReadXmlFile(StrVal_FileName, _
                                                            GetType(NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo), _
                                                            ClsRef_LayOutInfo)
                        ' When the read fails, the method returns before any conversion, so no
                        ' half-converted layout is produced.
                        If BlnTmp_flg = False Then
                            Exit Function
                        End If

                        '複数配列を１次配列に戻す
                        With ClsRef_LayOutInfo
                            ' Each call passes True over the same field triples that
                            ' Write_SeikyuLayout passes with False. The main array and its 0 and 1
                            ' companions must stay matched between the two methods, or a saved
                            ' layout will not restore.
                            .SetEntry2DimTo1Dim(True, _
                                                 .MyCompany_EntryItems, _
                                                 .MyCompany_EntryItems0, _
                                                 .MyCompany_EntryItems1)

                            .SetEntry2DimTo1Dim(True, _
                                                 .CustomerAddress_EntryItems, _
                                                 .CustomerAddress_EntryItems0, _
                                                 .CustomerAddress_EntryItems1)

                            .SetEntry2DimTo1Dim(True, _
                                                 .SeikyuMoney_EntryItems, _
                                                 .SeikyuMoney_EntryItems0, _
                                                 .SeikyuMoney_EntryItems1)

                            .SetEntry2DimTo1Dim(True, _
                                                .Meisai_EntryItems, _
                                                .Meisai_EntryItems0, _
                                                .Meisai_EntryItems1)

                            .SetEntry2DimTo1Dim(True, _
                                                .PageTotal_EntryItems, _
                                                .PageTotal_EntryItems0, _
                                                .PageTotal_EntryItems1)
                        End With


                        'フォントの色を解放
                        With ClsRef_LayOutInfo
                            '全体フォント
                            If .Cls_AllFont Is Nothing = False Then
                                ' SetFileColor(False) here reverses the SetFileColor(True) done
                                ' before saving. Every font and line touched on write needs the
                                ' same call on read.
                                .Cls_AllFont.SetFileColor(False)
                            End If

                            'フォントの色を戻す
                            For IntLCnt01 As Integer = 0 To CType(NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_PageTotal, Integer) 'ページ合計
                                ' The loop walks the integer values 0 up to Style_PageTotal and
                                ' maps each one to its item array. A value without a Case leaves
                                ' TmpItemInfo as Nothing, and the null check below skips it.
                                Dim TmpItemInfo(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                                Select Case CType(IntLCnt01, NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style)
                                    Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany
                                        TmpItemInfo = .MyCompany_EntryItems

                                    Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Customer
                                        TmpItemInfo = .CustomerAddress_EntryItems

                                    Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney
                                        TmpItemInfo = .SeikyuMoney_EntryItems

                                    Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai
                                        TmpItemInfo = .Meisai_EntryItems

                                    Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_PageTotal
                                        TmpItemInfo = .PageTotal_EntryItems
                                End Select

                                If TmpItemInfo Is Nothing = False Then
                                    ' The item arrays are two-dimensional, so both bounds are
                                    ' walked. Any cell without a font is skipped.
                                    For IntLCnt02 As Integer = 0 To CType(UBound(TmpItemInfo, 1), Integer)
                                        For IntLCnt03 As Integer = 0 To CType(UBound(TmpItemInfo, 2), Integer)
                                            If TmpItemInfo(IntLCnt02, IntLCnt03).Cls_Font Is Nothing = False Then
                                                TmpItemInfo(IntLCnt02, IntLCnt03).Cls_Font.SetFileColor(False)
                                            End If
                                        Next IntLCnt03
                                    Next IntLCnt02
                                End If
                            Next IntLCnt01

                            '罫線フォントの色を戻す
                            For IntLCnt01 As Integer = 0 To CType(NSD_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected, Integer) 'データ連結
                                ' Only Style_All and Style_DataConnected map to line arrays. Any
                                ' other value in the range has no array and is skipped.
                                Dim TmpLineInfo() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = Nothing
                                Select Case CType(IntLCnt01, NSD_SeikyuPrint.CYRIBEX_Keisen_Style)
                                    Case NSD_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All
                                        TmpLineInfo = .LineEntryItems

                                    Case NSD_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected
                                        TmpLineInfo = .LineEntryDCItems
                                End Select

                                If TmpLineInfo Is Nothing = False Then
                                    ' Every element of a line array gets SetFileColor, with no
                                    ' per-element null check.
                                    For IntLCnt02 As Integer = 0 To CType(TmpLineInfo.Length - 1, Integer)
                                        TmpLineInfo(IntLCnt02).SetFileColor(False)
                                    Next IntLCnt02
                                End If
                            Next IntLCnt01
                        End With

                        'レイアウトファイルの読込が成功
                        If BlnTmp_flg = True Then
                            ' When BlnVal_SetFileName is False, Str_FileName keeps whatever the
                            ' XML contained instead of the path the layout was loaded from.
                            If BlnVal_SetFileName = True Then
                                ClsRef_LayOutInfo.Str_FileName = StrVal_FileName
                            End If
                        End If
                    End Using
                End If
            End Using
        Catch ex As Exception
        End Try
        ' Exceptions are swallowed here as well, so the caller sees only the flag.
        Return BlnTmp_flg
    End Function

    'Xmlに保存
    Public Function Write_SeikyuLayout(ByVal StrVal_FileName As String, _
                                        ByVal ClsVal_LayOutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        ' Saves a layout to XML. It first converts the colours and entry arrays into their file
        ' form, in the reverse order of Read_SeikyuLayout. The layout object itself is changed by
        ' this and is not converted back afterwards. A caller that keeps using it should reload
        ' it, for example through Read_SeikyuLayout.
        Dim BlnTmp_flg As Boolean = False

        Try
            ' A Nothing layout throws on the first member access, and the method then returns
            ' False.
            With ClsVal_LayOutInfo
                '全体フォント
                If .Cls_AllFont Is Nothing = False Then
                    ' SetFileColor(True) prepares each font colour for storage. Read_SeikyuLayout
                    ' undoes it with SetFileColor(False).
                    .Cls_AllFont.SetFileColor(True)
                End If

                'フォントの色を保存
                For IntLCnt01 As Integer = 0 To CType(NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_PageTotal, Integer)
                    Dim TmpItemInfo(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                    Select Case CType(IntLCnt01, NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style)
                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany '自社 
                            TmpItemInfo = .MyCompany_EntryItems

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Customer  'お客様(得意先)
                            TmpItemInfo = .CustomerAddress_EntryItems

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney    '当月請求金額 
                            TmpItemInfo = .SeikyuMoney_EntryItems

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai
                            TmpItemInfo = .Meisai_EntryItems

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_PageTotal
                            TmpItemInfo = .PageTotal_EntryItems
                    End Select

                    ' This uses the same two-dimensional walk and null-font skip as the read side,
                    ' so the same cells are converted in both directions.
                    If TmpItemInfo Is Nothing = False Then
                        For IntLCnt02 As Integer = 0 To CType(UBound(TmpItemInfo, 1), Integer)
                            For IntLCnt03 As Integer = 0 To CType(UBound(TmpItemInfo, 2), Integer)
                                If TmpItemInfo(IntLCnt02, IntLCnt03).Cls_Font Is Nothing = False Then
                                    TmpItemInfo(IntLCnt02, IntLCnt03).Cls_Font.SetFileColor(True)
                                End If
                            Next IntLCnt03
                        Next IntLCnt02
                    End If
                Next IntLCnt01

                '罫線フォントの色を保存
                For IntLCnt01 As Integer = 0 To CType(NSD_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected, Integer) 'データ連結
                    Dim TmpLineInfo() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = Nothing
                    Select Case CType(IntLCnt01, NSD_SeikyuPrint.CYRIBEX_Keisen_Style)
                        Case NSD_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All
                            TmpLineInfo = .LineEntryItems

                        Case NSD_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected
                            TmpLineInfo = .LineEntryDCItems
                    End Select

                    If TmpLineInfo Is Nothing = False Then
                        ' Line entries are converted without a null check, as on read.
                        For IntLCnt02 As Integer = 0 To CType(TmpLineInfo.Length - 1, Integer)
                            TmpLineInfo(IntLCnt02).SetFileColor(True)
                        Next IntLCnt02
                    End If
                Next IntLCnt01
            End With

            '１次元の配列に戻す
            With ClsVal_LayOutInfo
                ' The False flag is the counterpart of the True used on read. It runs after the
                ' colour conversion and before the XML write, so the companion arrays hold current
                ' data when the file is written.
                .SetEntry2DimTo1Dim(False, _
                                     .MyCompany_EntryItems, _
                                     .MyCompany_EntryItems0, _
                                     .MyCompany_EntryItems1)

                .SetEntry2DimTo1Dim(False, _
                                     .CustomerAddress_EntryItems, _
                                     .CustomerAddress_EntryItems0, _
                                     .CustomerAddress_EntryItems1)

                .SetEntry2DimTo1Dim(False, _
                                     .SeikyuMoney_EntryItems, _
                                     .SeikyuMoney_EntryItems0, _
                                     .SeikyuMoney_EntryItems1)

                .SetEntry2DimTo1Dim(False, _
                                    .Meisai_EntryItems, _
                                    .Meisai_EntryItems0, _
                                    .Meisai_EntryItems1)

                .SetEntry2DimTo1Dim(False, _
                                    .PageTotal_EntryItems, _
                                    .PageTotal_EntryItems0, _
                                    .PageTotal_EntryItems1)
            End With

            'Xmlに保存
            Using Cls_NSDXml As NSDFile.NSDXmlFile = New NSDFile.NSDXmlFile
                ' The result is the XML helper's own success flag.
                BlnTmp_flg = Cls_NSDXml.WriteXmlFile(StrVal_FileName, _
                                                    GetType(NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo), _
                                                    ClsVal_LayOutInfo)

            End Using
        Catch ex As Exception
        End Try
        ' False means either the write failed or an exception occurred during the conversions.
        Return BlnTmp_flg
    End Function
#End Region

    ''' <summary>
    ''' Holds thirteen preset font descriptions in two typefaces, built once in the constructor and
    ''' released in Dispose.
    ''' </summary>
    Public Class NSDSeikyu_Std_Font
        Implements IDisposable

#Region "書体設定例"
        Public MS_MINTYOU_8_8 As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_9_5 As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_10 As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_11 As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_11_UNDERLINE As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_11_BOLD_UNDERLINE As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_15_BOLD As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_17_BOLD As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_MINTYOU_18_BOLD As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_GOSIKKU_8 As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_GOSIKKU_10 As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_GOSIKKU_11 As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
        Public MS_GOSIKKU_11_BOLD As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
#End Region

#Region "Initialize,Dispose"
        Public Sub New()
            Try
                ' The constructor passes a name and a size, then four flags. The third argument is
                ' True exactly for the fields named BOLD, and the sixth argument is True exactly
                ' for the fields named UNDERLINE.
                If Me.MS_MINTYOU_8_8 Is Nothing = True Then
                    Me.MS_MINTYOU_8_8 = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 8.8!, False, False, False, False)
                End If

                If Me.MS_MINTYOU_9_5 Is Nothing = True Then
                    Me.MS_MINTYOU_9_5 = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 9.5!, False, False, False, False)
                End If

                If Me.MS_MINTYOU_10 Is Nothing = True Then
                    Me.MS_MINTYOU_10 = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 10.0!, False, False, False, False)
                End If

                If Me.MS_MINTYOU_11 Is Nothing = True Then
                    Me.MS_MINTYOU_11 = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 11.0!, False, False, False, False)
                End If
                If Me.MS_MINTYOU_11_UNDERLINE Is Nothing = True Then
                    Me.MS_MINTYOU_11_UNDERLINE = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 11.0!, False, False, False, True)
                End If
                If Me.MS_MINTYOU_11_BOLD_UNDERLINE Is Nothing = True Then
                    Me.MS_MINTYOU_11_BOLD_UNDERLINE = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 11.0!, True, False, False, True)
                End If

                If Me.MS_MINTYOU_15_BOLD Is Nothing = True Then
                    Me.MS_MINTYOU_15_BOLD = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 15.0!, True, False, False, False)
                End If

                If Me.MS_MINTYOU_17_BOLD Is Nothing = True Then
                    Me.MS_MINTYOU_17_BOLD = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 17.0!, True, False, False, False)
                End If

                If Me.MS_MINTYOU_18_BOLD Is Nothing = True Then
                    Me.MS_MINTYOU_18_BOLD = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ 明朝", 18.0!, True, False, False, False)
                End If

                If Me.MS_GOSIKKU_8 Is Nothing = True Then
                    Me.MS_GOSIKKU_8 = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ ゴシック", 8.0!, False, False, False, False)
                End If

                If Me.MS_GOSIKKU_10 Is Nothing = True Then
                    Me.MS_GOSIKKU_10 = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ ゴシック", 10.0!, False, False, False, False)
                End If

                If Me.MS_GOSIKKU_11 Is Nothing = True Then
                    Me.MS_GOSIKKU_11 = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ ゴシック", 11.0!, False, False, False, False)
                End If

                If Me.MS_GOSIKKU_11_BOLD Is Nothing = True Then
                    Me.MS_GOSIKKU_11_BOLD = New NSDClass.NSD_FontInfo.NSDFontInfo("ＭＳ ゴシック", 11.0!, True, False, False, False)
                End If


            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Dispose only drops the references. Dispose is not called on any of the NSDFontInfo
        ''' objects.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                If Me.MS_MINTYOU_8_8 Is Nothing = False Then
                    Me.MS_MINTYOU_8_8 = Nothing
                End If

                If Me.MS_MINTYOU_9_5 Is Nothing = False Then
                    Me.MS_MINTYOU_9_5 = Nothing
                End If

                If Me.MS_MINTYOU_10 Is Nothing = False Then
                    Me.MS_MINTYOU_10 = Nothing
                End If

                If Me.MS_MINTYOU_11 Is Nothing = False Then
                    Me.MS_MINTYOU_11 = Nothing
                End If
                If Me.MS_MINTYOU_11_UNDERLINE Is Nothing = False Then
                    Me.MS_MINTYOU_11_UNDERLINE = Nothing
                End If
                If Me.MS_MINTYOU_11_BOLD_UNDERLINE Is Nothing = False Then
                    Me.MS_MINTYOU_11_BOLD_UNDERLINE = Nothing
                End If

                If Me.MS_MINTYOU_15_BOLD Is Nothing = False Then
                    Me.MS_MINTYOU_15_BOLD = Nothing
                End If

                If Me.MS_MINTYOU_17_BOLD Is Nothing = False Then
                    Me.MS_MINTYOU_17_BOLD = Nothing
                End If

                If Me.MS_MINTYOU_18_BOLD Is Nothing = False Then
                    Me.MS_MINTYOU_18_BOLD = Nothing
                End If

                If Me.MS_GOSIKKU_8 Is Nothing = False Then
                    Me.MS_GOSIKKU_8 = Nothing
                End If
                If Me.MS_GOSIKKU_10 Is Nothing = False Then
                    Me.MS_GOSIKKU_10 = Nothing
                End If
                If Me.MS_GOSIKKU_11 Is Nothing = False Then
                    Me.MS_GOSIKKU_11 = Nothing
                End If
                If Me.MS_GOSIKKU_11_BOLD Is Nothing = False Then
                    Me.MS_GOSIKKU_11_BOLD = Nothing
                End If

            Catch ex As Exception
            End Try
        End Sub
#End Region

    End Class
End Class

'請求書印刷  NSD_SeikyuPrint
Partial Class NSD_SeikyuPrint

    '百貨店仕様
    Partial Public Class NSDSeikyu_Hyakaten01
        Implements IDisposable


#Region "フィールド,プロパティ"
        ''' <summary>
        ''' This value is the folder name GetSeikyuLayoutFileName uses for this variant's layouts.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Hyakaten01"

        ''' <summary>
        ''' This is a private NSD_SeikyuPrint instance used for the shared sections of the layout.
        ''' It is created in the constructor and disposed in Dispose.
        ''' </summary>
        Private Cls_SPrint As NSD_SeikyuPrint = Nothing
        Private Cls_OneDate As NSDDate = Nothing

        Private Cls_NSDString As NSDClass.NSD_StringInfo = Nothing

        Public ReadOnly Property MyName() As String
            Get
                Return StrCstCls_MyName
            End Get
        End Property
#End Region

#Region "Initialize,Dispose"
        ''' <summary>
        ''' If any step throws, the exception is swallowed and the remaining fields stay Nothing.
        ''' Later calls that use them will then fail inside their own Try blocks.
        ''' </summary>
        Public Sub New()
            Try
                Me.Cls_SPrint = New NSD_SeikyuPrint()

                Me.Cls_OneDate = New NSDDate

                Me.Cls_NSDString = New NSDClass.NSD_StringInfo()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Cls_SPrint and Cls_NSDString are disposed. Cls_OneDate is only dereferenced.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                If Me.Cls_SPrint Is Nothing = False Then
                    Me.Cls_SPrint.Dispose()
                    Me.Cls_SPrint = Nothing
                End If

                If Me.Cls_OneDate Is Nothing = False Then
                    Me.Cls_OneDate = Nothing
                End If

                If Me.Cls_NSDString Is Nothing = False Then
                    Me.Cls_NSDString.Dispose()
                    Me.Cls_NSDString = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "請求書レイアウト"
        ''' <summary>
        ''' Fills a layout with this variant's defaults. A Nothing argument is replaced with a new
        ''' layout, which the caller receives through ByRef.
        ''' </summary>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            Try
                If ClsRef_Info Is Nothing = True Then
                    ClsRef_Info = New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                End If
                ' A top margin of 8 is set before any section is built.
                ClsRef_Info.Sng_Margin_Top = 8.0!

                '罫線
                Init_Keisen(ClsRef_Info.LineEntryItems)
                ' The line, detail and page-total sections use this class's own setup. The
                ' company, customer and billed-amount sections use the shared Cls_SPrint.
                ' Exceptions are swallowed, so a failure stops setup at that section and leaves
                ' the later sections unset.
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)

                '■自社
                Cls_SPrint.Init_MyCompany(ClsRef_Info)

                '■得意先
                Cls_SPrint.Init_Customer(ClsRef_Info)

                '■当社請求額
                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                '■明細
                Init_Meisai(ClsRef_Info)

                '■ページ合計
                Init_PageTotal(ClsRef_Info)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Fills the detail section with IntVal_MaxMeisaiCount sample rows for preview. Only column
        ''' 1 (second index) of each detail item is used, so that column must exist. The
        ''' first-dimension position of each item is read as an NSD_Meisai_Index value.
        ''' </summary>
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal IntVal_MaxMeisaiCount As Integer)
            Try
                Dim TmpEntryInfo(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing

                TmpEntryInfo = ClsRef_LayoutInfo.Meisai_EntryItems
                If TmpEntryInfo Is Nothing = False Then
                    '項目設定値の確認
                    For IntCnt01 As Integer = 0 To CType(UBound(TmpEntryInfo, 1), Integer)
                        With TmpEntryInfo(IntCnt01, 1)
                            ' ReDim without Preserve discards any earlier print data. A count of 0
                            ' gives empty arrays, and the fill loop below then does nothing.
                            ReDim .Str_PrintData(IntVal_MaxMeisaiCount - 1)
                            ReDim .Int_PrintDataKbn(IntVal_MaxMeisaiCount - 1)
                        End With
                    Next IntCnt01

                    'サンプルデータの作成
                    For IntCnt01 As Integer = 0 To CType(UBound(TmpEntryInfo, 1), Integer)
                        With TmpEntryInfo(IntCnt01, 1)
                            ' Str_PrintData and Int_PrintDataKbn were sized together just above,
                            ' so the same index is valid in both arrays.
                            For IntCnt02 As Integer = 0 To CType(.Str_PrintData.Length - 1, Integer)
                                '入金した時しておこうか
                                If IntCnt02 <= 1 Then
                                    ' Rows 0 and 1 are marked as payment rows and all later rows
                                    ' as sales rows. For example, a count of 5 gives two payment
                                    ' rows and three sales rows.
                                    .Int_PrintDataKbn(IntCnt02) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                Else
                                    .Int_PrintDataKbn(IntCnt02) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                End If

                                ' The date is set before the row kind is checked, so every row,
                                ' payment or sales, gets today's date in Index_Day1. Items
                                ' with Style_TitleNameAndData are the exception.
                                Select Case .Int_ItemStyle
                                    Case NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData

                                    Case Else
                                        Select Case CType(IntCnt01, NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index)
                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Day1
                                                .Str_PrintData(IntCnt02) = Me.Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)
                                        End Select
                                End Select

                                ' Each field is filled only when its index has a Case for the row
                                ' kind. Every other slot keeps the Nothing left by ReDim.
                                Select Case .Int_PrintDataKbn(IntCnt02)
                                    Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                        ' Row 0 carries the payment slip number, payment type,
                                        ' amount and remark. Row 1 carries only the payment total.
                                        Select Case IntCnt02
                                            Case 0
                                                Select Case CType(IntCnt01, NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index)
                                                    Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NDenpyouNo
                                                        .Str_PrintData(IntCnt02) = .Str_SampleCheckData1

                                                    Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinKbn
                                                        .Str_PrintData(IntCnt02) = "銀行振込"

                                                    Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinKin
                                                        .Str_PrintData(IntCnt02) = .Str_SampleCheckData1

                                                    Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinBikou
                                                        .Str_PrintData(IntCnt02) = "* - 入金伝票明細の備考 - *"
                                                End Select

                                            Case 1
                                                Select Case CType(IntCnt01, NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index)
                                                    Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinTotal
                                                        .Str_PrintData(IntCnt02) = .Str_SampleCheckData1
                                                End Select
                                        End Select

                                    Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                        ' Every sales row gets the same sample values. The fields
                                        ' that take text rather than Str_SampleCheckData1 get
                                        ' fixed strings.
                                        Select Case CType(IntCnt01, NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index)
                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_DenpyouNo
                                                .Str_PrintData(IntCnt02) = .Str_SampleCheckData1

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_A
                                                ' NSDJoin is given a comma-separated list and vbCrLf
                                                ' as its arguments.
                                                .Str_PrintData(IntCnt02) = Me.Cls_NSDString.NSDJoin("* --- A1 ---- *,* --- A2 ---- *", vbCrLf)

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_HinName
                                                .Str_PrintData(IntCnt02) = Me.Cls_NSDString.NSDJoin("* - 品名1- *,* - 品名2- *", vbCrLf)

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Unit
                                                .Str_PrintData(IntCnt02) = "個"

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Suu
                                                .Str_PrintData(IntCnt02) = .Str_SampleCheckData1

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Tanka
                                                .Str_PrintData(IntCnt02) = .Str_SampleCheckData1

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Kin
                                                .Str_PrintData(IntCnt02) = .Str_SampleCheckData1

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_GoodsNo
                                                .Str_PrintData(IntCnt02) = .Str_SampleCheckData1

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_D
                                                .Str_PrintData(IntCnt02) = Me.Cls_NSDString.NSDJoin("M1--1,M2--2", vbCrLf)

                                            Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Tekiyo
                                                .Str_PrintData(IntCnt02) = Me.Cls_NSDString.NSDJoin("TEKIYOU 1------------------------------1,TEKIYOU 2------------------------------2,TEKIYOU 3------------------------------3,TEKIYOU 4------------------------------4", vbCrLf)
                                        End Select
                                End Select
                            Next IntCnt02
                        End With
                    Next IntCnt01
                End If
            Catch ex As Exception
            End Try
        End Sub
#End Region
    End Class

End Class
