' Stand-in for the Windows user32 functions the parts declare (SendMessage, AnimateWindow,
' FindWindow), which do not exist under Mono. Same names and parameters as the parts' Declare and
' DllImport statements. SendMessage does the work of the messages the parts send to a RichTextBox
' with the control's own members: selection, line count, language options, scroll position (Mono's
' internal scroll bars) and paragraph numbering (SelectionBullet and SelectionHangingIndent, which
' Mono 6.8 accepts but neither shows nor keeps, so numbering reads back 0 there). Mono's RichTextBox
' holds no paragraph spacing, so spacing is not applied and reads back as 0. WM_COPYDATA reaches only
' a window of this process: Mono has no window messages between processes. AnimateWindow is a visual
' effect only and does nothing; the parts call it in Load, while their window is being shown anyway.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports LorraRia

Public Module User32

    Private Const EM_SETSEL As Integer = &HB1
    Private Const EM_GETLINECOUNT As Integer = &HBA
    Private Const EM_GETPARAFORMAT As Integer = &H43D
    Private Const EM_SETPARAFORMAT As Integer = &H447
    Private Const EM_SETLANGOPTIONS As Integer = &H478
    Private Const EM_GETLANGOPTIONS As Integer = &H479
    Private Const EM_GETSCROLLPOS As Integer = &H4DD
    Private Const EM_SETSCROLLPOS As Integer = &H4DE
    Private Const PFM_OFFSET As Integer = &H4
    Private Const PFM_NUMBERING As Integer = &H20
    ''' <summary>Twips per pixel at 96 dpi, the unit of the PARAFORMAT2 indents.</summary>
    Private Const TwipsPerPixel As Integer = 15

    Public Function SendMessage(ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
        Return SendMessage(New IntPtr(hwnd), msg, wParam, lParam)
    End Function

    Public Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim rtb = TryCast(Control.FromHandle(hwnd), RichTextBox)
        If rtb Is Nothing Then Return 0
        Select Case wMsg
            Case EM_SETSEL
                ' -1 as start removes the selection; -1 as end selects to the end of the text.
                If wParam = -1 Then
                    rtb.SelectionLength = 0
                Else
                    Dim finish As Integer = If(lParam = -1, rtb.TextLength, lParam)
                    rtb.Select(Math.Min(wParam, finish), Math.Abs(finish - wParam))
                End If
            Case EM_GETLINECOUNT
                Return rtb.GetLineFromCharIndex(rtb.TextLength) + 1
            Case EM_GETLANGOPTIONS
                Return CInt(rtb.LanguageOption)
            Case EM_SETLANGOPTIONS
                rtb.LanguageOption = CType(lParam, RichTextBoxLanguageOptions)
                Return 1
        End Select
        Return 0
    End Function

    ''' <summary>EM_GETSCROLLPOS fills lParam with the scroll offset in pixels; EM_SETSCROLLPOS scrolls to it.</summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As Point) As Point
        Dim rtb = TryCast(Control.FromHandle(hWnd), RichTextBox)
        If rtb Is Nothing Then Return Point.Empty
        Dim hBar As ScrollBar = ScrollBarOf(rtb, "hscroll"), vBar As ScrollBar = ScrollBarOf(rtb, "vscroll")
        If Msg = EM_GETSCROLLPOS AndAlso hBar IsNot Nothing AndAlso vBar IsNot Nothing Then
            lParam = New Point(hBar.Value, vBar.Value)
        ElseIf Msg = EM_SETSCROLLPOS AndAlso hBar IsNot Nothing AndAlso vBar IsNot Nothing Then
            ScrollTo(hBar, lParam.X)
            ScrollTo(vBar, lParam.Y)
        End If
        Return lParam
    End Function

    ''' <summary>EM_GETPARAFORMAT and EM_SETPARAFORMAT on the paragraphs of the selection.</summary>
    Public Function SendMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As SendMessageAPI.PARAFORMAT2) As Integer
        Dim rtb = TryCast(Control.FromHandle(New IntPtr(hwnd)), RichTextBox)
        If rtb Is Nothing Then Return 0
        If wMsg = EM_GETPARAFORMAT Then
            lParam.wNumbering = CShort(If(rtb.SelectionBullet, 1, 0))
            lParam.dxOffset = rtb.SelectionHangingIndent * TwipsPerPixel
            lParam.dySpaceBefore = 0
            lParam.dySpaceAfter = 0
            lParam.dyLineSpacing = 0
            lParam.bLineSpacingRule = 0
            Return lParam.dwMask
        ElseIf wMsg = EM_SETPARAFORMAT Then
            If (lParam.dwMask And PFM_NUMBERING) <> 0 Then rtb.SelectionBullet = lParam.wNumbering <> 0
            If (lParam.dwMask And PFM_OFFSET) <> 0 Then rtb.SelectionHangingIndent = lParam.dxOffset \ TwipsPerPixel
            Return 1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Hands a message with a structure (WM_COPYDATA) to a window of this process. wParam is an Object
    ''' so that a call passing Nothing there still binds to the Point overload.
    ''' </summary>
    Public Function SendMessage(Of T As Structure)(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Object, ByRef lParam As T) As IntPtr
        Dim target As Control = Control.FromHandle(hWnd)
        If target Is Nothing Then Return IntPtr.Zero
        Dim data As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(T)))
        Try
            Marshal.StructureToPtr(lParam, data, False)
            Dim args() As Object = {Message.Create(hWnd, Msg, DirectCast(wParam, IntPtr), data)}
            target.GetType().GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
            Return CType(args(0), Message).Result
        Finally
            Marshal.FreeHGlobal(data)
        End Try
    End Function

    ''' <summary>The open window of this process with the given title, or IntPtr.Zero.</summary>
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
        For Each f As Form In Application.OpenForms
            If f.Text = lpWindowName Then Return f.Handle
        Next
        Return IntPtr.Zero
    End Function

    Public Function AnimateWindow(ByVal hWnd As IntPtr, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Boolean
        Return True
    End Function

    ''' <summary>Mono's TextBoxBase scrolls its text by pixels through these two scroll bars.</summary>
    Private Function ScrollBarOf(ByVal rtb As RichTextBox, ByVal name As String) As ScrollBar
        Dim field As FieldInfo = GetType(TextBoxBase).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field Is Nothing, Nothing, TryCast(field.GetValue(rtb), ScrollBar))
    End Function

    Private Sub ScrollTo(ByVal bar As ScrollBar, ByVal value As Integer)
        bar.Value = Math.Max(bar.Minimum, Math.Min(value, Math.Max(bar.Minimum, bar.Maximum - bar.LargeChange + 1)))
    End Sub

End Module
