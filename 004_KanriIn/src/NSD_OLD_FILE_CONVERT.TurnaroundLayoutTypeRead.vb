' Decodes fixed-width layout records from the byte buffer held by the outer NSD_OLD_FILE_CONVERT
' instance and places them into the record classes declared with this class. Each reader takes a
' record and an offset ByRef. It creates the record when it is Nothing, decodes the fields one
' after another from that offset, and returns the offset just past the record, so the next call
' continues from there. GetOldDataLayOutType2_2 reads a count and then calls
' GetOldDataLayOutType2_1 once per condition record, passing its own running offset along. Each
' reader rethrows any exception unchanged.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

#Region "データレイアウトファイルオブジェクト変換用"
    Partial Public Class NSD_DataLayout_Turnaround
        Implements IDisposable

        ''' <summary>
        ''' This supplies the DataLayout byte buffer and the Int16Size and Int32Size step widths
        ''' used by every reader below. It must be set before any reader runs. Otherwise the first
        ''' access inside With fails, the exception is passed on, and the caller's offset does not
        ''' move.
        ''' </summary>
        Private Cls_OldFileConvert As NSD_OLD_FILE_CONVERT
        ''' <summary>
        ''' This is used only to trim the strings of ledger condition records. If it is Nothing,
        ''' GetOldDataLayOutType2_1 fails at its first string field.
        ''' </summary>
        Private Cls_String As CYRIBEXClass.NSD_StringInfo

