' Configures the base data-access class for interface 411 site associations by handing it the
' action set, the Interface411SiteAssoc schema and the insert/update display name; the class adds
' no behavior of its own.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common

Public Class Interface411SiteAssoc
    Inherits Unique.CAIRS.DAO.DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim hlp As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.Interface411SiteAssoc, "Interface 411 Site Association")

        With hlp
            .SourceSchema = New Common.Schema.Interface411SiteAssoc
            .Displays.InsertUpdate = "Interface411SiteAssoc.InsertUpdate"
        End With

        Return hlp
    End Function

End Class
