' Builds the fixed column definitions for the product common-information table inside
' NSDSystemTable. NSDOut_GoodsCommonInfoInfo lists 31 output columns, each built from a ten-slot
' Object array and numbered 0 to 30 in build order. NSDWrite_GoodsCommonInfoInfo lists 30 entry
' text boxes built from seven-slot arrays, in the same field order as the first 30 output columns.
' NSDSearch_GoodsHyakaten1Info only declares an array. Each constructor steps a counter through a
' Select Case, grows its Items array by one for each known index and stops at the first index with
' no case. The classes share no state, each instance rebuilds its own arrays, and an exception
' during a build is caught and dropped, so the entries already stored are kept.
Option Strict On

Imports SyneLin.NSDCommon
Imports SyneLin.NSDFunctions

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "出力項目名称関係を設定する"

    ''' <summary>
    ''' 出力項目名称オブジェクト
    ''' </summary>

    Partial Public Class NSDOut_GoodsCommonInfoInfo

        ''' <summary>
        ''' Output column list, filled only by the constructor. After a full build it holds 31
        ''' entries at indexes 0 to 30, and each entry's ColNo equals its index. Its order is the
        ''' order of the Case numbers below, so inserting a case in the middle renumbers every later
        ''' column.
        ''' </summary>
        Public Items() As NSDOut_ItemName

#Region "商品汎用情報"
        ''' <summary>
        ''' Builds Items by counting itemCount up from 0. On each pass the code either fills objPrm
        ''' for the matching Case and appends one NSDOut_ItemName, or reaches Case Else and leaves
        ''' the loop. With cases 0 to 30 present, the loop body runs 32 times and appends 31
        ''' entries. To add a column, add the next Case number. A gap in the numbering ends the loop
        ''' at the gap, and every case after it is skipped without any error.
        ''' </summary>
        Public Sub New()
            ' Anything thrown inside is caught and discarded. A failure part way through leaves
            ' Items with fewer than 31 entries. If the failure happens after the array has grown
            ' but before the new slot is assigned, the last slot is Nothing. If the very first
            ' pass fails, Items can stay Nothing.
            Try
                ' Column number given to each entry. It rises in step with itemCount, so in every
                ' entry ColNo equals the entry's index in Items.
                Dim c As Integer
                ' Serves as the Case selector, the index of the slot being filled, and the count
                ' of entries appended so far.
                Dim itemCount As Integer
                ' Source of the value list attached to the use-kind column in case 27. It is read
                ' only in that case and released after the loop.
                Dim oItemInfoTable As New NSDOut_ItemNameInfo
                Dim objPrm() As Object
                ' Optional value list for the current column. Only case 27 sets it.
                Dim objPrmValue As NSDOut_ItemName_ValueInfo

                itemCount = 0
                c = 0
                ' The loop is open-ended. The number of columns comes from the Case list rather
                ' than from a stored count, so no length needs updating when a column is added.
                Do
                    objPrm = Nothing
                    ' This is reset at the start of every pass. Without the reset, the value list
                    ' set in case 27 would also be attached to case 28 and to every column built
                    ' after it.
                    objPrmValue = Nothing

                    ' Each Case fills objPrm with ten positional slots: 0 output label, 1 field
                    ' key, 2 and 3 row range, 4 display name, 5 run style, 6 output-name flag, 7
                    ' output format, 8 input format, 9 type-conversion flag. The array goes to
                    ' NSDOut_ItemName as a whole, so every case must keep this slot order.
                    Select Case itemCount
                        ' Column 0 takes its field key from the shared constant
                        ' StrPub_Field_Name_No, as do columns 26, 27, 29 and 30. The other columns
                        ' spell their key as a literal string, and the compiler cannot catch a
                        ' misspelled literal.
                        Case 0
                            '"商品№", StrPub_Field_Name_No, ColNo, L, T, SIZE_No_W, NSD_OutItemRunStyle.Run_Normal , 0
                            ReDim objPrm(9)
                            objPrm(0) = "商品№"
                            objPrm(1) = StrPub_Field_Name_No '項目名称
                            ' The row range is -1 here and in every other output column. The write
                            ' list uses 0 for its start row instead.
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            ' The display name is empty in all 31 cases, so the fallback after End
                            ' Select always supplies DispName from OutName.
                            objPrm(4) = ""     '表示名称
                            ' Every output column uses Run_Normal. No case selects another run
                            ' style.
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            ' Slot 9 is True here and in every column except case 30.
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Abbreviated-name column, keyed by the literal "Str_RName". Like every
                        ' column up to 28, it has an empty output format in slot 7 and "@" as its
                        ' input format in slot 8.
                        Case 1
                            '"略称", "Str_RName", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "略称"
                            objPrm(1) = "Str_RName" '項目名称
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Cases 2 to 6 are five cost-price columns. Each one's label and key end
                        ' in the same digit, 1 to 5, and they take ColNo 2 to 6.
                        Case 2
                            '"原単価1", "Str_GenkaTanka1", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "原単価1"
                            objPrm(1) = "Str_GenkaTanka1"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 3
                            '"原単価2", "Str_GenkaTanka2", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "原単価2"
                            objPrm(1) = "Str_GenkaTanka2"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 4
                            '"原単価3", "Str_GenkaTanka3", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "原単価3"
                            objPrm(1) = "Str_GenkaTanka3"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 5
                            '"原単価4", "Str_GenkaTanka4", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "原単価4"
                            objPrm(1) = "Str_GenkaTanka4"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 6
                            '"原単価5", "Str_GenkaTanka5", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "原単価5"
                            objPrm(1) = "Str_GenkaTanka5"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' From here through case 21, the columns come in groups of three for each
                        ' level n from 1 to 5: 単価n, 入数n and 単価入数n. Level n therefore starts at
                        ' column 7 + 3 × (n − 1). For example, level 3 starts at column 13 with
                        ' 単価3 and ends at column 15 with 単価入数3.
                        Case 7
                            '"単価1", "Str_Tanka1", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価1"
                            objPrm(1) = "Str_Tanka1"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 8
                            '"入数1", "Str_Irisuu1", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "入数1"
                            objPrm(1) = "Str_Irisuu1"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 9
                            '"単価入数1", "Str_TankaIrisuu1", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価入数1"
                            objPrm(1) = "Str_TankaIrisuu1"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Level 2 of the triples occupies columns 10 to 12.
                        Case 10
                            '"単価2", "Str_Tanka2", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価2"
                            objPrm(1) = "Str_Tanka2"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 11
                            '"入数2", "Str_Irisuu2", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "入数2"
                            objPrm(1) = "Str_Irisuu2"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 12
                            '"単価入数2", "Str_TankaIrisuu2", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価入数2"
                            objPrm(1) = "Str_TankaIrisuu2"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 13
                            '"単価3", "Str_Tanka3", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価3"
                            objPrm(1) = "Str_Tanka3"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 14
                            '"入数3", "Str_Irisuu3", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "入数3"
                            objPrm(1) = "Str_Irisuu3"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 15
                            '"単価入数3", "Str_TankaIrisuu3", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価入数3"
                            objPrm(1) = "Str_TankaIrisuu3"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Level 4 occupies columns 16 to 18.
                        Case 16
                            '"単価4", "Str_Tanka4", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価4"
                            objPrm(1) = "Str_Tanka4"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 17
                            '"入数4", "Str_Irisuu4", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "入数4"
                            objPrm(1) = "Str_Irisuu4"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 18
                            '"単価入数4", "Str_TankaIrisuu4", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価入数4"
                            objPrm(1) = "Str_TankaIrisuu4"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 19
                            '"単価5", "Str_Tanka5", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価5"
                            objPrm(1) = "Str_Tanka5"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 20
                            '"入数5", "Str_Irisuu5", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "入数5"
                            objPrm(1) = "Str_Irisuu5"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.
                        ' Last entry of the triples. Level 5 occupies columns 19 to 21.
                        Case 21
                            '"単価入数5", "Str_TankaIrisuu5", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "単価入数5"
                            objPrm(1) = "Str_TankaIrisuu5"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Tax-kind column. It is configured exactly like the price columns, with
                        ' text input format "@" and type conversion on.
                        Case 22
                            '"税金区分", "Str_TaxKind", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "税金区分"
                            objPrm(1) = "Str_TaxKind"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Cases 23 to 25 are the three classification ID columns, keyed
                        ' Str_Bunrui1ID to Str_Bunrui3ID and placed at columns 23 to 25.
                        Case 23
                            '"分類1", "Str_Bunrui1ID", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "分類1"
                            objPrm(1) = "Str_Bunrui1ID"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 24
                            '"分類2", "Str_Bunrui2ID", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "分類2"
                            objPrm(1) = "Str_Bunrui2ID"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        Case 25
                            '"分類3", "Str_Bunrui3ID", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "分類3"
                            objPrm(1) = "Str_Bunrui3ID"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Memo column, keyed by the shared constant StrPub_Field_Name_Memo.
                        Case 26
                            '"メモ", StrPub_Field_Name_Memo, ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "メモ"
                            objPrm(1) = StrPub_Field_Name_Memo '項目名称
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.

                        ' Use-kind column, the only column that also gets a value list.
                        ' objPrmValue is set after objPrm, and the code after End Select attaches
                        ' it to Items(27).ValueInfo once the item has been constructed.
                        Case 27
                            '"使用種類", StrPub_Field_Name_UseKind, ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "使用種類"
                            objPrm(1) = StrPub_Field_Name_UseKind '項目名称
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.


                            '"使用種類", StrPub_Field_Name_UseKind, ColNo
                            objPrmValue = oItemInfoTable.GetItemNameValueInfo_UseInfo
                        ' Link-data ID column. Its literal key starts with Int64_ rather than
                        ' Str_, but its slots are filled the same way as the text columns above.
                        Case 28
                            '"連動データID", "Int64_LinkDataID", ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "連動データID"
                            objPrm(1) = "Int64_LinkDataID"
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = ""    'フォーマット
                            objPrm(8) = "@"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.
                        ' First of two columns that share the field key
                        ' StrPub_Field_Name_DataInputLastDay. This one uses the date-only output
                        ' format "yyyy/MM/dd" with the pattern in slot 8 as its input format, and
                        ' keeps type conversion on.
                        Case 29
                            '"更新日", StrPub_Field_Name_DataInputLastDay, ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "更新日"
                            objPrm(1) = StrPub_Field_Name_DataInputLastDay '項目名称
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = "yyyy/MM/dd"    'フォーマット
                            objPrm(8) = "yyyy/m/d"    '入力フォーマット
                            objPrm(9) = True   '型変換を行うか否か.
                        ' Second column on the same field as case 29, with output and input
                        ' formats that add the time of day. It is the only column of the 31 whose
                        ' slot 9 is False. It has no counterpart in NSDWrite_GoodsCommonInfoInfo,
                        ' which stops after 30 entries.
                        Case 30
                            '"更新日時", StrPub_Field_Name_DataInputLastDay, ColNo
                            ReDim objPrm(9)
                            objPrm(0) = "更新日時"
                            objPrm(1) = StrPub_Field_Name_DataInputLastDay '項目名称
                            objPrm(2) = -1     '開始行位置
                            objPrm(3) = -1     '終了行位置
                            objPrm(4) = ""     '表示名称
                            objPrm(5) = NSDSystemTable.NSD_OutItemRunStyle.Run_Normal   '動作方法
                            objPrm(6) = 0   '出力名称を設定するか？
                            objPrm(7) = "yyyy/MM/dd HH:mm:ss"    'フォーマット
                            objPrm(8) = "yyyy/m/d h:mm:ss"    '入力フォーマット
                            objPrm(9) = False   '型変換を行うか否か.

                        ' First reached when itemCount is 31. Leaving the loop here skips the
                        ' append below, so Items never gains an empty trailing slot.
                        Case Else
                            Exit Do
                    End Select
                    ' Grows Items by one and keeps the earlier entries. On the first pass Items is
                    ' Nothing, and this creates a one-element array. After the pass for itemCount
                    ' n, Items has n + 1 elements, for example 31 after n = 30.
                    ReDim Preserve Items(itemCount)
                    ' The entry is built from the slot array just filled. DispName, ColNo and
                    ' ValueInfo are adjusted only after construction, so the assignments below
                    ' take precedence over whatever the constructor set for them.
                    Items(itemCount) = New NSDOut_ItemName(objPrm)
                    ' Every case passes an empty display name, so this branch runs for all 31
                    ' columns and copies OutName into DispName. A column shows a different display
                    ' name only if a case supplies a non-empty one.
                    If String.IsNullOrEmpty(Items(itemCount).DispName) Then
                        Items(itemCount).DispName = Items(itemCount).OutName
                    End If
                    ' The column position is assigned here rather than taken from objPrm, so it
                    ' always follows build order: case 0 gets 0 and case 30 gets 30.
                    Items(itemCount).ColNo = c

                    ' Only case 27 arrives here with a value list. For every other column,
                    ' ValueInfo is left as the NSDOut_ItemName constructor set it.
                    If objPrmValue IsNot Nothing Then
                        Items(itemCount).ValueInfo = objPrmValue
                    End If

                    ' c and itemCount advance together, which keeps ColNo equal to the array
                    ' index.
                    c += 1

                    ' The next pass selects the next Case. The loop has no exit other than Case
                    ' Else or an exception.
                    itemCount += 1
                Loop
                ' Drops the reference to the value-list source once all columns are built.
                oItemInfoTable = Nothing
            Catch ex As Exception
            End Try
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' 書き込み項目名称オブジェクト
    ''' </summary>
    Public Class NSDWrite_GoodsCommonInfoInfo

        ''' <summary>
        ''' Entry text-box list, filled only by the constructor. It holds 30 entries at indexes 0 to
        ''' 29, in the same field order as output columns 0 to 29: number, abbreviated name, cost
        ''' prices, price triples, tax kind, classifications, memo, use kind, link ID and
        ''' last-update day.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

