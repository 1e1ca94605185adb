' Data-access object for configured sets that adds no behaviour of its own. Everything comes from
' the helper given to the base constructor: the configured-sets view as source, primary number as
' sort, and the list action and display keys.
Imports Unique.Utilities
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Public Class ConfiguredSets
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub


    Private Shared Function Settings() As DAOBaseHelper

        Dim s As New DAOBaseHelper("Configured Sets", DAOBaseHelper.Options.None)

        Dim cSets As New Common.Schema.View.ConfiguredSets

        s.PrimarySortField = cSets.Fn(Common.Schema.View.ConfiguredSets.Fields.Primary_Number)
        s.SourceSchema = cSets
        s.Actions.ListKey = Common.Actions.ConfiguredSets.List
        s.Displays.List = Common.Display.Keys.ConfiguredSets.List

        Return s

    End Function

End Class
