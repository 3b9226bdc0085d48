Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The hospital's settings row.</summary>
    Public Class HospitalSettingsDto
        Public Property WebImagePath As String
    End Class
End Namespace
