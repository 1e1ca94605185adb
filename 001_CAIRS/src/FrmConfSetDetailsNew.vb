' Declares the designer-maintained half of a partial form class derived from
' CAIRS.FrmGenericEditDetails, holding the Infragistics docking components, the panels and the
' embedded user controls it lays out. The Dispose override releases the designer component
' container and then hands off to the base form. Fields declared WithEvents can have their events
' handled through Handles clauses anywhere in the partial class, while the plain Friend fields
' need AddHandler. The remaining private fields keep working state for the form: a site Guid, the
' switch Guid and type, a configuration type and a Boolean flag.
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Clients
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.ClientFacade
Imports Unique.Meta
Imports Unique.DTO.Table.Switch
Imports System.Windows.Forms.Integration
Imports System.Runtime.InteropServices

Imports System.Windows
Imports System.Windows.Controls
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports UniqueWPFToolKit
Imports System.Windows.Documents
Imports System.Windows.Forms
Imports System.Security.AccessControl
Imports Unique.CAIRS.DTO
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Clients

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmConfSetDetailsNew
    Inherits CAIRS.FrmGenericEditDetails

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws,
        ' so the base form still releases its own resources.
        Try
            ' Managed components are disposed only on an explicit Dispose call (disposing True),
            ' not from finalization, and components stays Nothing if the designer never created a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on so the base form applies the same managed
            ' versus finalizer distinction.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' UltraDockManager drives the docking areas, dockable windows, auto-hide control and unpinned
    ''' tab areas declared below, which together form its pane layout on the form.
    ''' </summary>
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents detailsPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' The auto-hide control and the four unpinned tab areas, one for each form edge, are where
    ''' dock panes go when they are unpinned.
    ''' </summary>
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    ''' <summary>
    ''' These panels are declared WithEvents, so their events can be bound with Handles clauses, and
    ''' replacing a panel instance moves those bindings to the new object.
    ''' </summary>
    Friend WithEvents facilitiesPanel As System.Windows.Forms.Panel
    Friend WithEvents eandsPanel As System.Windows.Forms.Panel
    Friend WithEvents mhgPanel As System.Windows.Forms.Panel
    Friend WithEvents spdPanel As System.Windows.Forms.Panel
    Friend WithEvents btnPanel As System.Windows.Forms.Panel
    Friend WithEvents acctsForCallsPanel As System.Windows.Forms.Panel
    Friend WithEvents deviceDispPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' In UltraWinDock a WindowDockingArea hosts docked panes and each DockableWindow wraps the
    ''' single control shown in one pane.
    ''' </summary>
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow9 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    ''' <summary>
    ''' Nine RotatingCircle controls are declared, numbered 1 to 10 with no 5; their behaviour comes
    ''' from the Unique.CAIRS.UI control class.
    ''' </summary>
    Friend WithEvents RotatingCircle1 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents RotatingCircle3 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents RotatingCircle4 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents RotatingCircle6 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents RotatingCircle7 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents RotatingCircle2 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents RotatingCircle8 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents RotatingCircle9 As Unique.CAIRS.UI.RotatingCircle

    Friend WithEvents spdGrpPanel As System.Windows.Forms.Panel
    Friend WithEvents DockableWindow10 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents RotatingCircle10 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents lblHuntPreLoadMessage As System.Windows.Forms.Label

#Region "VARIABLE DECLARATION"

#Region "Variables Related To Generic Edit Detail Form"

#Region "Private Variables"
#End Region
#End Region

#Region "Variables Related To Confset Loading"
    ''' <summary>
    ''' Guid is a value type, so this field can never be Nothing and needs no null check before use.
    ''' </summary>
    Private m_SiteGUID As System.Guid
    ''' <summary>
    ''' This variabe stores the original object of Configured set so that 
    ''' other object can be compared to check change 
    ''' </summary>
    ''' <remarks></remarks>
    Friend confSet As ConfiguredSetDevice
#End Region


#Region "Variables Related To Call Number Synchronization"

#Region "Public Variables"
#End Region
#End Region


#Region "Variables Related to Facilities And Connectivity"
    ''' <summary>
    ''' instance of Facilities Connectivity control
    ''' </summary>
    ''' <remarks></remarks>
    Friend WithEvents FacilitiesConnectivityControl1 As FacilitiesConnectivityControl
#End Region

    ''' <summary>
    ''' Instance of EquipmentOrServicesControl
    ''' </summary>
    ''' <remarks></remarks>
    Friend WithEvents EquipmentOrServicesControl1 As EquipmentOrServicesControl
#Region "Variables Related to Account Code"
    ''' <summary>
    ''' User control containing View/changes Account Code For the selected Call Number 
    ''' </summary>
    ''' <remarks></remarks>
    Friend grdCustomerCode As BilledAssignmentCustomerCodeManagementControl
#End Region

#Region "Account Management"
    ''' <summary>
    ''' User control for View/ modify  Account Management Information 
    ''' </summary>
    ''' <remarks></remarks>
    Friend AccountManagementControl As AccountManagementForCallNumberControl
#End Region
#Region "Error Handling"
    ''' <summary>
    '''This variable stores the instance of the frmProgressNotification called whenever an error is to be displayed
    ''' </summary>
    ''' <remarks></remarks>
    Private m_frmShowError As FrmCoreProgressNotification
#End Region


#Region "Variables related to Mhg"

#Region "Properties"
    ''' <summary>
    ''' buttonProps and amcMultiHunt are WithEvents, so Handles clauses follow them when they are
    ''' reassigned.
    ''' </summary>
    Friend WithEvents buttonProps As ButtonPropertiesDisplayNew
    Friend WithEvents amcMultiHunt As AddModifyDisplayControl
    ''' <summary>
    ''' amcSpeedDialGroup and SpdMembers are plain fields, so their events need AddHandler, and a
    ''' new instance assigned here needs its handlers added again.
    ''' </summary>
    Friend amcSpeedDialGroup As AddModifyDisplayControl
    Friend SpdMembers As SpeedDialMemberDisplay
#End Region

#End Region
#Region "Variables Related to Setting of form Data"
    ''' <summary>
    ''' Being WithEvents, any Handles subscriptions on this control move automatically when a new
    ''' instance is assigned.
    ''' </summary>
    Friend WithEvents SetManagementInterface1 As SetManagementInterface
#End Region

#Region "Variables part of FrmCoreGenericEditDetails object"

    ''' <summary>
    ''' The switch Guid and the switch type below are private, so only this class can set or read
    ''' them.
    ''' </summary>
    Private _switchGuid As Guid
    Private _switchType As SwitchType

#End Region

    ''' <summary>
    ''' As a Boolean field this starts as False and stays False unless code in the class sets it.
    ''' </summary>
    Private _LoadedFromConfiguredBaseSetView As Boolean


    ''' <summary>
    ''' this variable stores the configuration type.. It can be configured or Converted
    ''' </summary>
    ''' <remarks></remarks>
    Private m_configType As SetManagementDerived.ConfigurationType

#End Region

End Class
