' Exposes the base CommandNames, unchanged, under this program's Constants namespace.
Namespace Constants
    Public Class CommandNames
        Inherits TALMEBEX.Infrastructure.Interface.Constants.CommandNames
    End Class
End Namespace
