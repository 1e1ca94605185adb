' Declares the designer-created child controls and private state of a user control that arranges
' connectivity data across tabbed pages. Most data pages pair a GridControl with a
' GridSearchControl, and two pages embed WPF views through ElementHost. Separate grid tree
' controllers are kept for the raw, import, by-path, dedicated plant and nearest building grids.
' Two events let a containing form react before a port change and after facilities finish loading.
' Dispose releases the designer component container before the base control cleans up.
#Region " Imports "

Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Threading
Imports System.Windows.Forms
Imports Unique
Imports Unique.Utilities
Imports Unique.Base.Utilities
Imports Unique.CAIRS.ClientFacade.VerificationService
Imports Unique.CAIRS.Common.Business
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Facade
Imports Unique.CAIRS.UI.ControlUtilities.CUtil
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.UI.Framework
Imports Unique.CAIRS.UI.UICore.Searching
Imports Unique.CAIRS.UI.UICore.Utilities
Imports Unique.CAIRS.UI.Framework.SchemaUI
Imports Unique.CAIRS.UI.WaitDialogs
Imports Unique.CAIRS.UI

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FacilitiesConnectivityControl
    Inherits System.Windows.Forms.UserControl
    Implements Utilities.BaseClass.IWaitConfigCustom

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The tab control holds the edit, import, by-path, raw, view, dedicated plant, nearest
    ''' building and network pages, and each page's grid and buttons are child controls of that
    ''' page.
    ''' </summary>
    Friend WithEvents uGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ultraTabCrossConnect As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents pageEdit As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pageImport As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pageByPath As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pageRaw As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdImport As GridControl
    Friend WithEvents srchImportedData As GridSearchControl
    Friend WithEvents grdByPath As GridControl
    Friend WithEvents srchByPath As GridSearchControl
    Friend WithEvents grdRaw As GridControl
    Friend WithEvents srchRaw As GridSearchControl
    ''' <summary>
    ''' The retry button and the dedicated plant load button are declared WithEvents, so their Click
    ''' handlers can be attached with Handles clauses in another part of this partial class.
    ''' </summary>
    Friend WithEvents btnRetryImport As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pageView As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdView As GridControl
    Friend WithEvents pageDedicatedPlant As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grpConnectivity As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnLoadDedicatedPlant As Infragistics.Win.Misc.UltraButton
    Friend WithEvents grdDedicatedPlant As GridControl
    Friend WithEvents srchDedicatedPlant As GridSearchControl
    Friend WithEvents UltraExpandableGroupBox1 As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents grpContainer As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents pageNearestBuilding As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grpNearestBuilding As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdNearestBuilding As GridControl
    Friend WithEvents srchNearestBuilding As GridSearchControl
    Friend WithEvents RotatingCircle1 As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents grpMultipleConnections As Infragistics.Win.Misc.UltraGroupBox
    ''' <summary>
    ''' ElementHost1 and ElementHost2 are the Windows Forms controls that host WPF elements. They
    ''' hold the location-select and network views declared on the lines below.
    ''' </summary>
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    ''' <summary>
    ''' This field is declared without WithEvents, so a Handles clause cannot attach to it. Any
    ''' handler for its events has to be attached with AddHandler.
    ''' </summary>
    Friend MultipleLocationSelectControl1 As Unique.CAIRS.WPF.Areas.Facilities.Connectivity.MultipleLocationSelectControl
    Friend WithEvents pageNetwork As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grpNetworkConnectivity As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost2 As System.Windows.Forms.Integration.ElementHost
    Friend NetworkConnectivityViewControl1 As Unique.CAIRS.WPF.Areas.Facilities.Connectivity.NetworkConnectivityViewControl
    Friend WithEvents pnlMainActions As Panel
    Friend WithEvents btnManagePorts As Infragistics.Win.Misc.UltraButton

#Region "fields & properties"
    Private m_isLoaded As Boolean
    Private m_guidDetails As Guid
    Private ContextMenu1 As ContextMenu

    ''' <summary>Used to notify when a new port is being loaded.</summary>
    ''' <remarks>Control/Form reacting to the port change will need to monitor this event
    ''' and respond asynchronously by cancelling the load operation, doing any
    ''' save operations, and then notifying the uc that the port change is approved.</remarks>
    Friend Event BeforePortChanged As BeforePortChangedEventHandler

    ''' <summary>
    ''' Friend visibility lets other code in the same assembly read or replace this table directly.
    ''' </summary>
    Friend DtAssnListData As DataTable
    Dim m_exceptionManager As ExceptionPresenter


    Public Event LoadFacilitiesCompleted As LoadFacilitiesCompletedEventHandler


    Friend _AdditionalAssField As Assignment.Fields

    ''' <summary>
    ''' Easy reference to the primary unique property caption
    ''' </summary>
    Dim m_primaryCaption As String

    'Main View Model
    'Related data view model

    Private m_lastCellValue As Object

    ''' <summary>Flags how this control is used.</summary>
    Dim m_formDisplayOption As Long

    Dim m_modState As ModelState
    ''' <summary>Holds the initial value of the site Guid that was passed to this control.  If there was no value, it holds empty GUID</summary>
    Dim m_SiteGUIDInitialValue As Guid

#End Region

#Region "Grid Tree Controllers"
    ''' <summary>
    ''' These three controllers are declared without WithEvents, so none of their events can be
    ''' handled through Handles clauses.
    ''' </summary>
    Private m_treeRaw, m_treeImport, m_treeByPathImport As UniqueGridTreeController
    ''' <summary>
    ''' WithEvents on this controller and the nearest building controller lets their events be
    ''' handled with Handles clauses.
    ''' </summary>
    Private WithEvents m_treeDedicatedPlant As UniqueGridTreeController
    Private WithEvents m_treeNearestBuilding As UniqueGridTreeController
#End Region

    ''' <summary>
    ''' Being nullable, this flag can hold Nothing as a third state alongside True and False.
    ''' </summary>
    Private m_isNewRecord As Boolean?

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A disposing value of False means the call came from the finalizer. In that case the
        ' managed components container is left alone, because it may already have been finalized.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this call sits in the Finally block, the base class still releases its
            ' resources even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
