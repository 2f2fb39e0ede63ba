''' <summary>
''' CYRIBEXTextBox under the name the forms make it with (New NSDTextBox), with the NSD-named
''' enums they set. Every instance made this way is also a CYRIBEXTextBox, so code typed either
''' way takes it; the enum values are the same as the CYRIBEX ones the properties take.
''' </summary>
Public Class NSDTextBox
    Inherits CYRIBEXTextBox

    Public Enum NSD_TEXT_INPUT_STYLE As Integer
        INPUT_NORMAL = CYRIBEX_TEXT_INPUT_STYLE.INPUT_NORMAL
        INPUT_NAME = CYRIBEX_TEXT_INPUT_STYLE.INPUT_NAME
        INPUT_ADDRESS = CYRIBEX_TEXT_INPUT_STYLE.INPUT_ADDRESS
        INPUT_ZIPCODE = CYRIBEX_TEXT_INPUT_STYLE.INPUT_ZIPCODE
        INPUT_TEL = CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
        INPUT_EMAIL = CYRIBEX_TEXT_INPUT_STYLE.INPUT_EMAIL
        INPUT_URL = CYRIBEX_TEXT_INPUT_STYLE.INPUT_URL
    End Enum

    Public Enum NSD_TEXT_INPUT_TEXT_SIZE As Integer
        SIZE_NONE = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_UNKNOWN
        TEXT_STYLE_UNKNOWN = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_UNKNOWN
        SIZE_NORMAL = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
        SIZE_00 = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
        SIZE_01 = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_01
        SIZE_02 = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_02
        SIZE_03 = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_03
        SIZE_04 = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_04
        SIZE_05 = CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_05
    End Enum

    Public Enum NSD_TEXT_CHANGE_OTHER_TEXT_STYLE As Integer
        STYLE_NotChange = CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
        STYLE_NameToFurigana = CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana
        STYLE_CorporationToFurigana = CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_CorporationToFurigana
        STYLE_ZipCodeToAddress = CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_ZipCodeToAddress
        STYLE_AddressToZipCode = CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode
    End Enum

    Public Enum NSD_TEXT_HELP_STYLE As Integer
        Style_HelpList = CYRIBEX_TEXT_HELP_STYLE.Style_HelpList
    End Enum

    Public Enum NSD_TEXT_BUTTON As Integer
        RUN_NOTHING = CYRIBEX_TEXT_BUTTON.RUN_NOTHING
        RUN_MAIL = CYRIBEX_TEXT_BUTTON.RUN_MAIL
        RUN_WebBrowser = CYRIBEX_TEXT_BUTTON.RUN_WebBrowser
        RUN_CHANGE_ZIP_TO_ADDRESS = CYRIBEX_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS
        RUN_CHANGE_ZIP_TO_ADDRESS2 = CYRIBEX_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS2
        RUN_CHANGE_NAME_TO_FURIGANA = CYRIBEX_TEXT_BUTTON.RUN_CHANGE_NAME_TO_FURIGANA
    End Enum

    ''' <summary>オートサーチの検索値の取得元（SearchInfo に入る）</summary>
    Public Class NSDSearchInfo
        Inherits CYRIBEXSearchInfo

        Public Enum NSDSearchTextValueInfo As Integer
            TextBoxIndex = CYRIBEXSearchTextValueInfo.TextBoxIndex
            TextBoxValue = CYRIBEXSearchTextValueInfo.TextBoxValue
            SearchCtrlIndex = CYRIBEXSearchTextValueInfo.SearchCtrlIndex
            SearchCtrlInputTextValue = CYRIBEXSearchTextValueInfo.SearchCtrlInputTextValue
            Value_Tag = CYRIBEXSearchTextValueInfo.Value_Tag
            Value_MyTextBox_Text = CYRIBEXSearchTextValueInfo.Value_MyTextBox_Text
        End Enum
    End Class
End Class
