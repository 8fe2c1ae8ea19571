' Exposes the base EventTopicNames, unchanged, under this program's Constants namespace.
Namespace Constants
    Public Class EventTopicNames
        Inherits TALMEBEX.Infrastructure.Interface.Constants.EventTopicNames
    End Class
End Namespace
