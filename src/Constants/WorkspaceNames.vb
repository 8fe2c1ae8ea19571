' Exposes the base WorkspaceNames, unchanged, under this program's Constants namespace.
Namespace Constants
    Public Class WorkspaceNames
        Inherits TALMEBEX.Infrastructure.Interface.Constants.WorkspaceNames

    End Class
End Namespace
