Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' The forms share one X display and the working directory, so the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers

    ''' <summary>Creates and shows Form1 as the program's start does. Tests dispose of it rather
    ''' than close it, because closing it ends the process.</summary>
    Function NewForm() As Form1
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Makes a new empty working directory holding an empty file for each port name.</summary>
    Function PortFolder(ParamArray ports() As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "qualavio-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        For Each port As String In ports
            File.WriteAllBytes(port, New Byte() {})
        Next
        Return folder
    End Function

    ''' <summary>Raises a private or protected event method, as a click or mouse event would.</summary>
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        Dim t As Type = target.GetType()
        Dim m As MethodInfo = Nothing
        Do While m Is Nothing
            m = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Type() {e.GetType()}, Nothing)
            t = t.BaseType
        Loop
        m.Invoke(target, New Object() {e})
    End Sub

    ''' <summary>Runs action while a timer closes each message box that opens, and returns how many were closed.</summary>
    Function ClosingMessageBoxes(ByVal action As Action) As Integer
        Dim closed As Integer = 0
        Using timer As New Timer()
            timer.Interval = 50
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If TypeOf open IsNot Form1 AndAlso open.Visible Then
                                               open.Close()
                                               closed += 1
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return closed
    End Function

End Module
