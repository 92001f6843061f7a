' Stand-in for the TNC, the radio packet modem that FrmMain sets up. socat links it to a
' pseudo-terminal named COMn: it reads the program's bytes on stdin and answers on stdout. It keeps
' the device's 512-byte settings block in the file named on its command line.
Module Tnc
    Const WriteCommand As String = "AT+SET=WRITE"
    Dim output As Stream = Console.OpenStandardOutput()

    Sub Main(ByVal args As String())
        Dim file = args(0)
        Dim block(511) As Byte
        If Not System.IO.File.Exists(file) Then System.IO.File.WriteAllBytes(file, block)
        Dim input = Console.OpenStandardInput()
        Dim pending As New List(Of Byte)
        Dim chunk(1023) As Byte
        Do
            Dim n = input.Read(chunk, 0, chunk.Length)
            If n <= 0 Then Exit Do
            For i = 0 To n - 1
                pending.Add(chunk(i))
            Next
            Do
                ' Lines end in CR LF, and WriteLine adds one more LF: empty lines are skipped.
                Do While pending.Count > 0 AndAlso (pending(0) = 13 OrElse pending(0) = 10)
                    pending.RemoveAt(0)
                Loop
                If Encoding.ASCII.GetString(pending.ToArray()).StartsWith(WriteCommand) Then
                    ' The command is followed at once by the 512 raw bytes, with no line ending.
                    If pending.Count < WriteCommand.Length + 512 Then Exit Do
                    block = pending.GetRange(WriteCommand.Length, 512).ToArray()
                    pending.RemoveRange(0, WriteCommand.Length + 512)
                    System.IO.File.WriteAllBytes(file, block)
                    Answer("Settings written")
                    Continue Do
                End If
                Dim ending = pending.FindIndex(Function(b) b = 13 OrElse b = 10)
                If ending < 0 Then Exit Do
                Dim line = Encoding.ASCII.GetString(pending.GetRange(0, ending).ToArray())
                pending.RemoveRange(0, ending)
                Select Case line
                    Case "AT+SET=READ"
                        block = System.IO.File.ReadAllBytes(file)
                        ' 5 header bytes, then the block: 517 bytes in all.
                        output.Write(Encoding.ASCII.GetBytes("+SET:"), 0, 5)
                        output.Write(block, 0, 512)
                        output.Flush()
                    Case "AT+VER=?"
                        Answer(" Ver 1.0 (stand-in TNC)")
                    Case "AT+LC=CLEAN"
                        ' The mileage is held in bytes B7..BA.
                        block = System.IO.File.ReadAllBytes(file)
                        For i = &HB7 To &HBA
                            block(i) = 0
                        Next
                        System.IO.File.WriteAllBytes(file, block)
                        Answer("Mileage cleared")
                    Case Else
                        Answer(line & " done")
                End Select
            Loop
        Loop
    End Sub

    Sub Answer(ByVal line As String)
        Dim bytes = Encoding.ASCII.GetBytes(line & vbCrLf)
        output.Write(bytes, 0, bytes.Length)
        output.Flush()
    End Sub
End Module
