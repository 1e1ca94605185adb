' Lists switch feature software associations for one feature code GUID. The plain list and the
' export action both build an AND search group on Code_GUID and run it through the base search
' list. Each returns the resulting DataSet in the model state hashtable under "DataSet". A
' by-feature-code action key goes to a base list overload with its own display list, and any other
' key falls through to the base class.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class SwitchFeatureSoftwareAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Reuses the connection and transaction of myTrans, so the caller owns both and decides when
    ''' the work ends.
    ''' </summary>
    Public Sub New(ByVal myTrans As DbTransaction)
        MyBase.New(Settings())
        Me.Connection = myTrans.Connection
        Me.Transaction = myTrans
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        Dim mySettings As New DAOBaseHelper(New Actions.SwitchFeatureSoftwareAssoc, "SwitchFeatureSoftwareAssoc")
        With mySettings
            .Displays.List = "SwitchFeatureSoftwareAssoc.List"
            .Displays.InsertUpdate = "SwitchFeatureSoftwareAssoc.List"
        End With
        Return mySettings

    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)

        Select Case p_modelState.ActionKey
            Case "SwitchFeatureSoftwareAssoc.LIST.GetDataForExport"
                Do_GetDataForExport(p_modelState)
            Case "SwitchFeatureSoftwareAssoc.LIST.ByFeatureCode"
                DoList(p_modelState, New Display.Keys.SwitchFeatureSoftwareAssoc.DisplayListByFeatureCode, True)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)

        ' Rejects a missing "GUID" entry before any query is built; the value itself goes into the
        ' search item without a type check.
        If p_modelState.HashTable("GUID") Is Nothing Then
            Throw New ArgumentNullException("A Guid is required to perform this action")
        End If

        Dim mySearchGroup As New Group(SearchOperator.And)
        mySearchGroup.AddItemToSearch(New Item(SwitchFeatureSoftwareAssociation.Fields.Code_GUID.ToString, "=", p_modelState.HashTable("GUID"), DbType.Guid, "", SimpleSqlFunctionType.None))
        Dim myDS As DataSet = Me.DoList_WithSearch(p_modelState, mySearchGroup)
        ' Hashtable.Add throws if a "DataSet" entry already exists, so the model state must not
        ' carry one from an earlier list call.
        p_modelState.HashTable.Add("DataSet", myDS)

    End Sub

    Private Sub Do_GetDataForExport(ByVal modState As Utilities.ModelState)

        ' The entry is cast straight to Guid; an entry of another type makes this cast throw
        ' before any search runs.
        Dim fcGuid As Guid = CType(modState.HashTable("GUID"), Guid)
        Dim mySearchGroup As New Group(SearchOperator.And)
        mySearchGroup.AddItemToSearch(New Item(SwitchFeatureSoftwareAssociation.Fields.Code_GUID.ToString, "=", fcGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
        Dim myDS As DataSet = Me.DoList_WithSearch(modState, mySearchGroup)
        modState.HashTable.Add("DataSet", myDS)

    End Sub

End Class
