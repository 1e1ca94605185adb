' DTO contract for a profile record with a GUID identity, a name, a description and a Disabled
' flag, set rather than an Enabled one as on the association DTOs.
Imports Unique.CoreBase.DTO

Namespace Security.Definition

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' DTO definication of an profile
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Interface IProfileMain
        Inherits IDTOBase

        Property GUID() As System.Guid
        Property ProfileName() As String
        Property Description() As String
        Property Disabled() As Boolean

    End Interface

End Namespace
