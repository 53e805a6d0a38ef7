Namespace Cylaza.Mediware.CAS.Core
    Public Class CollectionBLL
    End Class
End Namespace
