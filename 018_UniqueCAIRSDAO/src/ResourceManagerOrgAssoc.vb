' Data-access class for resource manager organization associations. Its settings hold only the
' action set and display name, and the base class does all the work.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Extensions

Public Class ResourceManagerOrgAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper

        Dim _settings As New DAOBaseHelper(New Actions.ResourceManagerOrgAssoc, "Resource Manager Organization")
        Return _settings

    End Function

End Class
