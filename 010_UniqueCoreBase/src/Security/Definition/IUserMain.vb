Imports Unique.CoreBase.DTO

Namespace Security.Definition

    ''' <summary>
    ''' DTO definition of a user, the owner of the profiles whose privileges UserPrivilege loads.
    ''' </summary>
    Public Interface IUserMain
        Inherits IDTOBase

    End Interface

End Namespace
