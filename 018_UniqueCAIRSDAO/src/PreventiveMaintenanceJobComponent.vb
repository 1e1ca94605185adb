' Serves the association lists and writes for preventive maintenance job components. DoList is
' routed into ManageCustomActionKey, so every list request is dispatched by action key. Component
' keys build association parameters from the definition of one component type and hand them to the
' generic association loader. Keys ending in View list through a fixed display class instead.
' Insert, update and delete all go through the base DoUpdateWithoutDisplay with no display, and
' unmatched keys fall to the base handler.
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Cairs
Imports Unique.Framework.PmjProcess
Imports Unique.Framework.Generic.Association
Imports Unique.Framework.Orders.CustomBO.Component.Definition

Public Class PreventiveMaintenanceJobComponent
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.PreventiveMaintenanceJobComponent

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PreventiveMaintenanceJobComponent
        ' Unlike the other DAOs, no source schema or list display is set here, so listing is
        ' served only by the custom action keys below.
        Dim ret As New DAOBaseHelper(m_actionClass, "PMJ Component")
        Return ret
    End Function

    ''' <summary>
    ''' The base list is not called here; a list request whose key matches no case below ends up in
    ''' the base ManageCustomActionKey.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        ManageCustomActionKey(p_modelState)
    End Sub

    ''' <summary>
    ''' Every matched case returns at once, so only unmatched keys reach the base call after the
    ''' Select.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim actionKey As String = p_modelState.ActionKey
        Select Case actionKey

            ' Each component key maps to one componentType value. For example, "...LIST.Circuits"
            ' passes componentType.Circuit, and DoListComponents then builds the association from
            ' the Circuit definition's PMJ properties.
            Case "PreventiveMaintenanceJobComponent.LIST.Accounts"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Account)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.AS5300Phones"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.AS5300Set)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.AuthCodes"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Auth_Code)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.CellPhones"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Cell_Phone)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.Circuits"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Circuit)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.CiscoPhones"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.CiscoSet)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.GeneralTasks"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.General)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.LandRadios"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Land_Radio)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.SetDevices"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Set_Device)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.Subscribers"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Subscriber)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.Hardware"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Hardware)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.StandardSetDevice"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Standard_Set_Device)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.BulkImportProject"
                Me.DoListComponents(p_modelState, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Bulk_Import_Project)
                Return


            ' The View keys skip the association loader and list through a fixed display class,
            ' passing True as the third argument to DoList.
            Case "PreventiveMaintenanceJobComponent.LIST.AccountsView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobAccounts.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.AS5300PhonesView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobAS5300.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.AuthCodesView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobAuthCodes.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.CellPhonesView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobCellPhones.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.CircuitsView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobCircuits.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.CiscoPhonesView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobCisco.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.GeneralTasksView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobGenTask.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.LandRadiosView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobLandRadio.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.SetDevicesView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobSetDevices.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.SubscribersView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobSubscribers.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.HardwareView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobHardware.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.StandardSetDeviceView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobStandardSetDevice.DisplayList, True)
                Return

            Case "PreventiveMaintenanceJobComponent.LIST.BulkImportProjectView"
                Me.DoList(p_modelState, New Common.Display.Keys.PreventiveMaintenanceJobStandardSetImportProject.DisplayList, True)
                Return

            ' This case is left empty so that unmatched keys leave the Select and reach the base
            ' call below.
            Case Else

        End Select

        ' Only keys not matched above get here, because every matched case returns before this
        ' line.
        MyBase.ManageCustomActionKey(p_modelState)

    End Sub

    ''' <summary>
    ''' Builds AssociationParams from the component definition's PMJ properties: first the
    ''' association table with its parent and item GUID field names, then the dropdown table with
    ''' its GUID and display field. The generic loader then reads the model state using these
    ''' parameters.
    ''' </summary>
    Private Sub DoListComponents(ByVal p_modelState As ModelState, ByVal componentType As Common.WorkOrders.woDataComponents.componentType)
        Dim def As IComponentDefinition
        Dim assocParams As AssociationParams
        def = ComponentDefinition.GetDefinition(componentType)
        assocParams = New AssociationParams
        assocParams.SetAssociationSchema(def.PmjProps.AssocTableName, def.PmjProps.FnForParentAssocGuid, def.PmjProps.FnForItemAssocGuid)
        assocParams.SetDropSchema(def.PmjProps.DropTableName, def.PmjProps.FnDropGuid, def.PmjProps.FnDropDownField)
        ' The flag and the caption override are copied only when the definition excludes the table
        ' name, so OverrideCaption has no effect unless exclusion is on.
        If def.PmjProps.ExcludeTableNameInDropdown = True Then
            assocParams.ExcludeTableNameInDropdown = def.PmjProps.ExcludeTableNameInDropdown
            assocParams.DropDown.OverrideCaption = def.PmjProps.OverrideCaption
        End If
        Unique.Framework.Generic.Association.Loader.DoLoad(p_modelState, assocParams)
    End Sub

    ''' <summary>
    ''' Update, insert and delete all pass the same model state and no display to
    ''' DoUpdateWithoutDisplay, so nothing in this class tells the three operations apart.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoUpdateWithoutDisplay(p_modelState, Nothing)
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoUpdateWithoutDisplay(p_modelState, Nothing)
    End Sub

    Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
        MyBase.DoUpdateWithoutDisplay(p_ModelState, Nothing)
    End Sub

End Class
