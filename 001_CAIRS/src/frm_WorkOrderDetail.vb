' Declares the designer-side half of a work order detail form built on FrmGenericEditDetails. It
' holds the tab pages, docking areas and add/modify controls, plus the state used while a work
' order loads: the model, identifying GUIDs, the switch type, per-category DataTables and loading
' flags. Its only code is the Dispose override, which releases the designer component container
' and then the base form.
Imports Unique.DTO
Imports Unique.Framework.ApplicationBase
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Framework.UICommon
Imports Unique.Utilities
Imports Unique.Utilities.Pto.UtilityLib
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_WorkOrderDetail
  Inherits FrmGenericEditDetails

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' Because these fields are declared WithEvents, any method with a Handles clause on one of them
  ''' is attached to whatever control the field holds. Assigning a new control moves those handlers
  ''' to it.
  ''' </summary>
  Friend WithEvents chkComponentListView As Infragistics.Win.UltraWinEditors.UltraCheckEditor
  Friend WithEvents WindowDockingArea12 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents DockableWindow9 As Infragistics.Win.UltraWinDock.DockableWindow
  Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Friend WithEvents amcLandRadio As CAIRS.AddModifyDisplayControl
  Friend WithEvents UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Friend WithEvents amcAS5300Set As CAIRS.AddModifyDisplayControl
  Friend WithEvents amcCiscoSet As CAIRS.AddModifyDisplayControl
  Friend WithEvents UltraTabPageControl11 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Friend WithEvents amcHardware As CAIRS.AddModifyDisplayControl
  Friend WithEvents UltraTabPageControl12 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Friend WithEvents UltraTabPageControl13 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Friend WithEvents amcStandardSetDevice As CAIRS.AddModifyDisplayControl
  Friend WithEvents amcBulkImportProject As CAIRS.AddModifyDisplayControl

#Region "Form Member Variables"

  ' The Active work order 'has' everything loaded
  Private m_workOrderModel As Unique.CAIRS.Common.WorkOrders.ModelWorkOrder

  ''' <summary>
  ''' Like every field here, this starts at its type's default value until it is assigned.
  ''' </summary>
  Private m_ModelDerived As ModelState

  Private m_WorkFlowGUID As Guid
  Private m_WorkOrderGUID As Guid
  Private m_WorkOrderNumber As String
  Private m_dsWorkOrder As DataSet 'PASS IN

  Private m_parentForm As FrmParent_WorkOrderMain
  Private m_parentToolBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager 'PASSED IN

  Private m_switchGUID As Guid
  Private m_switchType As Unique.DTO.Table.Switch.SwitchType
  Private m_hasPackages As Boolean

  ' Get the switch type (SS7 vs Stp etc) so we can know what info/components to display

  Private WorkOrderStatus As Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus

  Private AppData As ApplicationData

  Private m_orderFormHelper As WorkOrderHelper

  ''' <summary>
  ''' As a HashSet, it keeps each Guid at most once, so adding a duplicate leaves it unchanged, and
  ''' lookups are by value.
  ''' </summary>
  Private m_workCenter As HashSet(Of Guid)

  ' DropDowns

  ' Tracking lists (used to know when the original list is different from the one loaded.)
  Private m_dtDeviceList As DataTable
  Private m_dtCircuitList As DataTable
  Private m_dtCiscoList As DataTable
  Private m_dtAS5300List As DataTable
  Private m_dtCellPhoneList As DataTable
  Private m_dtAccountList As DataTable
  Private m_dtAuthCodeList As DataTable
  Private m_dtLandRadioList As DataTable
  Private m_dtSubscriberList As DataTable
  Private m_dtHardwareList As DataTable
  Private m_dtStandardSetDeviceList As DataTable
  Private m_dtBulkImportProjectList As DataTable
  Private m_dtGeneralTaskList As DataTable

  ' Rotating Tab control colors

  Private m_columnChangeHelper As CAIRS.UIHelper.General.ColumnChangeHelper

#End Region

#Region "Component Grid"
#End Region

#Region "Inter Form Communication code to link data between Form Sections"
  ''' <summary>
  ''' RaiseEvent on this event does nothing when no handler has subscribed, so raising it needs no
  ''' null check.
  ''' </summary>
  Public Event AfterWorkOrderCreated As AfterWorkOrderCreatedEventHandler
#End Region

#Region "WorkOrder Data Load"
#End Region

  Private m_skipRecordLock As Boolean

  ''' <summary>
  ''' Subscribers must match the signature of AfterWorkOrderDataLoadedAsyncEventHandler. When no
  ''' handler is attached, raising this event does nothing.
  ''' </summary>
  Public Event AfterWorkOrderDataLoadedAsync As AfterWorkOrderDataLoadedAsyncEventHandler

#Region "Loading Properties"
  ''' <summary>
  ''' Both flags are declared in one statement and start as False.
  ''' </summary>
  Private m_inInitialize, m_inLoad As Boolean
  Private m_pendingHasLoadedBefore As Boolean

#End Region

  ''' <summary>
  ''' As with m_workCenter, duplicate Guids collapse into one entry.
  ''' </summary>
  Private m_lastComponentRecords As HashSet(Of Guid)

#Region "permissions processing and Inventory database adds"
#End Region

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The Finally block makes sure the base form is disposed even if disposing the component
    ' container throws.
    Try
      ' When disposing is False, the call comes from finalization, so managed components are left
      ' alone. components stays Nothing unless something assigns it, which the null check allows
      ' for.
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      ' Passing disposing through lets the base form follow the same managed-versus-finalizer
      ' rule.
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
