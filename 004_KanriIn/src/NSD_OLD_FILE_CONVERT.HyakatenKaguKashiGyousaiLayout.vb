' Converts an old-format slip data file into a new slip file, using one nested class per old
' layout: Hyakaten01, Hyakaten02, Kagu, Kashi, Gyousai, and also TypeC. The layout classes keep a
' private NSD_OLD_FILE_CONVERT and NSD_StringInfo in fields, release them in Dispose and, where a
' constructor is shown, create them there. ConvertFile runs a fixed chain on that converter:
' Read_DataLayoutFile, GetOldData with the class's header kind and its enum's MaxIndex,
' SetHeaderInfo, SetDataInfo, then WriteInfo_DenpyouReadData to the target path. A step runs only
' if the one before it succeeded, and the old-data object is disposed on every way out.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

    Partial Public Class NSD_DataLayout_Hyakaten01
        Implements IDisposable

        '************************************************
        '*  NSA_%t
        '*　クラス内変数定義
        '************************************************
        '** クラス **
        '文字列操作クラス


        '************************************************
        '*  NSA_%t
        '*　Disposeメソッド(既定)
        '************************************************
        ''' <summary>
        ''' Disposeメソッド(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Releases the converter first and the string helper second, setting each field to
            ' Nothing so that a second Dispose call finds both fields empty and does nothing; an
            ' exception from the first Dispose jumps to the empty Catch, so the string helper is
            ' then left undisposed and no error reaches the caller.
            Try

                '**************************************
                '* クラスの開放
                '**************************************
                If Cls_OldFileConvert Is Nothing = False Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If
                '文字列操作クラス
                If Cls_String Is Nothing = False Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub


        '************************************************
        '*  NSD_%f
        '*　機能          : 旧ファイルから伝票ファイルへデータをコンバートする
        '************************************************
        ''' <summary>
        ''' コンバート処理
        ''' </summary>
        ''' <param name="StrVal_FileName">[IN[旧ファイル名]</param>
        ''' <param name="StrVal_AfterFileName">[IN[移行後のファイル名</param>
        ''' <param name="IntRef_Err">[OUT]エラー時、エラーNo</param>
        ''' <returns>true : 成功      false : 失敗</returns>
        ''' <remarks></remarks>
        Public Function ConvertFile(ByVal StrVal_FileName As String, ByVal StrVal_AfterFileName As String, ByRef IntRef_Err As NSD_ERR_NO) As Boolean
            'ローカル変数定義
            Const _DataLayoutTypeNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
            ' Starts False and is set to True only as the last statement of the Try block, so any
            ' early exit or exception leaves the result False.
            Dim bln_Ret As Boolean = False
            ' This method only passes it to the converter calls and never assigns it directly; the
            ' Finally block disposes it only when it is no longer Nothing, so exits before
            ' GetOldData dispose nothing.
            Dim Cls_Old_Data As NSD_OLD_DATA = Nothing         '旧データクラス 
            ' This array and the next are created with two slots just before GetOldData, which
            ' receives both together with Cls_Old_Data; SetDataInfo receives them again
            ' afterwards.
            Dim NSD_Old_AllData_LayoutType() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing      '旧電票データレイアウト情報
            Dim NSD_Old_KeyFieldInfo() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing       'キー項目用レイアウト情報
            ' Built only after GetOldData succeeds, then filled in two passes, header first and
            ' detail second, on the same instance that is written out at the end.
            Dim Cls_ReadData As NSD_Denpyo_ReadData_Info = Nothing  '伝票内容読み込みデータクラス
            Dim Cls_DenpyoInfo As NSD_DenpyoDataInfo = Nothing

            ' Every failure below leaves through Exit Try or an exception, so the single Return at
            ' the end reports the outcome and Finally always gets the chance to release the old
            ' data.
            Try

                '旧ファイルのファイルレイアウト情報を読み込む
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    ' IntRef_Err is set by this method here, on the GetOldData failure below and
                    ' on a caught exception. A SetHeaderInfo failure leaves it as SetHeaderInfo
                    ' sets it. A SetDataInfo failure leaves it as it was.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    ' Exit Try skips every later step but still runs Finally, where Cls_Old_Data
                    ' is still Nothing at this point, so nothing is disposed.
                    Exit Try
                End If


                '旧データレイアウト情報を作成
                ReDim NSD_Old_AllData_LayoutType(1)
                ' ReDim with an upper bound of 1 gives two elements, indices 0 and 1, each holding
                ' its type's default value; both arrays were Nothing before this, so nothing is
                ' lost.
                ReDim NSD_Old_KeyFieldInfo(1)

                '旧電票データ読み込み、旧データレイアウト情報を取得
                If Cls_OldFileConvert.GetOldData(_DataLayoutTypeNo, OldData_DataLayoutSetNo.MaxIndex, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    '旧データファイルのデータレイアウトファイル以外の場合、エラー
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    ' Leaving here still reaches Finally, which disposes Cls_Old_Data if
                    ' GetOldData gave it a value before returning False.
                    Exit Try
                End If

                'データノード情報クラス
                Cls_ReadData = New NSD_Denpyo_ReadData_Info

                '読み込みデータクラス
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダ部情報を取得
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_Old_Data, IntRef_Err) = False Then
                    'エラーなら戻る
                    Exit Try
                End If


                '明細部情報を取得
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    'エラーなら戻る
                    Exit Try
                End If

                ''***************************************************
                ''新ファイルへ書き出し
                ''***************************************************
                Cls_DenpyoInfo = New NSD_DenpyoDataInfo
                '新データファイルに書き出し
                Cls_DenpyoInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                ' Only an exception from WriteInfo_DenpyouReadData turns the write above into a
                ' failure, because nothing it returns is examined; the writer instance is used for
                ' this single call and then dropped.
                Cls_DenpyoInfo = Nothing

                ' Reached only when the layout read, the old-data fetch, both fill passes and the
                ' write all completed without an early exit.
                bln_Ret = True

            Catch ex As Exception
                ' Any exception from any step lands here. This includes a NullReferenceException
                ' if the converter field is Nothing. It gets the same ERR_NOT_Read code as an
                ' unreadable layout file, so the code alone does not tell the caller which of the
                ' two happened.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

            Finally
                ' Runs after success, after every Exit Try and after the Catch, so the old-data
                ' object is released on every path out of the Try block.
                If Cls_Old_Data Is Nothing = False Then
                    Cls_Old_Data.Dispose()
                    Cls_Old_Data = Nothing
                End If
            End Try

            ' True only when every step through the write ran to the end; no exception is passed
            ' on to the caller.
            Return bln_Ret

        End Function

        ''' <summary>
        ''' 百貨店形式１データレイアウトファイル
        ''' </summary>
        ''' <remarks></remarks>
        Enum OldData_DataLayoutSetNo
            ''' <summary>
            ''' UnKnown sits outside the field numbering at -1; from DataCheck0 = 0 each later
            ''' member without an explicit value is one more than the member before it.
            ''' </summary>
            UnKnown = -1
            DataCheck0 = 0   'データ確認情報
            Hyakkaten_0     '百貨店No
            Hyakkaten_1     '百貨店名
            MiseBetu_0      '見積→客先
            MiseBetu_1      '見積→社内
            HyakkatenName_0 '百貨店名00
            HyakkatenName_1 '百貨店名01
            HinbetuNo_0     '一貫品番No
            HinbetuNo_1     '製品区分
            Zeisyu_0        '税抜、非課税
            Zeisyu_1        '税
            CustomerCode_0  'CRMコード→航燃納品先コード00
            CustomerCode_1  'CRMコード→航燃納品先コード01
            CustomerName_0  '航燃納品先名00
            CustomerName_1  '航燃納品先名01
            CustomerName_2  '航燃納品先名02
            DenpyouNo       '伝票No
            NouhinBasyo_0   '納品場所・住所
            NouhinBasyo_1   '納品場所・住所
            TensyutuBasyo_0 '出品場所
            TensyutuBasyo_1 '出品場所
            UribaName       '売場名
            NaisenNo        '内線No
            Tantousya       '担当者
            MeisaiAName     '明細エリア・ヘッダ
            Day1            'Date
            NoukiDay        '納期
            MeisaiA_0       'SHOPコード
            MeisaiA_1       'SHOP名
            Hinmei_0        '品目・内容
            Hinmei_1        '品目・内容
            HatyuuSuu       '発注数量
            TeiseiNouhinSuu '取消・調整数
            NouhinSuu       '納品数
            Unit            '数量単位
            GenkaTanka      '原単価
            TeiseiGenkaKin  '調整原価金額
            GenkaKin        '原価金額
            Hikiai_0        '引当可能数
            Hikiai_1        '引当済数
            Baikatanka      '売単価
            TeiseiBaikaKin  '調整売価金額
            BaikaKin        '売価金額
            MeisaiD_0       '受領メモ
            MeisaiD_1       '受領メモ
            ''' <summary>
            ''' The B_ group and the C_ group are four consecutive members each: B_0 is 45, B_3 is
            ''' 48, C_0 is 49 and C_3 is 52.
            ''' </summary>
            B_0        '種別
            B_1        '種別
            B_2        '種別
            B_3        '種別
            C_0        '銭金種別
            C_1        '銭金種別
            C_2        '銭金種別
            C_3        '銭金種別
            TotalSuu        '総数量計
            TeiseiTotalSuu  '調整総数量計
            TotalGenka      '原単価計
            TeiseiTotalGenka '調整原価金額計
            TotalBaika      '売単価計
            TotalTeiseiBaika '調整売単価計
            Tekiou_0        '適用
            Tekiou_1        '適用
            Tekiou_2        '適用
            Tekiou_3        '適用
            DataCheck1
            DataCheck2      'データ終了情報
            ''' <summary>
            ''' MaxIndex is given the same value as DataCheck2, 64, so the members from DataCheck0
            ''' to DataCheck2 number 65. ConvertFile passes this 64 to GetOldData together with the
            ''' D_Hyakaten01 header kind.
            ''' </summary>
            MaxIndex = 64   '項目数
        End Enum
    End Class
    ''' <summary>
    ''' Runs the same conversion chain as Hyakaten01. It tags the data with the D_Hyakaten02 header
    ''' kind and passes its own layout enum's MaxIndex, 71. It keeps a private converter and string
    ''' helper for the lifetime of the instance.
    ''' </summary>
    Public Class NSD_DataLayout_Hyakaten02
        Implements IDisposable

        '************************************************
        '*  NSA_%t
        '*　クラス内変数定義
        '************************************************
        '** クラス **
        Dim Cls_OldFileConvert As NSD_OLD_FILE_CONVERT = Nothing
        '文字列操作クラス
        Dim Cls_String As NSDClass.NSD_StringInfo = Nothing

        '************************************************
        '*  NSA_%t
        '*　コントラクタ(既定)
        '************************************************
        ''' <summary>
        ''' コントラクタ(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The field initializers have already set both fields to Nothing, so both checks pass
            ' on a new instance. If creating the converter throws, the empty Catch leaves that
            ' field Nothing and skips the string helper; a later ConvertFile then fails at its
            ' first step and reports ERR_NOT_Read.
            Try
                '**************************************
                '* クラスインスタンス
                '**************************************
                If Cls_OldFileConvert Is Nothing = True Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If
                '文字操作クラス初期化
                If Cls_String Is Nothing = True Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If

            Catch ex As Exception

            End Try

        End Sub


        '************************************************
        '*  NSA_%t
        '*　Disposeメソッド(既定)
        '************************************************
        ''' <summary>
        ''' Disposeメソッド(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Frees the two helpers created in the constructor in the same order and clears the
            ' fields, so the instance must not be used for ConvertFile after this call.
            Try

                '**************************************
                '* クラスの開放
                '**************************************
                If Cls_OldFileConvert Is Nothing = False Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If
                '文字列操作クラス
                If Cls_String Is Nothing = False Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub


        '************************************************
        '*  NSD_%f
        '*　機能          : 旧ファイルから伝票ファイルへデータをコンバートする
        '************************************************
        ''' <summary>
        ''' コンバート処理
        ''' </summary>
        ''' <param name="StrVal_FileName">[IN[旧ファイル名]</param>
        ''' <param name="StrVal_AfterFileName">[IN[移行後のファイル名</param>
        ''' <param name="IntRef_Err">[OUT]エラー時、エラーNo</param>
        ''' <returns>true : 成功      false : 失敗</returns>
        ''' <remarks></remarks>
        Public Function ConvertFile(ByVal StrVal_FileName As String, ByVal StrVal_AfterFileName As String, ByRef IntRef_Err As NSD_ERR_NO) As Boolean
            'ローカル変数定義
            Const _DataLayoutTypeNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
            Dim bln_Ret As Boolean = False
            Dim Cls_Old_Data As NSD_OLD_DATA = Nothing         '旧データクラス 
            Dim NSD_Old_AllData_LayoutType() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing      '旧電票データレイアウト情報
            Dim NSD_Old_KeyFieldInfo() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing       'キー項目用レイアウト情報
            Dim Cls_ReadData As NSD_Denpyo_ReadData_Info = Nothing  '伝票内容読み込みデータクラス
            Dim Cls_DenpyoInfo As NSD_DenpyoDataInfo = Nothing

            ' GetOldData is not given the file name, so Read_DataLayoutFile must run first on the
            ' same converter instance; the header and detail passes then fill the one Cls_ReadData
            ' that is written last.
            Try

                '旧ファイルのファイルレイアウト情報を読み込む
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    ' A caller that reuses one IntRef_Err variable for several conversions should
                    ' reset it first: a SetDataInfo failure returns False without this method
                    ' assigning any code.
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    Exit Try
                End If


                '旧データレイアウト情報を作成
                ReDim NSD_Old_AllData_LayoutType(1)
                ' Both arrays start with two default entries; their contents after GetOldData are
                ' whatever that call leaves in them, and SetDataInfo reads them from there.
                ReDim NSD_Old_KeyFieldInfo(1)

                '旧電票データ読み込み、旧データレイアウト情報を取得
                If Cls_OldFileConvert.GetOldData(_DataLayoutTypeNo, OldData_DataLayoutSetNo.MaxIndex, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    '旧データファイルのデータレイアウトファイル以外の場合、エラー
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    ' A layout mismatch reported by GetOldData gets ERR_NOT_DataLayoyFile, a code
                    ' distinct from the read failure above.
                    Exit Try
                End If

                'データノード情報クラス
                Cls_ReadData = New NSD_Denpyo_ReadData_Info

                '読み込みデータクラス
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダ部情報を取得
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_Old_Data, IntRef_Err) = False Then
                    'エラーなら戻る
                    Exit Try
                End If


                '明細部情報を取得
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    'エラーなら戻る
                    Exit Try
                End If

                ''***************************************************
                ''新ファイルへ書き出し
                ''***************************************************
                Cls_DenpyoInfo = New NSD_DenpyoDataInfo
                '新データファイルに書き出し
                Cls_DenpyoInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                ' Cls_DenpyoInfo is a fresh instance for each call and is not reused after the
                ' single write.
                Cls_DenpyoInfo = Nothing

                ' Set only after the write returns, so a True result means the new file was handed
                ' to the writer in full.
                bln_Ret = True

            Catch ex As Exception
                ' Replaces any code a failed step may already have set, so after an exception the
                ' caller always sees ERR_NOT_Read.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' Because this check runs in Finally, an exception thrown inside SetHeaderInfo or
                ' SetDataInfo still releases the old data fetched earlier.
                If Cls_Old_Data Is Nothing = False Then
                    Cls_Old_Data.Dispose()
                    Cls_Old_Data = Nothing
                End If
            End Try

            ' Exceptions are never passed on. IntRef_Err is set here for the read and layout
            ' failures and for a caught exception.
            Return bln_Ret

        End Function


        ''' <summary>
        ''' 百貨店形式２データレイアウトファイル
        ''' </summary>
        ''' <remarks></remarks>
        Enum OldData_DataLayoutSetNo
            ''' <summary>
            ''' Apart from UnKnown and MaxIndex, no member has an explicit value, so the blank line
            ''' after D_3 leaves no gap in the numbering: D_3 is 61 and TotalSuu is 62.
            ''' </summary>
            UnKnown = -1
            DataCheck0 = 0   'データ確認情報
            ID_0   'ID
            ID_1   'ID
            Hyakkaten_0  '百貨店No
            Hyakkaten_1    '百貨店No
            Mise_0    'ミセコード
            Mise_1    'ミセコード
            HyakkatenName_0 '百貨店名
            HyakkatenName_1 '百貨店名
            SiireKeitai_0 '仕入形態区分名
            SiireKeitai_1 '仕入形態区分名
            HinbetuNo_0    '品番
            HinbetuNo_1    '品番
            A_0    'A
            A_1    'A
            Nefuda_0   '値札区分名
            Nefuda_1   '値札区分名
            Zeisyu_0   '税種別名
            Zeisyu_1   '税種別名
            DenpyouNo   '伝票No.
            NefudaHouhou  '値札番号の付番方法名
            CustomerCode_0    '航燃納品先コード
            CustomerCode_1    '航燃納品先コード
            BR_0     'BR
            BR_1     'BR
            CustomerName_0    '航燃納品先名
            CustomerName_1    '航燃納品先名
            NouhinBasyo '納品場所・住所
            TensyutuBasyo  '出品場所
            UribaName  '売場名
            Tantousya  '担当者
            NaisenNo   '内線No.
            HatyyuDay   '発注日
            NouhinYoteiDay   '納品予定日
            ShouhinCode_0  '商品コード
            ShouhinCode_1  '商品コード
            HinName_0   '品名、規格、単位
            HinName_1   '品名、規格、単位
            HattyuuSuu    '発注数(数量)
            Unit    '単位
            TeiseiSuu   '調整数
            Shougou '商号
            Gentanka   '原単価
            TeiseiGenka   '調整原価金額
            GenkaKingaku    '原価金額
            Baikatanka    '売単価
            BaiTeiseiKingaku    '調整売価金額
            BaikaKingaku 	'売価金額
            Bikou_0  	'摘要
            Bikou_1  	'摘要
            ''' <summary>
            ''' Numbered in runs: B_0 to B_4 are 50 to 54, C_0 to C_2 are 55 to 57, and D_0 to D_3
            ''' are 58 to 61.
            ''' </summary>
            B_0    '納品場所・住所、取消フラグ、集約フラグ	
            B_1    '納品場所・住所、取消フラグ、集約フラグ	
            B_2    '納品場所・住所、取消フラグ、集約フラグ	
            B_3    '納品場所・住所、取消フラグ、集約フラグ	
            B_4    '納品場所・住所、取消フラグ、集約フラグ	
            C_0     '発注付帯情報	
            C_1     '発注付帯情報	
            C_2     '発注付帯情報	
            D_0  '新形式②、将来予約フラグ等
            D_1  '新形式②、将来予約フラグ等
            D_2  '新形式②、将来予約フラグ等
            D_3  '新形式②、将来予約フラグ等

            TotalSuu   '総数量計
            TeiseiTotalSuu 	'調整数計
            GenkaKinGoukei  	'原価金額合計
            Zeigaku 	   '消費税額
            TeiseiGenkaKinGoukei 		'調整原価金額合計
            TotalBaikaKin  	   '売価金額合計
            TotalTaxNuki   	  '売価金額合計（税抜)
            TeiseiMoney     '調整売価金額合計
            DataCheck1   'データ確認情報
            DataCheck2    'データ終了情報
            ''' <summary>
            ''' MaxIndex repeats DataCheck2's value, 71, so the members from DataCheck0 to
            ''' DataCheck2 number 72; this value goes to GetOldData with D_Hyakaten02.
            ''' </summary>
            MaxIndex = 71   '項目数
        End Enum
    End Class
    ''' <summary>
    ''' Converts data in the Kagu layout with the D_Kagu header kind. Its layout enum also lists
    ''' members numbered above MaxIndex, and GetOldData is given only MaxIndex.
    ''' </summary>
    Public Class NSD_DataLayout_Kagu
        Implements IDisposable

        '************************************************
        '*  NSA_%t
        '*　クラス内変数定義
        '************************************************
        '** クラス **
        Dim Cls_OldFileConvert As NSD_OLD_FILE_CONVERT = Nothing
        '文字列操作クラス
        Dim Cls_String As NSDClass.NSD_StringInfo = Nothing

        '************************************************
        '*  NSA_%t
        '*　コントラクタ(既定)
        '************************************************
        ''' <summary>
        ''' コントラクタ(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields are Nothing at this point on every new instance, so the converter and
            ' the string helper are always attempted in that order; a failure is swallowed, and
            ' the instance is then left with whatever was created before it.
            Try
                '**************************************
                '* クラスインスタンス
                '**************************************
                If Cls_OldFileConvert Is Nothing = True Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If
                '文字操作クラス初期化
                If Cls_String Is Nothing = True Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If

            Catch ex As Exception

            End Try

        End Sub


        '************************************************
        '*  NSA_%t
        '*　Disposeメソッド(既定)
        '************************************************
        ''' <summary>
        ''' Disposeメソッド(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Clears both fields after disposing them, so repeated Dispose calls are harmless, and
            ' any exception from a helper's Dispose is swallowed.
            Try

                '**************************************
                '* クラスの開放
                '**************************************
                If Cls_OldFileConvert Is Nothing = False Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If
                '文字列操作クラス
                If Cls_String Is Nothing = False Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub


        '************************************************
        '*  NSD_%f
        '*　機能          : 旧ファイルから伝票ファイルへデータをコンバートする
        '************************************************
        ''' <summary>
        ''' コンバート処理
        ''' </summary>
        ''' <param name="StrVal_FileName">[IN[旧ファイル名]</param>
        ''' <param name="StrVal_AfterFileName">[IN[移行後のファイル名</param>
        ''' <param name="IntRef_Err">[OUT]エラー時、エラーNo</param>
        ''' <returns>true : 成功      false : 失敗</returns>
        ''' <remarks></remarks>
        Public Function ConvertFile(ByVal StrVal_FileName As String, ByVal StrVal_AfterFileName As String, ByRef IntRef_Err As NSD_ERR_NO) As Boolean
            'ローカル変数定義
            Const _DataLayoutTypeNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
            ' Becomes True only at the end of the Try block; every path that skips that line
            ' returns False.
            Dim bln_Ret As Boolean = False
            Dim Cls_Old_Data As NSD_OLD_DATA = Nothing         '旧データクラス 
            Dim NSD_Old_AllData_LayoutType() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing      '旧電票データレイアウト情報
            Dim NSD_Old_KeyFieldInfo() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing       'キー項目用レイアウト情報
            Dim Cls_ReadData As NSD_Denpyo_ReadData_Info = Nothing  '伝票内容読み込みデータクラス
            Dim Cls_DenpyoInfo As NSD_DenpyoDataInfo = Nothing

            ' The five converter calls and the write must stay in this order; each Exit Try
            ' abandons the rest, and Finally still runs.
            Try

                '旧ファイルのファイルレイアウト情報を読み込む
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    ' A read failure sets ERR_NOT_Read, the same code the Catch below uses for any
                    ' exception.
                    Exit Try
                End If


                '旧データレイアウト情報を作成
                ReDim NSD_Old_AllData_LayoutType(1)
                ' Two slots each, indices 0 and 1, ready to pass to GetOldData together with
                ' Cls_Old_Data.
                ReDim NSD_Old_KeyFieldInfo(1)

                '旧電票データ読み込み、旧データレイアウト情報を取得
                If Cls_OldFileConvert.GetOldData(_DataLayoutTypeNo, OldData_DataLayoutSetNo.MaxIndex, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    '旧データファイルのデータレイアウトファイル以外の場合、エラー
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    ' When GetOldData fails, IntRef_Err becomes ERR_NOT_DataLayoyFile, and Finally
                    ' disposes Cls_Old_Data only if it was assigned.
                    Exit Try
                End If

                'データノード情報クラス
                Cls_ReadData = New NSD_Denpyo_ReadData_Info

                '読み込みデータクラス
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダ部情報を取得
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_Old_Data, IntRef_Err) = False Then
                    'エラーなら戻る
                    Exit Try
                End If


                '明細部情報を取得
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    'エラーなら戻る
                    Exit Try
                End If

                ''***************************************************
                ''新ファイルへ書き出し
                ''***************************************************
                Cls_DenpyoInfo = New NSD_DenpyoDataInfo
                '新データファイルに書き出し
                Cls_DenpyoInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                ' The writer's result is not checked; only an exception from the write makes this
                ' conversion return False.
                Cls_DenpyoInfo = Nothing

                bln_Ret = True

            Catch ex As Exception
                ' Any exception, from reading through writing, is turned into ERR_NOT_Read and a
                ' False result, and is not passed on.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' Releases the old data on success and on failure alike, because it is owned by
                ' this call alone.
                If Cls_Old_Data Is Nothing = False Then
                    Cls_Old_Data.Dispose()
                    Cls_Old_Data = Nothing
                End If
            End Try

            Return bln_Ret

        End Function

        ''' <summary>
        ''' 家具、インテリア形式データレイアウトファイル
        ''' </summary>
        ''' <remarks></remarks>
        Enum OldData_DataLayoutSetNo
            ''' <summary>
            ''' UnKnown is -1 and the numbering starts at DataCheck0 = 0, with each following member
            ''' one higher than the member before it.
            ''' </summary>
            UnKnown = -1
            DataCheck0 = 0   'データ確認情報
            Tokuisaki_0  '得意先コード
            Tokuisaki_1  '得意先コード
            Tokuisaki_2  '得意先コード
            Tokuisaki_3  '得意先コード
            EigyousyoCode  '営業所コード
            EigyousyoName_0  '営業所名
            EigyousyoName_1  '営業所名
            TorihikiKbn  '取引区分
            TorihikisakiName_0  '取引先名
            TorihikisakiName_1  '取引先名
            TorihikisakiName_2  '取引先名
            TyuumonNo  '注文No
            GotyuumonnSya  'ご注文者
            MeisaiBikouName  '業者正式名称
            TorihikisakiCode  '取引先品番
            HakkouDay  '発行日
            DenpyouNo  '伝票No
            HinName  '品名
            Kikaku  '規格
            TeiseiSuu  '訂正数
            Suu  '数量
            Hikiai_0  '当日在庫、引当可能数
            Hikiai_1  '当日在庫、引当可能数
            Tanka  '単価
            TeiseiGenka  '訂正原価
            Genka  '原価
            Baikatanka  '売単価
            BaiTeiseiKingaku    '売価金額
            BaikaKingaku   '売価金額
            Bikou_0  '摘要
            Bikou_1  '摘要
            Teki_1_0  	'摘要1
            Teki_1_1  	'摘要1
            Teki_2_0  	'摘要2
            Teki_2_1  	'摘要2
            TotalSuu  '総数量計
            TeiseiTotalSuu  	'総調整数量(数量計)
            GenkaKinGoukei  	'原価合計
            TeiseiGenkaKinGoukei  	'総原価訂正額
            TotalBaikaKin  	'売価合計
            TeiseiMoney  	'売価訂正合計
            JyuryouDay    '受領日
            DataCheck1  'データ確認情報
            DataCheck2   'データ終了情報
            ''' <summary>
            ''' Has no explicit value, so it and the next three members continue after DataCheck2 =
            ''' 44 as 45, 46, 47 and 48. All four lie above MaxIndex, and the explicit MaxIndex = 44
            ''' that follows does not renumber them.
            ''' </summary>
            KyouiuCode      '教委コード(スポーツ用品の旧データの対応表が使う。家具の旧データにはないので値は MaxIndex より後)
            KyouiuName      '教委名
            GakunenGakki    '学年学期
            Tantou          '担当
            ''' <summary>
            ''' Shares the value 44 with DataCheck2, so members 0 to 44 make 45 in all; this value
            ''' and D_Kagu are what ConvertFile passes to GetOldData.
            ''' </summary>
            MaxIndex = 44   '項目数
        End Enum
    End Class
    ''' <summary>
    ''' Converts data in the Kashi layout with the D_Kashi header kind and passes GetOldData its
    ''' layout enum's MaxIndex, 49; it keeps a private converter and string helper.
    ''' </summary>
    Public Class NSD_DataLayout_Kashi
        Implements IDisposable

        '************************************************
        '*  NSA_%t
        '*　クラス内変数定義
        '************************************************
        '** クラス **
        Dim Cls_OldFileConvert As NSD_OLD_FILE_CONVERT = Nothing
        '文字列操作クラス
        Dim Cls_String As NSDClass.NSD_StringInfo = Nothing

        '************************************************
        '*  NSA_%t
        '*　コントラクタ(既定)
        '************************************************
        ''' <summary>
        ''' コントラクタ(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' On a new instance both fields are still Nothing from their initializers, so this
            ' always tries to create both; an exception leaves the failed field Nothing without
            ' telling the caller.
            Try
                '**************************************
                '* クラスインスタンス
                '**************************************
                If Cls_OldFileConvert Is Nothing = True Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If
                '文字操作クラス初期化
                If Cls_String Is Nothing = True Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If

            Catch ex As Exception

            End Try

        End Sub


        '************************************************
        '*  NSA_%t
        '*　Disposeメソッド(既定)
        '************************************************
        ''' <summary>
        ''' Disposeメソッド(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Disposes the converter and then the string helper, setting each field to Nothing so
            ' later calls skip them.
            Try

                '**************************************
                '* クラスの開放
                '**************************************
                If Cls_OldFileConvert Is Nothing = False Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If
                '文字列操作クラス
                If Cls_String Is Nothing = False Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub


        '************************************************
        '*  NSD_%f
        '*　機能          : 旧ファイルから伝票ファイルへデータをコンバートする
        '************************************************
        ''' <summary>
        ''' コンバート処理
        ''' </summary>
        ''' <param name="StrVal_FileName">[IN[旧ファイル名]</param>
        ''' <param name="StrVal_AfterFileName">[IN[移行後のファイル名</param>
        ''' <param name="IntRef_Err">[OUT]エラー時、エラーNo</param>
        ''' <returns>true : 成功      false : 失敗</returns>
        ''' <remarks></remarks>
        Public Function ConvertFile(ByVal StrVal_FileName As String, ByVal StrVal_AfterFileName As String, ByRef IntRef_Err As NSD_ERR_NO) As Boolean
            'ローカル変数定義
            Const _DataLayoutTypeNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
            Dim bln_Ret As Boolean = False
            Dim Cls_Old_Data As NSD_OLD_DATA = Nothing         '旧データクラス 
            Dim NSD_Old_AllData_LayoutType() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing      '旧電票データレイアウト情報
            Dim NSD_Old_KeyFieldInfo() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing       'キー項目用レイアウト情報
            Dim Cls_ReadData As NSD_Denpyo_ReadData_Info = Nothing  '伝票内容読み込みデータクラス
            Dim Cls_DenpyoInfo As NSD_DenpyoDataInfo = Nothing

            ' An early exit from any step still passes through Finally; only the read and layout
            ' failures assign IntRef_Err in this method, and SetHeaderInfo is given IntRef_Err as
            ' well.
            Try

                '旧ファイルのファイルレイアウト情報を読み込む
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    Exit Try
                End If


                '旧データレイアウト情報を作成
                ReDim NSD_Old_AllData_LayoutType(1)
                ' ReDim with upper bound 1 creates two default elements in each array before they
                ' are handed to GetOldData.
                ReDim NSD_Old_KeyFieldInfo(1)

                '旧電票データ読み込み、旧データレイアウト情報を取得
                If Cls_OldFileConvert.GetOldData(_DataLayoutTypeNo, OldData_DataLayoutSetNo.MaxIndex, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    '旧データファイルのデータレイアウトファイル以外の場合、エラー
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    Exit Try
                End If

                'データノード情報クラス
                Cls_ReadData = New NSD_Denpyo_ReadData_Info

                '読み込みデータクラス
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダ部情報を取得
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_Old_Data, IntRef_Err) = False Then
                    'エラーなら戻る
                    Exit Try
                End If


                '明細部情報を取得
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    'エラーなら戻る
                    Exit Try
                End If

                ''***************************************************
                ''新ファイルへ書き出し
                ''***************************************************
                Cls_DenpyoInfo = New NSD_DenpyoDataInfo
                '新データファイルに書き出し
                Cls_DenpyoInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                Cls_DenpyoInfo = Nothing

                ' Reached only when the layout read, GetOldData, SetHeaderInfo, SetDataInfo and
                ' the write all completed.
                bln_Ret = True

            Catch ex As Exception
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' Disposes the old data fetched by GetOldData, on success and on failure alike.
                If Cls_Old_Data Is Nothing = False Then
                    Cls_Old_Data.Dispose()
                    Cls_Old_Data = Nothing
                End If
            End Try

            Return bln_Ret

        End Function


        ''' <summary>
        ''' 菓子形式データレイアウトファイル
        ''' </summary>
        ''' <remarks></remarks>
        Enum OldData_DataLayoutSetNo
            ''' <summary>
            ''' Numbering runs from DataCheck0 = 0 with no explicit values until MaxIndex, so each
            ''' member's value is its position after DataCheck0.
            ''' </summary>
            UnKnown = -1
            DataCheck0 = 0   'データ確認情報
            Tokuisaki_0  '得意先\n 4 形式②\n0000-0000
            Tokuisaki_1  '得意先\n 4 形式②\n0000-000
            Tokuisaki_2  '得意先\n 4 形式②\n00-0000
            OtodokesakiCode  'お届先コード
            OtodokesakiName  'お届先名 \n 4 形式②
            OtodokesakiAddress_0   'お届先住所=住所\n 4 形式②
            OtodokesakiAddress_1   'お届先住所=住所\n 4 形式②
            TorihikisakiCode  '取引先コード
            TorihikisakiName_0  '取引先名 \n 4 形式②
            TorihikisakiName_1  '取引先名 \n 4 形式②
            TorihikisakiName_2  '取引先名 \n 4 形式②
            MakerCode  'メーカーコード
            ShiireDay  '仕入日
            ShiireDenpyouNo  '仕入伝票№  \n 4 形式②
            OroshiDay  '卸売上日 \n 4 形式②
            OroshiDenpyouNo  '卸売上伝票№ \n 4 形式②
            HinName_0  '品名
            HinName_1  '品名
            CommonCode_0  '共通コード
            CommonCode_1  '共通コード
            Naiyou_0  '内容
            Naiyou_1  '内容
            ''' <summary>
            ''' The case, ball and loose-piece pairs are 23 to 28, each correction count directly
            ''' before its quantity: TeiseiCaseSuu is 23 and BaraSuu is 28.
            ''' </summary>
            TeiseiCaseSuu  '訂正数,CS欄
            CaseSuu  '数量,CS欄
            TeiseiBallSuu   '訂正数,BL欄
            BallSuu   '数量,BL欄
            TeiseiBaraSuu '訂正数,BR欄
            BaraSuu  '数量,BR欄
            Hikiai_0  '引当可能数
            Hikiai_1  '引当可能数
            Tanka  '単価
            TeiseiKingaku  '訂正金額
            Kingaku  	'金額
            Bikou_0  	'備考
            Bikou_1  	'備考
            TorihikiKbn   '取引区分
            SenyouDenpyou   '専用伝票
            TeibanTokubaiKbn   '定番特売区分
            MakerTeiseiMotoDenpyou   'メーカー訂正元伝票
            OroshiTeiseiMotoDenpyou   '卸訂正元伝票
            Tekiyou1   '適用1
            Tekiyou2   '適用2
            TotalCaseSuu   '総数量計（CS)
            TotalBallSuu   '総数量計（BL)
            TotalBaraSuu   '総数量計（バラ数)
            TotalBaikaKin   '売価合計
            TeiseiMoney   '売価訂正合計
            DataCheck1
            DataCheck2      'データ終了情報
            ''' <summary>
            ''' Equals DataCheck2's value, 49, so the members from DataCheck0 to DataCheck2 number
            ''' 50; ConvertFile passes it with D_Kashi to GetOldData.
            ''' </summary>
            MaxIndex = 49   '項目数
        End Enum
    End Class
    ''' <summary>
    ''' Converts data in the Gyousai layout with the D_Gyousai header kind and passes GetOldData its
    ''' layout enum's MaxIndex, 39; it keeps a private converter and string helper.
    ''' </summary>
    Public Class NSD_DataLayout_Gyousai
        Implements IDisposable

        '************************************************
        '*  NSA_%t
        '*　クラス内変数定義
        '************************************************
        '** クラス **
        Dim Cls_OldFileConvert As NSD_OLD_FILE_CONVERT = Nothing
        '文字列操作クラス
        Dim Cls_String As NSDClass.NSD_StringInfo = Nothing

        '************************************************
        '*  NSA_%t
        '*　コントラクタ(既定)
        '************************************************
        ''' <summary>
        ''' コントラクタ(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creates the converter before the string helper; if the converter cannot be created,
            ' the helper is not attempted either, and both stay Nothing.
            Try
                '**************************************
                '* クラスインスタンス
                '**************************************
                If Cls_OldFileConvert Is Nothing = True Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If
                '文字操作クラス初期化
                If Cls_String Is Nothing = True Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If

            Catch ex As Exception

            End Try

        End Sub


        '************************************************
        '*  NSA_%t
        '*　Disposeメソッド(既定)
        '************************************************
        ''' <summary>
        ''' Disposeメソッド(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Leaves both fields Nothing after the call, and any exception from a helper's Dispose
            ' is swallowed.
            Try

                '**************************************
                '* クラスの開放
                '**************************************
                If Cls_OldFileConvert Is Nothing = False Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If
                '文字列操作クラス
                If Cls_String Is Nothing = False Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub


        '************************************************
        '*  NSD_%f
        '*　機能          : 旧ファイルから伝票ファイルへデータをコンバートする
        '************************************************
        ''' <summary>
        ''' コンバート処理
        ''' </summary>
        ''' <param name="StrVal_FileName">[IN[旧ファイル名]</param>
        ''' <param name="StrVal_AfterFileName">[IN[移行後のファイル名</param>
        ''' <param name="IntRef_Err">[OUT]エラー時、エラーNo</param>
        ''' <returns>true : 成功      false : 失敗</returns>
        ''' <remarks></remarks>
        Public Function ConvertFile(ByVal StrVal_FileName As String, ByVal StrVal_AfterFileName As String, ByRef IntRef_Err As NSD_ERR_NO) As Boolean
            'ローカル変数定義
            Const _DataLayoutTypeNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
            Dim bln_Ret As Boolean = False
            Dim Cls_Old_Data As NSD_OLD_DATA = Nothing         '旧データクラス 
            Dim NSD_Old_AllData_LayoutType() As NSD_OLD_ALL_DATA_LAYOUT_TYPE = Nothing      '旧電票データレイアウト情報
            Dim NSD_Old_KeyFieldInfo() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 = Nothing       'キー項目用レイアウト情報
            Dim Cls_ReadData As NSD_Denpyo_ReadData_Info = Nothing  '伝票内容読み込みデータクラス
            Dim Cls_DenpyoInfo As NSD_DenpyoDataInfo = Nothing

            ' GetOldData does not receive the old file name, so the Read_DataLayoutFile call on
            ' the same converter must come first; reordering the calls would break the chain.
            Try

                '旧ファイルのファイルレイアウト情報を読み込む
                If Cls_OldFileConvert.Read_DataLayoutFile(StrVal_FileName) = False Then
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
                    Exit Try
                End If


                '旧データレイアウト情報を作成
                ReDim NSD_Old_AllData_LayoutType(1)
                ' Two-slot arrays, indices 0 and 1, passed to GetOldData and then to SetDataInfo.
                ReDim NSD_Old_KeyFieldInfo(1)

                '旧電票データ読み込み、旧データレイアウト情報を取得
                If Cls_OldFileConvert.GetOldData(_DataLayoutTypeNo, OldData_DataLayoutSetNo.MaxIndex, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    '旧データファイルのデータレイアウトファイル以外の場合、エラー
                    IntRef_Err = NSD_ERR_NO.ERR_NOT_DataLayoyFile
                    Exit Try
                End If

                'データノード情報クラス
                Cls_ReadData = New NSD_Denpyo_ReadData_Info

                '読み込みデータクラス
                Cls_ReadData.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo

                'ヘッダ部情報を取得
                If Cls_OldFileConvert.SetHeaderInfo(Cls_ReadData, Cls_Old_Data, IntRef_Err) = False Then
                    'エラーなら戻る
                    Exit Try
                End If


                '明細部情報を取得
                If Cls_OldFileConvert.SetDataInfo(Cls_ReadData, Cls_Old_Data, NSD_Old_AllData_LayoutType, NSD_Old_KeyFieldInfo) = False Then
                    'エラーなら戻る
                    Exit Try
                End If

                ''***************************************************
                ''新ファイルへ書き出し
                ''***************************************************
                Cls_DenpyoInfo = New NSD_DenpyoDataInfo
                '新データファイルに書き出し
                Cls_DenpyoInfo.WriteInfo_DenpyouReadData(StrVal_AfterFileName, Cls_ReadData, True)
                Cls_DenpyoInfo = Nothing

                ' True is recorded only after the write returns normally; the Catch and every Exit
                ' Try bypass this line.
                bln_Ret = True

            Catch ex As Exception
                ' Any exception, including one thrown while writing the new file, yields
                ' ERR_NOT_Read and a False result.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally
                ' Releases the old data on every path, because the converter calls that received
                ' it finished before this point.
                If Cls_Old_Data Is Nothing = False Then
                    Cls_Old_Data.Dispose()
                    Cls_Old_Data = Nothing
                End If
            End Try

            Return bln_Ret

        End Function


        ''' <summary>
        ''' 形式③（梱包材用）（その他）項目データレイアウトファイル
        ''' </summary>
        ''' <remarks></remarks>
        Enum OldData_DataLayoutSetNo
            ''' <summary>
            ''' Blank lines inside this enum create no gaps: values continue one by one from
            ''' DataCheck0 = 0.
            ''' </summary>
            UnKnown = -1
            DataCheck0 = 0   'データ確認情報
            Tokuisaki_0  '得意先<br>  4 形式②<br>0000-0000
            Tokuisaki_1  '得意先<br>  4 形式②<br>0000-000
            OtodokesakiCode  'お届先コード
            OtodokesakiName  'お届先名 <br> 4 形式②
            OtodokesakiAddress_0   'お届先住所=住所<br> 4 形式②
            OtodokesakiAddress_1   'お届先住所=住所<br> 4 形式②
            TorihikisakiName_0  '取引先名 <br> 4 形式②
            TorihikisakiName_1  '取引先名 <br> 4 形式②
            TorihikisakiName_2  '取引先名 <br> 4 形式②
            TorihikisakiKbn  '取引先区分
            BunruiCode   '分類コード

            ''' <summary>
            ''' Continues directly from BunruiCode = 11, so DenpyouNo is 12 and HinName_1 is 21
            ''' despite the blank line before this group.
            ''' </summary>
            DenpyouNo   '伝票№、NO.
            HattyuuNo  '受注№
            DenpyouKbn  '伝票区分
            Day1  'YMD
            HattyuuDay  '受注日
            TorihikisakiCode   '取引先コード
            NouhinDay   '納品日
            MeisaiBikouName   'お得意先
            HinName_0  '商品名、品名
            HinName_1  '商品名、品名

            IriSuu   '入数
            CaseSuu  '数量、ケース数
            Suu  '数量、入数
            NouhinSuu   '納品数
            Hikiai   '在庫、引当可能数

            Tanka   '単価
            Kingaku   '金額
            Bikou_0   '備考
            Bikou_1   '備考
            Tekiyou_0    '適用
            Tekiyou_1    '適用
            Tekiyou_2    '適用
            TotalCaseSuu   '総数量計（ケース数)
            TotalSuu   '総数量計（入数)
            TotalNouhinSuu  	'総納品数計
            TotalBaikaKin 	'売価合計

            DataCheck1      'データ終了情報
            DataCheck2      'データ終了情報
            ''' <summary>
            ''' Matches DataCheck2, 39, which is reached as 37 for TotalBaikaKin plus the two
            ''' DataCheck members; ConvertFile passes it with D_Gyousai to GetOldData.
            ''' </summary>
            MaxIndex = 39   '項目数
        End Enum
    End Class
    Partial Public Class NSD_DataLayout_TypeC
        Implements IDisposable

        '************************************************
        '*  NSA_%t
        '*　クラス内変数定義
        '************************************************
        '** クラス **
        Dim Cls_OldFileConvert As NSD_OLD_FILE_CONVERT = Nothing
        '文字列操作クラス
        Dim Cls_String As NSDClass.NSD_StringInfo = Nothing

        '************************************************
        '*  NSA_%t
        '*　コントラクタ(既定)
        '************************************************
        ''' <summary>
        ''' コントラクタ(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields start as Nothing, so a new instance always tries to create the converter
            ' and then the string helper; exceptions are swallowed and leave the failed field
            ' Nothing.
            Try
                '**************************************
                '* クラスインスタンス
                '**************************************
                If Cls_OldFileConvert Is Nothing = True Then
                    Cls_OldFileConvert = New NSD_OLD_FILE_CONVERT
                End If
                '文字操作クラス初期化
                If Cls_String Is Nothing = True Then
                    Cls_String = New NSDClass.NSD_StringInfo
                End If

            Catch ex As Exception

            End Try

        End Sub


        '************************************************
        '*  NSA_%t
        '*　Disposeメソッド(既定)
        '************************************************
        ''' <summary>
        ''' Disposeメソッド(既定)
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Disposes the converter and then the string helper, clearing each field so a repeated
            ' Dispose does nothing; an exception from either is swallowed.
            Try

                '**************************************
                '* クラスの開放
                '**************************************
                If Cls_OldFileConvert Is Nothing = False Then
                    Cls_OldFileConvert.Dispose()
                    Cls_OldFileConvert = Nothing
                End If
                '文字列操作クラス
                If Cls_String Is Nothing = False Then
                    Cls_String.Dispose()
                    Cls_String = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub

    End Class
End Class
