' Declares the state and events of a grid controller that inherits DisposableBase and implements
' ICAIRSDataForm. The state covers an UltraGrid and an UltraDataSource, both bound for event
' handling, a primary band, a display manager, a custom load delegate, an async load initializer,
' and Boolean flags for load-on-demand, search-on-demand, sorting, initial load and re-entrant
' handling.
Imports System.ComponentModel
Imports CAIRS.Accounting
Imports CAIRS.CRMSearch
Imports CAIRS.Utilities
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.Legacy
Imports Infragistics.Win
Imports CAIRS.BOS.Controls.Utilities
Imports CAIRS.Fax
Imports System.Runtime.InteropServices
Imports CAIRS.ControlDataEntry
Imports CAIRS.TaskHub
Imports Unique.Utilities.BaseClass

Namespace ControlUtilities.GridTreeController

    Partial Public Class UniqueGridTreeController
        Inherits DisposableBase
        Implements ICAIRSDataForm

#Region "Members"

#Region "UI Controls"

        ''' <summary>
        ''' Because the field is declared WithEvents, each Handles clause on it is moved to a new
        ''' grid whenever one is assigned, and setting it to Nothing detaches those handlers.
        ''' </summary>
        Public WithEvents m_ultraGridControl As UltraGrid

#End Region
#Region "Grid Data Source"

#Region "Data Members being tracked, *** do not directly call these member variables in code, use the provided properties for control ***"


        ''' <summary>
        ''' EditorBrowsable Never only hides this public field from IntelliSense; code can still
        ''' read and assign it directly.
        ''' </summary>
        <EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
        Public m_primaryBand As ZenleMexBand

        Private m_primaryRecordSearchGuid As System.Guid

        Private m_dataInitialized As Boolean
        ''' <summary>
        ''' As with the grid field, WithEvents moves the Handles-bound handlers whenever a different
        ''' UltraDataSource instance is assigned here.
        ''' </summary>
        Private WithEvents m_UltraData As UltraDataSource



#End Region

        ''' <summary>
        ''' Class object to control the ultradatasource api interactions
        ''' </summary>
        ''' <remarks></remarks>
        Private m_displayManager As DisplayCustomizationManager

        Private m_trySearchAgain As Boolean

#End Region
#Region "Context Menu"
        Friend ContextMenu1 As System.Windows.Forms.ContextMenu


#End Region
#Region "Public Properties"

        Private m_useLoadOnDemand As Boolean
        Private m_useSearchOnDemand As Boolean

#End Region
#End Region
#Region "Properties"

#Region "Comparer Related Members"

        Private m_AllowSort As Boolean

#End Region
#Region "LoadData Related Members"
        Private m_customLoadDelegate As LoadDataDelegate


        Private m_inInitialLoad As Boolean
#End Region
#End Region
#Region "Events"

        ''' <summary>
        ''' Fired after a row is added in the datasource controling the grid control.
        ''' </summary>
        ''' <remarks>NOTICE: This event does not fire if the Datasource is set to.
        ''' Use the Grid controll control 'AfterRowsInserted event if you wish to fire
        ''' something after the control is set.
        ''' </remarks>
        Public Event AfterRowAdded As AfterRowAddedEventHandler
        Public Event AfterRowDeleting As AfterRowDeletingEventHandler
        Public Event BeforeDataBlockLoaded As BeforeDataBlockLoadedEventHandler
        Public Event AfterDataBlockLoaded As AfterDataBlockLoadedEventHandler
        Public Event SearchCancelled As SearchCancelledEventHandler
        Public Event AfterCellDataUpdated As AfterCellDataUpdatedEventHandler

#End Region

#Region "Public ReadOnly Properties"

        Private m_myAsyncLoad As LoadDataInitializerClass
#End Region
#Region "Member Variables"

        Private m_isCheckParticularFields As Boolean

        ''' <summary>
        ''' As a Friend Const, this key is visible only within its assembly, and its literal is
        ''' compiled into each place that uses it.
        ''' </summary>
        Friend Const mc_ColumnKeyRowManager As String = "Unique.Row.Manager"
        Private m_loadingFromCellDataRequest As Boolean
        Private m_inAfterDataLoad As Boolean
        Private m_hasResizeError As Boolean


#End Region

#Region "Private Members to control Sorting"

        Private m_inGotFocus As Boolean

#End Region

    End Class

End Namespace
