' Builds the ruling-line layouts for the NSDSeikyu_Hyakaten01 print class as arrays of
' NSDPPI_Seikyu_LineInfo. Each method steps an index through a Select Case, and each case fills in
' one box, filled box or line. Each filled-in entry goes into a temporary ArrayList, and the first
' index with no case ends the loop. The list is then copied into the ByRef array the caller passed
' in. Init_Keisen returns the full fixed grid of 25 entries. Init_DataConnectedKeisen returns a
' single highlighted row box that fits inside that grid.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Collections

Imports CYRIBEXPrintOut
Imports CYRIBEXPrinterPrintInfo
Imports SyneLin.DataConnect

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

#Region "○ 百貨店印字クラス"
    Partial Public Class NSDSeikyu_Hyakaten01
        Implements IDisposable
#Region "ラインイメージ定数"
        ''' <summary>
        ''' Returns the 25 fixed rule entries in case order, indexes 0 to 24. The result replaces
        ''' whatever array the caller passed. If an exception is raised before the ReDim, the Catch
        ''' swallows it and the caller's array stays as it was.
        ''' </summary>
        Public Overloads Sub Init_Keisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
            ' Used only as the default line width, so every entry that does not set MyDrawWidth is
            ' drawn with width 1.
            Const NSDPPI_SEIKYU_INTERVAL As Integer = 1 ' 請求書では未使用項目

            ' Holds entries while the total count is still unknown. The Finally block clears it
            ' whether or not the copy succeeded.
            Dim ClsLL_EntryItems As ArrayList = Nothing
            Try
                ClsLL_EntryItems = New ArrayList

                Dim LineIndex As Integer = 0
                ' The loop has no exit condition of its own. It ends only through the GoTo in Case
                ' Else, so every new case must keep its index contiguous with the others or the
                ' entries after a gap are never reached.
                Do

                    Dim ConstructorArguments() As Object = Nothing

                    ' These defaults are declared inside the loop, so they are reset on every
                    ' pass. A case only needs to set the values that differ from an outlined
                    ' Kind_Box of width 1, solid, black, with no arrow and line ID 0.
                    Dim ImageKind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim MyLineNum As Integer = 0                                     ' 線のID

                    Dim MyLeft As Single = 0.0                                   '左
                    Dim MyTop As Single = 0.0                                    '上
                    Dim MyRight As Single = 0.0                                      '右
                    Dim MyBottom As Single = 0.0                                  '下
                    Dim MyDrawWidth As Single = NSDPPI_SEIKYU_INTERVAL                    ' 線の幅
                    Dim MyDrawDash As Drawing2D.DashStyle = Drawing.Drawing2D.DashStyle.Solid    ' 線種
                    Dim MyHArrowFlg As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle ' 右側の矢印
                    Dim MyDrawColor As System.Drawing.Color = Color.Black                               ' 線の色

                    ' Cases 0 to 2 and 5 to 7 form two header blocks, one for items 1 to 3 (x 9 to
                    ' 60.5) and one for items 4 to 6 (x 62 to 78). Each block has a filled band
                    ' from 16.5 to 18, a thick outline from 16.5 to 21, and a rule at 18 under the
                    ' band.
                    Select Case LineIndex
                        Case 0

                            '1行(1～3項目目)
                            '*****************************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ' The fill color comes from Cls_SPrint.ChangeColor. Only Kind_BoxFull
                            ' entries override the default black.
                            MyDrawColor = Cls_SPrint.ChangeColor(&HCCCCCC)
                            MyLeft = 9    '上部 左
                            MyRight = 60.5   '上部 右
                            MyTop = 16.5  '上
                            MyBottom = 18   '下
                            '*****************************************
                        Case 1

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 60.5   '上部 右
                            MyTop = 16.5  '上
                            MyBottom = 21   '下
                            ' A width of 5 marks the block's outer frame. The inner divisions in
                            ' later cases keep the default width of 1.
                            MyDrawWidth = 5
                        Case 2

                            '*****************************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            MyLeft = 9    '上部 左
                            MyRight = 60.5   '上部 右
                            MyTop = 18    '上
                            MyBottom = 18   '下
                        Case 3

                            '*****************************************
                            MyLeft = 17.5     '上部 左
                            MyRight = 26   '上部 右
                            MyTop = 16.5  '上
                            MyBottom = 21   '下
                        Case 4

                            '*****************************************
                            MyLeft = 34.5   '上部 左
                            MyRight = 48.5   '上部 右
                            MyTop = 16.5  '上
                            MyBottom = 21   '下
                        Case 5

                            '4～6項目目
                            '*****************************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            MyDrawColor = Cls_SPrint.ChangeColor(&HCCCCCC)
                            MyLeft = 62   '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 16.5  '上
                            MyBottom = 18   '下
                        Case 6

                            '*****************************************
                            MyLeft = 62   '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 16.5  '上
                            MyBottom = 21   '下
                            MyDrawWidth = 5
                        Case 7

                            '*****************************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            ' This rule lies at the same height as the one in case 2, so both
                            ' header blocks split at y 18.
                            MyLeft = 62   '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 18    '上
                            MyBottom = 18   '下
                        Case 8

                            '7.納入期間
                            '8.納入場所
                            '9.自社負担金額
                            '10.適用項目
                            '11.契約番号
                            '***************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ' Cases 8 to 24 build the lower table across the full width of 9 to
                            ' 78. The filled heading band runs from 22 to 23.5, and case 9 draws a
                            ' rule along its bottom edge.
                            MyDrawColor = Cls_SPrint.ChangeColor(&HCCCCCC)
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 22    '上
                            MyBottom = 23.5     '下
                        Case 9

                            '***************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 23.5   '上
                            MyBottom = 23.5     '下
                        Case 10

                            '10,11項目用
                            '***************************
                            MyLeft = 9   '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 22    '上
                            MyBottom = 61.5     '下
                            MyDrawWidth = 5

                        Case 11

                            '***************************
                            MyLeft = 52   '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 61.5   '上
                            MyBottom = 63     '下
                            MyDrawWidth = 5

                        Case 12

                            '***************************
                            MyLeft = 14.5   '上部 左
                            MyRight = 24.5   '上部 右
                            MyTop = 22   '上
                            MyBottom = 61.5     '下
                        Case 13

                            '***************************
                            MyLeft = 37.5   '上部 左
                            MyRight = 48   '上部 右
                            MyTop = 22   '上
                            MyBottom = 61.5     '下
                        Case 14

                            '***************************
                            MyLeft = 52   '上部 左
                            MyRight = 58   '上部 右
                            MyTop = 22   '上
                            MyBottom = 61.5     '下

                        Case 15

                            '***************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            ' Left and Right are both 68, which makes this a vertical line. It
                            ' runs from 22 down to 63, so it also passes through the case 11 box.
                            MyLeft = 68   '上部 左
                            MyRight = 68   '上部 右
                            MyTop = 22   '上
                            MyBottom = 63     '下

                        Case 16

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 25.5  '上
                            MyBottom = 27.5   '下

                        Case 17

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 29.5    '上
                            MyBottom = 31.5   '下

                        Case 18

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 33.5    '上
                            MyBottom = 35.5   '下

                        Case 19

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 37.5    '上
                            MyBottom = 39.5   '下

                        Case 20

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 41.5    '上
                            MyBottom = 43.5   '下

                        Case 21

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 45.5    '上
                            MyBottom = 47.5   '下

                        Case 22

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 49.5    '上
                            MyBottom = 51.5   '下

                        Case 23

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 53.5    '上
                            MyBottom = 55.5   '下

                        Case 24

                            '*****************************************
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 57.5    '上
                            MyBottom = 59.5   '下


                        Case Else

                            ' Reached first at LineIndex 25, before anything is added for that
                            ' index. LineIndex therefore equals the number of entries built.
                            GoTo Ent_L
                    End Select

                    ' The ten values are positional, in this order: kind, line ID, left, top,
                    ' right, bottom, width, dash, arrow, color. Inserting or reordering an element
                    ' shifts every later value into the wrong slot, and both methods build the
                    ' array in the same order.
                    ConstructorArguments = New Object() {ImageKind, MyLineNum, MyLeft, MyTop, MyRight, MyBottom, MyDrawWidth, MyDrawDash, MyHArrowFlg, MyDrawColor}
                    ClsLL_EntryItems.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(ConstructorArguments))

                    LineIndex = LineIndex + 1
                Loop

Ent_L:
                ' LineIndex holds the count, so ReDim(LineIndex − 1) gives exactly that many
                ' elements. For example, 25 entries give ReDim(24), indexes 0 to 24. The loop
                ' below reuses LineIndex as the copy index.
                ReDim ClsRef_LEntryItems(LineIndex - 1)
                For LineIndex = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(LineIndex) = DirectCast(ClsLL_EntryItems(LineIndex), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next
            Catch ex As Exception
            Finally
                ' Runs on success and on a swallowed exception alike. The list is released here,
                ' and the entries themselves live on only through the caller's array.
                If (ClsLL_EntryItems Is Nothing) = False Then
                    ClsLL_EntryItems.Clear()
                    ClsLL_EntryItems = Nothing
                End If
            End Try
        End Sub

        ''' <summary>罫線リストを初期化する(転記あり)</summary>
        ''' <param name="ClsRef_LEntryItems">罫線情報を返す変数(特定の１項目から呼び出される物なので、旧Init_Keisenから必要な行のみを抜き出している)</param>
        Public Overloads Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
            ' Returns a one-element array built with the same loop and copy pattern as
            ' Init_Keisen. The one case sets every geometry value explicitly, so only the dash,
            ' arrow and color defaults below carry through.
            Const NSDPPI_SEIKYU_INTERVAL As Integer = 1 ' 請求書では未使用項目

            Dim ClsLL_EntryItems As ArrayList = Nothing
            Try
                ClsLL_EntryItems = New ArrayList

                Dim LineIndex As Integer = 0
                Do

                    Dim ConstructorArguments() As Object = Nothing

                    Dim ImageKind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim MyLineNum As Integer = 0                                     ' 線のID

                    Dim MyLeft As Single = 0.0                                   '左
                    Dim MyTop As Single = 0.0                                    '上
                    Dim MyRight As Single = 0.0                                      '右
                    Dim MyBottom As Single = 0.0                                  '下
                    Dim MyDrawWidth As Single = NSDPPI_SEIKYU_INTERVAL                    ' 線の幅
                    Dim MyDrawDash As Drawing2D.DashStyle = Drawing.Drawing2D.DashStyle.Solid    ' 線種
                    Dim MyHArrowFlg As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle ' 右側の矢印
                    Dim MyDrawColor As System.Drawing.Color = Color.Black                               ' 線の色

                    Select Case LineIndex
                        Case 0

                            '***************************
                            ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                            ' The box spans 23.5 to 25.5, which is the gap between the heading
                            ' rule at 23.5 and the first row box at 25.5 in Init_Keisen. It
                            ' therefore lines up with that grid when both are printed on the same
                            ' page.
                            MyLeft = 9    '上部 左
                            MyRight = 78   '上部 右
                            MyTop = 23.5   '上
                            MyBottom = 25.5     '下
                            MyDrawWidth = 3
                            ' This is the only entry in either method with a non-zero line ID.
                            ' Every entry in Init_Keisen keeps the default ID of 0.
                            MyLineNum = 1
                        Case Else

                            ' Reached at LineIndex 1, so the ReDim below produces a single element
                            ' at index 0.
                            GoTo Ent_L
                    End Select

                    ConstructorArguments = New Object() {ImageKind, MyLineNum, MyLeft, MyTop, MyRight, MyBottom, MyDrawWidth, MyDrawDash, MyHArrowFlg, MyDrawColor}
                    ClsLL_EntryItems.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(ConstructorArguments))

                    LineIndex = LineIndex + 1
                Loop

Ent_L:
                ' With LineIndex 1, this is ReDim(0), which gives one element. It holds the case 0
                ' box copied from the list.
                ReDim ClsRef_LEntryItems(LineIndex - 1)
                For LineIndex = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(LineIndex) = DirectCast(ClsLL_EntryItems(LineIndex), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next
            Catch ex As Exception
            Finally
                If (ClsLL_EntryItems Is Nothing) = False Then
                    ClsLL_EntryItems.Clear()
                    ClsLL_EntryItems = Nothing
                End If
            End Try
        End Sub

#End Region

    End Class
#End Region
End Class
