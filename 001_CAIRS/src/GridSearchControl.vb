' Declares the fields and events of a partial UserControl that implements IWaitConfigUI. The
' events cover filtering, custom links and the steps before, during and after a search. The fields
' hold the grid, the tables it searches, editor buttons, advanced-search panels and the state of
' saved searches. The Designer attribute with ParentControlDesigner lets the control hold child
' controls on the design surface.
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.GridSearchControlHelper
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel
Imports System.Threading
Imports Unique.Utilities.GlobalSearch
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.GlobalSearch
Imports UI = Unique.CAIRS.UI
Imports Unique.Utilities
Imports Unique.Utilities.StringExtension

''' <summary>
''' Control for searching an ultragrid.
''' </summary>
<Designer("System.Windows.Forms.Design.ParentControlDesigner, System.Design", GetType(System.ComponentModel.Design.IDesigner))>
Partial Public Class GridSearchControl
Inherits UserControl
Implements Unique.Utilities.BaseClass.IWaitConfigUI

#Region "Context Menu Items"
#End Region

#Region "Controls"
    Friend WithEvents HelloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents llkLastSearch As LinkLabel
    Friend WithEvents KeyboardShortcutHint As Infragistics.Win.Misc.UltraLabel
#End Region

#Region "Search Events"
    ''' <summary>
    ''' Each event uses its own named delegate type, which fixes the handler signature. RaiseEvent
    ''' on any of them does nothing when no handler is attached.
    ''' </summary>
    Public Event GridFiltered As GridFilteredEventHandler
    Public Event CustomLinkClicked As CustomLinkClickedEventHandler
    Public Event PerformCustomSearch As PerformCustomSearchEventHandler
    Public Event BeforeSearch As BeforeSearchEventHandler
    Public Event AfterSearch As AfterSearchEventHandler
#End Region

#Region "Class Variables"

    ''' <summary>
    ''' This follows the designer pattern of a container for owned components. It stays Nothing
    ''' until it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Private _bandTools As List(Of BandToolStripMenuItem)
    Private _toolStrpTools As List(Of ToolStripMenuItem)

    Private m_TableToSearch As DataTable
    Private m_TableSearchResults As DataTable
    Private m_gridControl As GridControl
    Private m_uniqueGrid As UltraGrid

    Private m_showSearchBox As Boolean
    Private m_isInitialized As Boolean
    Private m_isControlInitialized As Boolean
    Private m_groupSearchBandsByCaption As Boolean
    Private m_SearchText As String
    Private m_LockEditing As Boolean
    ''' <summary>
    ''' These are WithEvents fields. Assigning a new object moves Handles-clause handlers from the
    ''' old object to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents m_treeController As UniqueGridTreeController
    Private m_selectedTreeBand As ZenleMexBand
    ''' <summary>
    ''' Unlike the other editor buttons, this one is created by its field initializer with the key
    ''' "searchDropdown". It is therefore already set when the constructor body runs.
    ''' </summary>
    Friend WithEvents searchDropdown As New EditorButton("searchDropdown")
    Friend WithEvents m_ClearButton As EditorButton
    Friend WithEvents m_SaveButton As EditorButton
    Friend WithEvents m_ultraGrid As UltraGrid
    Private m_pnlHoldingAdvanced As Panel
    Private m_pnlAdvanced As UltraGroupBox
    Friend WithEvents m_customSearchManager As SearchManager

    Private m_menuKey As String
    Friend WithEvents m_MainMenuForm As FrmMenu

    Private m_activeGridColumn As UltraGridColumn
    Private m_oldAppearance As AppearanceBase

#End Region

#Region "Events"

    Public Event AfterActiveGridColumnChanged As AfterActiveGridColumnChangedEventHandler
    Public Event KeyUpEvent As KeyUpEventEventHandler
    Public Event ClearButtonClick As ClearButtonClickEventHandler

#End Region

#Region "Properties and Flags"

    Private m_doCustomSearch As Boolean
    Private m_oldHeight As Integer

    Private m_bannerLabelText As String

    Private m_lastSearchGroup As Search.Group
    Private m_previousActualSearchGroup As Search.Group

    Private m_SearchTextBeforeReset As String
    Private m_advancedSearchIsOpen As Boolean

    Private m_originalSize As Integer
    Friend WithEvents m_advancedControls As AdvancedSearchControlsCollection
    Private m_dictParsedValues As Dictionary(Of String, TextSearchValue)
    Private Const mc_LabelWidth As Integer = 125
    Private m_loadingNewSearch As Boolean

    Private m_mySearchSettings As Storage.SearchSettings.SearchSettingsItem

    Private m_SearchCategory As SearchCategory(Of GlobalSearch.SearchCategoryDesktopClientData, CairsNetProjectData)

#End Region


#Region "Methods"

    ''' <summary>
    ''' This field is Shared, so every GridSearchControl instance reads and writes the same form
    ''' reference. A change made through one control is seen by all of them.
    ''' </summary>
    Private Shared m_SearchResultsForm As FrmSearchResults

#End Region

    Private m_disposeMethods As DisposedMethodList

End Class
