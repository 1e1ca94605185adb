' Data access for the members of a speed dial group, sorted by Position and tied to their parent
' through SpeedDialGroupGuid. Delete, insert and update first copy the "DBTransaction" and
' "DBConnection" entries of the model state's hash table into the Transaction and Connection
' properties, then hand off to the base class. Select does not fetch one member: it lists every
' member of the group whose GUID is passed in and stores that list under "DataSet".
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.ObjectTranslator
Imports Unique.Utilities.Search

Public Class SpeedDialGroupMember
    Inherits DAOBase

#Region " Public Interface "
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Public Sub New(ByVal privileges As Common.Privileges)
        MyBase.New(Settings)
        ' Kept in m_UserPrivs for requests this instance later makes.
        m_UserPrivs = privileges
    End Sub
#End Region

#Region " Overriders "
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim baseHelper As New DAOBase.DAOBaseHelper(New Common.Actions.SpeedDialGroupMember, "SpeedDialGroupMember")
        baseHelper.ParentGuidFieldName = Common.Schema.SpeedDialGroupMember.Fields.SpeedDialGroupGuid.ToString
        baseHelper.PrimarySortField = Common.Schema.SpeedDialGroupMember.Fields.Position.ToString
        baseHelper.SourceSchema = New Common.Schema.SpeedDialGroupMember
        baseHelper.Displays.InsertUpdate = "SpeedDialGroupMember.InsertUpdate"
        baseHelper.Displays.List = "SpeedDialGroupMember.InsertUpdate"
        Return baseHelper
    End Function

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        ' The transaction and connection must be set before the base call, which runs with
        ' whatever these properties hold.
        Transaction = p_ModelState.HashTable("DBTransaction")
        Connection = p_ModelState.HashTable("DBConnection")
        MyBase.DoDelete(p_ModelState)
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoInsert(p_modelState)
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim itemGroup As New Group(SearchOperator.And)
        ' The "GUID" entry is read as the parent group's GUID, so the search returns all rows
        ' whose SpeedDialGroupGuid equals it.
        itemGroup.AddItemToSearch(New Item(Common.Schema.SpeedDialGroupMember.Fields.SpeedDialGroupGuid.ToString, "=", p_modelState.HashTable.Item("GUID"), DbType.Guid))
        Dim reflectDataSet = MyBase.DoList_WithSearch(p_modelState, itemGroup)
        p_modelState.HashTable.Add("DataSet", reflectDataSet)
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        ' Calls DoUpdate_UpdateData directly with True instead of going through the base DoUpdate.
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub
#End Region

End Class