#Region "ユーザーマスターさん"
        ''' <summary>
        ''' Builds Items with the same counting loop as the output list. Each Case fills a
        ''' seven-slot array and appends one NSDWrite_ItemName, until Case Else ends the loop at
        ''' itemCount 30. The Case numbers must stay contiguous from 0, because the first absent
        ''' number ends the list there.
        ''' </summary>
        Public Sub New()
            ' An exception anywhere in the build is caught and ignored, leaving Items with only
            ' the entries stored up to that point.
            Try
                Dim itemCount As Integer
                Dim c As Integer
                Dim oItemInfoTable As New NSDOut_ItemNameInfo
                Dim objPrm() As Object

                itemCount = 0
                c = 0 'カラム番号
                Do
                    objPrm = Nothing
                    ' Each Case fills slots 0 to 6: width, text-box index from
                    ' NSD_GoodsCommonInfo_TextIndex, start row, overflow behaviour, focus-move
                    ' flag, slot 5, and field code. The cases differ only in slot 1. The other
                    ' slots are 100, 0, STYLE_NotChange, False, -1 and -1 in all 30 cases.
                    Select Case itemCount
                        ' Number text box, Txt_No, the counterpart of output column 0.
                        Case 0
                            ReDim objPrm(6)
                            ' Width 100 is repeated in every case, so changing one box's width
                            ' means editing only that case.
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_No     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            ' Slot 5 has no comment in any case and is -1 throughout, the same
                            ' value as the field code in slot 6.
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Abbreviated-name box, Txt_RName, the counterpart of output column 1.
                        Case 1
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_RName     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Cases 2 to 6 are the five cost-price boxes, Txt_GenkaTanka1 to
                        ' Txt_GenkaTanka5.
                        Case 2
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_GenkaTanka1     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 3
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_GenkaTanka2     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 4
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_GenkaTanka3     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 5
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_GenkaTanka4     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 6
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_GenkaTanka5     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Txt_Tanka1 begins the 単価, 入数, 単価入数 boxes. Cases 7 to 21 form five groups
                        ' of three, following the same layout as output columns 7 to 21.
                        Case 7
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Tanka1     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 8
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Irisuu1     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 9
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu1     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 10
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Tanka2     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 11
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Irisuu2     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 12
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu2     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 13
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Tanka3     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 14
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Irisuu3     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 15
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu3     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 16
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Tanka4     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 17
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Irisuu4     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 18
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu4     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 19
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Tanka5     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 20
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Irisuu5     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 21
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu5     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Tax-kind box, Txt_TaxKind, the counterpart of output column 22.
                        Case 22
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_TaxKind     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Cases 23 to 25 are the classification ID boxes, matching output columns
                        ' 23 to 25.
                        Case 23
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Bunrui1ID     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 24
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Bunrui2ID     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 25
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Bunrui3ID     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 26
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_Memo     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Use-kind box. Unlike output column 27, no value list is attached to it
                        ' here.
                        Case 27
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_UseKind     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        Case 28
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_LinkDataID     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Last text box, for the last-update day. Output columns 29 and 30 both
                        ' read this field, but only this one entry box exists for it.
                        Case 29
                            ReDim objPrm(6)
                            objPrm(0) = 100     ' テキストボックス幅
                            objPrm(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_TextIndex.Txt_DataInputLastDay     ' テキストボックスインデックス
                            objPrm(2) = 0       ' 開始行位置
                            objPrm(3) = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange       ' テキスト桁数を超えた場合の動作方法
                            objPrm(4) = False   ' 桁数オーバーの次のテキストボックス等にフォーカスを移すか否か
                            objPrm(5) = -1
                            objPrm(6) = -1      'フィールドコード
                        ' Reached when itemCount is 30, ending the loop before an empty slot is
                        ' appended.
                        Case Else
                            Exit Do
                    End Select
                    ' Same grow-by-one step as the output list. After the pass for itemCount n,
                    ' Items has n + 1 elements, for example 30 after n = 29.
                    ReDim Preserve Items(itemCount)
                    ' Built straight from the slot array. Unlike the output list, no properties
                    ' are adjusted after construction.
                    Items(itemCount) = New NSDWrite_ItemName(objPrm)

                    itemCount += 1
                Loop
                ' Releases the local reference once the loop ends.
                oItemInfoTable = Nothing

            Catch ex As Exception
            End Try
        End Sub
#End Region

    End Class

#End Region

#Region "検索項目関係"

    ''' <summary>
    ''' 検索項目オブジェクト
    ''' </summary>
    ''' 

#Region "ユーザーマスター"

    '##############################################################################
    '#
    '#　構成情報：検索項目情報
    '#
    '##############################################################################
    Partial Public Class NSDSearch_GoodsHyakaten1Info

        ''' <summary>
        ''' Search item array, declared without an initializer, so it is Nothing on a new instance
        ''' until assigned. Code that indexes it must check for Nothing first.
        ''' </summary>
        Public Item() As NSDSearch_ItemName    'SearchItemName項目オブジェクト

    End Class

#End Region
#End Region

End Class
