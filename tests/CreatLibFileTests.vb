Imports System.IO
Imports Xunit

Public Class CreatLibFileTests

    ''' <summary>Under Mono on Linux the file names F:\ASCII1.txt and f:\result.txt are plain
    ''' names in the working directory.</summary>
    <Fact>
    Public Sub TurnsFontColumnsIntoPicLibLines()
        PortFolder()
        ' Line 1: column 0 lights rows 0 to 6, which become bit 7 (128) of every row. Line 2:
        ' column 4 lights rows 0 and 6 (41h), which become bit 3 (8) of those rows.
        Dim font As New List(Of String) From {"7F,00,00,00,00", "00, 00, 00, 00, 41"}
        font.AddRange(Enumerable.Repeat("00,00,00,00,00", 94))
        File.WriteAllLines("F:\ASCII1.txt", font)
        Using form As Form1 = NewForm()
            form.CreatLibFile()
        End Using
        Dim result As String() = File.ReadAllLines("f:\result.txt")
        Assert.Equal(96 * 8, result.Length)
        Assert.Equal(Enumerable.Range(0, 7).Select(Function(r) """PicLib(1," & r & ")=128""").Concat({"80,80,80,80,80,80,80"}), result.Take(8))
        Assert.Equal({"""PicLib(2,0)=8""", """PicLib(2,1)=0""", """PicLib(2,6)=8""", "8,0,0,0,0,0,8"}, {result(8), result(9), result(14), result(15)})
        Assert.Equal("0,0,0,0,0,0,0", result(96 * 8 - 1))
    End Sub

End Class
