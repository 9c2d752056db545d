Imports System.IO
Imports Xunit

''' <summary>Label3 renders Text2 in the PicLib font and sends it to every port that opens.</summary>
Public Class SendTextTests

    Private Shared ReadOnly Hello As Byte() = {&H48, &H65, &H6C, &H6C, &H6F}

    ''' <summary>The 42-byte header with the bytes per row at index 13.</summary>
    Private Shared Function Header(ByVal bytesPerRow As Byte) As Byte()
        Dim bytes As Byte() = "00 04 11 22 33 44 55 66 77 00 08 00 00 04 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00".Split(" "c).Select(Function(h) Convert.ToByte(h, 16)).ToArray()
        bytes(13) = bytesPerRow
        Return bytes
    End Function

    ''' <summary>Hello, the header, then 12 rows of which rows 7 to 11 are zero.</summary>
    Private Shared Function Expected(ByVal rows As Byte()()) As Byte()
        Dim width As Integer = rows(0).Length
        Dim all As New List(Of Byte)(Hello)
        all.AddRange(Header(CByte(width)))
        For row As Integer = 0 To 11
            all.AddRange(If(row < 7, rows(row), New Byte(width - 1) {}))
        Next
        Return all.ToArray()
    End Function

    Private Shared Function Send(ByVal text As String, ByRef messages As Integer) As Form1
        Dim form As Form1 = NewForm()
        form.Text2.Text = text
        messages = ClosingMessageBoxes(Sub() Raise(form.Label3, "OnClick", EventArgs.Empty))
        Return form
    End Function

    <Fact>
    Public Sub SendsAbToEveryPortThatOpens()
        PortFolder("COM3", "COM7")
        ' "A" (entry 34) sits at bit offset 0 of byte 0 and "B" (entry 35) at offset 6, so B's top
        ' two pixel bits end byte 0 and its other three start byte 1.
        ' A rows: 112 136 136 136 248 136 136. B rows: 240 136 136 240 136 136 240.
        Dim rows As Byte()() = {
            New Byte() {&H73, &HC0}, New Byte() {&H8A, &H20}, New Byte() {&H8A, &H20}, New Byte() {&H8B, &HC0},
            New Byte() {&HFA, &H20}, New Byte() {&H8A, &H20}, New Byte() {&H8B, &HC0}}
        Dim messages As Integer
        Using form As Form1 = Send("AB", messages)
            Assert.Equal(0, messages)
            Assert.Equal(Expected(rows), File.ReadAllBytes("COM3"))
            Assert.Equal(Expected(rows), File.ReadAllBytes("COM7"))
            Assert.Equal("系统状态：显示内容发送完毕", form.Label2.Text)
            Assert.True(form.Label3.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TextOfOnlySpacesIsNotSent()
        PortFolder("COM3")
        Dim messages As Integer
        Using form As Form1 = Send("   ", messages)
            Assert.Equal(1, messages)
            Assert.Equal("系统状态：未撰写发送内容！", form.Label2.Text)
            Assert.Empty(File.ReadAllBytes("COM3"))
        End Using
    End Sub

    <Fact>
    Public Sub NoPortThatOpensIsReported()
        PortFolder()
        Dim messages As Integer
        Using form As Form1 = Send("AB", messages)
            Assert.Equal("系统状态：串口通信错误,显示内容未发送", form.Label2.Text)
            Assert.True(form.Label3.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CharactersOutside32To127WarnOnceAndAreDrawnAsSpaces()
        PortFolder("COM3")
        ' The first and last characters are blank, so "A" alone is drawn at offset 6: its top two
        ' bits end byte 0, the other three start byte 1, and byte 2 is empty.
        Dim rows As Byte()() = {
            New Byte() {1, &HC0, 0}, New Byte() {2, &H20, 0}, New Byte() {2, &H20, 0}, New Byte() {2, &H20, 0},
            New Byte() {3, &HE0, 0}, New Byte() {2, &H20, 0}, New Byte() {2, &H20, 0}}
        Dim messages As Integer
        Using form As Form1 = Send("éA" & vbTab, messages)
            Assert.Equal(1, messages)
            Assert.Equal(Expected(rows), File.ReadAllBytes("COM3"))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyTheFirst200CharactersAreSent()
        PortFolder("COM3")
        Dim messages As Integer
        Using form As Form1 = Send(New String("A"c, 201), messages)
            Assert.Equal(1, messages)
            Dim sent As Byte() = File.ReadAllBytes("COM3")
            Assert.Equal(150, sent(5 + 13))
            Assert.Equal(5 + 42 + 12 * 150, sent.Length)
        End Using
    End Sub

End Class
