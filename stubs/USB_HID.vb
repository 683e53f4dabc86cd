''' <summary>
''' Stand-in for the USB HID library through which ReadWriteData reaches the module when the COM
''' setting is "USB". WriteReport hands the request frame to Device, the stand-in module unless a
''' test puts another in, and keeps its reply until ReadReport takes it.
''' </summary>
Public Module USB_HID
    ''' <summary>
    ''' The device on the link: gets a request frame and returns its reply, or Nothing for none.
    ''' </summary>
    Public Device As Func(Of Byte(), Byte()) = AddressOf ModuleStandIn.Answer
    Private Reply() As Byte

    ''' <summary>
    ''' Sends one report and returns the bytes sent, 0 when none. A reply not yet read is dropped.
    ''' </summary>
    Public Function WriteReport(ByVal data() As Byte) As Integer
        Reply = Nothing
        If data Is Nothing OrElse data.Length = 0 OrElse Device Is Nothing Then Return 0
        Reply = Device(CType(data.Clone(), Byte()))
        Return data.Length
    End Function

    ''' <summary>
    ''' True once a whole reply fills buffer; a reply shorter than buffer never does.
    ''' </summary>
    Public Function ReadReport(ByVal buffer() As Byte) As Boolean
        If Reply Is Nothing OrElse buffer Is Nothing OrElse Reply.Length < buffer.Length Then Return False
        Array.Copy(Reply, buffer, buffer.Length)
        Reply = Nothing
        Return True
    End Function
End Module
