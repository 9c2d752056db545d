Imports System.IO
Imports Xunit

''' <summary>Label4 sends the PC's hour and minute to every port that opens.</summary>
Public Class SetClockTests

    <Fact>
    Public Sub SendsHourAndMinuteToEveryPortThatOpens()
        PortFolder("COM3")
        Using form As Form1 = NewForm()
            ' The times before and after the click bracket it, so a minute that rolls over during
            ' the click still passes: a click at 9:59:59 may send 9 and 59 or 10 and 0, that is
            ' 599 or 600.
            Dim before As Date = Now
            Raise(form.Label4, "OnClick", EventArgs.Empty)
            Dim after As Date = Now
            Dim sent As Byte() = File.ReadAllBytes("COM3")
            Assert.Equal(New Byte() {&HA5, &H5A, 5}, sent.Take(3).ToArray())
            Assert.Contains(sent(3) * 60 + sent(4), {before.Hour * 60 + before.Minute, after.Hour * 60 + after.Minute})
            ' The port file starts empty, so a length of 5 means only the three fixed bytes, the
            ' hour and the minute were written.
            Assert.Equal(5, sent.Length)
            Assert.Equal("系统状态：校时指令发送完毕", form.Label2.Text)
            Assert.True(form.Label4.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NoPortThatOpensIsReported()
        PortFolder()
        Using form As Form1 = NewForm()
            Raise(form.Label4, "OnClick", EventArgs.Empty)
            Assert.Equal("系统状态：校时失败，未找到发送端口!", form.Label2.Text)
        End Using
    End Sub

End Class
