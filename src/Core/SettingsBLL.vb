Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Declares no fields, properties or methods of its own.
    ''' </summary>
    Public Class SettingsBLL
    End Class
End Namespace
