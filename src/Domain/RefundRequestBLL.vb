Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Refund requests. The bed allocation page only creates one and calls nothing on it.</summary>
    Public Class RefundRequestBLL
    End Class
End Namespace
