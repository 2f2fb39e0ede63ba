' Converts the layout settings of an old-format data file into the newer item definitions, and
' classifies each old item number as a header, detail or footer item. SetOneOldToNewData copies
' one old layout entry into a new item passed by reference: its start position, digit counts, zero
' style, retrieval method, one optional additional style entry and a line-break count.
' GetOldDataHeaderStyle reads the header kind from the CSV info and passes the item number to the
' mapping function for that kind. Each mapping is a fixed table from item number to section.
' Numbers the table does not cover come back as Style_Nothing.
Partial Public Class NSD_OLD_FILE_CONVERT : Implements IDisposable

#Region "旧データから新データに変換"
  ''' <summary>
  ''' Writes one old layout entry into ClsRef_New in place. The two Boolean flags let a caller leave
  ''' the start position or the digit settings untouched. The zero style, retrieval style and
  ''' line-break count are written on every call. If an exception is raised, the fields already
  ''' assigned keep their values, and nothing is reported to the caller.
  ''' </summary>
  Private Sub SetOneOldToNewData _
    ( _
      ByVal ClsVal_MOLD As NSD_OLD_FILE_CONVERT.NSD_OLD_DATA, _
      ByVal IntVal_OldNo As Integer, _
      ByVal ClsVal_Old As NSD_OLD_FILE_CONVERT.NSD_OLD_DATA_LAYOUT_TYPE, _
      ByVal IntVal_CrLfCount As Integer, _
      ByRef ClsRef_New As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item, _
      ByVal BlnVal_SetStartPoint As Boolean, _
      ByVal BlnVal_SetKetaAndDecimal As Boolean, _
      ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info _
    )
    ' Serves as the Case label, so each Boolean Select Case below splits into True and every other
    ' value.
    Const Bln_True As Boolean = True

    Try
      With ClsRef_New
        ' Old start numbers are one-based and the new position is zero-based. For example,
        ' Int16_StartNo = 5 gives DataStateNo = 4.
        If BlnVal_SetStartPoint = True Then
          .DataStateNo = ClsVal_Old.Int16_StartNo - 1
        End If
        If BlnVal_SetKetaAndDecimal = True Then
          .DataKetaSuu = ClsVal_Old.Int16_KetaSuu
          ' DecimalSuu is written only when the old entry marks its decimal digits as valid.
          ' Otherwise the item keeps whatever decimal count it already had.
          If ClsVal_Old.Bln_DesimalKetaCheck = True Then
            .DecimalSuu = ClsVal_Old.Int16_DesimalKetaSuu
          End If
        End If

        ' When the old zero flag is set, Bln_ZeroIsNull chooses between the two suppress styles.
        ' When it is not set, the style depends on whether IsOldDataNumeric reports old item
        ' IntVal_OldNo as numeric: numeric items are still suppressed, and all others are left
        ' unchanged.
        Select Case ClsVal_Old.Bln_Zero
          Case Bln_True
            If ClsVal_Old.Bln_ZeroIsNull = False Then
              .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_ZeroSuppress
            Else
              .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_ZeroSuppress2
            End If
          Case Else
            If IsOldDataNumeric(ClsVal_Info, IntVal_OldNo) = True Then
              .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_ZeroSuppress
            Else
              .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_NoChange
            End If
        End Select  '2.ゼロ抑制設定

        ' Only file kinds 0 and 1 set a retrieval method. For any other kind, GetNoStyle, GetNo
        ' and GetDataStyle keep their previous values.
        Select Case ClsVal_MOLD.Int32_FileKind
          Case 0
            .GetNoStyle = ClsVal_Old.Int16_Int_GetStyle0
            ' For kind 0 the old digit count is reused as the retrieval number.
            .GetNo = ClsVal_Old.Int16_KetaSuu
          ' For kind 1 the old style code is translated by ConvertGetStyle instead of being copied
          ' as is.
          Case 1
            .GetDataStyle = ConvertGetStyle(ClsVal_Old.Int16_Int_GetStyle0)
        End Select    '3.取得方法設定

        ' When the old entry carries additional data, ReDim replaces any existing Cls_AddStyle
        ' array with a single fresh element. A new item can therefore end up with at most one
        ' additional style from this conversion.
        Select Case ClsVal_Old.Bln_AddData
          Case Bln_True
            ReDim .Cls_AddStyle(0)
            .Cls_AddStyle(0) = New NSD_DenpyoDataInfo.ItemInfo_ADDSTYLE
            With .Cls_AddStyle(0)
              ' The old style code is shifted up by one in the new numbering. For example, an old
              ' 0 becomes 1.
              .IntCls_AddDataStyle = (ClsVal_Old.Int16_AddSpaceStrStyle + 1)
              .IntCls_AddDataStyleCount = ClsVal_Old.Int16_AddSpaceCount
              ' The additional entry follows the same flags as the main item, but reads the second
              ' start and digit fields. Its start position is likewise converted from one-based to
              ' zero-based.
              If BlnVal_SetStartPoint = True Then
                .IntCls_DataStateNo = ClsVal_Old.Int16_StartNo2 - 1
              End If
              If BlnVal_SetKetaAndDecimal = True Then
                .IntCls_DataKetaSuu = ClsVal_Old.Int16_KetaSuu2
              End If
              ' The retrieval method for the additional entry follows the same file-kind split as
              ' the main item. For kind 1 it converts the second old style code,
              ' Int16_Int_GetStyle1.
              Select Case ClsVal_MOLD.Int32_FileKind
                Case 0
                  .GetNoStyle = ClsVal_Old.Int16_Int_GetStyle0
                  .GetNo = ClsVal_Old.Int16_KetaSuu
                Case 1
                  .IntCls_GetDataStyle = ConvertGetStyle(ClsVal_Old.Int16_Int_GetStyle1)
              End Select    '3.取得方法設定
            End With
        End Select  '追加オブジェクト設定

        ' The line-break count comes directly from the caller and is written whatever the flags
        ' are.
        .IntCls_AddBeforeCrLf = IntVal_CrLfCount

      End With
    Catch ex As Exception

    End Try
  End Sub
