' Stand-in for MicroFour.StrataFrame.Security, an outside library that no registry serves: only the
' permission that a business object's field security hands back.
Namespace MicroFour.StrataFrame.Security

    ''' <summary>
    ''' What the user may do with a field: change it, only see it, or neither.
    ''' </summary>
    Public Enum Permission
        Grant
        [ReadOnly]
        Deny
    End Enum

End Namespace
