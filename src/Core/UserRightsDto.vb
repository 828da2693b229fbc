Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>A user's rights on one menu item.</summary>
    Public Class UserRightsDto
        Public Property Add As Boolean
    End Class
End Namespace
