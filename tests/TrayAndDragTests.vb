Imports System.Windows.Forms
Imports Xunit

''' <summary>The tray icon's mouse events and the mouse-down that drags the borderless window.</summary>
Public Class TrayAndDragTests

    <Fact>
    Public Sub ClickAndDoubleClickOnTheTrayIconBringTheFormToTheFront()
        PortFolder()
        Using form As Form1 = NewForm()
            Raise(form.NotifyIcon1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(form.TopMost)
            ' TopMost is reset here so that the double-click must set it again by itself, not pass
            ' on the value the single click left.
            form.TopMost = False
            Raise(form.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Assert.True(form.TopMost)
        End Using
    End Sub

    <Fact>
    Public Sub PointerOverTheTrayIconFocusesTheForm()
        PortFolder()
        Using form As Form1 = NewForm(), other As New Form()
            other.Show()
            ' A second form that is shown and focused takes focus away, so ContainsFocus is false
            ' before the mouse move and the later check shows that the move brought focus back.
            other.Focus()
            Application.DoEvents()
            Assert.False(form.ContainsFocus)
            Raise(form.NotifyIcon1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
            Application.DoEvents()
            Assert.True(form.ContainsFocus)
        End Using
    End Sub

    <Fact>
    Public Sub MouseDownOnTheFormStartsTheDragAndKeepsTheWindowOpen()
        PortFolder()
        Using form As Form1 = NewForm()
            ' No real button is held, so DoEvents lets whatever the mouse-down posted be handled,
            ' and the form must still be visible afterwards.
            Raise(form, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 20, 20, 0))
            Application.DoEvents()
            Assert.True(form.Visible)
        End Using
    End Sub

End Class
