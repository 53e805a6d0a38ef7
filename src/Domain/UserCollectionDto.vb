Namespace Cylaza.Mediware.CAS.Domain
    Public Class UserCollectionDto
        Public Property COL_USCODE As String
    End Class
End Namespace
