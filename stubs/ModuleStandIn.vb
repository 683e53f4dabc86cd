''' <summary>
''' Stand-in for the LORLEVO engine controller module: a Modbus RTU slave over 65536 16-bit
''' registers and 65536 coils. It answers function 3 (read registers), 6 (write one register) and
''' 5 (write one coil) whatever the address byte, which over USB is a rolling counter. A request
''' whose CRC fails, or of any other function, gets no reply (Nothing).
''' It starts from zeros and then loads the register file that the environment variable
''' LORLEVO_MODULE names: one "address value" pair a line, both hex (e.g. "2A 03F1"); text after
''' "#" and blank lines are skipped.
''' </summary>
Public Module ModuleStandIn
    Public Registers(65535) As UInt16
    ''' <summary>
    ''' Coil states as written by function 5: True for &amp;HFF00, False for 0.
    ''' </summary>
    Public Coils(65535) As Boolean

    Sub New()
        ' A register file that cannot be read leaves the module at zeros and says why.
        Try
            Reset()
        Catch ex As Exception
            Console.Error.WriteLine("LORLEVO_MODULE: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Zeros every register and coil, then loads the file LORLEVO_MODULE names, if any.
    ''' </summary>
    Public Sub Reset()
        Array.Clear(Registers, 0, Registers.Length)
        Array.Clear(Coils, 0, Coils.Length)
        Dim FileName As String = Environment.GetEnvironmentVariable("LORLEVO_MODULE")
        If FileName <> "" Then LoadFile(FileName)
    End Sub

    ''' <summary>
    ''' Sets the registers listed in a register file; the others keep their values.
    ''' </summary>
    Private Sub LoadFile(ByVal FileName As String)
        Dim Line As String
        Dim Parts() As String
        For Each Line In System.IO.File.ReadAllLines(FileName)
            If InStr(Line, "#") > 0 Then Line = Left(Line, InStr(Line, "#") - 1)
            Parts = Line.Split(New Char() {" "c, Chr(9)}, StringSplitOptions.RemoveEmptyEntries)
            If Parts.Length = 0 Then Continue For
            If Parts.Length <> 2 Then Throw New System.IO.InvalidDataException(FileName & ": """ & Line & """ is not an address and a value")
            Registers(Convert.ToUInt16(Parts(0), 16)) = Convert.ToUInt16(Parts(1), 16)
        Next
    End Sub

    ''' <summary>
    ''' The module's answer to one request frame, or Nothing when it gives none.
    ''' </summary>
    Public Function Answer(ByVal Request() As Byte) As Byte()
        Dim Reply() As Byte
        Dim Start, Count, Value As Integer
        Dim i As Integer

        If Request Is Nothing OrElse Request.Length <> 8 Then Return Nothing
        If Crc(Request, 6) <> (Request(6) Or (CInt(Request(7)) << 8)) Then Return Nothing
        Start = (CInt(Request(2)) << 8) Or Request(3)
        Value = (CInt(Request(4)) << 8) Or Request(5)

        Select Case Request(1)
            Case 3
                ' Address, function, byte count, the words high byte first, then the CRC.
                Count = Value
                If Count < 1 Or Count > 125 Or Start + Count > 65536 Then Return Nothing
                ReDim Reply(Count * 2 + 4)
                Reply(0) = Request(0)
                Reply(1) = 3
                Reply(2) = CByte(Count * 2)
                For i = 0 To Count - 1
                    Reply(3 + i * 2) = CByte(Registers(Start + i) >> 8)
                    Reply(4 + i * 2) = CByte(Registers(Start + i) And &HFF)
                Next
            Case 6
                Registers(Start) = CUShort(Value)
                Reply = CType(Request.Clone(), Byte())
                Return Reply
            Case 5
                If Value <> &HFF00 And Value <> 0 Then Return Nothing
                Coils(Start) = (Value = &HFF00)
                Reply = CType(Request.Clone(), Byte())
                Return Reply
            Case Else
                Return Nothing
        End Select

        Value = Crc(Reply, Reply.Length - 2)
        Reply(Reply.Length - 2) = CByte(Value And &HFF)
        Reply(Reply.Length - 1) = CByte(Value >> 8)
        Return Reply
    End Function

    ''' <summary>
    ''' Modbus CRC-16 (reflected polynomial &amp;HA001, start &amp;HFFFF) of the first Count bytes;
    ''' it is sent low byte first.
    ''' </summary>
    Private Function Crc(ByVal Data() As Byte, ByVal Count As Integer) As Integer
        Dim Sum As Integer = &HFFFF
        Dim i, j As Integer
        For i = 0 To Count - 1
            Sum = Sum Xor Data(i)
            For j = 0 To 7
                If (Sum And 1) = 1 Then
                    Sum = (Sum >> 1) Xor &HA001
                Else
                    Sum = Sum >> 1
                End If
            Next
        Next
        Return Sum
    End Function
End Module
