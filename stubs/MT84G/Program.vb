''' <summary>
''' Plain stand-in for the MT84G device, the far end of the serial line. socat joins it to a
''' virtual serial port (EXEC), so it reads the line from standard input and answers on standard
''' output. A frame 7E 00 T 01 hi lo D crcHi crcLo gets 7E 00 T hi lo V S: V is the register at
''' hi lo (00 until written) after a write (T=08), S is 00 when the CRC checks and FF when not.
''' T=09 with D=FF resets every register to 00; T=09 with D=00 (flash write) keeps them. Any
''' other bytes are echoed back unchanged.
''' </summary>
Module Program

    ReadOnly registers(&HFFFF) As Byte

    Sub Main()
        Dim input = Console.OpenStandardInput()
        Dim output = Console.OpenStandardOutput()
        Dim chunk(1023) As Byte
        Dim pending As New List(Of Byte)
        Dim count = input.Read(chunk, 0, chunk.Length)
        While count > 0
            For i = 0 To count - 1
                pending.Add(chunk(i))
                If pending(0) <> &H7E OrElse (pending.Count >= 2 AndAlso pending(1) <> &H0) Then
                    output.Write(pending.ToArray(), 0, pending.Count)
                    pending.Clear()
                ElseIf pending.Count = 9 Then
                    Dim answer = Reply(pending.ToArray())
                    output.Write(answer, 0, answer.Length)
                    pending.Clear()
                End If
            Next
            output.Flush()
            count = input.Read(chunk, 0, chunk.Length)
        End While
    End Sub

    Function Reply(frame As Byte()) As Byte()
        Dim type = frame(2)
        Dim address = frame(4) * 256 + frame(5)
        Dim crc = Crc16(frame.Skip(2).Take(5).ToArray())
        Dim ok = frame(7) = crc >> 8 AndAlso frame(8) = (crc And &HFF)
        If ok AndAlso type = &H8 Then
            registers(address) = frame(6)
        ElseIf ok AndAlso type = &H9 AndAlso frame(6) = &HFF Then
            Array.Clear(registers, 0, registers.Length)
        End If
        Return {&H7E, &H0, type, frame(4), frame(5), registers(address), If(ok, &H0, &HFF)}
    End Function

    ''' <summary>CRC-16, polynomial 1021, start 0, most significant bit first.</summary>
    Function Crc16(data As Byte()) As Integer
        Dim crc = 0
        For Each d In data
            crc = crc Xor (CInt(d) << 8)
            For bit = 1 To 8
                crc = If((crc And &H8000) <> 0, (crc << 1) Xor &H1021, crc << 1) And &HFFFF
            Next
        Next
        Return crc
    End Function

End Module
