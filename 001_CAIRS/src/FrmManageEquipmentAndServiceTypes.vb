' List form that manages equipment or service types in a grid tree, choosing between the two by
' the menu item's FormDisplayOption. That choice drives the caption, the Is_Service_Type model
' state passed to the base ShowForm, and the defaults written into each new row. After the base
' raises TreeControllerCreated, the stored controller reports each added row to this form.
' CreateListForm supplies the list details form.
Option Explicit On
Option Strict On
Option Infer Off

Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema

Public Class FrmManageEquipmentAndServiceTypes
    Inherits FrmGenericListMain

    Private m_menuItem As MenuItem

#Region " Constructor "

    Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal p_menuItem As MenuItem)
        ' FormCaption and GetSettings are shared because the base constructor runs before
        ' m_menuItem is set.
        MyBase.New(p_callBack, GetSettings(p_menuItem), New ControlUtilities.Generic.UniqueActionSet((New Unique.CAIRS.Common.Actions.EquipmentServiceType), FormCaption(p_menuItem)))

        InitializeComponent()
        m_menuItem = p_menuItem

    End Sub

#End Region

    Private Shared Function GetSettings(ByVal p_menuItem As MenuItem) As ControlUtilities.UltraToolbar.ToolHelper
        Dim lSettings As New ControlUtilities.UltraToolbar.ToolHelper(FormCaption(p_menuItem), 0)
        Return lSettings
    End Function

    Private Shared ReadOnly Property FormCaption(ByVal p_menuItem As MenuItem) As String
        Get
            ' For example, option 0 gives "Manage equipment types", and any other option, or no
            ' menu item, gives "Manage service types".
            Return "Manage " & RecordTypeName(p_menuItem) & " types"
        End Get
    End Property

    Private ReadOnly Property RecordTypeName() As String
        Get
            Return RecordTypeName(m_menuItem)
        End Get
    End Property

    Private Shared ReadOnly Property RecordTypeName(ByVal p_menuItem As MenuItem) As String
        Get
            If IsServiceType(p_menuItem) Then
                Return "service"
            Else
                Return "equipment"
            End If
        End Get
    End Property

    Private ReadOnly Property IsServiceType() As Boolean
        Get
            Return IsServiceType(m_menuItem)
        End Get
    End Property
    ''' <summary>
    ''' Only a present menu item with option 0 means equipment; a Nothing menu item or any other
    ''' option means service.
    ''' </summary>
    Private Shared ReadOnly Property IsServiceType(ByVal p_menuItem As MenuItem) As Boolean
        Get
            If Not p_menuItem Is Nothing AndAlso p_menuItem.FormDisplayOption = 0 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public Overrides Function ShowForm() As Boolean
        Dim lModelState As New List(Of UniqueModelStateItem)
        ' Passes the service flag to the base ShowForm as a Boolean model state item.
        lModelState.Add(New UniqueModelStateItem(EquipmentServiceType.Fields.Is_Service_Type.ToString, IsServiceType, DbType.Boolean, False))
        Return MyBase.ShowForm(lModelState)
    End Function

    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Storing the controller in a WithEvents field is what connects the AfterRowAdded handler
    ''' below.
    ''' </summary>
    Private Sub FrmManageEquipmentAndServiceTypes_TreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController) Handles MyBase.TreeControllerCreated
        m_treeController = treeController
    End Sub

    ''' <summary>
    ''' Seeds each newly added row with the current kind flag, Obsolete False and Return_Policy
    ''' Never, each written through UpdateFieldIfFound.
    ''' </summary>
    Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded

        e.rowManagerForNewRow.UpdateFieldIfFound(EquipmentServiceType.Fields.Is_Service_Type.ToString, IsServiceType)
        e.rowManagerForNewRow.UpdateFieldIfFound(EquipmentServiceType.Fields.Obsolete.ToString, False)
        e.rowManagerForNewRow.UpdateFieldIfFound(EquipmentServiceType.Fields.Return_Policy.ToString, Unique.DTO.Table.EquipmentServiceMain.ReturnPolicy.Never)

    End Sub

    Protected Overrides Function CreateListForm(ByVal m_actionSet As ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails
        Return New FrmManageEquipmentAndServiceTypesDetail(m_actionSet)
    End Function

End Class
