' DTO contract linking a profile, by ProfileGUID, to an action named by a string ActionKey, with
' its own GUID and independent Enabled and Visible flags, so an action can be shown yet disabled.
Imports Unique.CoreBase.DTO

Namespace Security.Definition

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' DTO defination of an profile action association
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Interface IProfileActionAssoc
        Inherits IDTOBase

        Property GUID() As System.Guid
        Property ProfileGUID() As System.Guid
        Property ActionKey() As String
        Property Enabled() As Boolean
        Property Visible() As Boolean

    End Interface

End Namespace