#Region "旧変換用"
        '**************************************************************************************
        '機能:伝票データ１項目取得単位情報のコピーを行う
        '
        '返り値:
        '
        '引数:ByRef ClsRef_Old As NSD_OLD_DATA_LAYOUT_TYPE
        '    ByRef IntRef_Point As Integer
        '機能説明:レイアウトオブジェクトを作成する為の値を取得する
        '
        '備考:
        '*************************************************************************************
        Private Sub GetOldDataDataLayOutType(ByRef ClsRef_Old As NSD_OLD_DATA_LAYOUT_TYPE, ByRef IntRef_Point As Integer)
            Try
                Dim Ws_Point As Integer = 0
                Dim WS_Int16 As Short = 0
                Dim IntCls_Point As Integer = Nothing

                ' When the caller passes Nothing, a new record is created, and because the
                ' parameter is ByRef the caller's variable receives it. A record that is passed in
                ' keeps its identity and has its fields overwritten.
                If ClsRef_Old Is Nothing = True Then
                    ClsRef_Old = New NSD_OLD_DATA_LAYOUT_TYPE
                End If
                ' The reads advance a local copy of the offset, which is written back only after
                ' the last field. An exception is passed on to the caller with its offset left
                ' unchanged, while fields already read stay set on ClsRef_Old.
                IntCls_Point = IntRef_Point
                Ws_Point = 0

                WS_Int16 = 0
                ' Each field moves the offset by the width it was read with, so this record spans
                ' 13 × Int16Size + 10 × Int32Size + 94 bytes. With Int16Size 2 and Int32Size 4
                ' that is 26 + 40 + 94 = 160 bytes, and the next record starts 160 bytes further
                ' on.
                With Cls_OldFileConvert '旧ClsFuncDataLayout
                    '----------------------------------------------------------------------------------
                    'DataLayout.vbデータレイアウトファイルタイプ書き込みより
                    ClsRef_Old.Int16_DataNo = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ' Each flag is stored as a 16-bit value and turned into a Boolean by CBool2,
                    ' with False as the second argument. The offset moves by Int16Size whatever
                    ' the stored value is.
                    ClsRef_Old.Bln_Use = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ' The name is decoded as Shift_JIS from exactly 64 bytes and the fixed value
                    ' from exactly 30 bytes. The offset moves by the byte count, not by the number
                    ' of characters decoded. Unlike the strings in GetOldDataLayOutType2_1, these
                    ' are not trimmed, so any padding bytes in the field are decoded into the
                    ' string. GetString throws ArgumentOutOfRangeException if the 64 or 30 bytes
                    ' run past the end of the buffer.
                    ClsRef_Old.Str_Name = System.Text.Encoding.GetEncoding("Shift_JIS"). _
                    GetString(.DataLayout, IntCls_Point, 64)
                    IntCls_Point += 64
                    ClsRef_Old.Str_FixValue = System.Text.Encoding.GetEncoding("Shift_JIS"). _
                    GetString(.DataLayout, IntCls_Point, 30)
                    IntCls_Point += 30
                    ClsRef_Old.Bln_CalcItem = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Bln_Calc = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ' Counts and positions are 32-bit fields, so they step by Int32Size rather
                    ' than Int16Size. Mixing the two widths up would shift every later field.
                    ClsRef_Old.Int32_StartNo = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Int32_KetaSuu = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Bln_DesimalKetaCheck = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int32_DesimalKetaSuu = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Bln_No = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Bln_Zero = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Bln_ZeroIsNull = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Bln_AddData = CBool2(ConvertInt16(.DataLayout, IntCls_Point), False) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int32_AddSpaceCount = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Int32_StartNo2 = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Int32_KetaSuu2 = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    '↓↓V20.07.2019追加　秘書に数字をもっていかれました
                    ClsRef_Old.Int16_AddSpaceStrStyle = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    '追加(短期間の動きの為1年後には必要がなくなる)
                    ClsRef_Old.Int16_Int_GetStyle0 = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int16_Int_GetStyle1 = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    '↓↓Ver00.01.20 合計数字おまけ
                    ClsRef_Old.Int16_Dummy = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    ' The dummy fields are still read and stored. Skipping them would leave the
                    ' offset short of the record end and misalign whatever the caller reads next.
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int32_Dummy0 = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Int32_Dummy1 = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Int32_Dummy2 = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                    ClsRef_Old.Int32_Dummy3 = ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size

                End With
                IntRef_Point = IntCls_Point
                '----------------------------------------------------------------------------------
            Catch ex As Exception
                Throw
            End Try
        End Sub

        '元帳データレイアウト読込
        Private Sub GetOldDataLayOutType2_2(ByRef ClsRef_Old As NSD_OLD_DATA_LAYOUT_TYPE_2_2, ByRef IntRef_Point As Integer)
            Try
                Dim Ws_Point As Integer = 0
                Dim WS_Int16 As Short = 0
                Dim IntCls_Point As Integer = Nothing
                Dim i As Integer = Nothing
                If ClsRef_Old Is Nothing = True Then
                    ClsRef_Old = New NSD_OLD_DATA_LAYOUT_TYPE_2_2
                End If
                IntCls_Point = IntRef_Point
                Ws_Point = 0

                WS_Int16 = 0
                With Cls_OldFileConvert '旧ClsFuncDataLayout
                    ' The count is a 32-bit value at the start of the block. It decides both how
                    ' many condition records follow and how far the offset moves.
                    ClsRef_Old.Int32_DataCount = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, IntCls_Point) 'WS_Int32
                    IntCls_Point += .Int32Size
                    If ClsRef_Old.Int32_DataCount > 0 Then
                        ' ReDim creates Int32_DataCount slots, indexes 0 to count − 1, each
                        ' Nothing until GetOldDataLayOutType2_1 fills it. On a record that was
                        ' passed in, this replaces any records it already held.
                        ReDim ClsRef_Old.Cls_LayOut2(ClsRef_Old.Int32_DataCount - 1)
                        ' Cst_Prn_D_Gyousai bytes between the count and the first record are
                        ' skipped without being read, and only when records follow. With a count
                        ' of 3, Int32Size 4 and Int16Size 2, the offset moves by 4 +
                        ' Cst_Prn_D_Gyousai + 3 × 102.
                        IntCls_Point += Cst_Prn_D_Gyousai

                        ' Each array element is passed ByRef, so the record created inside
                        ' GetOldDataLayOutType2_1 is stored straight into its slot. The shared
                        ' running offset makes the records follow one another with no gap.
                        For i = 0 To ClsRef_Old.Cls_LayOut2.Length - 1
                            '----------------------------------------------------------------------------------
                            'DataLayout.vbデータレイアウトファイルタイプ書き込みより
                            GetOldDataLayOutType2_1(ClsRef_Old.Cls_LayOut2(i), IntCls_Point)
                        Next
                    Else
                        ' A count of zero or less is treated as an empty block. Cls_LayOut2 is
                        ' left untouched, which is Nothing on a new object, and the offset skips a
                        ' fixed 16 + 48 + 48 = 112 bytes instead of reading records.
                        IntCls_Point += 16 + (48) + (48)
                    End If
                End With
                IntRef_Point = IntCls_Point
                '----------------------------------------------------------------------------------
            Catch ex As Exception
                Throw
            End Try
        End Sub

        '元帳データレイアウト読込
        Private Sub GetOldDataLayOutType2_1(ByRef ClsRef_Old As NSD_OLD_DATA_LAYOUT_TYPE_2_1, ByRef IntRef_Point As Integer)
            Try
                Dim Ws_Point As Integer = 0
                Dim WS_Int16 As Short = 0
                Dim IntCls_Point As Integer = Nothing
                If ClsRef_Old Is Nothing = True Then
                    ClsRef_Old = New NSD_OLD_DATA_LAYOUT_TYPE_2_1
                End If
                IntCls_Point = IntRef_Point
                Ws_Point = 0

                WS_Int16 = 0
                ' The record spans 6 × Int16Size + 90 bytes: six 16-bit fields plus three 30-byte
                ' Shift_JIS strings, read in the declaration order of
                ' NSD_OLD_DATA_LAYOUT_TYPE_2_1. With Int16Size 2 that is 102 bytes.
                With Cls_OldFileConvert '旧ClsFuncDataLayout
                    '----------------------------------------------------------------------------------
                    'DataLayout.vbデータレイアウトファイルタイプ書き込みより
                    ClsRef_Old.Int16_DataSetNo = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int16_DataSortNo = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ' Each 30-byte string is decoded first and then passed through
                    ' Cls_String.NSDTrim. The offset still advances by the full 30 bytes, whatever
                    ' length remains after trimming.
                    ClsRef_Old.Str_JyouKen = Cls_String.NSDTrim(System.Text.Encoding.GetEncoding("Shift_JIS"). _
                    GetString(.DataLayout, IntCls_Point, 30))
                    IntCls_Point += 30

                    ' The numeric fields are stored exactly as read. Nothing here checks them
                    ' against a range, so any value in the buffer reaches the caller unchanged.
                    ClsRef_Old.Int16_RunKbn_0 = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int16_RunKbn_1 = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int16_AiteNo_0 = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Int16_AiteNo_1 = ConvertInt16(.DataLayout, IntCls_Point) 'WS_Int16
                    IntCls_Point += .Int16Size

                    ClsRef_Old.Str_Vaule_0 = Cls_String.NSDTrim(System.Text.Encoding.GetEncoding("Shift_JIS"). _
                    GetString(.DataLayout, IntCls_Point, 30))
                    IntCls_Point += 30

                    ClsRef_Old.Str_Vaule_1 = Cls_String.NSDTrim(System.Text.Encoding.GetEncoding("Shift_JIS"). _
                    GetString(.DataLayout, IntCls_Point, 30))
                    IntCls_Point += 30

                End With
                IntRef_Point = IntCls_Point
                '----------------------------------------------------------------------------------
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region
    End Class
#End Region
End Class
