' Provides the workflow data-access class. Beyond the base operations, it answers one custom
' request: the distinct data components used anywhere in a workflow. It walks from the workflow to
' its work-center associations, then from each of those to its component associations, and
' collects the components without repeats. Any other custom action key raises an exception instead
' of falling back to the base handling.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.WorkOrders.woDataComponents
Imports Unique.Utilities.GuidHelper

Public Class WorkFlow : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings)
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim up As New Common.Actions.WorkFlow
        Dim rval As New DAOBaseHelper(up, "WorkFlow")
        rval.SourceSchema = New Common.Schema.WorkFlowMain
        rval.Displays.InsertUpdate = "WorkFlow.InsertUpdate"
        rval.Displays.List = "WorkFlow.List"
        Return rval
    End Function
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "WorkFlow.LIST.Components"
                GetComponentList(p_modelState)
            Case Else
                ' Unknown keys are rejected with the InvalidAction resource message, formatted
                ' with the key.
                Throw New Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
    End Sub
    ''' <summary>
    ''' WorkFlowGUID is read from the request and the result is written back under ComponentList, so
    ''' the caller finds the answer in the same state object.
    ''' </summary>
    Private Sub GetComponentList(ByVal p_modelState As Utilities.ModelState)
        Dim WorkFlowGUID As Guid = ObjectToGuid(p_modelState.HashTable("WorkFlowGUID"))
        Dim rval As New List(Of componentType)
        Dim wcaLoader As New SystemHelper.WorkFlow.WorkCenterAssociationLoader(Me)
        Dim compAssocLoader As New SystemHelper.WorkFlow.ComponentAssociationLoader(Me)
        Dim wca As Common.Helpers.Table.WorkFlow.WorkCenterAssoc.FieldValueClass
        For Each wca In wcaLoader.LoadData(WorkFlowGUID).GetAllRowValues
            For Each componentAssociation As Common.Helpers.Table.WorkFlow.ComponentAssoc.FieldValueClass In compAssocLoader.LoadData(wca.GUID).GetAllRowValues
                ' The Contains check keeps each component once, in first-seen order: associations
                ' yielding A, B, A, C give [A, B, C]. A workflow with no associations stores an
                ' empty list, not Nothing.
                If Not rval.Contains(componentAssociation.DataComponent) Then rval.Add(componentAssociation.DataComponent)
            Next
        Next

        p_modelState.HashTable("ComponentList") = rval

    End Sub
End Class
