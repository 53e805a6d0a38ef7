Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Carries the replacement counts, the editor's user code and the hospital code into
    ''' UpdateCloseDenominationView.
    ''' </summary>
    Public Class CashCloseDto
        Public Property DenominationList As List(Of DenominationDto)
        Public Property UserCode As String
        Public Property MultiHospitalCode As String
    End Class
End Namespace
