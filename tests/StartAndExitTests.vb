Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports Xunit

Public Class StartAndExitTests

    <Fact>
    Public Sub StartShowsTheFormAndItsTrayIconAndRunsLoad()
        PortFolder()
        Using form As Form1 = NewForm()
            Assert.True(form.Visible)
            Assert.True(form.NotifyIcon1.Visible)
            Assert.NotNull(form.NotifyIcon1.Icon)
            ' Load sets the back colour that it keys out.
            Assert.Equal(ColorTranslator.FromOle(&HFF0101).ToArgb(), form.BackColor.ToArgb())
        End Using
    End Sub

    ''' <summary>Label5, the tray item and closing the window end the process through End, so this
    ''' runs the program under mono and clicks Label5 with xdotool.</summary>
    <Fact>
    Public Sub ClickingLabel5EndsTheProgram()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QualaVio.exe")
        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {
            .WorkingDirectory = PortFolder(), .UseShellExecute = False}
        Using program As Process = Process.Start(start)
            Try
                Dim window As String = Xdotool("search --sync --onlyvisible --name Lepow").Split(ChrW(10))(0)
                ' The form may be scaled to its font, so Label5's centre is found from the window's width.
                Dim geometry As String = Xdotool("getwindowgeometry --shell " & window)
                Dim width As Integer = CInt(geometry.Split(ChrW(10)).First(Function(l) l.StartsWith("WIDTH=")).Substring(6))
                Dim scale As Double = width / 347
                ' The window can show before it takes clicks, so the click is repeated until the program ends.
                For attempt As Integer = 1 To 10
                    Xdotool(String.Format("mousemove --window {0} {1} {2} click 1", window, CInt(274 * scale), CInt(310 * scale)))
                    If program.WaitForExit(2000) Then Exit For
                Next
                Assert.True(program.HasExited, "the program did not end")
                Assert.Equal(0, program.ExitCode)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    Private Function Xdotool(ByVal arguments As String) As String
        Dim start As New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using run As Process = Process.Start(start)
            Dim ended As Boolean = run.WaitForExit(20000)
            If Not ended Then run.Kill()
            Assert.True(ended, "xdotool " & arguments)
            Return run.StandardOutput.ReadToEnd().Trim()
        End Using
    End Function

End Class
