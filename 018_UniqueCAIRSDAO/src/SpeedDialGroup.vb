' Provides data access for speed dial group rows that belong to a directory line. Insert, update
' and delete take the open transaction and connection from the model state before calling the base
' class, so they run inside a transaction that a caller such as SpeedDialGroupManagement owns.
' Select returns every group for a given directory line.
Imports Unique.CAIRS.Common

Public Class SpeedDialGroup
    Inherits DAOBase

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim opt As New DAOBaseHelper(New Common.Actions.SpeedDialGroup, "SpeedDialGroup")
        opt.SourceSchema = New Schema.SpeedDialGroup
        opt.Displays.InsertUpdate = "SpeedDialGroup.InsertUpdate"
        opt.Displays.List = "SpeedDialGroup.InsertUpdate"

        ' Rows are tied to their parent through DirectoryLineGUID.
        opt.ParentGuidFieldName = Schema.SpeedDialGroup.Fields.DirectoryLineGUID.ToString

        Return opt
    End Function

    Protected Overrides Sub DoDelete(p_ModelState As Unique.Utilities.ModelState)
        ' The caller must put "DBTransaction" and "DBConnection" in the model state; the Hashtable
        ' indexer gives Nothing for a missing key.
        Transaction = p_ModelState.HashTable("DBTransaction")
        Connection = p_ModelState.HashTable("DBConnection")
        MyBase.DoDelete(p_ModelState)
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoInsert(p_modelState)
    End Sub

    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        Dim grpMain As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        ' The GUID here is a directory line's GUID, not a group's, so the result can hold several
        ' groups.
        grpMain.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SpeedDialGroup.Fields.DirectoryLineGUID.ToString, "=", p_modelState.HashTable("GUID"), DbType.Guid))

        Dim _selectDataSet As DataSet = DoList_WithSearch(p_modelState, grpMain)
        p_modelState.HashTable.Add("DataSet", _selectDataSet)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoUpdate(p_modelState)
    End Sub

End Class
