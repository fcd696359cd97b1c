Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Declares no fields, properties or methods of its own.
    ''' </summary>
    Public Class DoctorSettingsDto
    End Class
End Namespace
