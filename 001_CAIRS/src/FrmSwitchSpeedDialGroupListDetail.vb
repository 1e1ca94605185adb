' Lists a switch's speed dial groups, with the members of each group in a nested band. After the
' base sets up the tree controller, the override keeps a reference to it, adds the member band and
' ties it to the parent row's GUID. Whenever a row is added, the handler fills its foreign key.
' New members get the GUID of the group they sit under. New top-level groups get the current
' switch GUID, which is PrimarySearchGuid. Both action classes are built on first use so their
' schema can name the key fields.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities

Public Class FrmSwitchSpeedDialGroupListDetail
    Inherits FrmGenericListDetails

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        MyBase.New(SwitchSpeedDialGroupActionSet(), True, True)

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Singletons"
    ''' <summary>
    ''' Created on first access and then reused by every instance of this form.
    ''' </summary>
    Private Shared m_actionSetSpeedDial As Actions.SwitchSpeedDialGroup

    Private Shared ReadOnly Property GetActionClassGroup() As Actions.SwitchSpeedDialGroup
        Get
            If m_actionSetSpeedDial Is Nothing Then
                m_actionSetSpeedDial = New Actions.SwitchSpeedDialGroup
            End If
            Return m_actionSetSpeedDial
        End Get
    End Property

    Private Shared Function SwitchSpeedDialGroupActionSet() As ControlUtilities.Generic.UniqueActionSet
        ' Only the key string "SwitchSpeedDialGroup.LIST" and the caption are given, and the
        ' remaining arguments are Nothing.
        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet("SwitchSpeedDialGroup.LIST", Nothing, Nothing, Nothing, Nothing, "Switch Speed Dial Group")
        Return actionSet
    End Function

    ''' <summary>
    ''' This member action belongs to each form instance rather than being shared.
    ''' </summary>
    Private m_actionMember As Actions.SwitchSpeedDialGroupMember
    Private ReadOnly Property GetActionClassMember() As Actions.SwitchSpeedDialGroupMember
        Get
            If m_actionMember Is Nothing Then
                m_actionMember = New Actions.SwitchSpeedDialGroupMember
            End If
            Return m_actionMember
        End Get
    End Property
    Private Shared Function SwitchSpeedDialGroupMemberActionSet() As ControlUtilities.Generic.UniqueActionSet
        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet("SwitchSpeedDialGroupMember.LIST", Nothing, Nothing, Nothing, Nothing, "Members")
        Return actionSet
    End Function

#End Region

#Region "Tree Controller Code"

    ''' <summary>
    ''' Declared WithEvents so the AfterRowAdded handler is attached once the override stores the
    ''' controller here.
    ''' </summary>
    Private WithEvents m_treeControl As ControlUtilities.GridTreeController.UniqueGridTreeController

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController,
                                                                          ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        ' The base method runs first, so the primary band exists when the member band is added to
        ' it.
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        m_treeControl = treeController
        m_bandMembers = m_treeControl.PrimaryBand.AddChildBand(SwitchSpeedDialGroupMemberActionSet, False)
        ' The "GUID" pair ties each member row to the GUID column of its parent group row.
        m_bandMembers.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID", "GUID"))
    End Sub

    Dim m_bandMembers As ControlUtilities.GridTreeController.ZenleMexBand

    Private Sub m_treeControl_AfterRowAdded(ByVal sender As Object, _
                                         ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) _
                                      Handles m_treeControl.AfterRowAdded

        ' Member rows are recognised by the band they were added to, compared by reference with
        ' the band stored at creation.
        If e.uniqueBand Is m_bandMembers Then
            Dim mySchema As Schema.SwitchSpeedDialGroupMember
            mySchema = GetActionClassMember.DisplayList.SchemaRef

            ' The parent group row supplies the value for the member's group GUID field.
            Dim fkGuid As Object = e.rowManagerForNewRow.ParentRowManager("GUID")
            e.rowManagerForNewRow.UpdateFieldIfFound(mySchema.Fn(Schema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID), fkGuid)
        ElseIf e.rowManagerForNewRow.ParentRowManager Is Nothing Then
            Dim mySchema As Schema.SwitchSpeedDialGroup
            mySchema = GetActionClassGroup.DisplayList.SchemaRef
            e.rowManagerForNewRow.UpdateFieldIfFound(mySchema.Fn(Schema.SwitchSpeedDialGroup.Fields.SwitchGuid), m_treeControl.PrimarySearchGuid)
        End If
    End Sub

#End Region '"Tree Controller Code"

End Class
