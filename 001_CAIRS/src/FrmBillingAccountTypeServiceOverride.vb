' Edits two per-account reimbursable override lists, one for call types and one for equipment and
' service types, each shown in its own grid and driven by a UniqueGridTreeController. LoadData
' builds both controllers against the same record guid and starts their loads. HasChanges and
' SaveData combine the two controllers' state, and the AfterRowAdded handlers fill the account key
' into rows the user adds. LoadData must run first, because until then both controllers are
' Nothing and report no changes.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Schema

Public Class FrmBillingAccountTypeServiceOverride
    Inherits CAIRSDetailsFormBase
    Implements IStandardDataForm



#Region " Private Fields "

    ''' <summary>
    ''' Declared WithEvents so the AfterRowAdded handlers below stay attached to whichever
    ''' controller LoadData last assigned here.
    ''' </summary>
    Private WithEvents m_treeCallType As UniqueGridTreeController
    Private WithEvents m_treeEquipServiceType As UniqueGridTreeController

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' True when either grid has unsaved edits. Before LoadData has run, both helpers return False
    ''' because their controllers are still Nothing.
    ''' </summary>
    Public ReadOnly Property HasChanges() As Boolean Implements IStandardDataForm.HasChanges
        Get
            If Me.HasCallTypeChanges Then Return True
            If Me.HasEquipmentServiceTypeChanges Then Return True

            Return False
        End Get
    End Property

    Private Function HasCallTypeChanges() As Boolean
        Return m_treeCallType IsNot Nothing AndAlso m_treeCallType.HasChanges
    End Function

    Private Function HasEquipmentServiceTypeChanges() As Boolean
        Return m_treeEquipServiceType IsNot Nothing AndAlso m_treeEquipServiceType.HasChanges
    End Function

#End Region

#Region " Interface Functionality "

    ''' <summary>
    ''' Each call builds fresh controllers and replaces any from an earlier load. It returns True as
    ''' soon as both asynchronous loads have been started, without waiting for either to finish or
    ''' checking its outcome.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As Guid) As Boolean Implements IStandardDataForm.LoadData


        Me.m_treeCallType = New UniqueGridTreeController(Me.grdCallTypes.UltraGrid, _
                                                   New UniqueActionSet("BillingAccountCallTypeReimbursableAssociation.LIST", _
                                                                       "BillingAccountCallTypeReimbursableAssociation.UPDATE", _
                                                                       Nothing, _
                                                                       Nothing, _
                                                                       Nothing, _
                                                                       "Call Type Reimbursable Association"))
        Me.m_treeCallType.LoadDataAsync(recordGuid)

        ' Create for equip service type
        Me.m_treeEquipServiceType = New UniqueGridTreeController(Me.grdEquipmentTypes.UltraGrid, _
                                                   New UniqueActionSet("BillingAccountEquipmentServiceReimbursableAssociation.LIST", _
                                                                       "BillingAccountEquipmentServiceReimbursableAssociation.UPDATE", _
                                                                       Nothing, _
                                                                       Nothing, _
                                                                       Nothing, _
                                                                       "Equipment and Service Type Reimbursable Association"))
        Me.m_treeEquipServiceType.LoadDataAsync(recordGuid)
        Return True

    End Function

    ''' <summary>
    ''' Saves the call-type grid first and stops at the first failure. If the call-type save
    ''' succeeds and the equipment save fails, the call-type changes have already been sent while
    ''' False is returned. A grid with no changes is skipped, so calling this with nothing edited
    ''' returns True without any save.
    ''' </summary>
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData

        If Me.HasCallTypeChanges Then
            If Not Me.m_treeCallType.SaveData() Then Return False
        End If

        If Me.HasEquipmentServiceTypeChanges Then
            If Not Me.m_treeEquipServiceType.SaveData() Then Return False
        End If

        Return True
    End Function


#End Region

#Region " Tree Control Events "

    ''' <summary>
    ''' New rows get the account key filled in from the controller's PrimarySearchGuid, so the user
    ''' never has to enter it.
    ''' </summary>
    Private Sub m_treeCallType_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeCallType.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(BillingAccountCallTypeReimbursableAssoc.Fields.BillingAccountGUID.ToString(), Me.m_treeCallType.PrimarySearchGuid)
    End Sub

    Private Sub m_treeEquipServiceType_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeEquipServiceType.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(BillingAccountEquipmentServiceReimbursableAssociation.Fields.BillingAccountTypeGuid.ToString(), Me.m_treeCallType.PrimarySearchGuid)
    End Sub

#End Region




End Class
