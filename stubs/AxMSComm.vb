' Stand-in for the MSComm ActiveX control (AxMSCommLib.AxMSComm), which is not to be had here.
' Port n is the file or device named "COM" & n in the working directory: a link to a serial
' device, a pty, or a plain file that collects what is sent. Like the control, it is not
' seen at run time.
Imports System.IO

Namespace AxMSCommLib

    Public Class AxMSComm
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private port As FileStream

        Public Sub New()
            Visible = False
        End Sub

        Public Property CommPort As Short

        ''' <summary>Baud rate, parity, data and stop bits. The port's own settings (stty) apply.</summary>
        Public Property Settings As String

        Public Property OcxState As System.Windows.Forms.AxHost.State

        ''' <summary>True opens port CommPort for writing and raises an error when it isn't there; False closes it.</summary>
        Public WriteOnly Property PortOpen As Boolean
            Set(value As Boolean)
                If value Then
                    port = New FileStream("COM" & CommPort, FileMode.Open, FileAccess.Write)
                    ' A plain file collects what is sent, so writing goes on at its end.
                    If port.CanSeek Then port.Seek(0, SeekOrigin.End)
                ElseIf port IsNot Nothing Then
                    port.Dispose()
                    port = Nothing
                End If
            End Set
        End Property

        ''' <summary>Writes a Byte array to the open port.</summary>
        Public WriteOnly Property Output As Object
            Set(value As Object)
                Dim data As Byte() = value
                port.Write(data, 0, data.Length)
                port.Flush()
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
