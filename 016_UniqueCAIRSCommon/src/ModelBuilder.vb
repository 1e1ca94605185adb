Imports Unique.Utilities

Namespace ModelBuilder

    ''' <summary>
    ''' Builds the ModelState of a select action for one record given by its key GUID (the "GUID"
    ''' entry the select actions read, as the edit forms set it).
    ''' </summary>
    Public NotInheritable Class User

        Private Sub New()
        End Sub

        ''' <summary>A ModelState for actionKey that selects the record whose key is recordGuid.</summary>
        Public Shared Function BuildModelByAnyGUID(ByVal actionKey As String, ByVal recordGuid As Guid) As ModelState
            Dim model As New ModelState(actionKey)
            model.HashTable("GUID") = recordGuid
            Return model
        End Function

    End Class

    ''' <summary>
    ''' Builds the ModelState that selects one system setting by its name and category (the pair
    ''' the SystemSettings select action looks the row up by).
    ''' </summary>
    Public NotInheritable Class SystemSettings

        Private Sub New()
        End Sub

        Public Shared Function BuildModelByNameAndCategory(ByVal actionKey As String, ByVal settingName As String, ByVal category As String) As ModelState
            Dim ss As New Schema.SystemSettings
            Dim model As New ModelState(actionKey)
            model.HashTable(ss.Fn(Schema.SystemSettings.Fields.Setting_Name)) = settingName
            model.HashTable(ss.Fn(Schema.SystemSettings.Fields.Category)) = category
            Return model
        End Function

    End Class

End Namespace
