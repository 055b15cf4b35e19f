Imports System.Reflection

' Acting on the tools' windows, which show themselves modally: from the message loop, through their own
' event handlers and fields.
Friend Module WindowSteps

    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Runs act on the first visible form of type T (that pick takes) once the message loop is idle.</summary>
    Friend Function OnShown(Of T As Form)(act As Action(Of T), Optional pick As Func(Of T, Boolean) = Nothing) As EventHandler
        Dim h As EventHandler = Nothing
        h = Sub()
                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (pick Is Nothing OrElse pick(x)))
                If f Is Nothing Then Return
                RemoveHandler Application.Idle, h
                act(f)
            End Sub
        AddHandler Application.Idle, h
        Return h
    End Function

    Friend Sub WaitFor(cond As Func(Of Boolean), Optional seconds As Double = 5)
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until cond() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(cond())
    End Sub

    Friend Function Field(f As Object, name As String) As Object
        Return f.GetType().GetField(name, Hidden).GetValue(f)
    End Function

    ''' <summary>Calls one of the window's event handlers as its event would.</summary>
    Friend Sub Raise(f As Form, handler As String, sender As Object, e As EventArgs)
        f.GetType().GetMethod(handler, Hidden).Invoke(f, {sender, e})
    End Sub

    ''' <summary>A click on a tool strip button (Mono's PerformClick doesn't raise the strip's ItemClicked).</summary>
    Friend Sub ClickItem(f As Form, name As String)
        Dim strip = CType(f.Controls.Find("ToolStrip1", True)(0), ToolStrip)
        Raise(f, "ToolStrip1_ItemClicked", strip, New ToolStripItemClickedEventArgs(strip.Items(name)))
    End Sub

    ''' <summary>Starts boxes answering every message box Yes; their texts go into messages.</summary>
    Friend Sub AnswerYes(boxes As Timer, messages As List(Of String))
        AddHandler boxes.Tick, Sub()
                                   For Each m In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                       messages.Add(CStr(m.GetType().GetField("msgbox_text", Hidden).GetValue(m)))
                                       m.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        boxes.Start()
    End Sub

End Module
