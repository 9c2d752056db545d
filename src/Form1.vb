' Runs a borderless form whose background color is made transparent, draws the text typed in Text2
' in a 5-by-7 dot font, and writes the packed bitmap to every serial port that opens. It can also
' send the local hour and minute. Label3_Click drives the main path: GetPicLib fills the shared
' PicLib table, the text is packed 6 bits per character into showdata, Combo1_DropDown rescans
' COM1 to COM99, and MSComm1 is opened, written and closed for each listed port. Both send
' handlers depend on Combo1 holding 'Auto' at index 0 followed by 'COMn' entries. Timer1_Tick and
' tickCount serve only the wait in Label3_Click. CreatLibFile turns a column-based hex font file
' into the row values that GetPicLib holds.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class Form1
    Inherits System.Windows.Forms.Form

    ' 声明这个过程以支持拖动无窗口体的窗体
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
    Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Private Declare Function SetLayeredWindowAttributes Lib "user32" (ByVal hWnd As Integer, ByVal crKey As Integer, ByVal bAlpha As Byte, ByVal dwFlags As Integer) As Integer
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As VariantType) As Integer
    Private Declare Function Shell_NotifyIcon Lib "shell32.dll" Alias "Shell_NotifyIconA" (ByVal dwMessage As Integer, ByRef lpData As NOTIFYICONDATA) As Integer

    Private Declare Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' WS_EX_LAYERED must be in the window's extended style before SetLayeredWindowAttributes has
    ''' any effect, and GWL_EXSTYLE selects that style word for GetWindowLong and SetWindowLong.
    ''' </summary>
    Const WS_EX_LAYERED As Integer = &H80000
    Const GWL_EXSTYLE As Short = (-20)
    Const LWA_ALPHA As Integer = &H2
    Const LWA_COLORKEY As Integer = &H1
    'Integer to control sliding of the window
    Const WM_SYSCOMMAND As Integer = &H112
    ''' <summary>
    ''' SC_MOVE plus HTCAPTION is &amp;HF012, the value both drag handlers pass as wParam to start a
    ''' system move of the window.
    ''' </summary>
    Const SC_MOVE As Integer = &HF010
    Const WM_NCLBUTTONDOWN As Integer = &HA1
    Const HTCAPTION As Short = 2

    'Internal use
    ' 常数，使用 Shell_NotifyIcon 在 NotifyIcon 的一部分。
    Private Const NIM_ADD As Integer = &H0
    Private Const NIM_DELETE As Integer = &H2
    Private Const NIM_MODIFY As Integer = &H1
    Private Const WM_MOUSEMOVE As Integer = &H200
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_LBUTTONUP As Integer = &H202
    Private Const HWND_TOPMOST As Short = -1
    Private Const SWP_SHOWWINDOW As Integer = &H40
    Private Const WM_RBUTTONUP As Integer = &H205

    ''' <summary>
    ''' Mirrors the ANSI notify-icon structure used by Shell_NotifyIconA. The MarshalAs ByValArray
    ''' sizes make the three text buffers inline arrays of 128, 256 and 64 characters.
    ''' </summary>
    Private Structure NOTIFYICONDATA
        Public cbSize As Integer
        Public hWnd As Integer
        Public uId As Integer
        Public uFlags As Integer
        Public uCallBackMessage As Integer
        Public hIcon As Integer
        <VBFixedString(128), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=128)> Public szTip() As Char
        Public dwState As Integer
        Public dwStateMask As Integer
        <VBFixedString(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=256)> Public szInfo() As Char
        Public uTimeoutOrVersion As Integer
        <VBFixedString(64), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=64)> Public szInfoTitle() As Char
        Public dwInfoFlags As Integer
    End Structure

    ' 常数，指示在气球工具提示标题的图标。
    Private Const NIIF_INFO As Integer = &H1
    ' 控制面的切入和退出的标志。
    Private Const NIF_INFO As Integer = &H10
    Private Const NIF_STATE As Integer = &H8
    ' 存储的信息的标志。
    Private Const NIF_MESSAGE As Integer = &H1
    Private Const NIF_ICON As Integer = &H2
    Private Const NIF_TIP As Integer = &H4

    '变量声明
    Dim restoreTime As Date
    Dim myData1 As NOTIFYICONDATA
    ''' <summary>
    ''' Indexed as PicLib(code - 31, row), so codes 32 to 127 map to 1 to 96, and rows 0 to 6 are
    ''' the seven dot rows. Each row uses bits 7 to 3 for five dots, with the left dot in bit 7, and
    ''' bits 2 to 0 stay clear. Only those indexes are assigned.
    ''' </summary>
    Dim PicLib(96, 8) As Byte
    ''' <summary>
    ''' Counted up by Timer1_Tick and reset to 0 by Label3_Click before each wait. A Short is ample
    ''' because the wait stops at 10.
    ''' </summary>
    Dim tickCount As Short

    ''' <summary>
    ''' Lets the user drag the form from any point of its client area. Releasing the mouse capture
    ''' that Windows Forms takes on button down lets the WM_SYSCOMMAND move request run the system's
    ''' own drag loop, which returns when the button is released.
    ''' </summary>
    Private Sub Form1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_SYSCOMMAND, &HF012, 0)
    End Sub

    ''' <summary>
    ''' Reads the input file in groups of 96 lines, one per character code from 32 upward. Each line
    ''' holds at least five comma-separated hex numbers, which are dot columns with bit n as row n.
    ''' It transposes them into seven row bytes, with column 0 going to bit 7 and column 4 to bit 3,
    ''' and writes each value both as a PicLib assignment line and as a comma-separated hex line.
    ''' Example: columns 3E,51,49,45,3E give row 0 = 64+32+16 = 112 and row 1 = 128+8 = 136.
    ''' </summary>
    Sub CreatLibFile()
        Dim tempresult(96, 8) As Byte, temp1 As Short
        Dim temp2, acc1 As Object
        Dim acc As String
        Dim temp3 As Object, temp4(96) As String

        FileOpen(1, "F:\ASCII1.txt", OpenMode.Input)
        FileOpen(2, "f:\result.txt", OpenMode.Output)

        ' The inner loop reads 96 lines without checking EOF, so the input must hold a whole
        ' number of 96-line groups. Each further group rewrites the same tempresult slots and
        ' appends another 96 entries to the output.
        Do While EOF(1) = False
            temp1 = 1
            Do While temp1 <= 96
                temp4(temp1) = LineInput(1)
                temp3 = Split(temp4(temp1), ",")
                ' Clears the row bytes of this slot, because the loop below only adds to
                ' tempresult and a later group reuses the slot.
                For acc1 = 0 To 6
                    tempresult(temp1, acc1) = 0
                Next acc1
                For temp2 = 0 To 4
                    For acc1 = 0 To 6
                        ' For column temp2 and row acc1, integer-dividing the column value by 2 ^
                        ' acc1 and taking Mod 2 extracts bit acc1, which is then weighted by 2 ^
                        ' (7 - temp2). Trim strips spaces around each field before the &h prefix
                        ' is added.
                        tempresult(temp1, acc1) = tempresult(temp1, acc1) + 2 ^ (7 - temp2) * ((Int(CDbl("&h" & Trim(temp3(temp2)))) \ 2 ^ acc1) Mod 2)
                    Next acc1
                Next temp2
                acc = ""
                For temp2 = 0 To 6
                    acc = acc & Hex(tempresult(temp1, temp2))
                    If temp2 <> 6 Then acc = acc & ","
                    ' WriteLine wraps a string in quotes, so each assignment line in the output is
                    ' quoted. PrintLine below writes the hex list without quotes.
                    WriteLine(2, "PicLib(" & temp1 & "," & temp2 & ")=" & tempresult(temp1, temp2))
                Next temp2
                PrintLine(2, acc)
                temp1 = temp1 + 1
            Loop
        Loop
        FileClose(1)
        FileClose(2)
    End Sub

    ''' <summary>
    ''' Fills PicLib with a fixed 5-by-7 dot font. Label3_Click calls it before every send, and the
    ''' values are constants, so repeated calls rewrite the same bytes. Bits 2 to 0 of every value
    ''' are 0, so when characters are packed 6 bits apart, bit 2 leaves a blank column between
    ''' neighbours.
    ''' </summary>
    Sub GetPicLib()

        ' Index 1 is code 32, the space. Label3_Click also uses it for any character outside 32 to
        ' 127.
        PicLib(1, 0) = 0 : PicLib(1, 1) = 0 : PicLib(1, 2) = 0 : PicLib(1, 3) = 0 : PicLib(1, 4) = 0 : PicLib(1, 5) = 0 : PicLib(1, 6) = 0
        PicLib(2, 0) = 32 : PicLib(2, 1) = 32 : PicLib(2, 2) = 32 : PicLib(2, 3) = 32 : PicLib(2, 4) = 32 : PicLib(2, 5) = 0 : PicLib(2, 6) = 32
        PicLib(3, 0) = 80 : PicLib(3, 1) = 80 : PicLib(3, 2) = 80 : PicLib(3, 3) = 0 : PicLib(3, 4) = 0 : PicLib(3, 5) = 0 : PicLib(3, 6) = 0
        PicLib(4, 0) = 80 : PicLib(4, 1) = 80 : PicLib(4, 2) = 248 : PicLib(4, 3) = 80 : PicLib(4, 4) = 248 : PicLib(4, 5) = 80 : PicLib(4, 6) = 80
        PicLib(5, 0) = 32 : PicLib(5, 1) = 120 : PicLib(5, 2) = 160 : PicLib(5, 3) = 80 : PicLib(5, 4) = 8 : PicLib(5, 5) = 208 : PicLib(5, 6) = 0
        PicLib(6, 0) = 192 : PicLib(6, 1) = 200 : PicLib(6, 2) = 16 : PicLib(6, 3) = 32 : PicLib(6, 4) = 64 : PicLib(6, 5) = 152 : PicLib(6, 6) = 24
        PicLib(7, 0) = 224 : PicLib(7, 1) = 144 : PicLib(7, 2) = 160 : PicLib(7, 3) = 64 : PicLib(7, 4) = 168 : PicLib(7, 5) = 144 : PicLib(7, 6) = 104
        PicLib(8, 0) = 96 : PicLib(8, 1) = 32 : PicLib(8, 2) = 64 : PicLib(8, 3) = 0 : PicLib(8, 4) = 0 : PicLib(8, 5) = 0 : PicLib(8, 6) = 0
        PicLib(9, 0) = 16 : PicLib(9, 1) = 32 : PicLib(9, 2) = 64 : PicLib(9, 3) = 64 : PicLib(9, 4) = 64 : PicLib(9, 5) = 32 : PicLib(9, 6) = 16
        PicLib(10, 0) = 64 : PicLib(10, 1) = 32 : PicLib(10, 2) = 16 : PicLib(10, 3) = 16 : PicLib(10, 4) = 16 : PicLib(10, 5) = 32 : PicLib(10, 6) = 64
        PicLib(11, 0) = 0 : PicLib(11, 1) = 80 : PicLib(11, 2) = 32 : PicLib(11, 3) = 248 : PicLib(11, 4) = 32 : PicLib(11, 5) = 80 : PicLib(11, 6) = 0
        PicLib(12, 0) = 0 : PicLib(12, 1) = 32 : PicLib(12, 2) = 32 : PicLib(12, 3) = 248 : PicLib(12, 4) = 32 : PicLib(12, 5) = 32 : PicLib(12, 6) = 0
        PicLib(13, 0) = 0 : PicLib(13, 1) = 0 : PicLib(13, 2) = 0 : PicLib(13, 3) = 0 : PicLib(13, 4) = 96 : PicLib(13, 5) = 32 : PicLib(13, 6) = 64
        PicLib(14, 0) = 0 : PicLib(14, 1) = 0 : PicLib(14, 2) = 0 : PicLib(14, 3) = 248 : PicLib(14, 4) = 0 : PicLib(14, 5) = 0 : PicLib(14, 6) = 0
        PicLib(15, 0) = 0 : PicLib(15, 1) = 0 : PicLib(15, 2) = 0 : PicLib(15, 3) = 0 : PicLib(15, 4) = 0 : PicLib(15, 5) = 96 : PicLib(15, 6) = 96
        PicLib(16, 0) = 0 : PicLib(16, 1) = 8 : PicLib(16, 2) = 16 : PicLib(16, 3) = 32 : PicLib(16, 4) = 64 : PicLib(16, 5) = 128 : PicLib(16, 6) = 0
        PicLib(17, 0) = 112 : PicLib(17, 1) = 136 : PicLib(17, 2) = 152 : PicLib(17, 3) = 168 : PicLib(17, 4) = 200 : PicLib(17, 5) = 136 : PicLib(17, 6) = 112
        PicLib(18, 0) = 32 : PicLib(18, 1) = 96 : PicLib(18, 2) = 32 : PicLib(18, 3) = 32 : PicLib(18, 4) = 32 : PicLib(18, 5) = 32 : PicLib(18, 6) = 112
        PicLib(19, 0) = 112 : PicLib(19, 1) = 136 : PicLib(19, 2) = 8 : PicLib(19, 3) = 16 : PicLib(19, 4) = 32 : PicLib(19, 5) = 64 : PicLib(19, 6) = 248
        PicLib(20, 0) = 248 : PicLib(20, 1) = 16 : PicLib(20, 2) = 32 : PicLib(20, 3) = 16 : PicLib(20, 4) = 8 : PicLib(20, 5) = 136 : PicLib(20, 6) = 112
        PicLib(21, 0) = 16 : PicLib(21, 1) = 48 : PicLib(21, 2) = 80 : PicLib(21, 3) = 144 : PicLib(21, 4) = 248 : PicLib(21, 5) = 16 : PicLib(21, 6) = 16
        PicLib(22, 0) = 248 : PicLib(22, 1) = 128 : PicLib(22, 2) = 240 : PicLib(22, 3) = 8 : PicLib(22, 4) = 8 : PicLib(22, 5) = 136 : PicLib(22, 6) = 112
        PicLib(23, 0) = 48 : PicLib(23, 1) = 64 : PicLib(23, 2) = 128 : PicLib(23, 3) = 240 : PicLib(23, 4) = 136 : PicLib(23, 5) = 136 : PicLib(23, 6) = 112
        PicLib(24, 0) = 248 : PicLib(24, 1) = 8 : PicLib(24, 2) = 16 : PicLib(24, 3) = 32 : PicLib(24, 4) = 64 : PicLib(24, 5) = 64 : PicLib(24, 6) = 64
        PicLib(25, 0) = 112 : PicLib(25, 1) = 136 : PicLib(25, 2) = 136 : PicLib(25, 3) = 112 : PicLib(25, 4) = 136 : PicLib(25, 5) = 136 : PicLib(25, 6) = 112
        PicLib(26, 0) = 112 : PicLib(26, 1) = 136 : PicLib(26, 2) = 136 : PicLib(26, 3) = 120 : PicLib(26, 4) = 8 : PicLib(26, 5) = 16 : PicLib(26, 6) = 96
        PicLib(27, 0) = 0 : PicLib(27, 1) = 96 : PicLib(27, 2) = 96 : PicLib(27, 3) = 0 : PicLib(27, 4) = 96 : PicLib(27, 5) = 96 : PicLib(27, 6) = 0
        PicLib(28, 0) = 0 : PicLib(28, 1) = 96 : PicLib(28, 2) = 96 : PicLib(28, 3) = 0 : PicLib(28, 4) = 96 : PicLib(28, 5) = 32 : PicLib(28, 6) = 64
        PicLib(29, 0) = 8 : PicLib(29, 1) = 16 : PicLib(29, 2) = 32 : PicLib(29, 3) = 64 : PicLib(29, 4) = 32 : PicLib(29, 5) = 16 : PicLib(29, 6) = 8
        PicLib(30, 0) = 0 : PicLib(30, 1) = 0 : PicLib(30, 2) = 248 : PicLib(30, 3) = 0 : PicLib(30, 4) = 248 : PicLib(30, 5) = 0 : PicLib(30, 6) = 0
        PicLib(31, 0) = 128 : PicLib(31, 1) = 64 : PicLib(31, 2) = 32 : PicLib(31, 3) = 16 : PicLib(31, 4) = 32 : PicLib(31, 5) = 64 : PicLib(31, 6) = 128
        PicLib(32, 0) = 112 : PicLib(32, 1) = 136 : PicLib(32, 2) = 8 : PicLib(32, 3) = 16 : PicLib(32, 4) = 32 : PicLib(32, 5) = 0 : PicLib(32, 6) = 32
        PicLib(33, 0) = 112 : PicLib(33, 1) = 136 : PicLib(33, 2) = 8 : PicLib(33, 3) = 104 : PicLib(33, 4) = 168 : PicLib(33, 5) = 168 : PicLib(33, 6) = 112
        PicLib(34, 0) = 112 : PicLib(34, 1) = 136 : PicLib(34, 2) = 136 : PicLib(34, 3) = 136 : PicLib(34, 4) = 248 : PicLib(34, 5) = 136 : PicLib(34, 6) = 136
        PicLib(35, 0) = 240 : PicLib(35, 1) = 136 : PicLib(35, 2) = 136 : PicLib(35, 3) = 240 : PicLib(35, 4) = 136 : PicLib(35, 5) = 136 : PicLib(35, 6) = 240
        PicLib(36, 0) = 112 : PicLib(36, 1) = 136 : PicLib(36, 2) = 128 : PicLib(36, 3) = 128 : PicLib(36, 4) = 128 : PicLib(36, 5) = 136 : PicLib(36, 6) = 112
        PicLib(37, 0) = 224 : PicLib(37, 1) = 144 : PicLib(37, 2) = 136 : PicLib(37, 3) = 136 : PicLib(37, 4) = 136 : PicLib(37, 5) = 144 : PicLib(37, 6) = 224
        PicLib(38, 0) = 248 : PicLib(38, 1) = 128 : PicLib(38, 2) = 128 : PicLib(38, 3) = 240 : PicLib(38, 4) = 128 : PicLib(38, 5) = 128 : PicLib(38, 6) = 248
        PicLib(39, 0) = 248 : PicLib(39, 1) = 128 : PicLib(39, 2) = 128 : PicLib(39, 3) = 224 : PicLib(39, 4) = 128 : PicLib(39, 5) = 128 : PicLib(39, 6) = 128
        PicLib(40, 0) = 112 : PicLib(40, 1) = 136 : PicLib(40, 2) = 128 : PicLib(40, 3) = 128 : PicLib(40, 4) = 152 : PicLib(40, 5) = 136 : PicLib(40, 6) = 112
        PicLib(41, 0) = 136 : PicLib(41, 1) = 136 : PicLib(41, 2) = 136 : PicLib(41, 3) = 248 : PicLib(41, 4) = 136 : PicLib(41, 5) = 136 : PicLib(41, 6) = 136
        PicLib(42, 0) = 112 : PicLib(42, 1) = 32 : PicLib(42, 2) = 32 : PicLib(42, 3) = 32 : PicLib(42, 4) = 32 : PicLib(42, 5) = 32 : PicLib(42, 6) = 112
        PicLib(43, 0) = 56 : PicLib(43, 1) = 16 : PicLib(43, 2) = 16 : PicLib(43, 3) = 16 : PicLib(43, 4) = 16 : PicLib(43, 5) = 144 : PicLib(43, 6) = 96
        PicLib(44, 0) = 136 : PicLib(44, 1) = 144 : PicLib(44, 2) = 160 : PicLib(44, 3) = 192 : PicLib(44, 4) = 160 : PicLib(44, 5) = 144 : PicLib(44, 6) = 136
        PicLib(45, 0) = 128 : PicLib(45, 1) = 128 : PicLib(45, 2) = 128 : PicLib(45, 3) = 128 : PicLib(45, 4) = 128 : PicLib(45, 5) = 128 : PicLib(45, 6) = 248
        PicLib(46, 0) = 136 : PicLib(46, 1) = 216 : PicLib(46, 2) = 168 : PicLib(46, 3) = 136 : PicLib(46, 4) = 136 : PicLib(46, 5) = 136 : PicLib(46, 6) = 136
        PicLib(47, 0) = 136 : PicLib(47, 1) = 136 : PicLib(47, 2) = 200 : PicLib(47, 3) = 168 : PicLib(47, 4) = 152 : PicLib(47, 5) = 136 : PicLib(47, 6) = 136
        PicLib(48, 0) = 112 : PicLib(48, 1) = 136 : PicLib(48, 2) = 136 : PicLib(48, 3) = 136 : PicLib(48, 4) = 136 : PicLib(48, 5) = 136 : PicLib(48, 6) = 112
        PicLib(49, 0) = 240 : PicLib(49, 1) = 136 : PicLib(49, 2) = 136 : PicLib(49, 3) = 240 : PicLib(49, 4) = 128 : PicLib(49, 5) = 128 : PicLib(49, 6) = 128
        PicLib(50, 0) = 112 : PicLib(50, 1) = 136 : PicLib(50, 2) = 136 : PicLib(50, 3) = 136 : PicLib(50, 4) = 168 : PicLib(50, 5) = 144 : PicLib(50, 6) = 104
        PicLib(51, 0) = 240 : PicLib(51, 1) = 136 : PicLib(51, 2) = 136 : PicLib(51, 3) = 240 : PicLib(51, 4) = 160 : PicLib(51, 5) = 144 : PicLib(51, 6) = 136
        PicLib(52, 0) = 120 : PicLib(52, 1) = 128 : PicLib(52, 2) = 128 : PicLib(52, 3) = 112 : PicLib(52, 4) = 8 : PicLib(52, 5) = 8 : PicLib(52, 6) = 240
        PicLib(53, 0) = 248 : PicLib(53, 1) = 32 : PicLib(53, 2) = 32 : PicLib(53, 3) = 32 : PicLib(53, 4) = 32 : PicLib(53, 5) = 32 : PicLib(53, 6) = 32
        PicLib(54, 0) = 136 : PicLib(54, 1) = 136 : PicLib(54, 2) = 136 : PicLib(54, 3) = 136 : PicLib(54, 4) = 136 : PicLib(54, 5) = 136 : PicLib(54, 6) = 112
        PicLib(55, 0) = 136 : PicLib(55, 1) = 136 : PicLib(55, 2) = 136 : PicLib(55, 3) = 136 : PicLib(55, 4) = 136 : PicLib(55, 5) = 80 : PicLib(55, 6) = 32
        PicLib(56, 0) = 136 : PicLib(56, 1) = 136 : PicLib(56, 2) = 136 : PicLib(56, 3) = 168 : PicLib(56, 4) = 168 : PicLib(56, 5) = 216 : PicLib(56, 6) = 136
        PicLib(57, 0) = 136 : PicLib(57, 1) = 136 : PicLib(57, 2) = 80 : PicLib(57, 3) = 32 : PicLib(57, 4) = 80 : PicLib(57, 5) = 136 : PicLib(57, 6) = 136
        PicLib(58, 0) = 136 : PicLib(58, 1) = 136 : PicLib(58, 2) = 80 : PicLib(58, 3) = 32 : PicLib(58, 4) = 32 : PicLib(58, 5) = 32 : PicLib(58, 6) = 32
        PicLib(59, 0) = 248 : PicLib(59, 1) = 8 : PicLib(59, 2) = 16 : PicLib(59, 3) = 32 : PicLib(59, 4) = 64 : PicLib(59, 5) = 128 : PicLib(59, 6) = 248
        PicLib(60, 0) = 56 : PicLib(60, 1) = 32 : PicLib(60, 2) = 32 : PicLib(60, 3) = 32 : PicLib(60, 4) = 32 : PicLib(60, 5) = 32 : PicLib(60, 6) = 56
        PicLib(61, 0) = 0 : PicLib(61, 1) = 128 : PicLib(61, 2) = 64 : PicLib(61, 3) = 32 : PicLib(61, 4) = 16 : PicLib(61, 5) = 8 : PicLib(61, 6) = 0
        PicLib(62, 0) = 224 : PicLib(62, 1) = 32 : PicLib(62, 2) = 32 : PicLib(62, 3) = 32 : PicLib(62, 4) = 32 : PicLib(62, 5) = 32 : PicLib(62, 6) = 224
        PicLib(63, 0) = 32 : PicLib(63, 1) = 80 : PicLib(63, 2) = 136 : PicLib(63, 3) = 0 : PicLib(63, 4) = 0 : PicLib(63, 5) = 0 : PicLib(63, 6) = 0
        PicLib(64, 0) = 0 : PicLib(64, 1) = 0 : PicLib(64, 2) = 0 : PicLib(64, 3) = 0 : PicLib(64, 4) = 0 : PicLib(64, 5) = 0 : PicLib(64, 6) = 248
        PicLib(65, 0) = 64 : PicLib(65, 1) = 32 : PicLib(65, 2) = 16 : PicLib(65, 3) = 0 : PicLib(65, 4) = 0 : PicLib(65, 5) = 0 : PicLib(65, 6) = 0
        PicLib(66, 0) = 0 : PicLib(66, 1) = 0 : PicLib(66, 2) = 112 : PicLib(66, 3) = 8 : PicLib(66, 4) = 120 : PicLib(66, 5) = 136 : PicLib(66, 6) = 120
        PicLib(67, 0) = 128 : PicLib(67, 1) = 128 : PicLib(67, 2) = 176 : PicLib(67, 3) = 200 : PicLib(67, 4) = 136 : PicLib(67, 5) = 136 : PicLib(67, 6) = 240
        PicLib(68, 0) = 0 : PicLib(68, 1) = 0 : PicLib(68, 2) = 112 : PicLib(68, 3) = 128 : PicLib(68, 4) = 128 : PicLib(68, 5) = 136 : PicLib(68, 6) = 112
        PicLib(69, 0) = 8 : PicLib(69, 1) = 8 : PicLib(69, 2) = 104 : PicLib(69, 3) = 152 : PicLib(69, 4) = 136 : PicLib(69, 5) = 136 : PicLib(69, 6) = 120
        PicLib(70, 0) = 0 : PicLib(70, 1) = 0 : PicLib(70, 2) = 112 : PicLib(70, 3) = 136 : PicLib(70, 4) = 248 : PicLib(70, 5) = 128 : PicLib(70, 6) = 112
        PicLib(71, 0) = 48 : PicLib(71, 1) = 72 : PicLib(71, 2) = 64 : PicLib(71, 3) = 224 : PicLib(71, 4) = 64 : PicLib(71, 5) = 64 : PicLib(71, 6) = 64
        PicLib(72, 0) = 0 : PicLib(72, 1) = 0 : PicLib(72, 2) = 120 : PicLib(72, 3) = 136 : PicLib(72, 4) = 120 : PicLib(72, 5) = 8 : PicLib(72, 6) = 48
        PicLib(73, 0) = 128 : PicLib(73, 1) = 128 : PicLib(73, 2) = 176 : PicLib(73, 3) = 200 : PicLib(73, 4) = 136 : PicLib(73, 5) = 136 : PicLib(73, 6) = 136
        PicLib(74, 0) = 32 : PicLib(74, 1) = 0 : PicLib(74, 2) = 96 : PicLib(74, 3) = 32 : PicLib(74, 4) = 32 : PicLib(74, 5) = 32 : PicLib(74, 6) = 112
        PicLib(75, 0) = 16 : PicLib(75, 1) = 0 : PicLib(75, 2) = 48 : PicLib(75, 3) = 16 : PicLib(75, 4) = 16 : PicLib(75, 5) = 144 : PicLib(75, 6) = 96
        PicLib(76, 0) = 64 : PicLib(76, 1) = 64 : PicLib(76, 2) = 72 : PicLib(76, 3) = 80 : PicLib(76, 4) = 96 : PicLib(76, 5) = 80 : PicLib(76, 6) = 72
        PicLib(77, 0) = 96 : PicLib(77, 1) = 32 : PicLib(77, 2) = 32 : PicLib(77, 3) = 32 : PicLib(77, 4) = 32 : PicLib(77, 5) = 32 : PicLib(77, 6) = 112
        PicLib(78, 0) = 0 : PicLib(78, 1) = 0 : PicLib(78, 2) = 208 : PicLib(78, 3) = 168 : PicLib(78, 4) = 168 : PicLib(78, 5) = 136 : PicLib(78, 6) = 136
        PicLib(79, 0) = 0 : PicLib(79, 1) = 0 : PicLib(79, 2) = 176 : PicLib(79, 3) = 200 : PicLib(79, 4) = 136 : PicLib(79, 5) = 136 : PicLib(79, 6) = 136
        PicLib(80, 0) = 0 : PicLib(80, 1) = 0 : PicLib(80, 2) = 112 : PicLib(80, 3) = 136 : PicLib(80, 4) = 136 : PicLib(80, 5) = 136 : PicLib(80, 6) = 112
        PicLib(81, 0) = 0 : PicLib(81, 1) = 0 : PicLib(81, 2) = 240 : PicLib(81, 3) = 136 : PicLib(81, 4) = 240 : PicLib(81, 5) = 128 : PicLib(81, 6) = 128
        PicLib(82, 0) = 0 : PicLib(82, 1) = 0 : PicLib(82, 2) = 104 : PicLib(82, 3) = 152 : PicLib(82, 4) = 120 : PicLib(82, 5) = 8 : PicLib(82, 6) = 8
        PicLib(83, 0) = 0 : PicLib(83, 1) = 0 : PicLib(83, 2) = 176 : PicLib(83, 3) = 200 : PicLib(83, 4) = 128 : PicLib(83, 5) = 128 : PicLib(83, 6) = 128
        PicLib(84, 0) = 0 : PicLib(84, 1) = 0 : PicLib(84, 2) = 112 : PicLib(84, 3) = 128 : PicLib(84, 4) = 112 : PicLib(84, 5) = 8 : PicLib(84, 6) = 240
        PicLib(85, 0) = 64 : PicLib(85, 1) = 64 : PicLib(85, 2) = 224 : PicLib(85, 3) = 64 : PicLib(85, 4) = 64 : PicLib(85, 5) = 72 : PicLib(85, 6) = 48
        PicLib(86, 0) = 0 : PicLib(86, 1) = 0 : PicLib(86, 2) = 136 : PicLib(86, 3) = 136 : PicLib(86, 4) = 136 : PicLib(86, 5) = 152 : PicLib(86, 6) = 104
        PicLib(87, 0) = 0 : PicLib(87, 1) = 0 : PicLib(87, 2) = 136 : PicLib(87, 3) = 136 : PicLib(87, 4) = 136 : PicLib(87, 5) = 80 : PicLib(87, 6) = 32
        PicLib(88, 0) = 0 : PicLib(88, 1) = 0 : PicLib(88, 2) = 136 : PicLib(88, 3) = 136 : PicLib(88, 4) = 168 : PicLib(88, 5) = 168 : PicLib(88, 6) = 80
        PicLib(89, 0) = 0 : PicLib(89, 1) = 0 : PicLib(89, 2) = 136 : PicLib(89, 3) = 80 : PicLib(89, 4) = 32 : PicLib(89, 5) = 80 : PicLib(89, 6) = 136
        PicLib(90, 0) = 0 : PicLib(90, 1) = 0 : PicLib(90, 2) = 136 : PicLib(90, 3) = 136 : PicLib(90, 4) = 120 : PicLib(90, 5) = 8 : PicLib(90, 6) = 112
        PicLib(91, 0) = 0 : PicLib(91, 1) = 0 : PicLib(91, 2) = 248 : PicLib(91, 3) = 16 : PicLib(91, 4) = 32 : PicLib(91, 5) = 64 : PicLib(91, 6) = 248
        PicLib(92, 0) = 16 : PicLib(92, 1) = 32 : PicLib(92, 2) = 32 : PicLib(92, 3) = 64 : PicLib(92, 4) = 32 : PicLib(92, 5) = 32 : PicLib(92, 6) = 16
        PicLib(93, 0) = 32 : PicLib(93, 1) = 32 : PicLib(93, 2) = 32 : PicLib(93, 3) = 32 : PicLib(93, 4) = 32 : PicLib(93, 5) = 32 : PicLib(93, 6) = 32
        PicLib(94, 0) = 64 : PicLib(94, 1) = 32 : PicLib(94, 2) = 32 : PicLib(94, 3) = 16 : PicLib(94, 4) = 32 : PicLib(94, 5) = 32 : PicLib(94, 6) = 64
        PicLib(95, 0) = 64 : PicLib(95, 1) = 168 : PicLib(95, 2) = 16 : PicLib(95, 3) = 0 : PicLib(95, 4) = 0 : PicLib(95, 5) = 0 : PicLib(95, 6) = 0
        ' Index 96 is code 127, the highest code Label3_Click accepts.
        PicLib(96, 0) = 248 : PicLib(96, 1) = 248 : PicLib(96, 2) = 248 : PicLib(96, 3) = 248 : PicLib(96, 4) = 248 : PicLib(96, 5) = 248 : PicLib(96, 6) = 248 'white all
    End Sub

    ''' <summary>
    ''' Rebuilds the port list by trying to open COM1 to COM99 in turn and adding 'COMn' for each
    ''' port that opens, after a first 'Auto' entry. On Error Resume Next turns a failed PortOpen
    ''' into an Err value instead of an exception, so ports that are missing or held by another
    ''' program are skipped. Label3_Click and Label4_Click call this directly and read items from
    ''' index 1, so 'Auto' must stay at index 0.
    ''' </summary>
    Private Sub Combo1_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.DropDown
        On Error Resume Next
        Dim X, Y As Object
        Combo1.Items.Clear()
        Combo1.Items.Add("Auto")
        Y = 0
        For X = 1 To 99
            MSComm1.CommPort = X
            ' Clearing Err before each attempt keeps an error left from the previous port from
            ' being read as a failure of this one.
            Err.Clear()
            MSComm1.PortOpen = True
            If Err.Number = 0 Then
                Combo1.Items.Add("COM" & X)
            End If
            Err.Clear()
            ' Closing right away leaves the port free for the send handlers, which reopen it.
            ' Closing a port that failed to open only sets Err, which is not read.
            MSComm1.PortOpen = False
        Next X
    End Sub


    ''' <summary>
    ''' Makes the background disappear. The form is painted in OLE color &amp;HFF0101, and the same
    ''' value is set as the layered window's color key, so every pixel of exactly that color is not
    ''' drawn. Controls and pixels of any other color stay visible.
    ''' </summary>
    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lStyle As Integer
        System.Windows.Forms.Application.DoEvents()


        ' FromOle reads the value as BGR, the same byte order as the COLORREF key below, so both
        ' name red 1, green 1, blue 255. If the two values differed, the background would stay
        ' visible.
        BackColor = System.Drawing.ColorTranslator.FromOle(&HFF0101) ' 背景色

        ' 顺序设置的半透明样式和颜色
        lStyle = GetWindowLong(Me.Handle.ToInt32, GWL_EXSTYLE)
        lStyle = lStyle Or WS_EX_LAYERED
        SetWindowLong(Me.Handle.ToInt32, GWL_EXSTYLE, lStyle)
        ' With only LWA_COLORKEY in the flags, the alpha argument of 0 is ignored, so the rest of
        ' the form stays opaque.
        SetLayeredWindowAttributes(Me.Handle.ToInt32, &HFF0101, 0, LWA_COLORKEY)
        Me.Show()

    End Sub

    ''' <summary>
    ''' End terminates the whole program at once when this form closes.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    ''' <summary>
    ''' Renders Text2 in the PicLib font and packs it into 12 rows of rowLength bytes. It sends the
    ''' result to every serial port that opens: first banxin, then a short wait, then the 42-byte
    ''' header, then the rows.
    ''' </summary>
    Private Sub Label3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label3.Click

        Dim charCode As Short
        Dim senddata(6) As Byte
        Dim banxin(4) As Byte, temp2 As Object, header(41) As Byte
        Dim headerText As Object, rowLength As Short
        Dim headerParts, acc1 As Object
        Dim temp_length As Short
        Dim showdata(,) As Byte
        Dim bitOffset As Short, b As Object, a$
        Dim Showresult() As Byte


        If Trim(Text2.Text) = "" Then
            MsgBox("请输出发送内容！", MsgBoxStyle.Information, "LEPOW温馨提示")
            Label2.Text = "系统状态：未撰写发送内容！"
            Exit Sub
        End If

        ' Disabled for the whole send because the DoEvents calls below process clicks. A second
        ' click could otherwise start another send while MSComm1 is open.
        Label3.Enabled = False
        Label2.Text = "系统状态：显示内容发送中，请稍候！"
        ' These five bytes are written first to each port, before the wait and the header.
        banxin(0) = &H48
        banxin(1) = &H65
        banxin(2) = &H6C
        banxin(3) = &H6C
        banxin(4) = &H6F
        ' Splitting on single spaces must give exactly 42 tokens for indexes 0 to 41. header(13)
        ' is overwritten with rowLength further down; Label4_Click builds a similar header that
        ' differs at that position.
        headerText = "00 04 11 22 33 44 55 66 77 00 08 00 00 04 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00"
        headerParts = Split(headerText, Delimiter:=" ")
        For acc1 = 0 To 41
            ' Val with the &H prefix reads each token as hexadecimal, e.g. "11" gives 17.
            header(acc1) = Val("&H" & headerParts(acc1))
        Next
        GetPicLib()
        a$ = Text2.Text
        temp_length = Len(a$)
        ' Only warns, and only once at the first offending character. The replacement by a space
        ' happens per character in the packing loop.
        For acc1 = 1 To temp_length
            If Asc(Mid(a$, acc1, 1)) > &H7F Or Asc(Mid(a$, acc1, 1)) < &H20 Then
                MsgBox("发送数据中包括了部分无法显示的字符，将用空格替代！", MsgBoxStyle.Information, "LEPOW温馨提示")
                Exit For
            End If
        Next
        ' With this cap, rowLength is at most 200 * 6 / 8 = 150, which still fits in the single
        ' header byte header(13).
        If temp_length > 200 Then
            MsgBox("数据长度为" & temp_length & "超过200的部分将不被显示！", MsgBoxStyle.Information, "LEPOW温馨提示")
            temp_length = 200
        End If
        ' rowLength is the number of bytes needed for 6 bits per character, rounded up. Example: 5
        ' characters are 30 bits, and 30 \ 8 = 3 with remainder 6, so rowLength becomes 4.
        rowLength = temp_length * 6 \ 8
        If (temp_length * 6 Mod 8) <> 0 Then
            rowLength = rowLength + 1
        End If
        ' Only rows 0 to 6 are ever filled. Rows 7 to 11 stay zero but are still sent, because the
        ' send loop writes 12 rows of rowLength bytes each.
        ReDim showdata(12, rowLength)
        ' bitOffset is the bit position, counted down from bit 7, where the next character starts
        ' in byte b. b is the byte column, shared by all rows.
        bitOffset = 0
        b = 0
        For acc1 = 1 To temp_length
            ' A negative bitOffset means the previous character did not fit in the byte before
            ' b, and its remaining bits must go at the top of byte b. This step must run before
            ' senddata is refilled for the current character, because it shifts the previous
            ' character's rows.
            If bitOffset < 0 Then
                For temp2 = 0 To 6
                    ' Shifting left by 6 + bitOffset moves the bits that were cut off to the top
                    ' of the byte. Example: a character started at offset 6, so only its top 2
                    ' bits fit, and bitOffset became -4. The remaining 4 bits are shifted left
                    ' by 2 and fill bits 7 to 4, so the next character starts at offset 4.
                    showdata(temp2, b) = showdata(temp2, b) + Int(senddata(temp2) * 2 ^ (6 + bitOffset)) Mod 256
                Next
                ' After the spill, the current character begins right after the carried bits, e.g.
                ' at offset 4 when 4 bits were carried.
                bitOffset = Math.Abs(bitOffset)
            End If
            For temp2 = 0 To 6
                charCode = Asc(Mid(a$, acc1, 1))
                ' Codes outside 32 to 127 become a space, so PicLib(charCode - 31, row) always
                ' reads an index from 1 to 96.
                If charCode < 32 Or charCode > 127 Then charCode = 32
                senddata(temp2) = PicLib(charCode - 31, temp2)
                ' The bits of neighbouring characters never overlap, so adding acts as a bitwise
                ' OR and the Byte cannot overflow. Dividing by 2 ^ bitOffset shifts the row
                ' right to the current bit offset in byte b. Bits that fall off the right end are
                ' added to the next byte by the spill step above.
                showdata(temp2, b) = showdata(temp2, b) + Int(senddata(temp2) / (2 ^ bitOffset)) Mod 256
            Next
            ' Each character advances 6 bits: its five dots plus the blank bit 2.
            bitOffset = bitOffset + 6
            ' A result of exactly 8 gives 0: the character ended on the byte boundary and nothing
            ' carries over. Above 8 the result is negative, e.g. 6 + 6 = 12 gives -4, meaning 4
            ' bits of the character still belong at the top of the new byte b.
            If bitOffset >= 8 Then
                bitOffset = 8 - bitOffset
                b = b + 1
            End If
        Next
        ' The spill inside the loop only runs when another character follows, so the last
        ' character's carried bits are added here. In both places, Mod 256 drops the bits already
        ' written to the previous byte.
        If bitOffset < 0 Then
            For temp2 = 0 To 6
                showdata(temp2, b) = showdata(temp2, b) + Int(senddata(temp2) * 2 ^ (6 + bitOffset)) Mod 256
            Next
        End If
        ' This is the only header byte that depends on the text. The header is sent once per port,
        ' before the 12 rows.
        header(13) = rowLength
        ' Sets 9600 baud, no parity, 8 data bits and 1 stop bit, once for every port opened below.
        MSComm1.Settings = "9600,n,8,1"

        ' Calls the drop-down handler directly so the list reflects the ports that open at this
        ' moment. A count above 1 means at least one port besides the 'Auto' entry.
        Combo1_DropDown(Combo1, New System.EventArgs())
        If Combo1.Items.Count > 1 Then
            ' b is reused as the list index here because packing is finished. Starting at 1 skips
            ' 'Auto', so the text goes to every listed port, not to one chosen in the combo box.
            For b = 1 To Combo1.Items.Count - 1
                ' The port number is the item text after its first three characters, e.g. 'COM12'
                ' gives Val("12") = 12.
                MSComm1.CommPort = Val(Microsoft.VisualBasic.Right(VB6.GetItemString(Combo1, b), Len(VB6.GetItemString(Combo1, b)) - 3))
                Err.Clear()
                MSComm1.PortOpen = True
                If Err.Number = 0 Then
                    MSComm1.Output = VB6.CopyArray(banxin)
                    ' Waits for ten Timer1 ticks between the first five bytes and the header. Tick
                    ' is raised on this UI thread, so the loop must call DoEvents or tickCount
                    ' never changes. Interval is 1, but a Windows Forms timer ticks no faster than
                    ' the system timer allows, so the pause is longer than 10 ms.
                    tickCount = 0
                    Timer1.Enabled = True
                    Do While tickCount < 10
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                    Timer1.Enabled = False

                    MSComm1.Output = VB6.CopyArray(header)
                    ' Each Output call sends one row of rowLength bytes, 12 calls in all after the
                    ' header.
                    ReDim Showresult(rowLength - 1)
                    For acc1 = 0 To 11
                        For temp2 = 0 To rowLength - 1
                            Showresult(temp2) = showdata(acc1, temp2)
                            System.Windows.Forms.Application.DoEvents()
                        Next
                        MSComm1.Output = VB6.CopyArray(Showresult)
                        ' Cycles the status text through one, two and three dots as each row is
                        ' sent. The first row finds the dotless text set at the start and switches
                        ' to one dot.
                        If Label2.Text = "系统状态：显示内容发送中，请稍候！." Then
                            Label2.Text = "系统状态：显示内容发送中，请稍候！.."
                        Else
                            If Label2.Text = "系统状态：显示内容发送中，请稍候！.." Then
                                Label2.Text = "系统状态：显示内容发送中，请稍候！..."
                            Else
                                Label2.Text = "系统状态：显示内容发送中，请稍候！."
                            End If
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    ' Status is set per port, so with several ports the label shows the result for
                    ' the last one.
                    Label2.Text = "系统状态：显示内容发送完毕"
                Else
                    Label2.Text = "系统状态：串口通信错误,显示内容未发送"
                End If
                ' Closed after every attempt so that the next click can open the port again.
                MSComm1.PortOpen = False
            Next
        Else
            Label2.Text = "系统状态：串口通信错误,显示内容未发送"
        End If
        Label3.Enabled = True

    End Sub

    ''' <summary>
    ''' Sends a five-byte time message to every port that opens: three fixed bytes followed by the
    ''' current local hour (0 to 23) and minute (0 to 59), each of which fits in one byte. Only the
    ''' Showtime bytes are written to the ports, with one open, write and close per listed port.
    ''' </summary>
    Private Sub Label4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label4.Click
        Dim headerParts As Object, header(41) As Byte, temp, headerText, b As Object, banxin(4), Showtime(4) As Byte
        ' Stays disabled until every listed port has been handled, so a second click cannot start
        ' another send partway through.
        Label4.Enabled = False

        banxin(0) = &H48
        banxin(1) = &H65
        banxin(2) = &H6C
        banxin(3) = &H6C
        banxin(4) = &H6F
        Showtime(0) = &HA5
        Showtime(1) = &H5A
        Showtime(2) = &H5
        Showtime(3) = Hour(Now)
        Showtime(4) = Minute(Now)
        headerText = "00 04 11 22 33 44 55 66 77 00 08 00 00 05 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00 08 04 00 00"
        headerParts = Split(headerText, Delimiter:=" ")
        For temp = 0 To 41
            header(temp) = Val("&H" & headerParts(temp))
        Next
        MSComm1.Settings = "9600,n,8,1"
        ' Uses the same port walk as Label3_Click: a fresh scan, then items from index 1 on, with
        ' the port number taken from the text after 'COM'.
        Combo1_DropDown(Combo1, New System.EventArgs())
        If Combo1.Items.Count > 1 Then
            Label2.Text = "系统状态：校时指令发送中!"
            For b = 1 To Combo1.Items.Count - 1
                MSComm1.CommPort = Val(Microsoft.VisualBasic.Right(VB6.GetItemString(Combo1, b), Len(VB6.GetItemString(Combo1, b)) - 3))
                Err.Clear()
                MSComm1.PortOpen = True
                If Err.Number = 0 Then
                    MSComm1.Output = VB6.CopyArray(Showtime)
                End If
                MSComm1.PortOpen = False
            Next
            Label2.Text = "系统状态：校时指令发送完毕"
        Else
            Label2.Text = "系统状态：校时失败，未找到发送端口!"
        End If
        Label4.Enabled = True

    End Sub

    ''' <summary>
    ''' Hides the tray icon before End, because End stops the program without the normal disposal
    ''' that would remove the icon from the notification area.
    ''' </summary>
    Private Sub Label5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label5.Click
        NotifyIcon1.Visible = False
        End
    End Sub

    ''' <summary>
    ''' Makes the same drag-to-move call as Form1_MouseDown.
    ''' </summary>
    Private Sub Picture1_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_SYSCOMMAND, &HF012, 0)
    End Sub

    Private Sub Form1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
    End Sub

    ''' <summary>
    ''' Counts ticks only for the wait loop in Label3_Click, which resets tickCount to 0 before
    ''' each wait.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        tickCount = tickCount + 1
    End Sub



    ''' <summary>
    ''' Setting TopMost raises the form above other windows and keeps it there, so a click on the
    ''' tray icon brings back a form that was covered.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        Me.TopMost = True
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' Moving the pointer over the tray icon gives the form input focus.
    ''' </summary>
    Private Sub NotifyIcon1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseMove
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Takes the same exit path as Label5_Click, reached through ToolStripMenuItem1.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        NotifyIcon1.Visible = False
        End
    End Sub

End Class
