' DTO contract linking a profile, by ProfileGUID, to a menu item identified by both an Integer
' SystemID and a string MenuKey; the link has its own GUID plus separate Enabled and Visible
' flags.
Imports Unique.CoreBase.DTO

Namespace Security.Definition

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' DTO defination of an profile menu assoc
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Interface IProfileMenuAssoc
        Inherits IDTOBase

        Property GUID() As System.Guid
        Property ProfileGUID() As System.Guid
        Property SystemID() As Integer
        Property MenuKey() As String
        Property Enabled() As Boolean
        Property Visible() As Boolean

    End Interface

End Namespace
