''' <summary>
''' CYRIBEXGroupBox under the name most forms place (SyneLin.NSDGroupBox). Every instance is
''' also a CYRIBEXGroupBox, so code typed either way takes it.
''' </summary>
Public Class NSDGroupBox
    Inherits CYRIBEXGroupBox

    ''' <summary>
    ''' The caption back styles under the names the forms' designers set; TextBackStyle takes
    ''' them as CYRIBEXGroupBox_TextBackStyle values, each joined to the drawing it names.
    ''' </summary>
    Public Enum NSDGroupBox_TextBackStyle
        Style_Harf = CYRIBEXGroupBox_TextBackStyle.Style_Harf
        Style_Full = CYRIBEXGroupBox_TextBackStyle.Style_Full
        Style_Full_And_Border = CYRIBEXGroupBox_TextBackStyle.Style_Full_And_Border
        Style_Full_Gradient_BorderColor = CYRIBEXGroupBox_TextBackStyle.Style_Full_Gradient_BorderColor
        Style_Full_Gradient_BackColor = CYRIBEXGroupBox_TextBackStyle.Style_Full_Gradient_BackColor
        '文字の下半分だけ塗る（枠線を文字の後ろで切る）
        None = Style_Harf
        直角 = Style_Harf
        STYLE01 = Style_Harf
        STYLE_GROUPBOXREAL = Style_Harf
        ToumeiTextBack = Style_Harf
        '文字の領域を背景色で塗る
        Back = Style_Full
        BackColor_1 = Style_Full
        BackColor_Only = Style_Full
        Solid = Style_Full
        '文字を枠で囲む（枠の下辺は開けて、上部だけ角を付ける）
        上部だけ角を付ける = Style_Full_And_Border
        LeftUpperCorner = Style_Full_And_Border
        TextBox_Solid = Style_Full_And_Border
        TBS_EXTEND = Style_Full_And_Border
        'BackColor から GBBackColor へのグラデーション
        Color2 = Style_Full_Gradient_BackColor
    End Enum

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal StrVal_SerialNo As String)
        MyBase.New(StrVal_SerialNo)
    End Sub
End Class
