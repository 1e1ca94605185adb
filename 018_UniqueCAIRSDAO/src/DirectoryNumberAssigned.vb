' Lists assigned directory numbers through the base DAO, using the DirectoryNumberAssigned view
' schema as the source. DoList puts an And search group in the model state under
' SearchController_SearchGroup, asking for DirectoryLineGUIDV2 equal to 1, before handing over to
' the base list.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common

Public Class DirectoryNumberAssigned : Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.DirectoryNumberAssigned

    Public Sub New()
        MyBase.New(Settings)
    End Sub

#Region "Setup"
    Private Shared Function Settings() As DAOBaseHelper

        ' m_actionClass is Shared and is replaced each time Settings runs, which happens on every
        ' construction; its DisplayList supplies the list display class.
        m_actionClass = New Common.Actions.DirectoryNumberAssigned

        Dim tempSettings As New DAOBaseHelper(m_actionClass, "Assigned Directory Number")
        tempSettings.SourceSchema = New Common.Schema.View.DirectoryNumberAssigned
        tempSettings.Displays.InsertUpdate = "DirectoryNumberAssigned.InsertUpdate"
        tempSettings.Displays.ListClass = m_actionClass.DisplayList


        Return tempSettings
    End Function

#End Region

#Region "DAO Methods"


    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        Dim dirPortSchema As New Common.Schema.View.DirectoryNumberAssigned
        Dim group As New Group(SearchOperator.And)

        'Cartegorizing the list resuts to list on the assigned section
        group.AddItemToSearch(New Item(dirPortSchema.Fn(Common.Schema.DirectoryLine.Fields.DirectoryLineGUIDV2), "=", 1, DbType.Int16, "", SimpleSqlFunctionType.None))

        p_modelState.HashTable.Item("SearchController_SearchGroup") = group
        MyBase.DoList(p_modelState)

    End Sub

#End Region

End Class
