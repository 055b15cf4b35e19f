' Wraps SendMessage for rich edit paragraph formatting, holding the PARAFORMAT2 buffer that the
' three-argument overload sends and the flag constants used to fill its mask. Each call stores the
' message result, which ReturnValuePro hands back as a string until the next call overwrites it.
' The four-argument overload sends a plain integer lParam instead of the buffer.
Imports System.Runtime.InteropServices
Namespace LorraRia
Public Class SendMessageAPI

    ''' <summary>
    ''' Holds the result of the latest call only.
    ''' </summary>
    Private ReturnValue As Integer


    ''' <summary>
    ''' This is the buffer for the three-argument SendMessageAPI. Set cbSize to
    ''' Marshal.SizeOf(ParaFormat) and set dwMask before sending, or the rich edit control ignores
    ''' the request.
    ''' </summary>
    Public ParaFormat As PARAFORMAT2

    'Definitions from winuser.h
    Public Const WM_USER As Int16 = &H400S
    Public Const EM_LINELENGTH As Integer = 193
    ''' <summary>
    ''' WM_USER + 71 is 1024 + 71 = 1095, the same as &amp;H447 in the enum; likewise WM_USER + 61 =
    ''' 1085 = &amp;H43D.
    ''' </summary>
    Public Const EM_SETPARAFORMAT As Integer = (WM_USER + 71)
    Public Const EM_GETPARAFORMAT As Integer = (WM_USER + 61)
    Public Const EM_SETSEL As Short = 177
    ''' <summary>
    ''' The PFM values are bit flags: Or them into dwMask, for example PFM_SPACEBEFORE Or
    ''' PFM_SPACEAFTER gives &amp;HC0, to name which fields the control reads or fills.
    ''' </summary>
    Public Const PFM_SPACEBEFORE As Short = &H40S
    Public Const PFM_SPACEAFTER As Short = &H80S
    Public Const PFM_LINESPACING As Short = &H100S
    Public Const PFM_NUMBERING As Short = &H20S
    Public Const PFM_NUMBERINGSTART As Integer = &H8000
    Public Const PFM_NUMBERINGSTYLE As Integer = &H2000
    Public Const PFM_OFFSET As Integer = &H4

    ''' <summary>The rich edit messages and PARAFORMAT2 masks under one name, as the memo uses them.</summary>
    Public Enum RichTextBoxConst As Integer
        EM_SETPARAFORMAT = &H447
        EM_GETPARAFORMAT = &H43D
        PFM_NUMBERING = &H20
        PFM_NUMBERINGSTART = &H8000
        PFM_NUMBERINGSTYLE = &H2000
    End Enum

    ''' <summary>
    ''' Field order and types follow the native layout in sequence and must not change; thirty-two
    ''' separate rgxTabs fields take the place of a fixed tab array so the structure stays flat.
    ''' Adding the field sizes gives 188 bytes.
    ''' </summary>
    Public Structure PARAFORMAT2
        Public cbSize As Integer
        Public dwMask As Integer
        Public wNumbering As Short
        Public wEffects As Short
        Public dxStartIndent As Integer
        Public dxRightIndent As Integer
        Public dxOffset As Integer
        Public wAlignment As Short
        Public cTabCount As Short
        Public rgxTabs0 As Integer
        Public rgxTabs1 As Integer
        Public rgxTabs2 As Integer
        Public rgxTabs3 As Integer
        Public rgxTabs4 As Integer
        Public rgxTabs5 As Integer
        Public rgxTabs6 As Integer
        Public rgxTabs7 As Integer
        Public rgxTabs8 As Integer
        Public rgxTabs9 As Integer
        Public rgxTabs10 As Integer
        Public rgxTabs11 As Integer
        Public rgxTabs12 As Integer
        Public rgxTabs13 As Integer
        Public rgxTabs14 As Integer
        Public rgxTabs15 As Integer
        Public rgxTabs16 As Integer
        Public rgxTabs17 As Integer
        Public rgxTabs18 As Integer
        Public rgxTabs19 As Integer
        Public rgxTabs20 As Integer
        Public rgxTabs21 As Integer
        Public rgxTabs22 As Integer
        Public rgxTabs23 As Integer
        Public rgxTabs24 As Integer
        Public rgxTabs25 As Integer
        Public rgxTabs26 As Integer
        Public rgxTabs27 As Integer
        Public rgxTabs28 As Integer
        Public rgxTabs29 As Integer
        Public rgxTabs30 As Integer
        Public rgxTabs31 As Integer
        Public dySpaceBefore As Integer
        Public dySpaceAfter As Integer
        Public dyLineSpacing As Integer
        Public sStyle As Int16
        ''' <summary>
        ''' These two single bytes bring the offset from 170 to 172, keeping the Short fields that
        ''' follow on even offsets.
        ''' </summary>
        Public bLineSpacingRule As Byte
        Public bOutlineLevel As Byte
        Public wShadingWeight As Short
        Public wShadingStyle As Short
        Public wNumberingStart As Short
        Public wNumberingStyle As Short
        Public wNumberingTab As Short
        Public wBorderSpace As Short
        Public wBorderWidth As Short
        Public wBorders As Short
    End Structure

    Public Sub SendMessageAPI(ByRef hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Integer)
        ReturnValue = SendMessage(hwnd, msg, wParam, lParam)
    End Sub
    Public Sub SendMessageAPI(ByRef hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer)
        ' ParaFormat goes out as lParam, so its cbSize and dwMask must be set before this call.
        ReturnValue = SendMessage(hwnd, msg, wParam, ParaFormat)
    End Sub

    Public ReadOnly Property ReturnValuePro As String
        Get
            Return CStr(ReturnValue)
        End Get
    End Property

End Class
End Namespace
