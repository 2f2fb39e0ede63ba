' Converts the old customer data files into the new customer table records, and declares the
' record layouts that describe the old binary files. NSD_AllData_Turnaround.DataConvert calls
' Convert_Customer. Convert_Customer reads the management file KANRI.NSD for the record count,
' then reads TOKUI.NSD record by record and, for versions other than Version_T2, also reads
' TOKUI2.NSD. Each raw record is unpacked by GetOld_Customer1 or GetOld_Customer2 into a plain
' holder class. GetNew_Customer then maps the holders onto new common-info and turnaround-info
' table objects. Every method catches its own exceptions, so failure shows up only as a False
' result or as fields left at their defaults.
Option Explicit On
Imports System.Text

Partial Public Class NSD_OLD_FILE_CONVERT
    Implements System.IDisposable

    '**************************************************************************************************
    '**  旧データレイアウト(ALL)
    '**************************************************************************************************
    Partial Public Class NSD_OLD_ALL_DATA_LAYOUT_TYPE
        Implements System.IDisposable

        ''' <summary>
        ''' Starts False for every new instance; nothing in the constructors or in Dispose changes
        ''' it.
        ''' </summary>
        Public BlnCls_Footer As Boolean = False

        '******************************************************
        'プロシージャ名  : NSD_OLD_ALL_DATA_LAYOUT_TYPE
        '機能            : コンストラクタ
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Sub New()
            MyBase.New()
            Try
            Catch ex As Exception
            Finally
            End Try
        End Sub

        '******************************************************
        'プロシージャ名  : New
        '機能            : コンストラクタ
        'プロパティ用引数: Int_No=項目のインデックス最大値
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Sub New(ByVal IntVal_No As Integer)
            MyBase.new()
            Try
                ' ReDim takes an upper bound, not a count, so IntVal_No = 3 gives four items at
                ' indices 0 to 3. A value of -1 gives an empty array, and the loop then does
                ' nothing. A smaller value throws, the inner Catch swallows it, and the object is
                ' left without items.
                Try
                    '-------------------------------
                    '
                    '-------------------------------
                    ReDim Me.Cls_Item(IntVal_No)
                    ' Fills every slot with its own new layout object, so callers can read any
                    ' index without a Nothing check.
                    For i As Integer = 0 To Me.Cls_Item.Length - 1
                        Me.Cls_Item(i) = New NSD_OLD_DATA_LAYOUT_TYPE
                    Next
                Catch ex As Exception
                End Try
            Finally
            End Try
        End Sub

        '******************************************************
        'プロシージャ名  : Dispose
        '機能            : クラス破棄処理
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                Try
                    '-------------------------------
                    '
                    '-------------------------------
                    If Me.Cls_Item Is Nothing = False Then
                        ' Sets each element to Nothing before the array itself. Elements are
                        ' released this way and are not disposed one by one. The outer If lets a
                        ' second Dispose call pass without error.
                        For i As Integer = 0 To Me.Cls_Item.Length - 1
                            Me.Cls_Item(i) = Nothing
                        Next
                        Me.Cls_Item = Nothing
                    End If
                Catch ex As Exception
                End Try
            Finally
            End Try
        End Sub
    End Class

    '**************************************************************************************************
    '**  データレイアウト(管理データ)
    '**************************************************************************************************
    Public Class NSD_OLD_DATA_LAYOUT_TYPE_2_1
        '-----------------------------------------
        Public Int16_DataSetNo As Short = 0                 '00：データセットＮｏ
        Public Int16_DataSortNo As Short = 0                '02：データソートＮｏ
        ''' <summary>
        ''' By the offset comments, the text field runs from 0x04 up to 0x0106, which is 0x102 = 258
        ''' bytes. The two Short fields before it take 2 bytes each, at 0x00 and 0x02.
        ''' </summary>
        Public Str_JyouKen As String = Nothing              '04：テキストフィールド
        '-----------------------------------------
        Public Int16_RunKbn_0 As Short = 0          '0106：演算区分０
        Public Int16_RunKbn_1 As Short = 0          '0108：演算区分１
        Public Int16_AiteNo_0 As Short = 0          '010a：演算相手０
        Public Int16_AiteNo_1 As Short = 0          '010c：演算相手１
        ''' <summary>
        ''' The value strings start at 0x010e and 0x0124, so each one spans 0x16 = 22 bytes. The
        ''' four Short fields before them take 2 bytes each, from 0x0106 to 0x010d.
        ''' </summary>
        Public Str_Vaule_0 As String = Nothing      '010e：設定値０
        Public Str_Vaule_1 As String = Nothing      '0124：設定値１
        '-----------------------------------------
    End Class
    ''' <summary>
    ''' Holds a count followed by an array of NSD_OLD_DATA_LAYOUT_TYPE_2_1 entries. The count sits
    ''' at offset 0000 of this layout.
    ''' </summary>
    Public Class NSD_OLD_DATA_LAYOUT_TYPE_2_2
        '-----------------------------------------
        Public Int32_DataCount As Integer = 0              '0000：データ数 
        ''' <summary>
        ''' Starts as Nothing, so whoever fills this object must allocate the array to match
        ''' Int32_DataCount.
        ''' </summary>
        Public Cls_LayOut2() As NSD_OLD_DATA_LAYOUT_TYPE_2_1 = Nothing
        '-----------------------------------------
    End Class

    ''' <summary>
    ''' Holds the contents of the management file. Convert_Customer reads only Int32_DataCount(0)
    ''' from it, as the number of records to convert from TOKUI.NSD.
    ''' </summary>
    Public Class NSD_OLD_KANRI_DATA
        Implements System.IDisposable

        ''' <summary>
        ''' Every array field starts as Nothing and is filled by GetOldData_KanriData; the trailing
        ''' comments give the sizes used in the old file.
        ''' </summary>
        Public Str_CustomerName() As String = Nothing          '１２０バイト
        '
        Public Int32_DataCount() As Integer = Nothing          '６７データファイル数
        '
        Public Int32_MaxDataCount() As Integer = Nothing       '１２バイト  （データファイルごとのファイル数の最大値）
        '
        Public Byte_Data() As Byte = Nothing

        Public Sub New()
            MyBase.New()
            Try
            Catch ex As Exception
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Drops all four array references. A second call simply sets them to Nothing again.
        ''' </summary>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                Me.Str_CustomerName = Nothing
                Me.Int32_DataCount = Nothing
                Me.Int32_MaxDataCount = Nothing
                Me.Byte_Data = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class

    '**************************************************************************************************
    '** 承認データ
    '**************************************************************************************************
    Public Class NSD_AllData_Turnaround
        Implements System.IDisposable
        '******************************************************
        '変数定義
        '******************************************************
        Private IntCls_OldVersionNo As NSD_Turnaround_OldVersion = NSD_Turnaround_OldVersion.Version_T2
        ''' <summary>
        ''' Folder that holds KANRI.NSD, TOKUI.NSD and TOKUI2.NSD. Convert_Customer stops at once,
        ''' returning False, if IsFolder rejects this path.
        ''' </summary>
        Private StrCls_OldDataFolder As String = Nothing

        ''' <summary>
        ''' Helper objects created in the constructor and disposed in Dispose. Every conversion
        ''' method uses them through Me, so they must exist before DataConvert runs.
        ''' </summary>
        Private Cls_OldFileConvert As NSD_OLD_FILE_CONVERT = Nothing
        Private Cls_String As NSDClass.NSD_StringInfo = Nothing
        Private Cls_File As NSDFile = Nothing

        '******************************************************
        'プロシージャ名  : New
        '機能            : コンストラクタ
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Sub New()
            Try
                Try
                    ' Each helper is created only if the field is still Nothing. If a constructor
                    ' throws, the Catch swallows it and the later helpers stay Nothing.
                    If Me.Cls_OldFileConvert Is Nothing = True Then
                        Me.Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                    End If
                    If Me.Cls_String Is Nothing = True Then
                        Me.Cls_String = New NSDClass.NSD_StringInfo
                    End If
                    If Me.Cls_File Is Nothing = True Then
                        Me.Cls_File = New NSDFile
                    End If
                Catch ex As Exception
                End Try
            Finally
            End Try
        End Sub

        '******************************************************
        'プロシージャ名  : Dispose
        '機能            : クラス破棄処理
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                Try
                    ' Disposes each helper and then clears its field. A second Dispose call finds
                    ' Nothing everywhere and does nothing.
                    If Me.Cls_OldFileConvert Is Nothing = False Then
                        Me.Cls_OldFileConvert.Dispose()
                        Me.Cls_OldFileConvert = Nothing
                    End If
                    If Me.Cls_String Is Nothing = False Then
                        Me.Cls_String.Dispose()
                        Me.Cls_String = Nothing
                    End If
                    If Me.Cls_File Is Nothing = False Then
                        Me.Cls_File.Dispose()
                        Me.Cls_File = Nothing
                    End If
                Catch ex As Exception
                End Try
            Finally
            End Try
        End Sub

#Region "メイン"
        '******************************************************
        'プロシージャ名  : DataConvert
        '機能            : 承認データ　実行
        'プロパティ用引数: 
        '戻り値          : True=正常終了／False=エラー終了
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Function DataConvert() As Boolean
            ' Stays False unless Convert_Customer returns True.
            DataConvert = False

            ' Exit Try skips the True assignment, so a False from Convert_Customer, or any
            ' exception, leaves the result False.
            Try
                If Convert_Customer() = False Then
                    Exit Try
                End If

                DataConvert = True
            Catch ex As Exception
            Finally
            End Try
        End Function
#End Region

#Region "得意先テーブル変換"
        '******************************************************
        'プロシージャ名  : Convert_Customer
        '機能            : 得意先テーブル変換
        '処理説明        : 
        '                  
        '更新履歴        : 
        '----------------------------------
        '                :
        '******************************************************
        Private Function Convert_Customer() As Boolean
            ' Returns True only after every record announced by the management data has been read
            ' and mapped. Any early Exit Try or exception leaves it False, and both streams are
            ' still closed in Finally.
            Convert_Customer = False
            Dim FS1 As System.IO.FileStream = Nothing
            Dim FS2 As System.IO.FileStream = Nothing
            Try
                Try
                    '----------------------------------
                    'フォルダーがない場合は終了
                    '----------------------------------
                    If Me.Cls_File.IsFolder(StrCls_OldDataFolder) = False Then
                        ' A missing folder is treated as a failed conversion, not as an empty one,
                        ' so DataConvert also returns False.
                        Exit Try
                    End If

                    '----------------------------------
                    '古いデータ管理情報を取得
                    '----------------------------------
                    Dim StrLib_Folder As String = Me.Cls_File.AddLastDirectorySeparatorChar(StrCls_OldDataFolder)
                    ' Fixed record sizes: each TOKUI.NSD record is read as 256 bytes and each
                    ' TOKUI2.NSD record as 512 bytes. These values are passed to GetOldRowData
                    ' together with the record number.
                    Dim IntLib_DataLength1 As Integer = 256
                    Dim IntLib_DataLength2 As Integer = 512
                    ' Passed to GetOldData_KanriData together with the KANRI.NSD path; that method
                    ' fills ClsLib_OldKanriData through its ByRef argument.
                    Dim IntLib_FileNo As Integer = 2
                    Dim StrLib_FileKanri As String = StrLib_Folder & "KANRI.NSD"
                    Dim StrLib_FileName As String = StrLib_Folder & "TOKUI.NSD"
                    Dim StrLib_FileName2 As String = StrLib_Folder & "TOKUI2.NSD"

                    Dim ClsLib_OldKanriData As NSD_OLD_KANRI_DATA = Nothing
                    ' A False from the management-file reader ends the conversion before any
                    ' customer file is opened.
                    If Me.Cls_OldFileConvert.GetOldData_KanriData(StrLib_FileKanri, IntLib_FileNo, ClsLib_OldKanriData) = False Then
                        Exit Try
                    End If
                    ' TOKUI.NSD is required; without it the method returns False.
                    If Me.Cls_File.IsFile(StrLib_FileName) = False Then
                        Exit Try
                    End If
                    ' Read access is requested with ReadWrite sharing, so other processes may
                    ' hold the file open; a file marked read-only opens as well. A failed open is
                    ' caught below, and the method returns False.
                    FS1 = New System.IO.FileStream(StrLib_FileName, IO.FileMode.Open, IO.FileAccess.Read, System.IO.FileShare.ReadWrite, 8, System.IO.FileOptions.RandomAccess)

                    ' TOKUI2.NSD is optional. When it is absent, FS2 stays Nothing and the Finally
                    ' block skips it.
                    If Me.Cls_File.IsFile(StrLib_FileName2) = True Then
                        FS2 = New IO.FileStream(StrLib_FileName2, IO.FileMode.Open, IO.FileAccess.Read, System.IO.FileShare.ReadWrite, 8, System.IO.FileOptions.RandomAccess)
                        '
                    End If

                    '----------------------------------
                    '
                    '----------------------------------
                    For IntLpc As Integer = 1 To ClsLib_OldKanriData.Int32_DataCount(0)

                        ' The loop runs from record 1 to the count taken from KANRI.NSD, so the
                        ' record numbers passed to GetOldRowData start at 1. With a count of 0
                        ' nothing is read, and the method still returns True. The holders are
                        ' declared inside the loop so that each record starts from Nothing.
                        Dim ByteLib_Data1 As Byte() = Nothing
                        Dim ByteLib_Data2 As Byte() = Nothing
                        Dim ClsLib_OldData1 As NSD_OLD_CUSTOMER_DATA1 = Nothing
                        Dim ClsLib_OldData2 As NSD_OLD_CUSTOMER_DATA2 = Nothing
                        ' New table objects are created on every pass, so no mapped value from the
                        ' previous record carries over.
                        Dim ClsLib_NewCommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo = New NSDSystemTable.NSDTbl_CustomerCommonInfo
                        Dim ClsLib_NewTurnaroundInfo As NSDSystemTable.NSDTbl_CustomerTurnaroundInfo = New NSDSystemTable.NSDTbl_CustomerTurnaroundInfo

                        '得意先ファイル１(TOKUI.NSD)を取得
                        Me.Cls_OldFileConvert.GetOldRowData(FS1, IntLpc, IntLib_DataLength1, ByteLib_Data1)
                        '■データセット
                        Call GetOld_Customer1(ByteLib_Data1, ClsLib_OldData1)
                        '■バージョンごとの条件分岐
                        Select Case Me.IntCls_OldVersionNo
                            ' Every version falls into Case Else, so at this point no version
                            ' changes how record 1 is handled.
                            Case Else
                                '　←処理無し
                        End Select

                        ' IntCls_OldVersionNo starts as Version_T2, which skips TOKUI2.NSD.
                        ' ClsLib_OldData2 then stays Nothing, and GetNew_Customer replaces it with
                        ' a blank holder. Any other version reads a 512-byte record with the same
                        ' record number from FS2.
                        If Me.IntCls_OldVersionNo <> NSD_Turnaround_OldVersion.Version_T2 Then
                            '
                            '得意先ファイル２(TOKUI2.NSD)を取得
                            Me.Cls_OldFileConvert.GetOldRowData(FS2, IntLpc, IntLib_DataLength2, ByteLib_Data2)
                            '■データセット
                            Call GetOld_Customer2(ByteLib_Data2, ClsLib_OldData2)

                        End If
                        ' Both table objects are passed ByRef and are already created, so
                        ' GetNew_Customer fills these same instances.
                        Call GetNew_Customer(ClsLib_OldData1, ClsLib_OldData2, _
                                                   ClsLib_NewCommonInfo, ClsLib_NewTurnaroundInfo)

                    Next IntLpc

                    ' Reached only when the loop ends without an exception.
                    Convert_Customer = True
                Catch ex As Exception
                End Try
            Finally
                ' Runs on success, on Exit Try and after a swallowed exception, so neither file
                ' stays open. Setting the variables to Nothing keeps a repeated cleanup from
                ' touching a disposed stream.
                If FS1 Is Nothing = False Then
                    FS1.Close()
                    FS1.Dispose()
                    FS1 = Nothing
                End If
                If FS2 Is Nothing = False Then
                    FS2.Close()
                    FS2.Dispose()
                    FS2 = Nothing
                End If
            End Try
        End Function

        '------------------------------------------------
        '旧データ→変数への移し替え
        '------------------------------------------------
        '******************************************************
        'プロシージャ名  : GetOld_Customer1
        '機能            : RowLevel ByteをGetOld_Customer1へ移し替えます
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Sub GetOld_Customer1(ByVal ByteVal_Data As Byte(), ByRef ClsRef_Old1 As NSD_OLD_CUSTOMER_DATA1)
            Try
                Try
                    ' A caller may pass Nothing; a new holder is then created and handed back
                    ' through ByRef.
                    If ClsRef_Old1 Is Nothing = True Then
                        ClsRef_Old1 = New NSD_OLD_CUSTOMER_DATA1
                    End If
                    Dim IntLib_Index As Integer = 0
                    Dim IntLib_Length As Integer = 0
                    With Me.Cls_OldFileConvert
                        ' The record starts with an 8-byte dummy value. Its size is taken from
                        ' Int64Size, so the index moves past it before the first text field.
                        ClsRef_Old1.Int64_Dummy = ConvertInt64(ByteVal_Data, IntLib_Index)      '先頭のダミー値(8バイト)のスキップ
                        IntLib_Index += .Int64Size
                        '
                        IntLib_Length = Cst_Prn_D_Type_E                                        '[YC00434]
                        ' Fields are read strictly in file order. The running index IntLib_Index
                        ' is the only link between fields, so inserting or resizing one field
                        ' shifts every later offset. The shop code length comes from the constant
                        ' Cst_Prn_D_Type_E.
                        ClsRef_Old1.Str_ShopCode = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 8                                                       '得意先コード　　　
                        ' The next six text fields are 8, 20, 20, 4, 2 and 6 bytes long, 60 bytes
                        ' in all after the shop code. The decoded strings keep whatever padding
                        ' the file holds; trimming happens later in GetNew_Customer.
                        ClsRef_Old1.Str_Code = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 20                                                      '得意先店名　　　　
                        ClsRef_Old1.Str_ShopName = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 20                                                      '得意先名　　　　　
                        ClsRef_Old1.Str_Name = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 4                                                       '得意先分類　　　　
                        ClsRef_Old1.Str_BunruiCode = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 2                                                       '伝票区分　　　　　
                        ClsRef_Old1.Str_DenpyoKbn = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 6                                                       '得意先コード　　　
                        ClsRef_Old1.Str_CustomerCode = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        ClsRef_Old1.Int32_GroupNo = ConvertInt32(ByteVal_Data, IntLib_Index)    'グループＮｏ　　
                        ' Numeric fields advance the index by the converter's Int32Size or
                        ' Int16Size, not by a literal, so these sizes must match the old file's
                        ' integer widths.
                        IntLib_Index += .Int32Size
                        '
                        ClsRef_Old1.Int16_DispKbn = ConvertInt16(ByteVal_Data, IntLib_Index)    '表示区分　　　　　[0-10]
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old1.Int16_GoodsNo = ConvertInt16(ByteVal_Data, IntLib_Index)    '商品マスタＮｏ　　[YC00161]
                        IntLib_Index += .Int16Size
                        '
                        IntLib_Length = Cst_Prn_D_Type_E                                        'データ取込コード　[YC00434]
                        ' The data-import code uses the same Cst_Prn_D_Type_E length as the shop
                        ' code at the start of the record.
                        ClsRef_Old1.Str_DataGetCode = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        ClsRef_Old1.Int16_PrnPattern = ConvertInt16(ByteVal_Data, IntLib_Index) '帳票パターン　　　　
                        IntLib_Index += .Int16Size
                        '
                    End With
                Catch ex As Exception
                End Try
            Finally

            End Try
        End Sub

        '******************************************************
        'プロシージャ名  : GetOld_Customer2
        '機能            : RowLevel ByteをGetOld_Customer2へ移し替えます
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Sub GetOld_Customer2(ByVal ByteVal_Data As Byte(), ByRef ClsRef_Old2 As NSD_OLD_CUSTOMER_DATA2)
            Try
                Try
                    ' As in GetOld_Customer1, a Nothing argument is replaced with a new holder
                    ' that is returned ByRef.
                    If ClsRef_Old2 Is Nothing = True Then
                        ClsRef_Old2 = New NSD_OLD_CUSTOMER_DATA2
                    End If
                    Dim IntLib_Index As Integer = 0
                    Dim IntLib_Length As Integer = 0
                    With Me.Cls_OldFileConvert
                        IntLib_Length = 8                                                       '郵便番号　　　　　
                        ClsRef_Old2.Str_YubinNo = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 50                                                      '住所　　　　　　　
                        ClsRef_Old2.Str_Address0 = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        ClsRef_Old2.Str_Address1 = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 20                                                      '電話番号　　　　　
                        ClsRef_Old2.Str_Tel0 = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        ClsRef_Old2.Str_Tel1 = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 20                                                      'ＦＡＸ番号　　　　
                        ClsRef_Old2.Str_Fax = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 50                                                      '得意先名　　　　　
                        ClsRef_Old2.Str_Name = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        IntLib_Length = 50                                                      '備考　　　　　　　
                        ClsRef_Old2.Str_Biko0 = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        ClsRef_Old2.Str_Biko1 = Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, IntLib_Index, IntLib_Length)
                        IntLib_Index += IntLib_Length
                        '
                        ClsRef_Old2.Int16_SimeDay0 = ConvertInt16(ByteVal_Data, IntLib_Index)   '締日　　　　　　　　
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SimeDay1 = ConvertInt16(ByteVal_Data, IntLib_Index)   '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SimeDay2 = ConvertInt16(ByteVal_Data, IntLib_Index)   '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SimeDay3 = ConvertInt16(ByteVal_Data, IntLib_Index)   '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuMonth0 = ConvertInt16(ByteVal_Data, IntLib_Index)   '請求月　　　　　　
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuMonth1 = ConvertInt16(ByteVal_Data, IntLib_Index)   '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuMonth2 = ConvertInt16(ByteVal_Data, IntLib_Index)   '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuMonth3 = ConvertInt16(ByteVal_Data, IntLib_Index)   '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuDay0 = ConvertInt16(ByteVal_Data, IntLib_Index) '請求日　　　　　　　
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuDay1 = ConvertInt16(ByteVal_Data, IntLib_Index) '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuDay2 = ConvertInt16(ByteVal_Data, IntLib_Index) '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Int16_SeikyuDay3 = ConvertInt16(ByteVal_Data, IntLib_Index) '
                        IntLib_Index += .Int16Size
                        '
                        ClsRef_Old2.Dec_Zeiritu = CDec(ConvertInt64(ByteVal_Data, IntLib_Index) / 10000) '消費税率
                        IntLib_Index += .Int64Size

                        ' The ten single bytes after the rate are copied one by one.
                        ' GetNew_Customer later uses Byte_Data2 and Byte_Data3 as flags.
                        ClsRef_Old2.Byte_Data0 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data1 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data2 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data3 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data4 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data5 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data6 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data7 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data8 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        ClsRef_Old2.Byte_Data9 = ByteVal_Data(IntLib_Index) : IntLib_Index += 1  'byte dummy[10]
                        '
                    End With
                Catch ex As Exception
                End Try
            Finally

            End Try
        End Sub

        '******************************************************
        'プロシージャ名  : GetNew_Customer
        '機能            : データの設定
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Private Sub GetNew_Customer(ByVal ClsVal_Old1 As NSD_OLD_CUSTOMER_DATA1, _
                                    ByVal ClsVal_Old2 As NSD_OLD_CUSTOMER_DATA2, _
                                    ByRef ClsRef_CommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo, _
                                    ByRef ClsRef_TurnaroundInfo As NSDSystemTable.NSDTbl_CustomerTurnaroundInfo)
            ' Maps one old customer onto the new tables. The customer kind is set to 18, the tax
            ' category to 1, rounding to the 4-down/5-up style and the standard sales type to 700.
            ' The short name joins the trimmed customer name and shop name with one space, and
            ' NSDTrim is applied to the joined text once more. Furigana, the shipping-label
            ' settings, remarks, URL, e-mail and memo are left empty.
            Try
                Try
                    '-------------------------------
                    '初期処理
                    '-------------------------------
                    If ClsRef_CommonInfo Is Nothing = True Then
                        ' Both output objects are created if the caller passed Nothing. Because
                        ' they are ByRef, the caller receives the new instances.
                        ClsRef_CommonInfo = New NSDSystemTable.NSDTbl_CustomerCommonInfo
                    End If
                    If ClsRef_TurnaroundInfo Is Nothing = True Then
                        ClsRef_TurnaroundInfo = New NSDSystemTable.NSDTbl_CustomerTurnaroundInfo
                    End If
                    ' Version_T2 never fills the second holder. A blank default holder keeps the
                    ' mapping below from failing on Nothing: text fields stay Nothing, every
                    ' closing-day set is 0 so none of the three blocks runs, and the tax rate is
                    ' 0.
                    If ClsVal_Old2 Is Nothing = True Then
                        ClsVal_Old2 = New NSD_OLD_CUSTOMER_DATA2
                    End If

                    '-------------------------------
                    '項目移し変え
                    '-------------------------------
                    With ClsRef_CommonInfo
                        '■■ 得意先基本情報情報部

                        '取引先区分
                        .Int_CustomerKind = 18                              '取引先区分
                        '取引先コード
                        .Str_No = ClsVal_Old1.Str_Code                      '取引先コード
                        '取引先略称
                        .Str_RName = _
                            Me.Cls_String.NSDTrim( _
                                    Me.Cls_String.NSDTrim(ClsVal_Old1.Str_Name) & " " & Me.Cls_String.NSDTrim(ClsVal_Old1.Str_ShopName))
                        'ﾌﾘｶﾞﾅ
                        .Str_Furigana = Nothing                             'ﾌﾘｶﾞﾅ
                        '郵便NO
                        .Str_ZipCode = ClsVal_Old2.Str_YubinNo              '郵便NO
                        '住所１～住所２
                        .Str_Address = Me.Cls_String.NSDTrim(ClsVal_Old2.Str_Address0)
                        ' The second address line is added on a new line only when it is not empty
                        ' after NSDTrim, so a one-line address does not end with a line break.
                        If String.IsNullOrEmpty(Me.Cls_String.NSDTrim(ClsVal_Old2.Str_Address1)) = False Then
                            .Str_Address &= vbNewLine & Me.Cls_String.NSDTrim(ClsVal_Old2.Str_Address1)
                        End If
                        ' Phone 1, phone 2 and fax are trimmed with NSDTrim before being stored;
                        ' the postal code and the customer code are copied as decoded.
                        .Str_Tel_1 = Me.Cls_String.NSDTrim(ClsVal_Old2.Str_Tel0)        'ＴＥＬ 1	
                        .Str_Tel_2 = Me.Cls_String.NSDTrim(ClsVal_Old2.Str_Tel1)        'ＴＥＬ 2
                        .Str_Tel_3 = Me.Cls_String.NSDTrim(ClsVal_Old2.Str_Fax)         'ＦＡＸ

                        '送付先名称
                        .Str_Okurijyou_Name = Nothing
                        '送付状（送付先）印刷
                        .Bln_Okurijyou_Otodokesaki = False
                        '送付状（依頼主）印刷
                        .Bln_Okurijyou_Irainushi = False
                        '送付状（取り扱い会社）印刷
                        .Bln_Okurijyou_Triatukai = False

                        '得意先名
                        .Str_Name = Me.Cls_String.NSDTrim(ClsVal_Old2.Str_Name)

                        '締日　～　請求月　～　請求日
                        If ClsVal_Old2.Int16_SimeDay0 = 0 AndAlso ClsVal_Old2.Int16_SeikyuMonth0 = 0 AndAlso ClsVal_Old2.Int16_SeikyuDay0 = 0 Then
                            '何もしない
                        Else
                            ' A set is skipped only when its closing day, month and day are all 0.
                            ' Otherwise a closing day of 0 becomes Nothing, while the month and
                            ' day are stored even when 0. For example, 0 / 1 / 10 gives Nothing,
                            ' "1" and "10". IIf evaluates both branches and returns Object, which
                            ' is converted to the String property. Old slot 0 fills new slot 1.
                            .Str_SimeDay1 = IIf(ClsVal_Old2.Int16_SimeDay0 = 0, Nothing, ClsVal_Old2.Int16_SimeDay0.ToString)         '締日
                            .Str_SeikyuMonth1 = ClsVal_Old2.Int16_SeikyuMonth0.ToString      '請求月
                            .Str_SeikyuDay1 = ClsVal_Old2.Int16_SeikyuDay0.ToString          '請求日
                        End If

                        ' Old slot 1 fills new slot 2 under the same rule.
                        If ClsVal_Old2.Int16_SimeDay1 = 0 AndAlso ClsVal_Old2.Int16_SeikyuMonth1 = 0 AndAlso ClsVal_Old2.Int16_SeikyuDay1 = 0 Then
                            '何もしない
                        Else
                            .Str_SimeDay2 = IIf(ClsVal_Old2.Int16_SimeDay1 = 0, Nothing, ClsVal_Old2.Int16_SimeDay1.ToString)         '締日
                            .Str_SeikyuMonth2 = ClsVal_Old2.Int16_SeikyuMonth1.ToString      '請求月
                            .Str_SeikyuDay2 = ClsVal_Old2.Int16_SeikyuDay1.ToString          '請求日
                        End If

                        ' Old slot 2 fills new slot 3. The fourth old set (SimeDay3, SeikyuMonth3,
                        ' SeikyuDay3) is read but not mapped.
                        If ClsVal_Old2.Int16_SimeDay2 = 0 AndAlso ClsVal_Old2.Int16_SeikyuMonth2 = 0 AndAlso ClsVal_Old2.Int16_SeikyuDay2 = 0 Then
                            '何もしない
                        Else
                            .Str_SimeDay3 = IIf(ClsVal_Old2.Int16_SimeDay2 = 0, Nothing, ClsVal_Old2.Int16_SimeDay2.ToString)         '締日
                            .Str_SeikyuMonth3 = ClsVal_Old2.Int16_SeikyuMonth2.ToString      '請求月
                            .Str_SeikyuDay3 = ClsVal_Old2.Int16_SeikyuDay2.ToString          '請求日
                        End If

                        '消費税区分
                        .Int_TaxKbn = 1
                        '消費税率
                        .Sng_TaxRitu = CSng(ClsVal_Old2.Dec_Zeiritu)  '消費税率
                        '端数処理区分
                        .Int_TaxHasuu = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                        '消費税計算区分
                        Select Case ClsVal_Old2.Byte_Data2
                            ' Only 0 and 1 are taken from Byte_Data2; any other byte, such as 5,
                            ' becomes 0. Just before this, the tax rate is narrowed from Decimal
                            ' to Single with CSng.
                            Case 0, 1
                                .Int_SeikyuMoneyKbn = ClsVal_Old2.Byte_Data2
                            Case Else
                                .Int_SeikyuMoneyKbn = 0
                        End Select
                        '国際区分
                        .Int_SeikyuKind = 0
                        '請求内訳印刷区分
                        Select Case ClsVal_Old2.Byte_Data3
                            ' Byte_Data3 is handled the same way: 0 or 1 is kept and anything else
                            ' becomes 0. After it, the group number, the trimmed data-import code
                            ' and the print pattern are taken from the first holder.
                            Case 0, 1
                                .Int_SeikyuPrintHikae = ClsVal_Old2.Byte_Data3
                            Case Else
                                .Int_SeikyuPrintHikae = 0
                        End Select

                        '得意先グループＮｏ
                        .Int_GroupNo = ClsVal_Old1.Int32_GroupNo    '得意先グループＮｏ
                        'データ取込用コード
                        .Str_DataTrikomiCode = Me.Cls_String.NSDTrim(ClsVal_Old1.Str_DataGetCode)
                        '帳票パターンＮｏ
                        .Int_PrintPatternNo = ClsVal_Old1.Int16_PrnPattern

                        '得意先：標準売上区分
                        .Int_StdCustomerStyle = 700

                        '得意先：備考１
                        .Str_Bikou1 = Nothing
                        '得意先：備考２
                        .Str_Bikou2 = Nothing
                        'URL 
                        .Str_URL = Nothing
                        'EMail 	
                        .Str_EMail = Nothing
                        'メモ
                        .Str_Memo = Nothing

                        '得意先：利用区分
                        .Int_UseKind = Cst_Prn_D_Gyousai
                    End With

                Catch ex As Exception
                End Try
            Finally

            End Try
        End Sub
#End Region


#Region "構造体(承認共通)"
        '******************************************************
        '旧データレイアウト
        '******************************************************
        Public Class NSD_OLD_CUSTOMER_DATA1
            ''' <summary>
            ''' Holds one decoded TOKUI.NSD record. The fields are declared in the order
            ''' GetOld_Customer1 reads them, and all start at 0 or Nothing, so a failed read leaves
            ''' the remaining fields at these defaults.
            ''' </summary>
            Public Int64_Dummy As Int64 = 0                     '0000：dummy[8]
            Public Str_ShopCode As String = Nothing             '00：[９－＞Ａ]コード
            Public Str_Code As String = Nothing                 '05：得意先コード
            Public Str_ShopName As String = Nothing             '06：得意先店名
            Public Str_Name As String = Nothing                 '07：得意先名
            Public Str_BunruiCode As String = Nothing           '08：得意先分類
            Public Str_DenpyoKbn As String = Nothing            '09：伝票区分
            Public Str_CustomerCode As String = Nothing         '0a：得意先コード
            Public Int32_GroupNo As Integer = 0                 '0c：グループＮｏ
            Public Int16_DispKbn As Short = 0                   '0c：表示区分 (0-10)
            Public Int16_GoodsNo As Short = 0                   '0e：商品マスタＮｏ
            Public Str_DataGetCode As String = Nothing          '0f：データ取込コード
            Public Int16_PrnPattern As Short = 0                '0g：帳票パターン
        End Class


        ''' <summary>
        ''' Holds one decoded TOKUI2.NSD record in the order GetOld_Customer2 reads it. When the
        ''' version is Version_T2, a default-filled instance stands in for the missing record.
        ''' </summary>
        Public Class NSD_OLD_CUSTOMER_DATA2
            Public Str_YubinNo As String = Nothing              '00：郵便番号　　　　　
            Public Str_Address0 As String = Nothing             '
            Public Str_Address1 As String = Nothing             '01：住所　　　　　　　
            Public Str_Tel0 As String = Nothing                 '02：電話番号　　　　　
            Public Str_Tel1 As String = Nothing                 '03：電話番号　　　　　
            Public Str_Fax As String = Nothing                  '04：ＦＡＸ番号　　　　
            Public Str_Name As String = Nothing                 '05：得意先名　　　　　
            Public Str_Biko0 As String = Nothing                '07：備考　　　　　　　
            Public Str_Biko1 As String = Nothing                '08：備考　　　　　　　
            '
            Public Int16_SimeDay0 As Short = 0                  '09：締日　　　　　　　　
            Public Int16_SimeDay1 As Short = 0                  '0a：
            Public Int16_SimeDay2 As Short = 0                  '0b：
            Public Int16_SimeDay3 As Short = 0                  '0c：
            Public Int16_SeikyuMonth0 As Short = 0              '0d：請求月　　　　　　
            Public Int16_SeikyuMonth1 As Short = 0              '0e：
            Public Int16_SeikyuMonth2 As Short = 0              '0f：
            Public Int16_SeikyuMonth3 As Short = 0              '0g：
            Public Int16_SeikyuDay0 As Short = 0                '0h：請求日　　　　　　　
            Public Int16_SeikyuDay1 As Short = 0                '0i：
            Public Int16_SeikyuDay2 As Short = 0                '0j：
            Public Int16_SeikyuDay3 As Short = 0                '0k：
            ''' <summary>
            ''' Already divided by 10000 when it is set, so this holds the scaled rate, not the raw
            ''' stored integer.
            ''' </summary>
            Public Dec_Zeiritu As Decimal = 0                   '0l：消費税率　　　　　　
            ''' <summary>
            ''' Ten raw bytes in file order; only Byte_Data2 and Byte_Data3 are used in the mapping.
            ''' </summary>
            Public Byte_Data0 As Byte = 0
            Public Byte_Data1 As Byte = 0
            Public Byte_Data2 As Byte = 0
            Public Byte_Data3 As Byte = 0
            Public Byte_Data4 As Byte = 0
            Public Byte_Data5 As Byte = 0
            Public Byte_Data6 As Byte = 0
            Public Byte_Data7 As Byte = 0
            Public Byte_Data8 As Byte = 0
            Public Byte_Data9 As Byte = 0
        End Class

        '旧データのバージョン
        Public Enum NSD_Turnaround_OldVersion As Integer
            ''' <summary>
            ''' Version_T2 = 0 is the default for IntCls_OldVersionNo and is the only value that
            ''' skips TOKUI2.NSD. Every other member makes Convert_Customer read the second file.
            ''' </summary>
            Version_T2 = 0
            Vsrsion_T12_1 = 1
            Vsrsion_T12_2 = 2
            Vsrsion_T12_3 = 3
            Vsrsion_T12_4 = 4
            Vsrsion_T12_5 = 5
        End Enum

#End Region


    End Class
    Partial Public Class NSD_DataLayout_Hyakaten01
        Implements System.IDisposable

        ''' <summary>
        ''' Helper objects created in the constructor; each stays Nothing if its creation throws.
        ''' </summary>
        Private Cls_OldFileConvert As NSD_OLD_FILE_CONVERT = Nothing
        Private Cls_String As NSDClass.NSD_StringInfo = Nothing

        '******************************************************
        'プロシージャ名  : New
        '機能            : コンストラクタ
        'プロパティ用引数: 
        '戻り値          : 
        '処理説明        : 
        '                  
        '更新履歴        : 
        '------------------------------------------------------
        '                :
        '******************************************************
        Public Sub New()
            Try
                Try
                    ' Uses the same create-if-Nothing pattern as NSD_AllData_Turnaround and
                    ' swallows any constructor exception.
                    If Me.Cls_OldFileConvert Is Nothing = True Then
                        Me.Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                    End If
                    If Me.Cls_String Is Nothing = True Then
                        Me.Cls_String = New NSDClass.NSD_StringInfo
                    End If
                Catch ex As Exception
                End Try
            Finally
            End Try
        End Sub

    End Class

End Class
