Public Class clsHwCode
    Public Property HardwareCode As String
    Public Property LicenseCode As String
    ''' <summary>
    ''' Stores both codes unchanged through the auto-property backing fields, with no validation, so
    ''' Nothing is accepted for either.
    ''' </summary>
    Public Sub New(HardwareCode As String, LicenseCode As String)
        _HardwareCode = HardwareCode
        _LicenseCode = LicenseCode
    End Sub
End Class
