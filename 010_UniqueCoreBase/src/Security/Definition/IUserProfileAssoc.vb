' DTO contract linking a user to a profile by their two GUIDs with an Integer PrecedenceLevel;
' unlike the other association DTOs it declares no GUID of its own.
Imports Unique.CoreBase.DTO

Namespace Security.Definition

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' DTO definition of an profile assoc
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Interface IUserProfileAssoc
        Inherits IDTOBase

        Property ProfileGUID() As System.Guid
        Property UserGUID() As System.Guid
        Property PrecedenceLevel() As Integer

    End Interface

End Namespace
