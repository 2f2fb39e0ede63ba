' Converts an old-format slip data file into the new read-data file, with one nested converter for
' each slip kind: C type, E type, sports and turnaround. Each ConvertFile runs the same fixed
' sequence: read the old file, load the old layout for a header kind and an enum's MaxIndex, fill
' a fresh NSD_Denpyo_ReadData_Info with header and then detail data, and write it to the target
' path. The enums give the index of each old-layout field, from DataCheck0 at 0 up to the
' DataCheck2 marker that defines MaxIndex. Each method returns True only after the write returns,
' reports most failures through the ByRef NSD_ERR_NO argument, and disposes the loaded
' NSD_OLD_DATA in a Finally block. The turnaround converter calls its own GetOldData,
' SetHeaderInfo and SetDataInfo, and tags the read data as turnaround before the header step.
Imports Menu.NSDClass

Partial Public Class NSD_OLD_FILE_CONVERT : Implements IDisposable

#Region "種類:C型"
    Partial Public Class NSD_DataLayout_TypeC : Implements IDisposable

        ''' <summary>
        ''' This returns True only if the file is read, the layout is loaded, the header and data
        ''' are set, and the write call returns without throwing. IntRef_Err is assigned here on
        ''' read or layout failure and on an exception. SetHeaderInfo also receives it, but a
        ''' SetDataInfo failure leaves it unchanged.
        ''' </summary>
        Public Function ConvertFile(ByVal StrVal_FileName As String,
                                    ByVal StrVal_AfterFileName As String,
                               ByRef IntRef_Err As NSD_ERR_NO) As Boolean

            Dim Cls_OldData As NSD_OLD_DATA = Nothing
            Dim Cls_OldDataLayout() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing
            Dim Cls_OldDataLayout2_2() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing
            ' The header kind selects which old layout GetOldData loads; the E-type and sports
            ' converters pass their own kind at the same step.
            Dim Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C

            ' Stays False unless every step through the write completes, so any Exit Try or
            ' exception makes the method return False.
            Dim blnRtn As Boolean = False

            ' Exit Try leaves the block but still runs Finally, so Cls_OldData is disposed on each
            ' early exit as well as on success.
            Try
                'データレイアウトファイルに従ってファイルを取得する
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    ' The source file must be read first; none of the later steps run when this
                    ' fails.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    Exit Try
                End If

                ' ReDim x(1) gives each layout array two elements, indices 0 and 1, so GetOldData
                ' receives allocated arrays rather than Nothing.
                ReDim Cls_OldDataLayout(1)
                ReDim Cls_OldDataLayout2_2(1)

                'データレイアウト設定ファイルを取得
                If Cls_OldFileConvert.GetOldData(Kind, OldData_DataLayoutSetNo.MaxIndex, Cls_OldData,
                                                 Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                    ' Reached when GetOldData fails for header kind D_Type_C with MaxIndex 35, the
                    ' value of DataCheck2 in this class's enum.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    Exit Try
                End If

                '伝票読込情報
                Dim Cls_ReadData As New NSD_Denpyo_ReadData_Info

                ' The CSV info object is attached before the header step, so SetHeaderInfo gets
                ' read data whose Cls_Csv_Info is already set.
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダー情報をセット
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_OldData, IntRef_Err) = False Then
                    ' The header must be set before the detail data. On failure IntRef_Err holds
                    ' whatever SetHeaderInfo assigned.
                    Exit Try
                End If

                '伝票データをセット
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_OldData, Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                    ' SetDataInfo receives the same old data and layout arrays that were passed to
                    ' GetOldData.
                    Exit Try
                End If

                ' The writer is created only after header and data both succeed, so this method
                ' writes no output for a failed conversion.
                Dim Cls_DenpyouInfo As New NSD_DenpyoDataInfo

                ''新しいデータレイアウト設定ファイルを作成する
                Cls_DenpyouInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                Cls_DenpyouInfo = Nothing

                ' Set only after WriteInfo_DenpyouReadData returns; an exception inside the write
                ' skips this line.
                blnRtn = True
            Catch ex As Exception
                ' Every exception, whichever step raised it, is reported as ERR_NOT_Read, which
                ' replaces any code an earlier step assigned.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' The Nothing check covers exits that happen before GetOldData produced the old
                ' data, such as a read failure.
                If Cls_OldData IsNot Nothing Then
                    Cls_OldData.Dispose()
                    Cls_OldData = Nothing
                End If
            End Try

            Return blnRtn
        End Function

        'データレイアウト設定ファイルの場所
        Public Enum OldData_DataLayoutSetNo
            ''' <summary>
            ''' UnKnown is -1, which lies below the 0..MaxIndex range used for layout entries.
            ''' </summary>
            UnKnown = -1

            ''' <summary>
            ''' DataCheck0 at index 0 and DataCheck1/DataCheck2 at the end bracket the field
            ''' entries; with MaxIndex 35 the C-type layout spans 36 indices.
            ''' </summary>
            DataCheck0 = 0

            ''' <summary>
            ''' Entries with numeric suffixes share one label and take consecutive indices, here 1
            ''' to 6.
            ''' </summary>
            Tokuisaki_0 = 1                 '得意先
            Tokuisaki_1 = 2
            Tokuisaki_2 = 3
            Tokuisaki_3 = 4
            Tokuisaki_4 = 5
            Tokuisaki_5 = 6

            TorihikisakiName_0 = 7          '得意先名称
            TorihikisakiName_1 = 8
            TorihikisakiName_2 = 9
            TorihikisakiName_3 = 10
            TorihikisakiName_4 = 11

            ''' <summary>
            ''' The two classification entries sit at 12 and 13, between the partner name run (7 to
            ''' 11) and the date at 14.
            ''' </summary>
            BunruiCodeA = 12                'Ａ(フラグ)
            BunruiCodeB = 13

            Day1 = 14                        '日付_月日

            DenpyouNo = 15                   '伝票№

            HinName_0 = 16                   '品名
            HinName_1 = 17                   '品名
            Suu = 18                         '数量
            Hikiai_0 = 19                    '引当
            Hikiai_1 = 20                    '引当
            Tanka = 21                       '単価
            Kingaku = 22                     '金額
            BaiTanka = 23                    '売単価
            BaiKingaku = 24                  '売金額

            Bikou_0 = 25                     '備考
            Bikou_1 = 26                     '備考

            Tekiyou_0 = 27                   '摘要
            Tekiyou_1 = 28                   '摘要
            Tekiyou_2 = 29                   '摘要
            Tekiyou_3 = 30                   '摘要

            TotalSuu = 31                         'トータル数量
            TotalKin = 32                         'トータル金額
            TotalBaikaKin = 33                   '売上げ掛け金額


            ''' <summary>
            ''' The two marker entries close the layout; any new field must be inserted before them
            ''' and the markers renumbered.
            ''' </summary>
            DataCheck1 = 34                   '目印
            DataCheck2 = 35                   '目印

            ''' <summary>
            ''' MaxIndex aliases the last marker, so renumbering DataCheck2 also changes the value
            ''' passed to GetOldData.
            ''' </summary>
            MaxIndex = DataCheck2

        End Enum

    End Class
#End Region

#Region "種類:E型"
    ''' <summary>
    ''' E-type converter. It owns its own NSD_OLD_FILE_CONVERT and string helper, creating them in
    ''' New and releasing them in Dispose.
    ''' </summary>
    Public Class NSD_DataLayout_TypeE : Implements IDisposable

        ''' <summary>
        ''' Helper that performs the read, layout, header and data steps for ConvertFile.
        ''' </summary>
        Private Cls_OldFileConvert As NSD_OLD_FILE_CONVERT
        ''' <summary>
        ''' String helper owned by this instance and released in Dispose.
        ''' </summary>
        Private Cls_String As NSDClass.NSD_StringInfo

        ''' <summary>
        ''' The fields have no initializers, so both Nothing checks pass during construction. An
        ''' exception here is swallowed and leaves a field Nothing; ConvertFile would then throw on
        ''' first use, and its Catch reports ERR_NOT_Read.
        ''' </summary>
        Public Sub New()
            Try
                If Cls_OldFileConvert Is Nothing Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If

                If Cls_String Is Nothing Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Each helper is disposed and its field cleared, so a second Dispose call skips both.
        ''' Exceptions are caught, so Dispose does not throw.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try

                If Cls_OldFileConvert IsNot Nothing Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If

                If Cls_String IsNot Nothing Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Same sequence as the C-type converter, but with header kind D_Type_E and this class's
        ''' enum, whose MaxIndex is 42.
        ''' </summary>
        Public Function ConvertFile(ByVal StrVal_FileName As String,
                                    ByVal StrVal_AfterFileName As String,
                               ByRef IntRef_Err As NSD_ERR_NO) As Boolean

            Dim Cls_OldData As NSD_OLD_DATA = Nothing
            Dim Cls_OldDataLayout() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing
            Dim Cls_OldDataLayout2_2() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing
            ' D_Type_E selects the E-type old layout for GetOldData.
            Dim Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E

            ' Becomes True only after the output write returns.
            Dim blnRtn As Boolean = False

            Try
                'データレイアウトファイルに従ってファイルを取得する
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    ' A read failure returns ERR_NOT_Read before any layout arrays are allocated.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    Exit Try
                End If

                ' Two-element arrays, indices 0 and 1, are handed to GetOldData together with the
                ' old data reference.
                ReDim Cls_OldDataLayout(1)
                ReDim Cls_OldDataLayout2_2(1)

                'データレイアウト設定ファイルを取得
                If Cls_OldFileConvert.GetOldData(Kind, OldData_DataLayoutSetNo.MaxIndex, Cls_OldData,
                                                 Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                    ' A layout failure for D_Type_E with MaxIndex 42 returns
                    ' ERR_NOT_DataLayoyFile.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    Exit Try
                End If

                '伝票読込情報
                Dim Cls_ReadData As New NSD_Denpyo_ReadData_Info

                ' The CSV info must exist before SetHeaderInfo runs.
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダー情報をセット
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_OldData, IntRef_Err) = False Then
                    ' IntRef_Err here holds whatever SetHeaderInfo assigned.
                    Exit Try
                End If

                '伝票データをセット
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_OldData, Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                    ' A data failure exits without assigning IntRef_Err in this method, so the
                    ' caller sees the value it passed in or the one SetHeaderInfo left.
                    Exit Try
                End If

                Dim Cls_DenpyouInfo As New NSD_DenpyoDataInfo

                ''新しいデータレイアウト設定ファイルを作成する
                Cls_DenpyouInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                Cls_DenpyouInfo = Nothing

                ' True only once WriteInfo_DenpyouReadData has returned.
                blnRtn = True
            Catch ex As Exception
                ' Any exception, including one from the write, maps to ERR_NOT_Read.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' The old data is disposed here whether or not the conversion succeeded.
                If Cls_OldData IsNot Nothing Then
                    Cls_OldData.Dispose()
                    Cls_OldData = Nothing
                End If
            End Try

            Return blnRtn
        End Function

        'データレイアウト設定ファイルの場所
        Public Enum OldData_DataLayoutSetNo
            UnKnown = -1

            ''' <summary>
            ''' E-type layout indices run from DataCheck0 (0) to DataCheck2 (42), 43 entries in all.
            ''' </summary>
            DataCheck0 = 0
            Tokuisaki = 1                 '得意先
            NouhinBasyo_0 = 2             '納品場所
            NouhinBasyo_1 = 3             '納品場所
            NouhinBasyo_2 = 4             '納品場所
            NouhinBasyo_3 = 5             '納品場所
            TorihikisakiCode = 6          '取引先コード
            SyoukkaDay = 7                '商品日付
            TorihikisakiName_0 = 8        '取引先名称
            TorihikisakiName_1 = 9        '取引先名称
            TorihikisakiName_2 = 10       '取引先名称
            SeikyuDay = 11                '請求日付
            Hatyuusya = 12                 '発注者
            HatyuuNo = 13                 '発注№
            NouhinKbn = 14                '納品区分
            HatyuuTenCode = 15            '発注店コード
            HatyuuTenName = 16            '発注店名
            DenpyouNo = 17                '伝票№
            CD = 18                       'CD
            MeisaiHattyuuNo_0 = 19         '明細発注№（項目№）
            MeisaiHattyuuNo_1 = 20         '明細発注№（項目№）
            MeisaiSyouhinCode_0 = 21       '明細商品コード
            MeisaiSyouhinCode_1 = 22       '明細商品コード
            HinName = 23                  '品名
            KataNo = 24                   'Ｊan/Ｋ
            Suu = 25                      '数量
            Tanka = 26                    '単価
            Kingaku = 27                  '金額
            Check_0 = 28                  'ﾁｪｯｸ
            Check_1 = 29                  'ﾁｪｯｸ
            MeisaiTekiyou_0 = 30           '明細摘要
            MeisaiTekiyou_1 = 31           '明細摘要
            Tekiyou_0 = 32                '摘要
            Tekiyou_1 = 33                '摘要
            Tekiyou_2 = 34                '摘要
            Tekiyou_3 = 35                '摘要
            ''' <summary>
            ''' Tekiyou_4 extends the summary run to five consecutive indices, 32 to 36.
            ''' </summary>
            Tekiyou_4 = 36
            TotalSuu = 37                  'Total数量
            TotalKin = 38                  'Total金額
            JyuryouKakuninCode = 39
            JyuryouKakuninSya = 40       '受領確認者

            DataCheck1 = 41                   '目印
            DataCheck2 = 42                   '目印

            ''' <summary>
            ''' MaxIndex follows DataCheck2, so adding a field before the markers changes the value
            ''' passed to GetOldData.
            ''' </summary>
            MaxIndex = DataCheck2
        End Enum


    End Class
#End Region

#Region "種類:スポーツ"
    ''' <summary>
    ''' Sports converter. Unlike the C and E types, it takes a style number that chooses between two
    ''' layout enums.
    ''' </summary>
    Public Class NSD_DataLayout_Sports : Implements IDisposable

        Private Cls_OldFileConvert As NSD_OLD_FILE_CONVERT
        Private Cls_String As NSDClass.NSD_StringInfo

        Public Sub New()
            Try
                If Cls_OldFileConvert Is Nothing Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If

                If Cls_String Is Nothing Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If
            Catch ex As Exception

            End Try
        End Sub
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try

                If Cls_OldFileConvert IsNot Nothing Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If

                If Cls_String IsNot Nothing Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' IntVal_Kind selects the layout. D_Unknown uses OldData_DataLayoutSetNo1 with MaxIndex
        ''' 44, and D_Hyakaten_Itaku_5Line uses OldData_DataLayoutSetNo2 with MaxIndex 50. Both pass
        ''' header kind D_Sports.
        ''' </summary>
        Public Function ConvertFile(ByVal StrVal_FileName As String,
                                    ByVal StrVal_AfterFileName As String,
                                    ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO,
                               ByRef IntRef_Err As NSD_ERR_NO) As Boolean

            Dim Cls_OldData As NSD_OLD_DATA = Nothing
            Dim Cls_OldDataLayout() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing
            Dim Cls_OldDataLayout2_2() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing
            ' Both layout branches below share this header kind; only the MaxIndex differs.
            Dim Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports

            Dim blnRtn As Boolean = False

            Try
                'データレイアウトファイルに従ってファイルを取得する
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    Exit Try
                End If

                ' The arrays are allocated before the Select, so either branch passes the same
                ' two-element arrays.
                ReDim Cls_OldDataLayout(1)
                ReDim Cls_OldDataLayout2_2(1)

                'データレイアウト設定ファイルを取得
                Select Case IntVal_Kind
                    ' Example: a D_Unknown style calls GetOldData with D_Sports and 44.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                        'データレイアウト設定ファイルを取得
                        If Cls_OldFileConvert.GetOldData(Kind, OldData_DataLayoutSetNo1.MaxIndex, Cls_OldData,
                                                 Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                            Exit Try
                        End If
                    ' The five-line style uses the wider layout, 50 instead of 44, because its
                    ' detail line holds four size and quantity pairs plus a per-line total.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                        'データレイアウト設定ファイルを取得
                        If Cls_OldFileConvert.GetOldData(Kind, OldData_DataLayoutSetNo2.MaxIndex, Cls_OldData,
                                      Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                            ' Same error code as the other branch, so the caller cannot tell which
                            ' layout failed from IntRef_Err alone.
                            IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                            Exit Try
                        End If

                End Select

                '伝票読込情報
                Dim Cls_ReadData As New NSD_Denpyo_ReadData_Info

                ' The CSV info is attached before the header step, as in the other converters.
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダー情報をセット
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_OldData, IntRef_Err) = False Then
                    ' IntRef_Err holds whatever SetHeaderInfo assigned.
                    Exit Try
                End If

                '伝票データをセット
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_OldData, Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                    ' A data failure returns False without assigning IntRef_Err here.
                    Exit Try
                End If

                ' Reached only after both the header and data steps succeed.
                Dim Cls_DenpyouInfo As New NSD_DenpyoDataInfo

                ''新しいデータレイアウト設定ファイルを作成する
                Cls_DenpyouInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                Cls_DenpyouInfo = Nothing

                ' Set only after the write returns.
                blnRtn = True
            Catch ex As Exception
                ' Any exception, whichever step raised it, is reported as ERR_NOT_Read.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' Runs on every exit path; the Nothing check covers exits that happen before the
                ' old data was obtained.
                If Cls_OldData IsNot Nothing Then
                    Cls_OldData.Dispose()
                    Cls_OldData = Nothing
                End If
            End Try

            Return blnRtn
        End Function

        ''' <summary>
        ''' Single-size layout with one Size and one Suu per detail line, spanning indices 0 to 44.
        ''' </summary>
        Public Enum OldData_DataLayoutSetNo1
            UnKnown = -1
            DataCheck0 = 0
            Tokuisaki_0 = 1                      '得意先
            Tokuisaki_1 = 2                      '得意先
            Tokuisaki_2 = 3                      '得意先
            Tokuisaki_3 = 4                      '得意先
            Tokuisaki_4 = 5                      '得意先
            Tokuisaki_5 = 6                       '得意先
            Tite_A = 7                           '表題"A"
            A = 8                                'A
            TorihikisakiCode = 9                '取引先ｺｰﾄﾞ
            TorihikisakiName_0 = 10              '取引先名
            TorihikisakiName_1 = 11              '取引先名
            TorihikisakiName_2 = 12              '取引先名
            TorihikisakiName_3 = 13              '取引先名
            TorihikisakiName_4 = 14              '取引先名
            TorihikisakiName_5 = 15              '取引先名
            Day1 = 16                             '日付_月日
            DenpyouNo = 17                       '伝票№
            Hinmei = 18                          '品名
            HinNo = 19                           '品№
            Size = 20                            'Size
            Kikaku = 21                         '規格
            Suu = 22                             '数量
            Unit = 23                            '単位
            Aki_0 = 24                            '空枠
            Aki_1 = 25                            '空枠
            Tanka = 26                          '単価
            Kingaku = 27                        '金額
            MeisaiBikou_0 = 28                    '明細備考
            MeisaiBikou_1 = 29                    '明細備考
            Bikou_0 = 30                         '備考
            Bikou_1 = 31                         '備考
            Bikou_2 = 32                         '備考
            Bikou_3 = 33                         '備考
            UnsouHouHou = 34                             '運送方法
            D = 35                              'D
            SyogaKari = 36                          '諸掛
            Kosuu = 37                       '個数
            Unntin = 38                          '運賃
            UnntinKbn = 39                      '運賃区分
            Kin = 40                             '金
            Tax = 41                              '税
            TotalKin = 42                    '総合計

            DataCheck1 = 43                   '目印
            DataCheck2 = 44                   '目印

            MaxIndex = DataCheck2
        End Enum

        ''' <summary>
        ''' Identical to OldData_DataLayoutSetNo1 up to HinNo at 19. After that, four Size/Suu pairs
        ''' and MeisaiTotalSuu replace Size, Kikaku and Suu, so every later entry sits six higher:
        ''' Unit moves from 23 to 29 and TotalKin from 42 to 48.
        ''' </summary>
        Public Enum OldData_DataLayoutSetNo2
            UnKnown = -1
            DataCheck0 = 0
            Tokuisaki_0 = 1                      '得意先
            Tokuisaki_1 = 2                      '得意先
            Tokuisaki_2 = 3                      '得意先
            Tokuisaki_3 = 4                      '得意先
            Tokuisaki_4 = 5                      '得意先
            Tokuisaki_5 = 6                       '得意先
            Tite_A = 7                           '表題"A"
            A = 8                                'A
            TorihikisakiCode = 9                '取引先ｺｰﾄﾞ
            TorihikisakiName_0 = 10              '取引先名
            TorihikisakiName_1 = 11              '取引先名
            TorihikisakiName_2 = 12              '取引先名
            TorihikisakiName_3 = 13              '取引先名
            TorihikisakiName_4 = 14              '取引先名
            TorihikisakiName_5 = 15              '取引先名
            Day1 = 16                             '日付_月日
            DenpyouNo = 17                       '伝票№
            Hinmei = 18                          '品名
            HinNo = 19                           '品№
            ''' <summary>
            ''' Sizes and quantities alternate: Size1 20, Suu1 21, and so on up to Size4 26, Suu4
            ''' 27.
            ''' </summary>
            Size1 = 20                           'Size
            Suu1 = 21                            '数量
            Size2 = 22                           'Size
            Suu2 = 23                            '数量
            Size3 = 24                           'Size
            Suu3 = 25                            '数量
            Size4 = 26                           'Size
            Suu4 = 27                            '数量
            MeisaiTotalSuu = 28                  '数量（明細ごと合計）
            Unit = 29                            '単位
            Aki_0 = 30                           '空枠
            Aki_1 = 31                           '空枠
            Tanka = 32                           '単価
            Kingaku = 33                         '金額
            MeisaiBikou_0 = 34                   '明細備考
            MeisaiBikou_1 = 35                   '明細備考
            Bikou_0 = 36                         '備考
            Bikou_1 = 37                         '備考
            Bikou_2 = 38                         '備考
            Bikou_3 = 39                         '備考
            UnsouHouHou = 40                     '運送方法
            D = 41                               'D
            SyogaKari = 42                       '諸掛
            Kosuu = 43                           '個数
            Unntin = 44                          '運賃
            UnntinKbn = 45                       '運賃区分
            Kin = 46                             '金
            Tax = 47                             '税
            TotalKin = 48                        '総合計

            DataCheck1 = 49                   '目印
            DataCheck2 = 50                   '目印

            ''' <summary>
            ''' 50 here versus 44 in OldData_DataLayoutSetNo1; this is the value the five-line
            ''' branch passes to GetOldData.
            ''' </summary>
            MaxIndex = DataCheck2
        End Enum

    End Class
#End Region

#Region "種類:ターンアラウンド"
    Partial Public Class NSD_DataLayout_Turnaround : Implements IDisposable


        ''' <summary>
        ''' Assigns Cls_OldFileConvert and Cls_String as the other converters do, swallowing any
        ''' exception.
        ''' </summary>
        Public Sub New()
            Try
                If Cls_OldFileConvert Is Nothing Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If

                If Cls_String Is Nothing Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Disposes and clears each helper, so repeated calls skip them, and never lets an
        ''' exception escape.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try

                If Cls_OldFileConvert IsNot Nothing Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If

                If Cls_String IsNot Nothing Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' The layout, header and data steps here are calls on this class itself, and GetOldData
        ''' takes no header kind or MaxIndex. The read data is initialised and tagged as turnaround
        ''' before the header is set.
        ''' </summary>
        Public Function ConvertFile(ByVal StrVal_FileName As String,
                                    ByVal StrVal_AfterFileName As String,
                               ByRef IntRef_Err As NSD_ERR_NO) As Boolean

            ' Becomes True only after the write returns.
            Dim blnRtn As Boolean = False
            Dim Cls_OldData As NSD_OLD_DATA = Nothing
            Dim Cls_OldDataLayout() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing
            Dim Cls_OldDataLayout2_2() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing

            Try
                'データレイアウトファイルに従ってファイルを取得する
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    ' A read failure returns ERR_NOT_Read before anything else is prepared.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    Exit Try
                End If

                ' Two-element arrays, indices 0 and 1, are passed to this class's GetOldData.
                ReDim Cls_OldDataLayout(1)
                ReDim Cls_OldDataLayout2_2(1)

                'データレイアウト設定ファイルを取得
                If GetOldData(Cls_OldData, Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                    ' A layout failure returns ERR_NOT_DataLayoyFile, and Cls_OldData is then
                    ' disposed in Finally if it was set.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    Exit Try
                End If

                '伝票読込情報
                Dim Cls_ReadData As New NSD_Denpyo_ReadData_Info

                ' The CSV info is attached before both init calls. The first init reads
                ' Cls_OldData.Int32_PrintDenpyou, so it can only run after GetOldData has produced
                ' the old data; if that is Nothing, the resulting exception is reported as
                ' ERR_NOT_Read.
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                '読込情報を初期化
                Call Init_Turnaround_ReadData_Info(Cls_ReadData, Cls_OldData.Int32_PrintDenpyou)

                '初期化
                Call Init_ReadDataInfo_Turnaround(Cls_ReadData)

                ' After both init calls Cls_GroupItemInfo may still be Nothing. This block creates
                ' it with its calc-print and strikethrough sub-objects so the style assignment
                ' below can dereference it; an existing instance is kept unchanged.
                If Cls_ReadData.Cls_GroupItemInfo Is Nothing Then
                    Cls_ReadData.Cls_GroupItemInfo = New NSDSystemTable.NSDCustomerGroupItem_Info
                    Cls_ReadData.Cls_GroupItemInfo.Cls_CalcPrintInfo = New NSDSystemTable.NSDCalcPrintInfo

                    Cls_ReadData.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo = New NSDSystemTable.NSDPrintStrikethroughInfo
                End If

                ' Three tags mark the read data as turnaround: the slip kind, the CSV header kind
                ' and the customer strikethrough style. They are in place before SetHeaderInfo
                ' runs.
                Cls_ReadData.IntCls_DenpyouStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                Cls_ReadData.Cls_Csv_Info.Int_DenpyouHeaderKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                Cls_ReadData.Cls_GroupItemInfo.Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo

                'ヘッダー情報をセット
                If SetHeaderInfo(Cls_ReadData, Cls_OldData, IntRef_Err) = False Then
                    ' This is this class's SetHeaderInfo; on failure IntRef_Err holds whatever it
                    ' assigned.
                    Exit Try
                End If

                '伝票データをセット
                If SetDataInfo(Cls_ReadData, Cls_OldData, Cls_OldDataLayout, Cls_OldDataLayout2_2) = False Then
                    ' A data failure returns False without assigning IntRef_Err here.
                    Exit Try
                End If

                ' Output is written only after both the header and data steps succeed.
                Dim Cls_DenpyouInfo As New NSD_DenpyoDataInfo

                ''新しいデータレイアウト設定ファイルを作成する
                Cls_DenpyouInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                Cls_DenpyouInfo = Nothing

                ' Set only after WriteInfo_DenpyouReadData returns.
                blnRtn = True
            Catch ex As Exception
                ' Every exception, including one from the init calls or the write, becomes
                ' ERR_NOT_Read.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' Disposes the old data on success, on early exit and after an exception alike.
                If Cls_OldData IsNot Nothing Then
                    Cls_OldData.Dispose()
                    Cls_OldData = Nothing
                End If
            End Try

            Return blnRtn
        End Function

    End Class
#End Region

End Class
