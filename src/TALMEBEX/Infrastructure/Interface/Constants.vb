Namespace TALMEBEX.Infrastructure.Interface.Constants
    ''' <summary>
    ''' Shared base classes of the module's name constants. No name is read from them yet.
    ''' </summary>
    Public Class CommandNames
    End Class

    Public Class EventTopicNames
    End Class

    Public Class UIExtensionSiteNames
    End Class

    Public Class WorkspaceNames
    End Class
End Namespace
