' Glue for Mono 6.8's serial port, which never raises DataReceived: this port raises it itself from
' a background poll of BytesToRead while the port is open. It is built only when not on Windows.
Namespace IO.Ports
    Public Class SerialPort
        Inherits System.IO.Ports.SerialPort

        Public Shadows Event DataReceived As System.IO.Ports.SerialDataReceivedEventHandler
        Private opened As Integer

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub

        Public Shadows Sub Open()
            MyBase.Open()
            Dim poll As New System.Threading.Thread(AddressOf Watch)
            poll.IsBackground = True
            poll.Start(System.Threading.Interlocked.Increment(opened))
        End Sub

        ' Stops when the port closes, or when a later Open has started a poll of its own.
        Private Sub Watch(ByVal mine As Object)
            Try
                Do While IsOpen AndAlso opened = mine
                    If BytesToRead > 0 Then RaiseEvent DataReceived(Me, Nothing)
                    System.Threading.Thread.Sleep(10)
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
