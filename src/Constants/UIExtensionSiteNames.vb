' Exposes the base UIExtensionSiteNames, unchanged, under this program's Constants namespace.
Namespace Constants
    Public Class UIExtensionSiteNames
        Inherits TALMEBEX.Infrastructure.Interface.Constants.UIExtensionSiteNames
    End Class
End Namespace
