Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>A doctor, as the patient header shows him.</summary>
    Public Class DoctorDto
        Public Property Salutation As String
        Public Property DocName As String
        Public Property DocQualification As String
    End Class
End Namespace
