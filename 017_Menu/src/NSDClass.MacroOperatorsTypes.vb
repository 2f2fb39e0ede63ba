' Implements part of a macro expression evaluator: classifying operator tokens into an identity
' and a precedence group, locating bracketed terms in an expression, and computing string
' functions such as MID, LEFT, RIGHT, FORMAT and DATEFORMAT over comma-separated arguments.
' GetBracketsInfo records each bracketed term as an NSDKakkoInfo, GetOperatorNo turns a token into
' an NSDOperatorStyle and NSDOperatorNo pair, and CalcFunction resolves [値] and [$name] arguments
' through GetVariableInfo before applying the function. Each method reports success as a Boolean
' and swallows exceptions, so a False return is the only sign of failure. The file also declares
' XML-serialised enums for edit mode, units, alignment, record navigation and print layout.
Option Explicit On
Option Strict On

Imports SyneLin
Imports System
Imports System.Data.SqlClient

Imports System.Collections
Imports System.Runtime.InteropServices
Imports System.ComponentModel.Design
Imports System.Xml.Serialization
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Runtime
Imports System.Windows
Imports System.Windows.Forms
Imports System.Threading
Imports System.Globalization

Partial Public Class NSDClass

    Partial Public Class NSDMacro
        Implements IDisposable

#Region "変数"

        'システム文字列変数
#End Region

#Region "オブジェクトの破棄(実行)"
#End Region

#Region "関数"

