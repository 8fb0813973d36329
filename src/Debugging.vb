''' <summary>
''' Holder for the HID code's debugging helpers; frmMonitor only creates it.
''' </summary>
Public Class Debugging

End Class
