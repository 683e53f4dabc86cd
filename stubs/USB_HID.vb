''' <summary>
''' Stand-in for the USB HID library (skeleton).
''' </summary>
Public Module USB_HID
    Public Function WriteReport(ByVal data() As Byte) As Integer
        Return 0
    End Function
    Public Function ReadReport(ByVal buffer() As Byte) As Boolean
        Return False
    End Function
End Module