#Region "カッコ内の計算"
        ''' <summary>
        ''' Applies the string function named by IntVal_Style to an argument list such as
        ''' "ABCDEF",2,3 and returns the result wrapped in double quotes through StrRef_CalcValue.
        ''' Returns False with StrRef_CalcValue left Nothing when the input is empty or any step
        ''' throws. An argument that fails a check leaves the first argument's text unchanged, but
        ''' the method still returns True.
        ''' </summary>
        Private Function CalcFunction(ByVal IntVal_Style As NSDOperatorStyle, ByVal StrVal_CalcData As String,
                                      ByRef StrRef_CalcValue As String) As Boolean
            Dim Ret As Boolean = False
            Try
                ' Cleared first so that every failure path below leaves the caller with Nothing
                ' rather than a stale value.
                StrRef_CalcValue = Nothing
                Dim StrVal_Work As String = StrVal_CalcData
                If String.IsNullOrEmpty(StrVal_Work) Then Return Ret
                ' ReDim Preserve forces exactly three slots: arguments beyond the third are
                ' dropped and missing ones become Nothing, so strArr(1) and strArr(2) can be read
                ' below without bounds checks. For "ABC",2 the third slot is Nothing.
                Dim strArr() As String = Cls_String.NSDSplit(StrVal_Work, ",")
                ReDim Preserve strArr(2)
                Dim i As Integer = 0
                For i = 0 To (strArr.Length - 1)
                    ' The trimmed text is written back into strArr only for bracketed arguments;
                    ' an unbracketed argument keeps its text as split, including any surrounding
                    ' spaces.
                    Dim StrVal_Mojiretu As String = Cls_String.NSDTrim(strArr(i))
                    If String.IsNullOrEmpty(StrVal_Mojiretu) Then
                        Continue For
                    End If
                    If StrVal_Mojiretu.StartsWith("[") = True AndAlso StrVal_Mojiretu.EndsWith("]") = True Then
                        ' The brackets are removed first; a bracketed name that is neither 値 nor
                        ' $-prefixed is kept as the bare inner text.
                        StrVal_Mojiretu = Cls_String.CheckStartAndLastCutString(NSD_StringInfo.NSD_StartLastStyle.Style_Both, StrVal_Mojiretu, "[", "]")
                        If String.IsNullOrEmpty(StrVal_Mojiretu) Then
                            StrVal_Mojiretu = Nothing
                        Else
                            ' [値] and [$name] are variable references resolved through
                            ' GetVariableInfo; an unknown variable or one with no value turns the
                            ' argument into Nothing, which then fails the IsNumeric checks below.
                            If StrVal_Mojiretu = "値" OrElse StrVal_Mojiretu.StartsWith("$") = True Then
                                Dim Cls_WorkVariableInfo As NSDVariableInfo = Nothing
                                Call Me.GetVariableInfo(StrVal_Mojiretu, Cls_WorkVariableInfo, True)
                                If Cls_WorkVariableInfo Is Nothing Then
                                    StrVal_Mojiretu = Nothing
                                Else
                                    If Cls_WorkVariableInfo.ObjCls_Value Is Nothing Then
                                        StrVal_Mojiretu = Nothing
                                    Else
                                        StrVal_Mojiretu = Cls_WorkVariableInfo.ObjCls_Value.ToString
                                    End If
                                End If
                            End If
                        End If
                        strArr(i) = StrVal_Mojiretu
                    End If
                Next

                ' The first argument is the subject string, and CheckStartAndLastCutString is
                ' asked to remove its surrounding double quotes. When the result is empty, no
                ' function runs and the output is just two quote characters.
                Dim StrVal_String As String = Cls_String.CheckStartAndLastCutString(
                                                NSD_StringInfo.NSD_StartLastStyle.Style_Both,
                                                strArr(0),
                                                """",
                                                """")
                If Not String.IsNullOrEmpty(StrVal_String) Then
                    Dim IntWk_Val As Integer = 0
                    Dim Bln_ValOK As Boolean = True
                    ' The first pass validates the position argument: MID, LEFT and RIGHT need a
                    ' numeric strArr(1), converted with CInt, which rounds, so 2.5 becomes 2. If
                    ' it is not numeric, Bln_ValOK blocks the second pass and the subject comes
                    ' back unchanged. The other listed styles skip the check and keep IntWk_Val at
                    ' 0.
                    Select Case IntVal_Style
                        Case NSDOperatorStyle.Operator_MID, NSDOperatorStyle.Operator_LEFT, NSDOperatorStyle.Operator_RIGHT
                            If IsNumeric(strArr(1)) Then
                                IntWk_Val = CInt(strArr(1))
                            Else
                                Bln_ValOK = False
                            End If
                        Case NSDOperatorStyle.Operator_DCZERO
                        Case NSDOperatorStyle.Operator_STRING
                        Case NSDOperatorStyle.Operator_FORMAT
                        Case NSDOperatorStyle.Operator_DATEFORMAT

                    End Select
                    If Bln_ValOK Then
                        ' DCZERO and STR pass the first pass but have no branch here, so their
                        ' subject is returned unchanged apart from the quoting.
                        Select Case IntVal_Style
                            Case NSDOperatorStyle.Operator_MID
                                ' Mid is 1-based and rejects a start below 1, so 0 or a negative
                                ' start is raised to 1. Example: "ABCDEF",2,3 gives "BCD"; with a
                                ' missing or non-numeric third argument Mid runs to the end and
                                ' gives "BCDEF". A negative length makes Mid throw, and the outer
                                ' Catch turns that into a False return.
                                If IntWk_Val <= 0 Then
                                    IntWk_Val = 1
                                End If
                                If IsNumeric(strArr(2)) Then
                                    Dim iLen As Integer = CInt(strArr(2))
                                    StrVal_String = Mid(StrVal_String, IntWk_Val, iLen)
                                Else
                                    StrVal_String = Mid(StrVal_String, IntWk_Val)
                                End If
                            Case NSDOperatorStyle.Operator_LEFT
                                ' Left and Right throw on a negative length, so it is raised to 0,
                                ' which yields an empty string. Example: LEFT with "ABCDEF",2
                                ' gives "AB"; RIGHT with the same arguments gives "EF".
                                If IntWk_Val <= 0 Then
                                    IntWk_Val = 0
                                End If
                                StrVal_String = Left(StrVal_String, IntWk_Val)
                            Case NSDOperatorStyle.Operator_RIGHT
                                If IntWk_Val <= 0 Then
                                    IntWk_Val = 0
                                End If
                                StrVal_String = Right(StrVal_String, IntWk_Val)
                            Case NSDOperatorStyle.Operator_FORMAT
                                Try
                                    ' The format pattern arrives quoted like the subject, so its
                                    ' quotes are removed before use. Numeric text is converted to
                                    ' Decimal so that numeric patterns such as "#,##0" apply. Any
                                    ' formatting exception is swallowed and leaves the subject as
                                    ' it was.
                                    strArr(1) = Cls_String.CheckStartAndLastCutString(
                                                        NSD_StringInfo.NSD_StartLastStyle.Style_Both,
                                                        strArr(1),
                                                        """",
                                                        """")
                                    If IsNumeric(StrVal_String) Then
                                        StrVal_String = Format(CDec(StrVal_String), strArr(1))
                                    Else
                                        StrVal_String = Format(StrVal_String, strArr(1))
                                    End If
                                Catch ex As Exception

                                End Try
                            Case NSDOperatorStyle.Operator_DATEFORMAT
                                ' The current culture is saved and the thread is switched to the
                                ' invariant culture, so IsDate, CDate and Format parse and print
                                ' the same way whatever the user's regional settings. Finally
                                ' restores the saved culture even when formatting throws.
                                Dim objCultureInfo As CultureInfo = CultureInfo.CurrentCulture
                                Try
                                    Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
                                    strArr(1) = Cls_String.CheckStartAndLastCutString(
                                                        NSD_StringInfo.NSD_StartLastStyle.Style_Both,
                                                        strArr(1),
                                                        """",
                                                        """")
                                    If IsDate(StrVal_String) Then
                                        StrVal_String = Format(CDate(StrVal_String), strArr(1))
                                    Else
                                        StrVal_String = Format(StrVal_String, strArr(1))
                                    End If
                                Catch ex As Exception
                                Finally
                                    Thread.CurrentThread.CurrentCulture = objCultureInfo
                                End Try
                        End Select
                    End If
                End If

                ' The result is always re-quoted so that the caller receives it as a string
                ' literal; a Nothing subject concatenates as empty.
                StrRef_CalcValue = """" & StrVal_String & """"
                Ret = True
            Catch ex As Exception

            End Try
            Return Ret
        End Function

#End Region

        ''' <summary>
        ''' Classifies one token as an operator, setting IntRef_Style to its identity and IntRef_No
        ''' to its precedence group. Returns True only for a recognised token. Both outputs are
        ''' reset to Operator_UnKnown before any check, so they keep that value on every False
        ''' return. StrVal_NextOneData is read only for TRIM.
        ''' </summary>
        Private Function GetOperatorNo(ByVal StrVal_Calc As String,
                                       ByRef IntRef_Style As NSDOperatorStyle,
                                       ByRef IntRef_No As NSDOperatorNo,
                                       Optional ByVal StrVal_NextOneData As String = Nothing) As Boolean
            Dim Ret As Boolean = False
            Try
                IntRef_Style = NSDOperatorStyle.Operator_UnKnown
                IntRef_No = NSDOperatorNo.Operator_UnKnown
                If String.IsNullOrEmpty(StrVal_Calc) Then Return Ret
                ' StrConv Narrow turns full-width characters into their half-width forms and
                ' ToUpper removes case, so "ｍｏｄ" and "Mod" both match "MOD". Only spaces and tabs
                ' are trimmed.
                Dim StrVal_Work As String = StrConv(StrVal_Calc, VbStrConv.Narrow)
                StrVal_Work = StrVal_Work.ToUpper
                Dim ChrArr_Trim() As Char = {CChar(Space(1)), ControlChars.Tab}
                StrVal_Work = StrVal_Work.Trim(ChrArr_Trim)
                If String.IsNullOrEmpty(StrVal_Work) Then Exit Function
                ' Ret is set to True up front; Case Else and the rejected TRIM case set it back to
                ' False.
                Ret = True
                Select Case StrVal_Work
                    Case "="
                        IntRef_Style = NSDOperatorStyle.Operator_Equal
                        IntRef_No = NSDOperatorNo.Operator_Equal
                    Case "NOT"
                        IntRef_Style = NSDOperatorStyle.Operator_Not
                        IntRef_No = NSDOperatorNo.Operator_Not
                    Case "^", "＾"
                        IntRef_Style = NSDOperatorStyle.Operator_Raising
                        IntRef_No = NSDOperatorNo.Operator_Raising
                    ' x and X are accepted as multiplication signs alongside *.
                    Case "*", "x", "X", "＊", "ｘ", "Ｘ"
                        IntRef_Style = NSDOperatorStyle.Operator_Multiplication
                        IntRef_No = NSDOperatorNo.Operator_Multiplication
                    ' Division and remainder keep their own style but take the multiplication
                    ' group number, so they rank with *. In the same way, - shares the group of +,
                    ' and OR and XOR share the group of AND.
                    Case "/", "／"
                        IntRef_Style = NSDOperatorStyle.Operator_Division
                        IntRef_No = NSDOperatorNo.Operator_Multiplication
                    Case "%", "MOD"
                        IntRef_Style = NSDOperatorStyle.Operator_Rest
                        IntRef_No = NSDOperatorNo.Operator_Multiplication
                    Case "+", "＋"
                        IntRef_Style = NSDOperatorStyle.Operator_Plus
                        IntRef_No = NSDOperatorNo.Operator_Plus
                    Case "-", "－"
                        IntRef_Style = NSDOperatorStyle.Operator_Minus
                        IntRef_No = NSDOperatorNo.Operator_Plus
                    Case "AND", "&", "＆"
                        IntRef_Style = NSDOperatorStyle.Operator_AND
                        IntRef_No = NSDOperatorNo.Operator_AND
                    Case "OR", "|"
                        IntRef_Style = NSDOperatorStyle.Operator_OR
                        IntRef_No = NSDOperatorNo.Operator_AND
                    Case "XOR"
                        IntRef_Style = NSDOperatorStyle.Operator_XOR
                        IntRef_No = NSDOperatorNo.Operator_AND
                    Case "FIX"
                        IntRef_Style = NSDOperatorStyle.Operator_FIX
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "TRIMSTART"
                        IntRef_Style = NSDOperatorStyle.Operator_TRIMSTART
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "TRIMEND"
                        IntRef_Style = NSDOperatorStyle.Operator_TRIMEND
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    ' TRIM is accepted only when nothing but spaces or tabs follows it in
                    ' StrVal_NextOneData; otherwise the method returns False with both outputs
                    ' Operator_UnKnown. Example: with next data "" the token is Operator_TRIM, and
                    ' with next data "END" it is rejected.
                    Case "TRIM"
                        Dim StrVal_TrimWord As String = StrVal_NextOneData
                        If Not String.IsNullOrEmpty(StrVal_NextOneData) Then StrVal_TrimWord = StrVal_TrimWord.Trim(ChrArr_Trim)
                        If String.IsNullOrEmpty(StrVal_TrimWord) Then
                            IntRef_Style = NSDOperatorStyle.Operator_TRIM
                            IntRef_No = NSDOperatorNo.Operator_FIX
                        Else
                            Ret = False
                        End If
                    ' The remaining words are function-style operators, all placed in the
                    ' Operator_FIX group (2).
                    Case "LEN"
                        IntRef_Style = NSDOperatorStyle.Operator_LEN
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "MID"
                        IntRef_Style = NSDOperatorStyle.Operator_MID
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "LEFT"
                        IntRef_Style = NSDOperatorStyle.Operator_LEFT
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "RIGHT"
                        IntRef_Style = NSDOperatorStyle.Operator_RIGHT
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "DCZERO"
                        IntRef_Style = NSDOperatorStyle.Operator_DCZERO
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "STR"
                        IntRef_Style = NSDOperatorStyle.Operator_STRING
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "FORMAT"
                        IntRef_Style = NSDOperatorStyle.Operator_FORMAT
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case "DATEFORMAT"
                        IntRef_Style = NSDOperatorStyle.Operator_DATEFORMAT
                        IntRef_No = NSDOperatorNo.Operator_FIX
                    Case Else
                        Ret = False
                End Select

            Catch ex As Exception

            End Try
            Return Ret
        End Function

        ''' <summary>
        ''' Describes one bracketed term found by GetBracketsInfo: the positions of its [ and ] (-1
        ''' until found) and its text including both brackets. It also has slots for the term's
        ''' value, value type and operator, which GetBracketsInfo leaves at their defaults.
        ''' </summary>
        Public Class NSDKakkoInfo

            Public Int_StartPoint As Integer = -1
            Public Int_EndPoint As Integer = -1
            Public Str_Contents As String = Nothing
            Public Obj_Value As Object = Nothing
            Public Int_ValueStyle As NSDValueStyle = NSDValueStyle.Style_UnKnown
            ''' <summary>
            ''' Set to True when this is the only bracketed term before an '=' that lies outside
            ''' quotes, marking it as the left side of that '='.
            ''' </summary>
            Public Bln_EqualityLeftSide As Boolean = False
            Public Int_OperatorStyle As NSDOperatorStyle = NSDOperatorStyle.Operator_UnKnown
            Public Int_OperatorNo As NSDOperatorNo = NSDOperatorNo.Operator_UnKnown
        End Class
        ''' <summary>
        ''' Name, value and value type of a macro variable; CalcFunction reads only ObjCls_Value,
        ''' through ToString.
        ''' </summary>
        Public Class NSDVariableInfo
            Public StrCls_Name As String = Nothing
            Public ObjCls_Value As Object = Nothing
            Public IntCls_ValueStyle As NSDValueStyle = NSDValueStyle.Style_UnKnown
        End Class

        ''' <summary>
        ''' Scans StrVal_CalcData once and adds one NSDKakkoInfo to ClsRef_BList for each '['
        ''' outside double-quoted text. Returns True after a completed scan, including when
        ''' IsFoundCommand reports no '[' and the list stays empty. Returns False for empty input or
        ''' when the scan throws.
        ''' </summary>
        Public Function GetBracketsInfo(ByVal StrVal_CalcData As String, ByRef ClsRef_BList As ArrayList) As Boolean
            Dim Ret As Boolean = False

            Dim Bln_OpenFlg As Boolean
            Try
                ' A Nothing list is replaced with a new one and an existing list is cleared, so
                ' the caller gets only this call's results.
                If ClsRef_BList Is Nothing Then ClsRef_BList = New ArrayList
                ClsRef_BList.Clear()
                Dim StrVal_Work As String = StrVal_CalcData
                Bln_OpenFlg = False
                If String.IsNullOrEmpty(StrVal_Work) Then Return Ret
                If Me.IsFoundCommand(StrVal_Work, "[", 0) <> -1 Then
                    Dim i As Integer = 0
                    Dim iLen As Integer = StrVal_Work.Length - 1
                    Dim moji As String
                    ' Bln_StrFlg toggles on every double quote, so brackets and '=' inside a
                    ' quoted literal are skipped. Bln_OpenFlg is True between a '[' and the next
                    ' ']'.
                    Dim Bln_StrFlg As Boolean = False
                    For i = 0 To iLen
                        moji = StrVal_Work.Substring(i, 1)
                        Select Case moji
                            Case "["
                                If Bln_StrFlg = False Then
                                    Bln_OpenFlg = True
                                    Dim ClsWk_Kakko As New NSDKakkoInfo
                                    ClsWk_Kakko.Int_StartPoint = i
                                    ClsRef_BList.Add(ClsWk_Kakko)
                                Else
                                    If Bln_StrFlg = True Then
                                        Continue For
                                    Else
                                        Continue For
                                    End If
                                End If
                            ' Each ']' closes the most recently added entry, and Str_Contents
                            ' keeps both brackets: for "[$a]" starting at index 0 the end is 3 and
                            ' the contents are "[$a]". A ']' before any '[' makes Item(-1) throw,
                            ' and the method returns False.
                            Case "]"
                                If Bln_StrFlg = False Then
                                    Bln_OpenFlg = False
                                    If Not ClsRef_BList Is Nothing Then
                                        With ClsRef_BList
                                            Dim ClsWk_Kakko As NSDKakkoInfo = CType(.Item(.Count - 1), NSDKakkoInfo)
                                            With ClsWk_Kakko
                                                .Int_EndPoint = i
                                                .Str_Contents = StrVal_CalcData.Substring(.Int_StartPoint, .Int_EndPoint - .Int_StartPoint + 1)
                                            End With
                                        End With
                                    End If
                                Else
                                    If Bln_StrFlg = True Then
                                        Continue For
                                    Else
                                        Continue For
                                    End If
                                End If
                            Case """"
                                Bln_StrFlg = Not Bln_StrFlg
                            ' An '=' outside quotes falls through to the check below; inside
                            ' quotes it is skipped.
                            Case "="
                                If Bln_StrFlg = False Then
                                ElseIf Bln_StrFlg = True Then
                                    Continue For
                                Else
                                    Continue For
                                End If
                                ' The left-side flag is set only when no bracket is open and
                                ' exactly one term has been seen. Example: in "[$a]=[$b]" the '='
                                ' at index 4 follows one closed term, so that entry is flagged. In
                                ' "[$a]+[$b]=1" two terms come before it, so neither is flagged.
                                If Bln_OpenFlg = False Then
                                    If Not ClsRef_BList Is Nothing Then
                                        If ClsRef_BList.Count = 1 Then
                                            Dim ClsWk_Kakko As NSDKakkoInfo = CType(ClsRef_BList.Item(0), NSDKakkoInfo)
                                            ClsWk_Kakko.Bln_EqualityLeftSide = True
                                        End If
                                    End If
                                End If
                        End Select
                    Next
                End If
                Ret = True
            Catch ex As Exception

            End Try
            Return Ret
        End Function

        ''' <summary>
        ''' Value type recorded for a term or variable; Style_UnKnown is the default in both info
        ''' classes.
        ''' </summary>
        Public Enum NSDValueStyle
            Style_UnKnown = 0
            Style_Number = 1
            Style_String = 2
        End Enum

        ''' <summary>
        ''' Precedence group for each operator. Members of one group share a number, so a value
        ''' cannot tell Division from Multiplication, and a name lookup on a shared value may return
        ''' any member of the group; NSDOperatorStyle carries the identity. Function-style operators
        ''' have the smallest number (2) and '=' the largest (99999).
        ''' </summary>
        Public Enum NSDOperatorNo
            Operator_UnKnown = 0
            Operator_Equal = 99999
            Operator_Not = 10
            Operator_Raising = 15
            Operator_Multiplication = 20
            Operator_Division = 20
            Operator_Rest = 20
            Operator_Plus = 30
            Operator_Minus = 30
            Operator_AND = 40
            Operator_OR = 40
            Operator_XOR = 40
            Operator_FIX = 2
            Operator_TRIM = 2
            Operator_TRIMEND = 2
            Operator_TRIMSTART = 2
            Operator_LEN = 2

            Operator_MID = 2
            Operator_LEFT = 2
            Operator_RIGHT = 2

            Operator_DCZERO = 2

            Operator_STRING = 2

            Operator_FORMAT = 2
            Operator_DATEFORMAT = 2
        End Enum
        ''' <summary>
        ''' Distinct identity for every operator; GetOperatorNo sets it and CalcFunction branches on
        ''' it.
        ''' </summary>
        Public Enum NSDOperatorStyle
            Operator_UnKnown = 0
            Operator_Equal = 1
            Operator_Not = 2
            Operator_Raising = 3
            Operator_Multiplication = 4
            Operator_Division = 5
            Operator_Rest = 6
            Operator_Plus = 7
            Operator_Minus = 8
            Operator_AND = 9
            Operator_OR = 10
            Operator_XOR = 11
            Operator_FIX = 12
            Operator_TRIM = 13
            Operator_TRIMEND = 14
            Operator_TRIMSTART = 15
            Operator_LEN = 16
            Operator_MID = 17
            Operator_LEFT = 18
            Operator_RIGHT = 19
            Operator_DCZERO = 20
            Operator_STRING = 21
            Operator_FORMAT = 22
            Operator_DATEFORMAT = 23
        End Enum

#End Region

    End Class

    ''' <summary>
    ''' The XML attributes store these enums under short type names, with numeric strings in place
    ''' of member names. Each XmlEnum text must therefore stay equal to its number for XML saved
    ''' earlier to be read back.
    ''' </summary>
    <XmlType("E_NSD_E_S")>
    Public Enum NSD_EDIT_STYLE
        <XmlEnum("0")> Style_Add = 0
        <XmlEnum("1")> Style_Edit = 1
    End Enum

    ''' <summary>
    ''' Numbered like the System.Drawing.GraphicsUnit members of the same names, but without World
    ''' (0), so a value can be cast between the two.
    ''' </summary>
    <XmlType("E_NSD_G_U")>
    Public Enum NSD_GRAPHICS_UNIT
        <XmlEnum("1")> Display = 1
        <XmlEnum("2")> Pixel = 2
        <XmlEnum("3")> Point = 3
        <XmlEnum("4")> Inch = 4
        <XmlEnum("5")> Document = 5
        <XmlEnum("6")> Millimeter = 6
    End Enum

    ''' <summary>
    ''' Numbered like System.Windows.Forms.HorizontalAlignment: Left 0, Right 1, Center 2.
    ''' </summary>
    <XmlType("E_NSD_HA")>
    Public Enum NSD_HorizontalAlignment
        <XmlEnum("0")> Left = 0
        <XmlEnum("1")> Right = 1
        <XmlEnum("2")> Center = 2
    End Enum

    <XmlType("E_NSD_PG_SDNS")>
    Public Enum NSD_PG_SearchDataNoStyle
        <XmlEnum("0")> Data_First = 0
        <XmlEnum("1")> Data_Before = 1
        <XmlEnum("2")> Data_Next = 2
        <XmlEnum("3")> Data_Last = 3
        <XmlEnum("4")> Data_SelectNo = 4
    End Enum

    <XmlType("E_NSD_PG_SCBS")>
    Public Enum NSD_PG_SetCtrlBuffStyle
        <XmlEnum("0")> BufferToCtrl = 0
        <XmlEnum("1")> CtrlToBuffer = 1
        <XmlEnum("2")> ClearBuffer = 2
        <XmlEnum("3")> ClearCtrl = 3
        <XmlEnum("4")> ClearBufferCtrl = 4
    End Enum

    <XmlType("E_NSD_PO_SDS")>
    Public Enum NSD_PrintOutItem_SampleDataStyle
        <XmlEnum("0")> Style_Normal = 0
        <XmlEnum("1")> Style_Maisai_NotChange = 1
        <XmlEnum("2")> Style_Maisai_AddCount = 2
        <XmlEnum("3")> Style_Maisai_ChangeLastCount = 3
    End Enum

    <XmlType("E_NSD_PO_S")>
    Public Enum NSD_PrintOutItem_Style
        <XmlEnum("0")> Style_Name = 0
        <XmlEnum("1")> Style_Data = 1
        <XmlEnum("2")> Style_PrintCircle = 2
        <XmlEnum("3")> Style_PrintCheckMark = 3
        <XmlEnum("4")> Style_PrintX_Mark = 4
        <XmlEnum("5")> Style_PrintBarCode = 5
        <XmlEnum("6")> Style_TitleName = 6
        <XmlEnum("7")> Style_TitleNameAndData = 7
        ''' <summary>
        ''' Style_NotVisible is stored as "9999", outside the 0 to 7 run of the other styles, so a
        ''' check on that range does not include it.
        ''' </summary>
        <XmlEnum("9999")> Style_NotVisible = 9999
    End Enum

    <XmlType("E_NSD_PO_XM_S")>
    Public Enum NSD_PrintOutItem_XMark_Style
        <XmlEnum("0")> Style_X = 0
        <XmlEnum("1")> Style_UpRight = 1
        <XmlEnum("2")> Style_DownRight = 2
        <XmlEnum("3")> Style_UpRight_HalfDownRight = 3
        <XmlEnum("4")> Style_DownRight_HalfUpRight = 4
        <XmlEnum("5")> Style_UpRight_QuarterDownRight = 5
        <XmlEnum("6")> Style_DownRight_QuarterUpRight = 6
    End Enum

    <XmlType("E_NSD_PP_SDS")>
    Public Enum NSD_PrintPreview_ShowDataStyle
        <XmlEnum("0")> Data_Sample = 0
        <XmlEnum("1")> Data_Input = 1
        <XmlEnum("2")> Data_SampleCheck = 2
    End Enum

    <XmlType("E_NSD_PHSS")>
    Public Enum NSD_Print_Horizontal_Setting_Style
        <XmlEnum("0")> Style_Width = 0
        <XmlEnum("1")> Style_FixInputCount = 1
    End Enum

    ''' <summary>
    ''' Unlike the horizontal enum, Bottom is 1 and Center is 2, and Justification (3) has no
    ''' horizontal counterpart.
    ''' </summary>
    <XmlType("E_NSD_VA")>
    Public Enum NSD_VerticalAlignment
        <XmlEnum("0")> Top = 0
        <XmlEnum("1")> Bottom = 1
        <XmlEnum("2")> Center = 2
        <XmlEnum("3")> Justification = 3
    End Enum

End Class
