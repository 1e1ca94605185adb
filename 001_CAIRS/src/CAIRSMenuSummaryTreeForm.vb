Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Infragistics.Shared

''' <summary>
''' Tree form where, for summary views, band 0 holds summary rows and band 1 holds the detail rows
''' for each summary row.
''' </summary>
Public Class CAIRSMenuSummaryTreeForm
    Inherits CAIRSMenuTreeForm

    Protected m_UltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid

    Public Sub New(ByVal settings As CAIRSMenuListForm.MenuListHelper, ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(settings, e)
        InitializeComponent()
        'Initialize local variables
        m_UltraGrid = Me.grdPickList.UltraGrid
        m_grdList = Me.grdPickList

    End Sub


    Private Sub New()
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Every view except empty, the basic view and the simple list counts as a summary, and its
    ''' name is used as the group-by field.
    ''' </summary>
    Protected Overridable Function IsViewASummary(ByVal viewName As String) As Boolean
        If String.IsNullOrEmpty(viewName) Then
            Return False
        End If

        If viewName = mc_BasicViewKey Then
            Return False
        End If

        If viewName = SimpleListKey Then
            Return False
        End If


        Return True
    End Function

    Protected Overridable ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Name of the view that uses the custom group by.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overridable ReadOnly Property CustomGroupByViewName() As String
        Get
            Return mc_DefaultCustomGroupByViewName
        End Get
    End Property

    ''' <summary>
    ''' Returns the summary and detail bands after data is loader in AfterTreeDataLoaded
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function AfterTreeDataLoaded_GetBands() As SummaryTreeBands
        Dim bands As New SummaryTreeBands
        ' An empty layout returns both bands as Nothing.
        If m_UltraGrid.DisplayLayout.Bands(0).Columns.Count = 0 Then
            Return bands
        End If


        If IsViewASummary(m_lastViewLoaded) Then
            bands.SummaryBand = m_UltraGrid.DisplayLayout.Bands(0)
            bands.DetailBand = m_UltraGrid.DisplayLayout.Bands(1)

        Else
            'There is no summary band for this kind of view :)
            bands.SummaryBand = Nothing
            bands.DetailBand = m_UltraGrid.DisplayLayout.Bands(0)
            ' Non-summary views have no child band, so custom group-by is switched off.
            Me.grdPickList.GroupByBand = Nothing
            Me.grdPickList.AllowCustomGroupBy = False


        End If

        Return bands

    End Function

    ''' <summary>
    ''' Everything in this function assumes that the summary view inherits from GeneralSummary. This is not always the case.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub AfterTreeDataLoaded()

        Dim bands As SummaryTreeBands = AfterTreeDataLoaded_GetBands()
        If bands.SummaryBand Is Nothing Then
            Return
        End If


        m_UltraGrid.DisplayLayout.Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCells
        m_UltraGrid.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False

        Dim sPgmFldName As String = GeneralSummary.Fields.Total_Records.ToString


        'Grouping Summary Chart:
        'Control Group Summary:
        bands.SummaryBand.SummaryFooterCaption = String.Empty



        If bands.SummaryBand.Summaries.Count = 0 Then
            'Add Totals
            bands.SummaryBand.Summaries.Add("TTotals", Infragistics.Win.UltraWinGrid.SummaryType.Sum, bands.SummaryBand.Columns(0), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)

            'Add Total Program

            bands.SummaryBand.Summaries.Add("TCount", Infragistics.Win.UltraWinGrid.SummaryType.Sum, bands.SummaryBand.Columns(sPgmFldName), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)

            'Set Display Format Caption for totals
            bands.SummaryBand.Summaries("TTotals").DisplayFormat = "Totals"
            bands.SummaryBand.Summaries("TTotals").Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

            'Set Display Format - values for summary functions
            'Grouping Summary Chart:
            'Control Group Summary:
            bands.SummaryBand.Summaries("TCount").DisplayFormat = "{0}"
        End If

    End Sub

    Protected Overridable ReadOnly Property SimpleListKey() As String
        Get
            Return "Simple List"
        End Get
    End Property


    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As UniqueGridTreeController
        Dim sKey As String = CreateTreeController_DetermineListAction(listActionKey)

        m_treeReference = MyBase.CreateTreeController(sKey)

        Return m_treeReference


    End Function

    Private WithEvents m_treeReference As UniqueGridTreeController


    ''' <summary>
    ''' This will figure out if a list action is different depending on what view you have selected. The view must be displayed later as a column in
    ''' the detailed band.
    ''' </summary>
    ''' <param name="listActionKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String


        ' The first view is chosen only once, on the first load; later loads keep the last chosen
        ' view.
        If m_lastViewLoaded = String.Empty Then
            If m_Settings.ViewList.Count > 0 AndAlso Not IncludeSimpleView Then
                'default settings. Assume first view loaded is the view which populates the summary band
                m_lastViewLoaded = m_Settings.ViewList(0)
            Else
                'The first view to load is a simple view. Assume this is a non-summary view
                m_lastViewLoaded = SimpleListKey
            End If
        End If

        'Should populate the detail with the list action for the summary table... not the list action for the actual data table
        If IsViewASummary(m_lastViewLoaded) Then
            'Performs the converstion
            Try
                ' Any failure reading the SummaryList key surfaces as a NullReferenceException
                ' with this message.
                Return m_Settings.ActionItems.SummaryList.Key
            Catch ex As Exception
                Throw New NullReferenceException("Summary List Action Interface not implemented.", ex)
            End Try
        Else
            Return listActionKey
        End If


    End Function

    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)

        If Not IsViewASummary(m_lastViewLoaded) Then
            grdPickList.AllowCustomGroupBy = False
        Else
            treeController.PrimaryBand.AllowSort = Me.AllowAggregateSort
            ' Detail rows come from the detail list action, while the primary band comes from the
            ' summary list action.
            Dim childBand As ZenleMexBand = treeController.PrimaryBand.AddChildBand(New UniqueActionSet(ListActionForDetail, Nothing, Nothing, Nothing, Nothing, Nothing), False)


            childBand.BandCaption = m_Settings.Caption
            childBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.False

            'Requirement: The view will always start with the string which decides which parent band will be used to establish a relationship between 
            'the summary and detailed bands.  A view must include the string 'Summary_FIELDNAME' or GROUPBY 'FIELDNAME" where 'FIELDNAME' the field
            'name of the another field gives that really determines which record is the summary data.
            'the parent row search colum will be the string 'Summary_FIELDNAME' for now...
            'It is possible for an aggregate in the future to be multiple fields, but we'll worry about that later.
            'if the view has a parent band, add that search 
            'Secondly if the view has the string, search only on the column related to the summary_FIELDNAME
            Dim groupByField As String = ViewGroupRelatedColumn(m_lastViewLoaded)
            ' The full field string is sent as one value, e.g. "Program,State" for a custom
            ' group-by.
            childBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("Summary_GroupByField", groupByField, DbType.String, False))

            Dim groupByFields(0) As String

            ' The string is split on commas without trimming. "Program,State" gives the columns
            ' Program and State, and any spaces stay part of the names.
            If groupByField.Contains(",") Then
                groupByFields = Split(groupByField, ",")
            Else
                groupByFields(0) = groupByField
            End If

            For Each groupField As String In groupByFields
                childBand.ParentRowSearchColumns.Add(New UniqueModelStateItem(groupField, groupField))
            Next

            LoadTreeData_AddModelStateKeysForParentAndChildBand(childBand.ParentRowSearchColumns)

            'The view will always start with the string 'Summary_FIELDNAME' which decides which parent band will be used to establish a relationship between
            'the summary and detailed bands.  A view must include the string 'Summary_FIELDNAME' or GROUPBY 'FIELDNAME" where 'FIELDNAME' the field
            'name of the another field gives that really determines which record is the summary data.

            treeController.PrimaryBand.SearchByChildBand = True
        End If
    End Sub

    Public Overrides ReadOnly Property ListActionForDetail() As String
        Get
            'The list action for the details can be the same for all kinds of views. This cannot be changed for all views, it is only when the view is a summary.
            Return m_Settings.ActionItems.List.Key
        End Get
    End Property

    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String

        ' For the custom view, the grid's current group-by column keys replace the view name.
        If HasCustomGroupByView AndAlso viewGroupName = CustomGroupByViewName Then
            Return grdPickList.GetGroupByColumnKeys()
        Else
            Return viewGroupName
        End If


    End Function

    Public Overridable ReadOnly Property AllowAggregateSort() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Any view other than basic changes the list action and the band layout, so the whole form is
    ''' rebuilt.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        If columnName = mc_BasicViewKey Then
            MyBase.DoViewGrouping(columnName)
            Exit Sub
        End If
        'Perhaps just kick off the tree controller.
        InitForm()

    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        If Me(row) Then
            MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
        Else
            EditSelectedRecord_ShowSummaryDetails(row)
        End If
    End Sub


    Protected Sub EditSelectedRecord_ShowSummaryDetails(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)

        DisplayMessage.ShowMessage("Summary data is not editable.", MsgBoxStyle.Information, Nothing)

    End Sub

    Protected Overrides Sub DeleteSelectedRecord_ByRow(ByVal rowToDelete As Infragistics.Win.UltraWinGrid.UltraGridRow)
        If Me(rowToDelete) Then
            MyBase.DeleteSelectedRecord_ByRow(rowToDelete)
        Else
            DisplayMessage.ShowMessage("This row is a summary row and cannot be deleted.", MsgBoxStyle.Information, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Default property, used as Me(row). The last band is the detail band, so with a single band
    ''' every row counts as detail. Nothing returns False.
    ''' </summary>
    Protected Default ReadOnly Property IsRowInDetailsBand(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean
        Get
            If row Is Nothing Then
                Return False
            Else
                Return row.Band Is Me.m_UltraGrid.DisplayLayout.Bands(Me.m_UltraGrid.DisplayLayout.Bands.Count - 1)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Search keys are collected before the load starts: group-by field, model state plus
    ''' Summary_IsRequested, then parent/child keys.
    ''' </summary>
    Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As UniqueGridTreeController)
        Dim customSearch As New List(Of Unique.Utilities.UniqueModelStateItem)
        LoadTreeData_AddGroupByFieldKey(customSearch)
        'perhaps just add the child keys :)
        LoadTreeData_AddModelStateKeys(customSearch)
        LoadTreeData_AddModelStateKeysForParentAndChildBand(customSearch)
        LoadTreeData_SetCustomGrouping(treeController)

        ' The handler is attached before LoadDataAsync so a completion that fires right away is
        ' not missed.
        AddHandler treeController.AfterDataLoaded, AddressOf LoadTreeDataAsync_AfterLoad
        treeController.LoadDataAsync(customSearch)

    End Sub

    Private Sub LoadTreeDataAsync_AfterLoad(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
        Try


            Dim treeController As UniqueGridTreeController = CType(sender, UniqueGridTreeController)
            ' The handler is detached on the first callback, even if the form is gone, so repeated
            ' loads don't stack handlers.
            RemoveHandler treeController.AfterDataLoaded, AddressOf LoadTreeDataAsync_AfterLoad
            If Me.IsDisposed Then
                Exit Sub
            End If

            LoadTreeData_AfterLoad(treeController)
        Catch ex As Exception
            ' Errors from the async completion are shown to the user instead of escaping the
            ' event.
            DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub


    Protected Overrides Sub LoadTreeData_SetCustomGrouping(ByVal treeController As UniqueGridTreeController)
        If Not HasCustomGroupByView Then
            Exit Sub
        End If

        Dim customGroupBy As Boolean = m_lastViewLoaded = CustomGroupByViewName

        ' GroupByBand is cleared here and set again in LoadTreeData_AfterLoad once the child band
        ' exists.
        Me.grdPickList.GroupByBand = Nothing
        Me.grdPickList.AllowCustomGroupBy = customGroupBy

    End Sub

    Protected Overridable Function LoadTreeData_AfterLoad(ByVal treeController As UniqueGridTreeController) As Boolean
        ' Custom group-by needs a child band. Without one it is turned off and False is returned.
        If Me.grdPickList.AllowCustomGroupBy Then
            If Not treeController.PrimaryBand.HasChildBand Then
                Me.grdPickList.GroupByBand = Nothing
                Me.grdPickList.AllowCustomGroupBy = False
                Return False
            Else
                Dim l_bands As List(Of ZenleMexBand) = treeController.PrimaryBand.ChildBandList
                ' The first child band is used as the group-by band.
                Me.grdPickList.GroupByBand = l_bands(0).GridBand
            End If

        End If
        Return True
    End Function

    Public Overrides Sub LoadTreeData_AddGroupByFieldKey(ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        ' Only summary views send Summary_GroupByField, with the same value that
        ' CreateTreeControllerChildBands puts on the child band.
        If IsViewASummary(m_lastViewLoaded) Then
            customSearch.Add(New UniqueModelStateItem("Summary_GroupByField", ViewGroupRelatedColumn(m_lastViewLoaded), DbType.String, False))
        End If

    End Sub

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        If IsViewASummary(m_lastViewLoaded) Then
            customSearch.Add(New UniqueModelStateItem("Summary_IsRequested", True, DbType.Boolean, False))
        End If
    End Sub

    ''' <summary>
    ''' Except for summarys within summaries, the child band is the detail. 
    ''' It will search with both the parent and child bands.
    ''' </summary>
    ''' <param name="customSearch"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub LoadTreeData_AddModelStateKeysForParentAndChildBand(ByVal customSearch As List(Of UniqueModelStateItem))

    End Sub

    Private Sub m_treeReference_DataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeReference.DataLoaded
        'Call the function which now does additional processing when the data is available.
        AfterTreeDataLoaded()
    End Sub


    ''' <summary>
    ''' Underscores become spaces for the caption, e.g. "Payer_Code" becomes "Payer Code".
    ''' </summary>
    Protected Overrides Sub SetViews_ViewKeyNotInTable(ByVal viewKey As String, ByVal dataIsAvailable As Boolean)
        'For text views, if the text view is not in the view column of the database, this will automatically be set as the header view
        Me.SetView(viewKey, Replace(viewKey, "_", Space(1)))

    End Sub



    Protected Overrides Sub RowsSelectedEvent_HasSelectedRows(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs, ByVal selectedRows As Infragistics.Win.UltraWinGrid.SelectedRowsCollection)
        If IsViewASummary(m_lastViewLoaded) Then
            ' Only the first selected row is checked. A selected summary row is handled as no
            ' selection, so row actions stay unavailable for it.
            If selectedRows(0).Band Is m_treeReference.PrimaryBand.GridBand Then
                RowsSelectedEvent_NoRowsSelected(sender, e)
                Exit Sub
            End If


        End If
        MyBase.RowsSelectedEvent_HasSelectedRows(sender, e, selectedRows)
    End Sub

    ''' <summary>
    ''' Stores the summary and detail bands.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <summary>
    ''' Gives an edit form this menu opens the menu's item, the metadata key of the menu's primary
    ''' record schema (its table name) and the menu's report model, so its reports and favorites
    ''' are kept under the same keys as the menu's.
    ''' </summary>
    Protected Sub SetFrmMainMetaProperties(ByVal frm As FrmGenericEditMain)
        If frm Is Nothing Then Exit Sub
        frm.MenuProperties = New NewCAIRSMenuFormEventArgs
        frm.MenuProperties.MenuItem = Me.RelatedMenuItem
        Dim primarySchema As IClsDataDefinition = TryCast(Me.PrimaryRecordSchemaForMetadata, IClsDataDefinition)
        If primarySchema IsNot Nothing Then frm.PrimarySchemaMetadataKey = primarySchema.TableOrViewName
        frm.MenuReportViewModel = Me.MenuModel
    End Sub

    Protected Class SummaryTreeBands
        Public DetailBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Public SummaryBand As Infragistics.Win.UltraWinGrid.UltraGridBand
    End Class

    Private WithEvents m_grdList As GridControl

    Protected Const mc_DefaultCustomGroupByViewName As String = "Custom Summary"

    ''' <summary>
    ''' Changing the outlook grouping reloads data only when the form has a custom group-by view.
    ''' </summary>
    Private Sub m_grdList_OutlookGroupByChanged(ByVal sender As System.Object, ByVal e As GridControl.OutlookGroupByChangedEventArgs) Handles m_grdList.OutlookGroupByChanged
        If Not HasCustomGroupByView Then
            Exit Sub
        End If

        'Perform the grouping through loading data

        InitForm()
    End Sub


End Class
