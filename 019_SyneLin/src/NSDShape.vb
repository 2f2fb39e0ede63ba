''' <summary>
''' CYRIBEXShape under the name the forms place (SyneLin.NSDShape), with the style names their
''' designers set joined to the shape's own styles.
''' </summary>
Public Class NSDShape
    Inherits CYRIBEXShape

    ''' <summary>ShapeStyle: Line / Style_HLine draw the shape's line.</summary>
    Public Enum NSD_Shape_Style As Integer
        Line = CYRIBEX_Shape_Style.Shape_Line
        Style_HLine = CYRIBEX_Shape_Style.Shape_Line
    End Enum

    ''' <summary>LineSlantingStyle: no slant given keeps the default, Right_Down.</summary>
    Public Enum NSD_Shape_Line_Slanting_Style As Integer
        NONE = CYRIBEX_Shape_Line_Slanting_Style.Right_Down
        Style_None = CYRIBEX_Shape_Line_Slanting_Style.Right_Down
    End Enum

    ''' <summary>LineStartArrowStyle / LineEndArrowStyle: no arrow.</summary>
    Public Enum NSD_Shape_Line_Arrow_Style As Integer
        NONE = CYRIBEX_Shape_Line_Arrow_Style.Arrow_Nothing
        Line_Arrow_Style_None = CYRIBEX_Shape_Line_Arrow_Style.Arrow_Nothing
    End Enum

    ''' <summary>EditModeStyle: handles at the four corners, or the default (all handles).</summary>
    Public Enum NSD_Shape_EditMode_Style As Integer
        RECT_CORNER = CYRIBEX_Shape_EditMode_Style.Style_FourCorners
        Mode_Style_None = CYRIBEX_Shape_EditMode_Style.Style_All
    End Enum
End Class