#End Region

#Region "ユーザー設定CSVデータ変換処理"
  ''' <summary>
  ''' Returns the section for old item IntVal_No, chosen by the header kind stored in
  ''' ClsVal_Info.Cls_Csv_Info. A header kind with no Case below, or an exception while reading the
  ''' info, gives Style_Nothing.
  ''' </summary>
  Private Function GetOldDataHeaderStyle _
    ( _
      ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info, ByVal IntVal_No As Integer _
    ) As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

    Dim IntRtn_Style As _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

    Try
      With ClsVal_Info.Cls_Csv_Info
        ' Each kind has its own numbering of old items, so the same number can fall in different
        ' sections. For example, 30 is Meisai under D_Hyakaten01 but Header under D_Hyakaten02.
        Select Case .Int_DenpyouHeaderKind

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
            IntRtn_Style = GetOldDataHeaderStyle_Hyakaten01(IntVal_No)

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
            IntRtn_Style = GetOldDataHeaderStyle_Hyakaten02(IntVal_No)

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
            IntRtn_Style = GetOldDataHeaderStyle_Kagu(IntVal_No)

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
            IntRtn_Style = GetOldDataHeaderStyle_Kashi(IntVal_No)

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
            IntRtn_Style = GetOldDataHeaderStyle_Gyousai(IntVal_No)

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
            IntRtn_Style = GetOldDataHeaderStyle_TypeC(IntVal_No)

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
            IntRtn_Style = GetOldDataHeaderStyle_TypeE(IntVal_No)

          Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
            ' The sports mapping is the only one that also depends on the slip style, so
            ' Int_DenpyouStyle is passed along with the item number.
            IntRtn_Style = GetOldDataHeaderStyle_Sports(.Int_DenpyouStyle, IntVal_No)
        End Select
      End With
    Catch ex As Exception

    End Try
    Return IntRtn_Style
  End Function


  ''' <summary>
  ''' Fixed table for D_Hyakaten01. Items 0 to 26 are Header, 27 to 44 are Meisai and 45 to 62 are
  ''' Footer. Then 63 is Meisai and 64 is Footer. Any other number, including a negative one, stays
  ''' Style_Nothing.
  ''' </summary>
  Private Function GetOldDataHeaderStyle_Hyakaten01(ByVal IntVal_No As Integer) _
  As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

    Dim IntRtn_Style As _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

    Try
      ' The split into single values and short ranges does not change the result, since
      ' neighbouring Cases return the same section. Only the range boundaries matter when editing
      ' this table.
      Select Case IntVal_No

        Case Is = 0
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 1 To 2
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 3 To 4
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 5 To 6
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 7 To 8
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 9 To 10
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 11 To 12
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 13 To 15
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 16
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 17 To 18
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 19 To 20
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 21
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 22
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 23
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 24
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 25
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 26
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        ' The detail block starts at 27. For example, IntVal_No = 30 matches Case 29 To 30 and
        ' returns Style_Meisai.
        Case 27 To 28
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 29 To 30
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 31
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 32
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 33
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 34
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 35
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 36
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 37
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 38 To 39
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 40
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 41
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 42
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 43 To 44
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        ' The footer block runs from 45 through 62.
        Case 45 To 48
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case 49 To 52
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 53
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 54
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 55
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 56
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 57
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 58
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case 59 To 62
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        ' 63 falls after the footer block but is still mapped to Meisai, so the sections are not
        ' purely contiguous.
        Case Is = 63
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 64
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
      End Select
    Catch ex As Exception

    End Try
    ' Numbers above 64 match no Case and return the initial Style_Nothing.
    Return IntRtn_Style
  End Function

  ''' <summary>
  ''' Fixed table for D_Hyakaten02. Items 0 to 33 are Header, 34 to 49 are Meisai and 50 to 69 are
  ''' Footer. Then 70 is Meisai and 71 is Footer. Any other number returns Style_Nothing.
  ''' </summary>
  Private Function GetOldDataHeaderStyle_Hyakaten02(ByVal IntVal_No As Integer) _
    As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

    Dim IntRtn_Style As _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

    Try
      ' As in the first table, adjacent Cases often share a section, so only the block boundaries
      ' 33/34, 49/50, 69/70 and 70/71 affect the result.
      Select Case IntVal_No

        Case Is = 0
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 1 To 2
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 3 To 4
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 5 To 6
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 7 To 8
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 9 To 10
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 11 To 12
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 13 To 14
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 15 To 16
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 17 To 18
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 19
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 20
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 21 To 22
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 23 To 24
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 25 To 26
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 27
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 28
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 29
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 30
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 31
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 32
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 33
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        ' The detail block starts at 34 for this kind, later than the 27 used by D_Hyakaten01.
        Case 34 To 35
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 36 To 37
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 38
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 39
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 40
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 41
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 42
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 43
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 44
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 45
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 46
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 47
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 48 To 49
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        ' The footer block runs from 50 through 69.
        Case 50 To 54
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case 55 To 57
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case 58 To 61
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 62
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 63
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 64
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 65
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 66
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 67
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 68
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 69
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        ' 70 is mapped to Meisai even though it lies between footer items. For example, IntVal_No
        ' = 70 returns Style_Meisai and 71 returns Style_Footer.
        Case Is = 70
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 71
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
      End Select
    Catch ex As Exception

    End Try
    ' Numbers above 71 or below 0 return Style_Nothing.
    Return IntRtn_Style
  End Function

  ''' <summary>
  ''' Fixed table for D_Kagu. Items 0 to 17 are Header, 18 to 31 are Meisai and 32 to 42 are Footer.
  ''' Then 43 is Meisai and 44 is Footer. Any other number returns Style_Nothing.
  ''' </summary>
  Private Function GetOldDataHeaderStyle_Kagu(ByVal IntVal_No As Integer) _
    As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

    Dim IntRtn_Style As _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = _
      NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

    Try
      ' The inline labels name the old item at each number. The returned section comes only from
      ' the constant assigned in each Case.
      Select Case IntVal_No

        Case Is = 0 '発注No
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 1 To 4 '納期
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 5 '引渡
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 6 To 7 '納品先
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 8 '依頼ID
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case 9 To 11 '発注先
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 12 '納期コメント
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 13 '納品先コメント
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 14 '発注先コメント
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 15 '注文書備考1
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 16 '社名
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        Case Is = 17 '会社電話FAX
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

        ' The detail block starts at 18 for this kind.
        Case Is = 18 '品名
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 19 '数量
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 20 '単価
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 21 '金額
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 22 To 23 'コメント
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 24
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 25
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 26
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 27
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 28
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 29
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 30 To 31 '数量
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case 32 To 33 '単価
          ' From 32 on, items are Footer, whatever the label on the Case.
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case 34 To 35 '数量
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 36 '小計
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 37 '消費税
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 38 '運賃
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 39 '梱包費
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 40 '据付費・高所作業
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 41 '返品調整金
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 42 '特値調整
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

        Case Is = 43 '請求金額
          ' 43 is placed in Meisai, between footer items 42 and 44.
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

        Case Is = 44 '納品書
          IntRtn_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

      End Select
    Catch ex As Exception

    End Try
    ' Numbers above 44 match no Case and return Style_Nothing.
    Return IntRtn_Style
  End Function

#End Region
End Class
