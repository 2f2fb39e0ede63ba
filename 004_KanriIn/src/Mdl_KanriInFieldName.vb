Option Explicit On

''' <summary>
''' 項目設定(Dialog_ItemIme)が使うデータベース上のフィールド名。
''' </summary>
Module Mdl_KanriInFieldName

    ''' <summary>
    ''' テータベース上のフィールド名(最終入力時刻)。台帳の最終入力日(Date_DataInputLastDay)が日時を持つので同じフィールド。
    ''' </summary>
    Public StrPub_Field_Name_DataInputLastTime As String = "Date_DataInputLastDay"

End Module
