' Edits one work flow record in a detail form built around four grid trees: a flat list of custom
' fields, a flat list of work centers, a template tree (template rows with data-component and
' field child rows), and a setup tree (time-frame rows, each with work-center rows that own
' data-component and field rows). After the base record loads, each tree is disposed and rebuilt
' with its child bands. Drag and drop copies rows from the field, work-center and template grids
' into the template and setup trees, or moves rows within a tree. Position columns are refreshed
' after each add, delete or move. On save the base record goes first, then custom fields, work
' centers, the setup tree (after blank time frames are collapsed and the first time frame is
' validated) and templates, stopping at the first failure.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.GridUIUtilities.InfragisticsUtility
Imports Infragistics.Win.UltraWinTree
Imports Unique.CAIRS.Common.ExportBase
Imports CAIRS.ControlUtilities.GridTreeController

Imports Unique.Utilities.DragDrop

''' <summary>
''' Gets its load and save lifecycle from FrmGenericEditDetails and hooks the AfterLoad and
''' AfterSave steps to add the four trees. It also widens HasChanges so unsaved tree edits count as
''' changes of the form.
''' </summary>
Public Class FrmWorkFlowDetail
    Inherits FrmGenericEditDetails

    Private m_Title As String = ""
    ''' <summary>
    ''' Controller for the flat custom-field list; its rows are drag sources for both the template
    ''' tree and the setup tree, and its context menu gets the drop-down editing item.
    ''' </summary>
    Private WithEvents m_treeFields As UniqueGridTreeController
    ''' <summary>
    ''' Controller for the flat work-center list; its rows are dragged into the setup tree, and its
    ''' data set is the table GetWorkCenterName searches for names.
    ''' </summary>
    Private WithEvents m_treeWorkCenter As UniqueGridTreeController
    ''' <summary>
    ''' Template tree controller; the AfterRowAdded, AfterRowDeleting and BeforeCellDataUpdated
    ''' handlers below keep child positions filled in and refuse duplicate entries.
    ''' </summary>
    Private WithEvents m_treeTemplates As UniqueGridTreeController
    ''' <summary>
    ''' Setup tree controller (time frames, then work centers, then components and fields); it is
    ''' the only tree that gets the pre-save collapse and validation pass.
    ''' </summary>
    Private WithEvents m_treeWorkFlow As UniqueGridTreeController

    ''' <summary>
    ''' Child bands are kept in fields because every event and drop handler tells rows apart by
    ''' comparing a row's band to these with Is. They are replaced each time the trees are rebuilt,
    ''' so the comparisons only match rows of the current trees.
    ''' </summary>
    Private m_bandTemplateField As ZenleMexBand
    Private m_bandTemplateComponent As ZenleMexBand
    Private m_bandWorkFlowWorkCenter As ZenleMexBand
    Private m_bandWorkFlowComponents As ZenleMexBand
    Private m_bandWorkFlowFields As ZenleMexBand

    ''' <summary>
    ''' Inner grids taken from the designer wrappers in the constructor; the setup grid's top-level
    ''' Rows are what ExpandTree and CollapseTree walk.
    ''' </summary>
    Private WithEvents m_ultraWorkCenter As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents m_ultraFields As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents m_ultraWorkFlowSetup As Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' Drop targets whose DragOver, DragDrop and DragLeave events are routed into DoDropTemplate
    ''' and DoDropWorkFlow further down.
    ''' </summary>
    Private WithEvents m_dropTemplate As DropDestination
    Private WithEvents m_dropWorkFlow As DropDestination
    ''' <summary>
    ''' One indicator shared by both drop targets; every UpdateDropLocationIndicator call takes the
    ''' current one and the result is stored back here, so it must always be reassigned from the
    ''' return value.
    ''' </summary>
    Private m_dropIndicator As ControlUtilities.GridTreeController.DropLocationIndicator

    Public Sub New()
        ' Hands the base form a WorkFlow action object for the main record before the designer
        ' controls exist.
        MyBase.New(New Unique.CAIRS.Common.Actions.WorkFlow(), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must follow InitializeComponent, because the sub form and grid wrappers referenced from
        ' here on are created by the designer code.
        MyBase.amcDetails = amcSubFormDerived
        m_ultraFields = Me.grdCustomFields.uGrid
        m_ultraWorkCenter = Me.grdWorkCenters.uGrid
        m_ultraWorkFlowSetup = Me.grdWorkFlowSetup.uGrid


        'Following code controls the drag/drop
        'set up drag from custom fields grid
        AddDragHandlers(m_ultraFields)
        ' Every one of the four grids can start a drag; whether a drop is accepted is decided
        ' later by the drop targets' allowed-source lists and the DoDrop routines.
        AddDragHandlers(m_ultraWorkCenter)
        AddDragHandlers(Me.grdTemplates.uGrid)
        AddDragHandlers(Me.grdWorkFlowSetup.uGrid)

        ' The setup grid accepts drops from all four grids, including itself, so its own rows can
        ' be reordered or moved to another parent.
        m_dropWorkFlow = AddDropHandlers(Me.grdWorkFlowSetup.uGrid)
        m_dropWorkFlow.AllowedSourceList.Add(Me.grdCustomFields.uGrid)
        m_dropWorkFlow.AllowedSourceList.Add(Me.grdTemplates.uGrid)
        m_dropWorkFlow.AllowedSourceList.Add(Me.grdWorkCenters.uGrid)
        m_dropWorkFlow.AllowedSourceList.Add(Me.grdWorkFlowSetup.uGrid)

        ' The template grid accepts only custom fields and its own rows, so work centers can never
        ' be dropped on it.
        m_dropTemplate = AddDropHandlers(Me.grdTemplates.uGrid)
        m_dropTemplate.AllowedSourceList.Add(Me.grdCustomFields.uGrid)
        m_dropTemplate.AllowedSourceList.Add(Me.grdTemplates.uGrid)

        FormLayoutUltraDockManager = UltraDockManager1

    End Sub

    ''' <summary>
    ''' Runs only after the base load succeeds, and then rebuilds every tree in a fixed order. The
    ''' sub-loaders report no failure, so this returns True whenever the base load did, even if a
    ''' tree grid now shows a load-failure message.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False

        ' The work-center tree is rebuilt before the setup tree, so GetWorkCenterName has the
        ' current list to search when validation runs.
        LoadDetails_AfterLoad_CustomFields(detailRecordGuid)
        LoadDetails_AfterLoad_WorkCenter(detailRecordGuid)
        LoadDetails_AfterLoad_Templates(detailRecordGuid)
        LoadDetails_AfterLoad_WorkFlow(detailRecordGuid)

        Return True
    End Function

    ''' <summary>
    ''' Any controller left from an earlier load is disposed before a new one is built over the same
    ''' grid.
    ''' </summary>
    Private Sub LoadDetails_AfterLoad_CustomFields(ByVal detailRecordGuid As System.Guid)
        If Not m_treeFields Is Nothing Then m_treeFields.Dispose()
        m_treeFields = InitializeTree(Me.grdCustomFields, New Unique.CAIRS.Common.Actions.WorkFlowCustomField, "Custom Fields")
        ' Extended selection lets several rows be picked at once, so one drag can carry them all
        ' into the template or setup tree.
        Me.grdCustomFields.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdCustomFields.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
    End Sub

    ''' <summary>
    ''' InitializeTree loads the top template rows. Two child bands are then added, each linked to
    ''' its template by the parent's GUID column and offering an add-row line at the bottom, and the
    ''' data is loaded again so the new bands are filled.
    ''' </summary>
    Private Sub LoadDetails_AfterLoad_Templates(ByVal detailRecordGuid As System.Guid)
        If Not m_treeTemplates Is Nothing Then m_treeTemplates.Dispose()
        m_treeTemplates = InitializeTree(Me.grdTemplates, New Unique.CAIRS.Common.Actions.WorkFlowTemplate, "Work Templates")
        ' Sorting is off so rows keep the order that drops, moves and the position handlers give
        ' them rather than a user-chosen column sort.
        m_treeTemplates.AllowSort = False
        m_treeTemplates.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom

        Me.grdTemplates.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdTemplates.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Extended

        'Template Component Setup
        'AddTemplateComponent
        m_bandTemplateComponent = m_treeTemplates.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.WorkFlowTemplateDataComponents, "Data Components"), False)
        ' A component row belongs to the template whose GUID matches this search column; the field
        ' band below is linked the same way.
        m_bandTemplateComponent.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
        m_bandTemplateComponent.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom

        'template field controls system fields
        m_bandTemplateField = m_treeTemplates.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.WorkFlowTemplateFields, "Custom Fields"), False)
        m_bandTemplateField.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
        m_bandTemplateField.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom

        ' Second load after the child bands exist; InitializeTree already loaded the top rows once
        ' before these bands were added.
        InitializeTree_LoadData(m_treeTemplates, Me.grdTemplates, "Work Templates", System.Guid.Empty)
    End Sub

    ''' <summary>
    ''' Flat list with no child bands; it is only a drag source and a name lookup table for this
    ''' form.
    ''' </summary>
    Private Sub LoadDetails_AfterLoad_WorkCenter(ByVal detailRecordGuid As System.Guid)
        If Not m_treeWorkCenter Is Nothing Then m_treeWorkCenter.Dispose()
        m_treeWorkCenter = InitializeTree(Me.grdWorkCenters, New Unique.CAIRS.Common.Actions.WorkCenter, "Work Centers")
        Me.grdWorkCenters.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdWorkCenters.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
    End Sub

    ''' <summary>
    ''' Builds the setup tree four levels deep: time frames, work-center associations under each,
    ''' and data-component and field associations under each work center.
    ''' </summary>
    Private Sub LoadDetails_AfterLoad_WorkFlow(ByVal detailRecordGuid As System.Guid)
        If Not m_treeWorkFlow Is Nothing Then m_treeWorkFlow.Dispose()
        m_treeWorkFlow = InitializeTree(Me.grdWorkFlowSetup, New Unique.CAIRS.Common.Actions.WorkFlowTimeFrame, "Time Frames")
        m_treeWorkFlow.AllowSort = False
        ' New time frames are added from the bottom add-row line; dropping a work center onto
        ' empty space also creates one, in DoDropWorkFlow_AddToTimeFrame_Initialize.
        m_treeWorkFlow.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom

        m_bandWorkFlowWorkCenter = m_treeWorkFlow.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.WorkFlowWorkCenterAssoc, "Work Centers"), False)
        ' The first search column ties the work-center rows to the work flow; the following ones
        ' add the time-frame number.
        m_bandWorkFlowWorkCenter.ParentRowSearchColumns.Add(New UniqueModelStateItem(WorkFlowTimeFrame.Fields.WorkFlowGUID.ToString(), "GUID"))
        m_bandWorkFlowWorkCenter.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom

        'Add the work center based upon the current timeframe and group by setting
        Dim summaryType As String = WorkFlowWorkCenterAssociation.Fields.Time_Frame.ToString()
        ' Pairs the time frame's Time_Frame column with the association's Time_Frame column.
        ' Because work centers are linked by this number rather than by a row guid, rewriting a
        ' work center's Time_Frame value is what moves it to another time frame, as
        ' CollapseTimeFrames and DoDropWorkFlow_UpdateExistingWorkCenterAssoc do.
        m_bandWorkFlowWorkCenter.ParentRowSearchColumns.Add(New UniqueModelStateItem(WorkFlowTimeFrame.Fields.Time_Frame.ToString(), summaryType))

        'Add a setting so we update this relationship whenever the summary type field changes
        m_bandWorkFlowWorkCenter.ParentRowSearchColumns.Add(New UniqueModelStateItem("Summary_GroupByField", summaryType, DbType.Byte, False))
        m_bandWorkFlowWorkCenter.ParentRowSearchColumns.Add(New UniqueModelStateItem("GroupByFieldDataType", DbType.Byte, DbType.Byte, False))

        'Template Component Setup
        'AddTemplateComponent
        m_bandWorkFlowComponents = m_bandWorkFlowWorkCenter.AddChildBand(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.WorkFlowComponentAssociation, "Data Components"), False)
        m_bandWorkFlowComponents.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
        m_bandWorkFlowComponents.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom

        'template field controls system fields
        m_bandWorkFlowFields = m_bandWorkFlowWorkCenter.AddChildBand(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.WorkFlowFieldAssociation, "Fields"), False)
        m_bandWorkFlowFields.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
        m_bandWorkFlowFields.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom


        ' Unlike the other trees, the setup tree's roots are loaded with the base form's
        ' GuidFieldValue as the parent guid rather than Guid.Empty.
        InitializeTree_LoadData(m_treeWorkFlow, Me.grdWorkCenters, "Work Flow Setup", GuidFieldValue)
    End Sub


    ''' <summary>
    ''' Clears the grid and wraps it in a new controller whose top band is the given action with the
    ''' title as caption. By default it also loads the root rows at once; callers that add child
    ''' bands afterwards call InitializeTree_LoadData again.
    ''' </summary>
    Private Function InitializeTree(ByVal grd As GridControl, _
                                    ByVal actionGroup As Unique.CoreBase.ActionBase.IActionBasic, _
                                   ByVal title As String, _
                                   Optional ByVal loadData As Boolean = True) As UniqueGridTreeController
        ' Cleared with an empty message, so a previous "(Failed to load ...)" text does not stay
        ' visible after a reload.
        grd.ClearGridContents(String.Empty, True)

        ' The same title is both the band caption and the name used in the load-failure text.
        Dim result As New UniqueGridTreeController _
                                (grd.uGrid, New ControlUtilities.Generic.UniqueActionSet(actionGroup, title))
        If loadData Then
            InitializeTree_LoadData(result, grd, title, System.Guid.Empty)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Loads rows for the given parent guid. Nothing is returned, so callers carry on regardless of
    ''' the outcome.
    ''' </summary>
    Private Sub InitializeTree_LoadData(ByVal myTree As UniqueGridTreeController, _
                                        ByVal grd As GridControl, _
                                        ByVal title As String, _
                                        ByVal parentGuid As System.Guid)

        ' On failure the grid shows a message built from the title, e.g. "(Failed to load Work
        ' Centers)", and the controller is disposed.
        If Not myTree.LoadData(parentGuid) Then
            grd.ClearGridContents("(Failed to load " + title + ")", True)
            myTree.Dispose()
            myTree = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Expands the entire TimeFrameSetup Tree
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ExpandTree()
        With Me.m_treeWorkFlow
            .FetchAllDataFromServer(Nothing, True)       'ensure all data is present before doing the Recursive Expansion
        End With
        ' Only the top-level grid rows are walked; ExpandAll on each opens its whole subtree,
        ' which is why all data is fetched first.
        For Each ultraRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.m_ultraWorkFlowSetup.Rows
            Call ultraRow.ExpandAll()
        Next
    End Sub

    ''' <summary>
    ''' collapse the entire TimeFrameSetup Tree
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CollapseTree()
        ' No fetch is needed to collapse; only the top-level rows are walked, and CollapseAll on
        ' each closes its subtree.
        For Each ultraRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.m_ultraWorkFlowSetup.Rows
            Call ultraRow.CollapseAll()
        Next
    End Sub

    ''' <summary>
    ''' Exports the main sub form as "Work Flow" and the setup tree as "Detail"; the field,
    ''' work-center and template trees are not in the export list.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of ExportableBaseObject))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(amcSubFormDerived, "Work Flow"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeWorkFlow, "Detail"))
    End Sub

    ''' <summary>
    ''' If the base save fails nothing else is saved. Each tree is then saved only when it reports
    ''' changes, and the first failure returns False, leaving the later trees unsaved while any
    ''' earlier tree saves stand.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not MyBase.SaveDetails_AfterSave Then Return False

        'Note: Templates need to be saved BEFORE work flow setups as there is an association between the two and we need to 
        'ensure that the templates save before the work flow setups save, they can, in turn, create new fields
        'And as fields and data components can be associated with the template, the templates need to be saved before the fields are completed
        If Me.HasCustomFieldChanges Then
            If Not m_treeFields.SaveData Then Return False
        End If

        If Me.HasWorkCenterChanges Then
            If Not m_treeWorkCenter.SaveData Then Return False
        End If

        ' The collapse and validation pass runs only when the setup tree has changes; if it
        ' returns False, neither the setup tree nor the templates are saved.
        If Me.HasWorkFlowSetupChanges Then
            If Not SaveDetails_BeforeSaveWorkFlow() Then Return False
            If Not m_treeWorkFlow.SaveData Then Return False
        End If


        ' Templates are saved last, after the setup tree.
        If Me.HasWorkFlowTemplateChanges Then
            If Not m_treeTemplates.SaveData Then Return False
        End If



        Return True

    End Function

    ''' <summary>
    ''' Prior to saving the work flow, this function is called to:
    ''' 1. Remove any blank time frames
    ''' 2. Verify that the first time frame has a required work center
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>We must verify that the first time frame has a required work center
    ''' because otherwise it might be skipped in the time frame creation process
    ''' Note also that if there are two row managers, they are either going to both be marked for
    ''' create or for update. If they are marked for delete, then they are not in the modified time frames collection
    ''' </remarks>
    Private Function SaveDetails_BeforeSaveWorkFlow() As Boolean
        ' ValidateTimeFrames runs only if CollapseTimeFrames succeeds; any exception from either
        ' is shown to the user and turned into a False result instead of being passed on.
        Try
            Dim result As Boolean = False

            'removes blank time fames
            If CollapseTimeFrames() Then
                If ValidateTimeFrames() Then
                    result = True
                End If
            End If

            Return result
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Walks each root time frame whose work-center rows have been loaded; frames whose children
    ''' were never loaded are passed over silently. It writes False into any work center whose
    ''' NecessaryforClosure flag has no value. It collects the name of every work center lacking a
    ''' live component or field, and demands a required work center in the frame at index 0. A
    ''' missing required center shows a message and ends the loop at once. After the loop, any
    ''' collected names are listed, one per line, and False is returned.
    ''' </summary>
    Private Function ValidateTimeFrames() As Boolean
        Dim bResult As Boolean = True
        Dim schWorkCenter As New WorkFlowWorkCenterAssociation()

        Dim fnGroupByField As String = schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame)
        Dim fnRequired As String = schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.NecessaryforClosure)

        Dim fnTimeFrame As String = WorkFlowTimeFrame.Fields.Time_Frame.ToString

        ' Root rows are time frames, so each pass of the loop below handles one frame and its
        ' work-center children.
        Dim rootRows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = m_treeWorkFlow.RootRowsCollection


        Dim workCenterName As String = ""

        For Each tfRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In rootRows
            ' Built here only to reach the row manager; the time-frame number it can provide is
            ' used by CollapseTimeFrames, not in this method.
            Dim tfHelper As New SaveTimeFrameHelper(m_treeWorkFlow.GetRowManager(tfRow), fnTimeFrame)
            Dim hasRequiredWorkCenter As Boolean = False

            Dim isFirstRow As Boolean = tfRow Is rootRows(rootRows.Count - 1)


            ' Work centers are only checked once the tree has loaded them for this frame.
            If tfHelper.RowManager.IsChildRowDataInitialized(m_bandWorkFlowWorkCenter) Then
                Dim wcRows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = tfRow.GetChildRows(m_bandWorkFlowWorkCenter.RelatedUltraDataBand)

                'Look for a required row
                For Each wcRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In wcRows
                    Dim wcRowManager As UniqueRowManager = m_treeWorkFlow.GetRowManager(wcRow)
                    ' A flag that yields no value counts as not required and is written back as
                    ' False, so the row carries an explicit value when saved.
                    Dim isRequired As Boolean? = ConvHelper.TryBoolean(wcRowManager.Item(fnRequired))
                    If Not isRequired.HasValue Then
                        isRequired = False
                        wcRowManager.UpdateFieldIfFound(fnRequired, isRequired.Value)
                    End If

                    ' Any required work center in the frame sets the flag, but a later work center
                    ' without live children clears it again (see below).
                    If isRequired.Value Then
                        hasRequiredWorkCenter = True
                    End If

                    'Test to verify the "field name" or the "data component" is completed for this work center

                    If Not wcRowManager.IsChildRowDataInitialized(m_bandWorkFlowComponents) Then
                        'data component not loaded
                        'This needs to be tested only if the "wcRow" is not part of the components
                        If wcRowManager.RelatedDataRow.RowState = DataRowState.Added Then
                            'Every new work center association must have (at least) a component or a field name
                            workCenterName = workCenterName + ControlChars.NewLine + GetWorkCenterName(wcRowManager, schWorkCenter)
                        Else
                            'This row has not been modified, so we don't care
                        End If
                    Else
                        ' Children are loaded, so both child collections are read directly; either
                        ' may come back Nothing.
                        Dim dcRows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = wcRow.GetChildRows(m_bandWorkFlowComponents.RelatedUltraDataBand)
                        Dim fieldRows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = wcRow.GetChildRows(m_bandWorkFlowFields.RelatedUltraDataBand)

                        ' Passes on to the deleted-rows test only if at least one component or
                        ' field row exists; with none at all the work center goes straight to the
                        ' invalid list.
                        If Not dcRows Is Nothing AndAlso dcRows.Count > 0 OrElse _
                                Not fieldRows Is Nothing AndAlso fieldRows.Count > 0 Then

                            'test the rows collection to make sure these has been modified at all in the tree work flow
                            Dim bDCDeleted As Boolean = True
                            ' bDCDeleted starts True and is cleared by any child that is not
                            ' deleted or has no row manager. For example, two component rows, both
                            ' deleted, and no field rows leave it True, and the work center is
                            ' listed.
                            For Each childCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection In {dcRows, fieldRows}
                                If Not childCollection Is Nothing Then
                                    For Each dcRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In childCollection
                                        Dim workFlowRowManager As ControlUtilities.GridTreeController.UniqueRowManager = m_treeWorkFlow.GetRowManager(dcRow)
                                        If Not workFlowRowManager Is Nothing Then
                                            If Not workFlowRowManager.IsRowDeleted Then
                                                bDCDeleted = False
                                            End If
                                        Else
                                            bDCDeleted = False
                                        End If

                                    Next
                                End If
                            Next

                            ' A work center whose children are all deleted is listed, and the
                            ' required flag for this time frame is cleared.
                            If bDCDeleted Then
                                workCenterName = workCenterName + ControlChars.NewLine + GetWorkCenterName(wcRowManager, schWorkCenter)
                                hasRequiredWorkCenter = False
                            End If
                        Else
                            'Collecting the name, to display the invalid work centers.
                            workCenterName = workCenterName + ControlChars.NewLine + GetWorkCenterName(wcRowManager, schWorkCenter)
                            ' Clearing the flag here means a required center followed by an
                            ' invalid one leaves the frame without a required center as far as the
                            ' index-0 test below is concerned.
                            hasRequiredWorkCenter = False

                        End If

                    End If

                Next

                ' Only the root row at index 0 must contain a required work center;
                ' GetCellValue(0) puts the text of that row's first cell into the message.
                If tfRow.Index = 0 Then
                    'Test if at least in the first row is reqired has been selected
                    If Not hasRequiredWorkCenter Then
                        DisplayMessage.ShowMessage(Me, "There must be at least one required work center in the first time frame " + tfRow.GetCellValue(0).ToString() + ".", "Unable to Save")
                        bResult = False
                        ' Leaving the loop here skips the remaining frames, but names already
                        ' collected are still reported by the check after the loop, so the user
                        ' may see two messages.
                        Exit For
                    End If
                End If
            End If

        Next

        ' we exit the for loop earlier if any fails 
        If workCenterName <> String.Empty Then
            ' Names were collected across all frames visited, each preceded by a line break, so
            ' the message shows one name per line.
            DisplayMessage.ShowMessage(Me, "The following Work Center(s) must have at least one Data Component or Field Name defined:" + ControlChars.NewLine + workCenterName, "Unable to Save")
            Return False
        End If

        ' True only when no frame failed the required test and no work center was listed.
        Return bResult
    End Function

    ''' <summary>
    ''' Searches the first table of the work-center tree's data set with a filter on the GUID
    ''' column, comparing against the guid as a quoted string. It returns Nothing when the tree,
    ''' data set or table is absent, or when the filter matches zero rows or more than one.
    ''' </summary>
    Private Function GetWorkCenterName(ByVal p_WorkCenterGUID As System.Guid) As String
        If Not m_treeWorkCenter Is Nothing Then
            If Not m_treeWorkCenter.PrimaryDataSet Is Nothing Then
                If Not m_treeWorkCenter.PrimaryDataSet.Tables(0) Is Nothing Then
                    Dim schWorkCenter As New WorkCenter
                    Dim dr() As DataRow = _
                        m_treeWorkCenter.PrimaryDataSet.Tables(0).Select _
                        (schWorkCenter.Fn(Schema.WorkCenter.Fields.GUID) + "='" + Convert.ToString(p_WorkCenterGUID) + "'")

                    ' Exactly one match is required; a duplicate GUID yields Nothing just as no
                    ' match does.
                    If Not dr Is Nothing AndAlso dr.Length = 1 Then
                        Return Convert.ToString(dr(0)(schWorkCenter.Fn(Schema.WorkCenter.Fields.WorkCenterName)))
                    End If
                End If
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the association row's WorkCenterGUID and looks the name up in the work-center list, so
    ''' validation messages show the list's name rather than anything stored on the association.
    ''' </summary>
    Private Function GetWorkCenterName(ByVal workCenterRowManager As ControlUtilities.GridTreeController.UniqueRowManager, _
                                       ByVal schWorkCenter As WorkFlowWorkCenterAssociation) As String
        Dim FnWorkCenterGuid As String = schWorkCenter.Fn(Schema.WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID)
        ' If the lookup then returns Nothing, string concatenation treats it as empty, so
        ' ValidateTimeFrames adds only a blank line for that work center.
        Dim p_WorkCenterGUID As System.Guid = GuidHelper.ObjectToGuid(workCenterRowManager(FnWorkCenterGuid))

        Return GetWorkCenterName(p_WorkCenterGUID)
    End Function

    ''' <summary>
    ''' Compacts the time frames before save. Deleted or emptied frames release their Time_Frame
    ''' numbers into a queue, and the live work centers of each later frame are renumbered into the
    ''' earliest released number. The frame they left is queued in turn, and every frame still
    ''' queued at the end is deleted. Frames neither deleted nor with loaded work-center children
    ''' are left alone.
    ''' </summary>
    Private Function CollapseTimeFrames() As Boolean
        Dim schTimeFrame As New WorkFlowTimeFrame

        Dim rootRows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = m_treeWorkFlow.RootRowsCollection

        Dim fnTimeFrame As String = schTimeFrame.Fn(Schema.WorkFlowTimeFrame.Fields.Time_Frame)
        ' The association's Time_Frame column is the link to its parent time frame, so writing a
        ' number here moves the row to the frame with that number.
        Dim fnGroupByField As String = (Schema.WorkFlowWorkCenterAssociation.Fields.Time_Frame).ToString()

        ' Queue of frames whose numbers are free to hand out; a frame taken from the front keeps
        ' its row and receives the moved work centers, and whatever is left at the end is deleted.
        Dim modifiedTimeFrames As New List(Of SaveTimeFrameHelper)

        'Loop through and remove any blank time frames
        For Each tfRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In rootRows
            'Create a time frame helper
            Dim tfHelper As New SaveTimeFrameHelper(m_treeWorkFlow.GetRowManager(tfRow), fnTimeFrame)

            'Make sure the row is deleted OR the work center collection has been initialized
            Dim bDeleted As Boolean = tfHelper.RowManager.IsRowDeleted

            ' A deleted frame is handled even if its children were never loaded; a live frame only
            ' if they were, since its work centers must be visible to be moved.
            If bDeleted OrElse tfHelper.RowManager.IsChildRowDataInitialized(m_bandWorkFlowWorkCenter) Then
                'Pull all the work centers
                Dim rowCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = _
                    tfRow.GetChildRows(m_bandWorkFlowWorkCenter.RelatedUltraDataBand)

                ' A deleted frame is restored so its number can be reused, all of its work centers
                ' are deleted, and it joins the queue to be deleted again at the end unless a
                ' later frame claims it.
                If bDeleted Then
                    ' A detached row was added and deleted without ever being saved, so it is
                    ' skipped and its number is never handed out.
                    If tfHelper.RowManager.RelatedDataRow.RowState = DataRowState.Detached Then
                        Continue For
                    End If

                    'Undelete, we will redelete it later through the moder logic
                    tfHelper.RowManager.RelatedDataRow.RejectChanges()

                    'Fetch all data from server so we now have all rows loaded in the tree
                    m_treeWorkFlow.FetchAllDataFromServer(Nothing, True)

                    'If we have deleted the time frame, then delete all the work centers under that 
                    'time frame (I don't think this is really necessary, just tidy)
                    For Each wcRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In rowCollection
                        ' The work centers deleted here are the ones under the restored frame, so
                        ' only work centers moved in from later frames remain under it.
                        Dim rowManager As UniqueRowManager = m_treeWorkFlow.GetRowManager(wcRow)
                        rowManager.RelatedDataRow.Delete()
                    Next

                    ' After the restore the row is no longer deleted, so the helper's TimeFrame
                    ' reads the current value instead of the original.
                    modifiedTimeFrames.Add(tfHelper)
                Else
                    'test to make sure there is at least one deleted work center in the collection, then skip this row
                    Dim bAllWorkUnitsDeleted As Boolean = False
                    ' Holds the borrowed time-frame number for this frame's work centers; it is
                    ' taken at most once per frame, so all live work centers of a frame move
                    ' together.
                    Dim tfRecordGUID As System.Nullable(Of Byte) = Nothing

                    ' Example: frames 1, 2 and 3, with frame 1 deleted, A and B under frame 2, and
                    ' C under frame 3. Frame 1 is restored and queued. A and B get number 1 and
                    ' frame 2 is queued. C gets number 2 and frame 3 is queued. At the end frame 3
                    ' is deleted, leaving A and B in frame 1 and C in frame 2.
                    For Each wcRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In rowCollection
                        Dim rowManager As UniqueRowManager = m_treeWorkFlow.GetRowManager(wcRow)
                        If Not rowManager.IsRowDeleted Then
                            If Not tfRecordGUID.HasValue Then
                                ' The front of the queue is the earliest freed number, so work
                                ' centers always move into the lowest gap first; only that one
                                ' entry is removed.
                                If modifiedTimeFrames.Count > 0 Then
                                    'Take the first time frame needing to use a delete timeframe
                                    tfRecordGUID = modifiedTimeFrames(0).TimeFrame

                                    'Remove the top item
                                    'We must remove only the first item, because of the recursive loop
                                    modifiedTimeFrames.RemoveAt(0)

                                End If
                            End If

                            If tfRecordGUID.HasValue Then
                                ' Rewrites the association's time-frame number, which re-parents
                                ' the work center under the frame holding that number.
                                rowManager.RelatedDataRow.Item(fnGroupByField) = tfRecordGUID.Value
                            Else
                                ' No freed number is waiting, so this frame keeps its work centers
                                ' and its own number, and it is not queued.
                                bAllWorkUnitsDeleted = True
                                Exit For
                            End If

                        End If

                    Next
                    ' A frame lands in the queue either because it has no live work centers (a
                    ' blank frame) or because its work centers were just moved to an earlier
                    ' number.
                    If Not bAllWorkUnitsDeleted Then
                        modifiedTimeFrames.Add(tfHelper)
                    End If

                End If

            End If

        Next

        ' Only frames still queued are deleted; frames taken from the front of the queue survive
        ' with the work centers that moved into them.
        For Each tfHelper As SaveTimeFrameHelper In modifiedTimeFrames
            tfHelper.RowManager.RelatedDataRow.Delete()

        Next

        ' Always True; rule failures are left to ValidateTimeFrames.
        Return True
    End Function
#Region " Has Changes "
    ''' <summary>
    ''' True if the base record or any of the four trees has changes. When the base reports none,
    ''' the trees are tested in turn; the first one with changes skips the rest of the chain and
    ''' reaches the final Return True, while the work-center tree's own answer is returned when it
    ''' is tested last.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If Not MyBase.HasChanges Then
                If Not Me.HasWorkFlowSetupChanges Then
                    If Not Me.HasCustomFieldChanges Then
                        If Not Me.HasWorkFlowTemplateChanges Then
                            Return Me.HasWorkCenterChanges
                        End If
                    End If
                End If
            Else
                Return True
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Each of these four guards returns False while its tree is Nothing, e.g. before the first
    ''' load; otherwise it asks the controller.
    ''' </summary>
    Private ReadOnly Property HasCustomFieldChanges() As Boolean
        Get
            If m_treeFields Is Nothing Then Return False

            Return m_treeFields.HasChanges
        End Get
    End Property

    Private ReadOnly Property HasWorkCenterChanges() As Boolean
        Get
            If m_treeWorkCenter Is Nothing Then Return False

            Return m_treeWorkCenter.HasChanges
        End Get
    End Property

    Private ReadOnly Property HasWorkFlowSetupChanges() As Boolean
        Get
            If m_treeWorkFlow Is Nothing Then Return False

            Return m_treeWorkFlow.HasChanges
        End Get
    End Property

    Private ReadOnly Property HasWorkFlowTemplateChanges() As Boolean
        Get
            If m_treeTemplates Is Nothing Then Return False

            Return m_treeTemplates.HasChanges
        End Get
    End Property

#End Region

#Region " Events for adding drop down values "

    ''' <summary>
    ''' Click handler of the context-menu item added in m_treeFields_AfterBuildContextMenu. It opens
    ''' FrmCustomFieldMain for the clicked custom field, which is handed the row's GUID, so a row
    ''' that has not been saved yet must be saved first.
    ''' </summary>
    Private Sub EditDropDownValues(ByVal sender As Object, ByVal e As System.EventArgs)
        'need to fire a form to handle the drop down values
        'we take the selected row guid and pass it to the form
        Dim wfcfSchema As New Schema.WorkFlowCustomField
        ' The clicked row is recovered from the event args stored in the menu item's Tag when the
        ' menu was built.
        Dim ev As UniqueGridTreeController.BuildContextMenuEventArgs = CType(CType(sender, System.Windows.Forms.MenuItem).Tag, UniqueGridTreeController.BuildContextMenuEventArgs)

        'Determine if the custom field is a drop down.
        If CInt(ev.RowManagerForClickedRow.RelatedDataRow(wfcfSchema.Fn(Schema.WorkFlowCustomField.Fields.FieldType))) <> 3 Then
            DisplayMessage.ShowMessage("You can only add dropdown information to fields with a drop down field type.")
            Exit Sub
        End If

        ' Only the FieldType value 3 gets this far; any other value is refused with a message
        ' before anything is saved.
        Dim rowManager As UniqueRowManager = ev.RowManagerForClickedRow
        Select Case rowManager.RelatedDataRow.RowState
            Case DataRowState.Added, DataRowState.Detached
                Dim result As MsgBoxResult = DisplayMessage.ShowMessage("This record must be saved before added dropdown values. Do you with to save?", MsgBoxStyle.OkCancel, "Save Field")
                If result = MsgBoxResult.Cancel Then Exit Sub
                ' This saves the whole form through SaveDetails(True), not just the clicked field;
                ' cancelling the prompt leaves everything unsaved and opens nothing.
                SaveDetails(True)
        End Select

        ' The GUID is read from the clicked row after any save and parsed from its string form.
        Dim fieldGuid As Guid = New Guid(ev.RowManagerForClickedRow.RelatedDataRow(wfcfSchema.Fn(Schema.WorkFlowCustomField.Fields.GUID)).ToString)
        Dim customFieldForm As FrmCustomFieldMain = New FrmCustomFieldMain(Nothing)
        customFieldForm.ShowForm(fieldGuid)

    End Sub

    ''' <summary>
    ''' Adds the item to every context menu the custom-field tree builds, whatever row was clicked;
    ''' the field-type check only happens when the item is clicked.
    ''' </summary>
    Private Sub m_treeFields_AfterBuildContextMenu(ByVal sender As Object, ByVal e As UniqueGridTreeController.BuildContextMenuEventArgs) Handles m_treeFields.AfterBuildContextMenu
        'add code to deal with adding menu items and post back response. 
        'we will actually call a sub here to create the menu items

        Dim item As New System.Windows.Forms.MenuItem
        item.Text = "Edit Drop Down Values"
        ' The event args ride along in Tag because EditDropDownValues receives only the menu item
        ' as sender.
        item.Tag = e

        AddHandler item.Click, AddressOf EditDropDownValues

        e.ContextMenu.MenuItems.Add(item)

    End Sub

#End Region
    ''' <summary>
    ''' New field or component rows in the template tree get their parent template's GUID and a
    ''' position one past the previous sibling; new template rows get nothing set here.
    ''' </summary>
    Private Sub m_treeTemplates_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeTemplates.AfterRowAdded
        Dim parentGuid As Guid

        If e.uniqueBand Is m_bandTemplateField Then
            parentGuid = CType(e.rowManagerForNewRow.ParentRowManager.RelatedDataRow("GUID"), System.Guid)
            e.rowManagerForNewRow.UpdateFieldIfFound(WorkFlowTemplateFields.Fields.WorkFlowTemplateGuid.ToString(), parentGuid)

            ' Fields number their order in Position, components in Sort_Order; each band passes
            ' its own column name.
            UpdatePositionFieldForNewRow(m_treeTemplates, WorkFlowTemplateFields.Fields.Position.ToString(), e.rowManagerForNewRow)

        ElseIf e.uniqueBand Is m_bandTemplateComponent Then
            parentGuid = CType(e.rowManagerForNewRow.ParentRowManager.RelatedDataRow("GUID"), System.Guid)
            e.rowManagerForNewRow.UpdateFieldIfFound(WorkFlowTemplateDataComponents.Fields.WorkFlowTemplateGuid.ToString(), parentGuid)

            UpdatePositionFieldForNewRow(m_treeTemplates, WorkFlowTemplateDataComponents.Fields.Sort_Order.ToString(), e.rowManagerForNewRow)
        End If
    End Sub


    ''' <summary>
    ''' After a template field or component is deleted, the remaining siblings in the same parent
    ''' collection are passed to the position routine; deleting a template row changes nothing here.
    ''' </summary>
    Private Sub m_treeTemplates_AfterRowDeleting(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.RowDeletingEventArgs) Handles m_treeTemplates.AfterRowDeleting
        Try
            Dim rowManager As UniqueRowManager = m_treeTemplates.GetRowManager(e.Row)

            If rowManager.RelatedBand Is m_bandTemplateField Then
                Dim fieldsTemp As New WorkFlowTemplateFields
                Dim fnPosition As String = fieldsTemp.Fn(WorkFlowTemplateFields.Fields.Position)
                ' The collection is the deleted row's own parent collection, so only siblings
                ' under the same template are touched.
                UpdatePositionField(rowManager.RelatedUltraDataRow.ParentCollection, fnPosition)
            ElseIf rowManager.RelatedBand Is m_bandTemplateComponent Then
                Dim compTemp As New WorkFlowTemplateDataComponents
                Dim fnPosition As String = compTemp.Fn(WorkFlowTemplateDataComponents.Fields.Sort_Order)
                UpdatePositionField(rowManager.RelatedUltraDataRow.ParentCollection, fnPosition)
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels an edit when the compared value matches that of another non-deleted sibling in the
    ''' same parent collection. Top rows compare the template name, field rows
    ''' WorkFlowTemplateFieldDefGuid, and component rows GUID. Any other band throws, which the
    ''' Catch turns into a cancelled edit plus an error form.
    ''' </summary>
    Private Sub m_treeTemplates_BeforeCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeTemplates.BeforeCellDataUpdated
        Try
            Dim rowManager As UniqueRowManager = m_treeTemplates.GetRowManager(e.Row)
            Dim rowBand As ZenleMexBand = rowManager.RelatedBand

            'test to prevent duplicates entrys for the comparison field in the same band
            Dim comparisonField As String = "Not Assigned Yet"

            Dim rowIndex As Integer = e.Row.Index

            'get the collection of rows
            Dim rowsCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = rowManager.RelatedUltraDataRow.ParentCollection

            'NOTE: The following is designed to work within a single root, child pair
            'This test comparse a field within the immediate parent row of the current uggrid control and the grid column edited

            If rowBand Is m_bandTemplateField Then
                ' The NOTE above applies: only siblings under the same template are compared, so
                ' the same field may appear in two different templates.
                comparisonField = (WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid).ToString
            ElseIf rowBand Is m_bandTemplateComponent Then
                comparisonField = (WorkFlowTemplateDataComponents.Fields.GUID).ToString
            ElseIf rowBand Is m_treeTemplates.PrimaryBand Then
                comparisonField = (WorkFlowTemplate.Fields.Template).ToString 'use the name for the comparision
            Else
                Throw New ApplicationException("No comparison field defined.")
            End If

            'get the value in the cell for just after the update occurs
            Dim cellValue As String = ""
            ' Top rows compare the incoming NewValue; child rows compare the value currently
            ' stored in the row.
            If rowBand Is m_treeTemplates.PrimaryBand Then
                cellValue = e.NewValue.ToString
            Else
                cellValue = rowManager.RelatedDataRow(comparisonField).ToString()
            End If

            ' The edited row is skipped by its index; values are compared as strings, so a DBNull
            ' cell reads as an empty string.
            For Each trow As Infragistics.Win.UltraWinDataSource.UltraDataRow In rowsCollection
                Dim rowManagerChild As UniqueRowManager = m_treeTemplates.GetRowManager(trow)
                'dont check the changed row
                If trow.Index <> rowIndex Then
                    'Don't test a deleted rowset for duplicates
                    If rowManagerChild.RelatedDataRow.RowState = DataRowState.Deleted Then
                        Continue For
                    End If

                    Dim cellStr As String = rowManagerChild.RelatedDataRow(comparisonField).ToString()
                    If cellStr = cellValue Then
                        DisplayMessage.ShowMessage("Duplicate entry, will not update")
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception also cancels the edit, so a failed check never lets the value through.
            e.Cancel = True
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try


    End Sub


    ''' <summary>
    ''' Fills defaults on rows added to the setup tree, chosen by band. Work centers get the work
    ''' flow guid, their parent's time-frame number, the next position and a False
    ''' NecessaryforClosure. Components and fields get their work center's GUID, a False Required
    ''' flag and the next position. Time frames get only the work flow guid.
    ''' </summary>
    Private Sub m_treeWorkFlow_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeWorkFlow.AfterRowAdded
        Try
            Dim schTimeFrame As New WorkFlowTimeFrame
            Dim schWorkCenter As New WorkFlowWorkCenterAssociation

            If e.uniqueBand Is m_bandWorkFlowWorkCenter Then
                'Update the parent guid work flow field
                Dim parentGuidFieldName As String = schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID, False)
                ' GuidFieldValue from the base form is written onto each new association so it
                ' belongs to the current work flow record.
                e.rowManagerForNewRow.UpdateFieldIfFound(parentGuidFieldName, GuidFieldValue)

                'Everytime on a new row is added we need to set the template time frame to the current row time frame
                Dim fldName As String = schTimeFrame.Fn(WorkFlowTimeFrame.Fields.Time_Frame, False)
                ' CByte throws if the parent time frame has no Time_Frame value yet; the Catch
                ' then shows an error and the position and required defaults are left unset.
                Dim tFrame As Byte = CByte(e.rowManagerForNewRow.ParentRowManager.Item(fldName))

                'Set the timeframe in the childband
                Dim parentTFFieldName As String = schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame, False)
                e.rowManagerForNewRow.UpdateFieldIfFound(parentTFFieldName, tFrame)

                'Update the position
                Dim fnPosition As String = schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame)
                ' The position is one past the previous sibling's, as worked through in
                ' UpdatePositionFieldForNewRow.
                UpdatePositionFieldForNewRow(m_treeWorkFlow, fnPosition, e.rowManagerForNewRow)

                'Updates the required flag
                Dim FnRequeire As String = schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.NecessaryforClosure, False)
                ' New work centers start as not required, so ValidateTimeFrames rejects the first
                ' frame until the user marks one as required.
                e.rowManagerForNewRow.UpdateFieldIfFound(FnRequeire, False)
            ElseIf e.uniqueBand Is m_bandWorkFlowComponents Then
                Dim schComponent As New WorkFlowComponentAssociation

                Dim fnParentGuid As String = schComponent.Fn(WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID)
                ' The parent work center's GUID becomes the component's
                ' WorkFlowWorkCenterAssocGUID, the same key the child band's GUID search column
                ' relies on.
                e.rowManagerForNewRow.UpdateFieldIfFound(fnParentGuid, e.rowManagerForNewRow.ParentRowManager.Item(schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.GUID)))

                'Updates the Enabled flag
                Dim fnEnabled As String = schComponent.Fn(WorkFlowComponentAssociation.Fields.Required)
                e.rowManagerForNewRow.UpdateFieldIfFound(fnEnabled, False)

                Dim fnPosition As String = schComponent.Fn(WorkFlowComponentAssociation.Fields.Position)
                UpdatePositionFieldForNewRow(m_treeWorkFlow, fnPosition, e.rowManagerForNewRow)


            ElseIf e.uniqueBand Is m_bandWorkFlowFields Then
                Dim schFields As New WorkFlowFieldAssociation

                Dim fnParentGuid As String = schFields.Fn(WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID)
                e.rowManagerForNewRow.UpdateFieldIfFound(fnParentGuid, e.rowManagerForNewRow.ParentRowManager.Item(schWorkCenter.Fn(WorkFlowWorkCenterAssociation.Fields.GUID)))

                'Updates the Enabled flag
                Dim fnEnabled As String = schFields.Fn(WorkFlowFieldAssociation.Fields.Required)
                e.rowManagerForNewRow.UpdateFieldIfFound(fnEnabled, False)

                Dim fnPosition As String = schFields.Fn(WorkFlowFieldAssociation.Fields.Position)
                UpdatePositionFieldForNewRow(m_treeWorkFlow, fnPosition, e.rowManagerForNewRow)


            ElseIf e.uniqueBand Is m_treeWorkFlow.PrimaryBand Then
                ' Only the work flow guid is set on a new time frame; its Time_Frame number is
                ' entered by the user, or set from the row index when a drop creates the frame.
                e.rowManagerForNewRow.UpdateFieldIfFound(schTimeFrame.Fn(WorkFlowTimeFrame.Fields.WorkFlowGUID, False), GuidFieldValue)
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' After a work center, component or field row is deleted in the setup tree, the remaining
    ''' siblings go through the position routine with their band's column. Deleting a time frame
    ''' does nothing here; CollapseTimeFrames deals with it at save.
    ''' </summary>
    Private Sub m_treeWorkFlow_AfterRowDeleting(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.RowDeletingEventArgs) Handles m_treeWorkFlow.AfterRowDeleting
        Try
            Dim schTimeFrame As New WorkFlowTimeFrame
            Dim schWorkCenter As New WorkFlowWorkCenterAssociation

            Dim rowManager As UniqueRowManager = m_treeWorkFlow.GetRowManager(e.Row)

            ' Work centers keep their order in PositionInTimeFrame; components and fields each
            ' have a Position column.
            If rowManager.RelatedBand Is m_bandWorkFlowWorkCenter Then
                Dim FnPosition As String = (WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame).ToString()
                UpdatePositionField(rowManager.RelatedUltraDataRow.ParentCollection, FnPosition)

            ElseIf rowManager.RelatedBand Is m_bandWorkFlowComponents Then
                Dim schCompAssoc As New WorkFlowComponentAssociation

                Dim FnPosition As String = schCompAssoc.Fn(WorkFlowComponentAssociation.Fields.Position, False)
                UpdatePositionField(rowManager.RelatedUltraDataRow.ParentCollection, FnPosition)
            ElseIf rowManager.RelatedBand Is m_bandWorkFlowFields Then
                Dim schFields As New WorkFlowFieldAssociation

                Dim FnPosition As String = schFields.Fn(WorkFlowFieldAssociation.Fields.Position, False)
                UpdatePositionField(rowManager.RelatedUltraDataRow.ParentCollection, FnPosition)
            ElseIf rowManager.RelatedBand Is m_treeWorkFlow.PrimaryBand Then
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Cancels an edit in the setup tree when the new value equals that of any other row in the
    ''' same parent collection: Data_Component for components, WorkFlowCustomFieldGUID for fields,
    ''' WorkCenterGUID for work centers. Unlike the template check, deleted siblings are compared
    ''' too, and there is no exception handler here.
    ''' </summary>
    Private Sub m_treeWorkFlow_BeforeCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeWorkFlow.BeforeCellDataUpdated
        Dim rowManager As UniqueRowManager = m_treeWorkFlow.GetRowManager(e.Row)
        Dim rowBand As ZenleMexBand = rowManager.RelatedBand

        'text to prevent duplicates entrys for the commparison field in the same band
        Dim comparisonField As String = "Not Assigned Yet"

        Dim rowIndex As Integer = e.Row.Index

        'get the collection of rows
        Dim rowsCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = rowManager.RelatedUltraDataRow.ParentCollection

        'NOTE: The following is designed to work within a single root, child pair
        'This test comparse a field within the immediate parent row of the current uggrid control and the grid column edited

        If rowBand Is m_bandWorkFlowComponents Then
            comparisonField = (WorkFlowComponentAssociation.Fields.Data_Component).ToString
        ElseIf rowBand Is m_bandWorkFlowFields Then
            comparisonField = (WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID).ToString
        ElseIf rowBand Is m_bandWorkFlowWorkCenter Then
            comparisonField = (WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID).ToString
        End If

        'get the value in the cell for just after the update occurs
        Dim cellValue As String = ""
        ' The incoming NewValue is used for every band.
        cellValue = e.NewValue.ToString

        ' A work center dropped twice into the same time frame is refused here, but the same work
        ' center may still appear in two different time frames.
        For Each trow As Infragistics.Win.UltraWinDataSource.UltraDataRow In rowsCollection
            Dim rowManagerChild As UniqueRowManager = m_treeWorkFlow.GetRowManager(trow)
            'dont check the changed row
            If trow.Index <> rowIndex Then

                Dim cellStr As String = rowManagerChild.RelatedDataRow(comparisonField).ToString()
                If cellStr = cellValue Then
                    DisplayMessage.ShowMessage("Duplicate entry, will not update")
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Next
    End Sub

#Region " Position Helper Functions "
    ''' <summary>
    ''' Sets a new row's position to one past the position of the row just above it. For example, a
    ''' new row at index 2 whose previous sibling holds 5 gets 6. If that sibling's position is
    ''' DBNull, the index is used instead, giving 3. A first row at index 0 gets 1.
    ''' </summary>
    Private Sub UpdatePositionFieldForNewRow(ByVal tree As UniqueGridTreeController, ByVal fnPosition As String, ByVal rowManagerForNewRow As UniqueRowManager)
        'Add code to deal with updating the position field
        'loop through the parent collection
        Dim parentCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = rowManagerForNewRow.RelatedUltraDataRow.ParentCollection
        Dim indexCurrentRow As Integer = rowManagerForNewRow.RelatedUltraDataRow.Index

        Dim maxPos As Integer
        'Only update based on prior row
        If indexCurrentRow > 0 Then
            'Find the olber row
            Dim priorRowManager As UniqueRowManager = tree.GetRowManager(parentCollection(indexCurrentRow - 1))
            Dim maxPosVal As Object = priorRowManager.RelatedDataRow(fnPosition)
            ' DBNull falls back to the row index, so a sibling list with no positions still yields
            ' increasing numbers.
            If maxPosVal Is System.DBNull.Value Then
                maxPos = indexCurrentRow
            Else
                maxPos = CInt(maxPosVal)
            End If
        Else
            maxPos = indexCurrentRow
        End If


        ' UpdateFieldIfFound means a band without this column is silently left unchanged.
        rowManagerForNewRow.UpdateFieldIfFound(fnPosition, maxPos + 1)

    End Sub

    ''' <summary>
    ''' OVERLOADED: Assumes helper.TreeController is set
    ''' </summary>
    ''' <param name="helper"></param>
    ''' <param name="fnPosition"></param>
    ''' <remarks></remarks>
    Private Sub UpdatePositionField(ByVal helper As DropTreeHelper, ByVal fnPosition As String)
        UpdatePositionField(helper, helper.ParentCollection, fnPosition)
    End Sub

    ''' <summary>
    ''' All three overloads end here, passing 1 as the last argument to the DropTreeHelper position
    ''' routine.
    ''' </summary>
    Private Sub UpdatePositionField(ByVal helper As DropTreeHelper, _
                                    ByVal parentCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, _
                                    ByVal fnPosition As String)
        'Add code to deal with updating the position field
        helper.UpdatePositionField(parentCollection, fnPosition, 1)
    End Sub

    ''' <summary>
    ''' Lets delete and move handlers, which hold only a collection and no drop helper, use the same
    ''' position routine by building a fresh DropTreeHelper.
    ''' </summary>
    Private Sub UpdatePositionField(ByVal parentCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, _
                                    ByVal fnPosition As String)
        'Add code to deal with updating the position field

        'loop through the parent collection
        Dim helper As New DropTreeHelper
        helper.TreeController = m_treeTemplates

        UpdatePositionField(helper, parentCollection, fnPosition)


    End Sub
#End Region

#Region "Drag/Drop Methods"
    ''' <summary>
    ''' Every registered grid sends its SelectionDrag to one shared handler, so drag starts behave
    ''' the same whatever grid begins them.
    ''' </summary>
    Private Sub AddDragHandlers(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        AddHandler uGrid.SelectionDrag, AddressOf UltraGrid_SelectionDrag
    End Sub

    ''' <summary>
    ''' The drop target accepts only DragTreeSourceData payloads; which grids may send them is set
    ''' in the constructor through AllowedSourceList.
    ''' </summary>
    Private Function AddDropHandlers(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As DropDestination
        Return New DropDestination(uGrid, GetType(DragTreeSourceData))
    End Function

    ''' <summary>
    ''' The sender tells DropTreeHelper which grid the drag started in.
    ''' </summary>
    Private Sub UltraGrid_SelectionDrag(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim helper As New DropTreeHelper
        helper.TreeController = m_treeTemplates


        helper.UltraGrid_SelectionDrag(sender, e)

    End Sub

#Region "Drop Template"

    ''' <summary>
    ''' The real drop: the same routine as DragOver, run with doDropAfterTest True so rows are
    ''' actually added or moved.
    ''' </summary>
    Private Sub m_dropTemplate_DragDrop(ByVal sender As Object, _
                                        ByVal e As DropDestination.DragEventArgs) _
                                        Handles m_dropTemplate.DragDrop
        DoDropTemplate(sender, e, True)
    End Sub

    ''' <summary>
    ''' Leaving the grid hides the shared indicator and stores the result back.
    ''' </summary>
    Private Sub m_dropTemplate_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_dropTemplate.DragLeave
        Dim helper As New DropTreeHelper

        m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, False, False)

    End Sub

    ''' <summary>
    ''' Hover pass: DoDropTemplate only tests, and its effect drives the cursor; when refused, the
    ''' indicator is hidden so no stale marker stays.
    ''' </summary>
    Private Sub m_dropTemplate_DragOver(ByVal sender As Object, ByVal e As DropDestination.DragEventArgs) Handles m_dropTemplate.DragOver
        e.Effect = DoDropTemplate(sender, e, False)

        If e.Effect = DragDropEffects.None Then
            Dim helper As New DropTreeHelper

            m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, False, False)
        End If
    End Sub

    ''' <summary>
    ''' One routine serves both hover and drop. With doDropAfterTest False it only decides the
    ''' effect and places the indicator; with True it performs the change. It routes by the band
    ''' under the pointer, and an unmatched band or any exception gives DragDropEffects.None.
    ''' </summary>
    Private Function DoDropTemplate(ByVal sender As Object, _
                                    ByVal e As DropDestination.DragEventArgs, _
                                    ByVal doDropAfterTest As Boolean) As DragDropEffects
        Try
            ' The helper is bound to the template tree, so DataBand, DragData and RowManager
            ' describe this drop over that tree.
            Dim helper As New DropTreeHelper(m_treeTemplates, sender, e, True)

            If doDropAfterTest Then
                ' On the real drop the indicator is hidden first, since the grid changes next.
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, False, False)
            End If

            ' If the helper cannot work out the drop position, nothing is accepted.
            If Not helper.InitializeDrop Then Return DragDropEffects.None

            If helper.DataBand Is m_treeTemplates.PrimaryBand Then
                Return DoDropTemplate_AddToTemplateMain(helper, doDropAfterTest)
            End If


            If helper.DataBand Is m_bandTemplateField Then
                Return DoDropTemplate_AddToFields(helper, doDropAfterTest)
            End If


            If helper.DataBand Is m_bandTemplateComponent Then
                Return DoDropTemplate_AddToDataComponent(helper, doDropAfterTest)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

        Return DragDropEffects.None

    End Function

    ''' <summary>
    ''' Components dropped on a template's component rows can come only from this template tree; a
    ''' custom field dropped here is refused.
    ''' </summary>
    Private Function DoDropTemplate_AddToDataComponent(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        'for data components, we only allow drops from ulatreegrid or uwe data componet within the template only
        If helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            Return DoDropTemplate_AddToDataComponent_FromTemplate(helper, doDropAfterTest)
        End If


        Return DragDropEffects.None

    End Function

    ''' <summary>
    ''' A component may only be moved among component rows, and never onto itself. On drop,
    ''' MoveRowsWithinTree re-parents each moved row with the first callback and refreshes positions
    ''' with the second; the hover pass only moves the indicator.
    ''' </summary>
    Private Function DoDropTemplate_AddToDataComponent_FromTemplate _
                        (ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) _
                        As DragDropEffects
        'Dragging from main grid
        If helper.DragData.RowManager.RelatedBand Is m_bandTemplateComponent Then
            'Cant drag on top of itself
            If helper.IsDraggingOverDropRow Then Return DragDropEffects.None

            'changing the sort order within band
            If doDropAfterTest Then
                'updating the parent fields
                helper.MoveRowsWithinTree(AddressOf DoDropTemplate_UpdateExistingDataComponent, AddressOf DoDropTemplate_AfterMoveDataComponent, (WorkFlowTemplateDataComponents.Fields.Data_Component).ToString, False)
            Else
                'Update the drop indicator
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            ' Move, not Copy, because the same rows change place instead of being duplicated.
            Return DragDropEffects.Move
        End If

        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Copies the drop target's template GUID into the moved row's WorkFlowTemplateGuid, so a
    ''' component dropped among another template's components now belongs to that template.
    ''' </summary>
    Private Sub DoDropTemplate_UpdateExistingDataComponent(ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)
        Dim parentTemplateGuid As String = WorkFlowTemplate.Fields.GUID.ToString()
        Dim fieldTemplateGuid As String = WorkFlowTemplateDataComponents.Fields.WorkFlowTemplateGuid.ToString()

        helper.UpdateRowParentKeyValueFromDropTargetRow(rowToUpdate, parentTemplateGuid, fieldTemplateGuid)
    End Sub

    ''' <summary>
    ''' Both the target collection and, when it differs, the source collection are refreshed, so the
    ''' parent the rows left keeps a consistent order too.
    ''' </summary>
    Private Sub DoDropTemplate_AfterMoveDataComponent(ByVal helper As DropTreeHelper, _
                                                      ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, _
                                                      ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)

        Dim fnPosition As String = WorkFlowTemplateDataComponents.Fields.Sort_Order.ToString()

        UpdatePositionField(parentDropCollection, fnPosition)
        ' Moving within one template gives the same collection twice, so it is refreshed only
        ' once.
        If Not parentDragCollection Is parentDropCollection Then
            UpdatePositionField(parentDragCollection, fnPosition)
        End If
    End Sub

    ''' <summary>
    ''' Custom fields dropped onto a template's field rows are copied in as new rows; field rows
    ''' dragged from this tree are moved; anything else is refused.
    ''' </summary>
    Private Function DoDropTemplate_AddToFields(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects

        If helper.DragData.DragObject Is Me.grdCustomFields.uGrid Then
            'Dragging from fields
            If doDropAfterTest Then
                ' New rows store the source's custom-field GUID as WorkFlowTemplateFieldDefGuid,
                ' which the duplicate check in m_treeTemplates_BeforeCellDataUpdated compares.
                helper.AddRowsFromDragSource(False, AddressOf DoDropTemplate_UpdateFields, _
                    (WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid).ToString, _
                    (Schema.WorkFlowCustomField.Fields.GUID).ToString(), True)

                'just do all the work of saving
                Dim fnPosition As String = (WorkFlowTemplateFields.Fields.Position).ToString()
                ' Positions are refreshed over the helper's parent collection once all new rows
                ' are in.
                UpdatePositionField(helper, fnPosition)

            Else
                'Update the drop indicator
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            Return DragDropEffects.Copy
        ElseIf helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            Return DoDropTemplate_AddToFields_FromTemplate(helper, doDropAfterTest)
        End If


        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Same rules as the component move above, but for template field rows, with Position as the
    ''' order column.
    ''' </summary>
    Private Function DoDropTemplate_AddToFields_FromTemplate _
                        (ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) _
                       As DragDropEffects
        'Dragging from main grid
        If helper.DragData.RowManager.RelatedBand Is m_bandTemplateField Then

            'Cant drag on top of itself
            If helper.IsDraggingOverDropRow Then Return DragDropEffects.None

            'changing the sort order within band
            If doDropAfterTest Then
                'updating the parent fields
                helper.MoveRowsWithinTree(AddressOf DoDropTemplate_UpdateExistingField, AddressOf DoDropTemplate_AfterMoveField, (WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid).ToString, False)
            Else
                'Update the drop indicator
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            Return DragDropEffects.Move
        End If

        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Copies the target template's GUID into the moved field's WorkFlowTemplateGuid, re-parenting
    ''' it like components.
    ''' </summary>
    Private Sub DoDropTemplate_UpdateExistingField(ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)
        Dim parentTemplateGuid As String = WorkFlowTemplate.Fields.GUID.ToString
        Dim fieldTemplateGuid As String = WorkFlowTemplateFields.Fields.WorkFlowTemplateGuid.ToString

        helper.UpdateRowParentKeyValueFromDropTargetRow(rowToUpdate, parentTemplateGuid, fieldTemplateGuid)
    End Sub

    Private Sub DoDropTemplate_AfterMoveField(ByVal helper As DropTreeHelper, _
                                              ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, _
                                              ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)

        Dim fnPosition As String = (WorkFlowTemplateFields.Fields.Position).ToString
        UpdatePositionField(parentDropCollection, fnPosition)

        If Not parentDragCollection Is parentDropCollection Then
            UpdatePositionField(parentDragCollection, fnPosition)
        End If

    End Sub


    ''' <summary>
    ''' A custom field dropped on a template row itself is added to that template's field rows:
    ''' InitializeDropToParentRow retargets the helper to the field band under that template. Only
    ''' the custom-field grid is accepted as a source here.
    ''' </summary>
    Private Function DoDropTemplate_AddToTemplateMain(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        If helper.DragData.DragObject Is Me.grdCustomFields.uGrid Then
            'Dragging from fields

            If Not helper.InitializeDropToParentRow(m_bandTemplateField, doDropAfterTest) Then Return DragDropEffects.None

            ' Rows are added only on the real drop; FinishDropFromParent below runs in both passes
            ' and is handed the flag.
            If doDropAfterTest Then
                helper.AddRowsFromDragSource(True, AddressOf DoDropTemplate_UpdateFields, _
                    WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid.ToString, Schema.WorkFlowCustomField.Fields.GUID.ToString(), True)

                'just do all the work of saving
                Dim fnPosition As String = (WorkFlowTemplateFields.Fields.Position).ToString()
                UpdatePositionField(helper, fnPosition)
            End If

            'Update the drop indicator
            helper.FinishDropFromParent(doDropAfterTest)

            Return DragDropEffects.Copy
        End If

        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Callback run for each new template field row: copies the source custom field's GUID into
    ''' WorkFlowTemplateFieldDefGuid.
    ''' </summary>
    Private Sub DoDropTemplate_UpdateFields(ByVal newRowManager As UniqueRowManager, ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim schCustomField As New Schema.WorkFlowCustomField
        Dim schRepairTempFields As New WorkFlowTemplateFields

        newRowManager.UpdateFieldIfFound(schRepairTempFields.Fn(WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid, False), gridRowSource.Cells(schCustomField.Fn(Schema.WorkFlowCustomField.Fields.GUID, False)).Value)

    End Sub

#End Region

#Region "Drop WorkFlow Setup"

    ''' <summary>
    ''' Same three-event pattern as the template target, routed to DoDropWorkFlow.
    ''' </summary>
    Private Sub m_dropWorkFlow_DragDrop(ByVal sender As Object, _
                                        ByVal e As DropDestination.DragEventArgs) _
                                        Handles m_dropWorkFlow.DragDrop
        DoDropWorkFlow(sender, e, True)
    End Sub

    Private Sub m_dropWorkFlow_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_dropWorkFlow.DragLeave
        Dim helper As New DropTreeHelper
        m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, False, False)
    End Sub

    ''' <summary>
    ''' Hover pass for the setup grid; a refused drop hides the indicator.
    ''' </summary>
    Private Sub m_dropWorkFlow_DragOver(ByVal sender As Object, ByVal e As DropDestination.DragEventArgs) Handles m_dropWorkFlow.DragOver
        e.Effect = DoDropWorkFlow(sender, e, False)

        If e.Effect = DragDropEffects.None Then
            Dim helper As New DropTreeHelper
            m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Routes setup-tree drops by the band under the pointer: time frame, work center, component or
    ''' field. Each branch decides which sources it accepts, and an unmatched band or any exception
    ''' gives DragDropEffects.None.
    ''' </summary>
    Private Function DoDropWorkFlow(ByVal sender As Object, _
                                    ByVal e As DropDestination.DragEventArgs, _
                                    ByVal doDropAfterTest As Boolean) As DragDropEffects
        Try
            Dim helper As New DropTreeHelper(m_treeWorkFlow, sender, e, True)

            If doDropAfterTest Then
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, False, False)
            End If

            If Not helper.InitializeDrop Then Return DragDropEffects.None

            If helper.DataBand Is m_treeWorkFlow.PrimaryBand Then
                Return DoDropWorkFlow_AddToTimeFrame(helper, doDropAfterTest)
            ElseIf helper.DataBand Is m_bandWorkFlowWorkCenter Then
                Return DoDropWorkFlow_AddToWorkCenter(helper, doDropAfterTest)
            ElseIf helper.DataBand Is m_bandWorkFlowComponents Then
                Return DoDropWorkFlow_AddToDataComponents(helper, doDropAfterTest)
            ElseIf helper.DataBand Is m_bandWorkFlowFields Then
                Return DoDropWorkFlow_AddToFields(helper, doDropAfterTest)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Components dropped on a work center's component rows are copied from template components, or
    ''' moved when they come from this setup tree. Other template rows, and any other grid, are
    ''' refused.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToDataComponents(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        ' The template tree holds two child bands, so the dragged row's band must be checked as
        ' well as the source grid.
        If helper.DragData.DragObject Is Me.grdTemplates.uGrid Then
            If helper.DragData.RowManager.RelatedBand Is m_bandTemplateComponent Then
                'Dragging from main grid

                If doDropAfterTest Then
                    helper.AddRowsFromDragSource(False, AddressOf DoDropWorkFlow_UpdateDataComponentsFromTemplate, _
                        WorkFlowComponentAssociation.Fields.Data_Component.ToString, WorkFlowTemplateDataComponents.Fields.Data_Component.ToString, True)

                    'just do all the work of saving
                    Dim fnPosition As String = (WorkFlowComponentAssociation.Fields.Position).ToString()
                    UpdatePositionField(helper, fnPosition)
                Else
                    m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
                End If

                Return DragDropEffects.Copy
            End If
        ElseIf helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            Return DoDropWorkFlow_AddToDataComponents_FromWorkFlow(helper, doDropAfterTest)
        End If

        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Moves component associations within the setup tree, refused when dropped on the dragged row
    ''' itself; the rows keep their identity and only their parent key and position change.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToDataComponents_FromWorkFlow _
                        (ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) _
                        As DragDropEffects
        'Dragging from main grid
        If helper.DragData.RowManager.RelatedBand Is m_bandWorkFlowComponents Then
            'Cant drag on top of itself
            If helper.IsDraggingOverDropRow Then Return DragDropEffects.None

            'changing the sort order within band
            If doDropAfterTest Then
                'updating the parent fields
                helper.MoveRowsWithinTree(AddressOf DoDropWorkFlow_UpdateExistingDataComponentsAssoc, AddressOf DoDropWorkFlow_AfterMoveDataComponents, (WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID).ToString, False)
            Else
                'Update the drop indicator
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            Return DragDropEffects.Move
        End If

        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Copies the target work center's GUID into WorkFlowWorkCenterAssocGUID, so a component
    ''' dropped among another work center's components moves under that work center.
    ''' </summary>
    Private Sub DoDropWorkFlow_UpdateExistingDataComponentsAssoc _
                    (ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)

        Dim parentWorkCenterGuid As String = WorkFlowWorkCenterAssociation.Fields.GUID.ToString()
        Dim dcGuid As String = WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID.ToString()

        helper.UpdateRowParentKeyValueFromDropTargetRow(rowToUpdate, parentWorkCenterGuid, dcGuid)
    End Sub

    Private Sub DoDropWorkFlow_AfterMoveDataComponents( _
                            ByVal helper As DropTreeHelper, _
                            ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, _
                            ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)

        Dim fnPosition As String = (WorkFlowFieldAssociation.Fields.Position).ToString
        UpdatePositionField(parentDropCollection, fnPosition)

        If Not parentDragCollection Is parentDropCollection Then
            UpdatePositionField(parentDragCollection, fnPosition)
        End If

    End Sub

    ''' <summary>
    ''' Callback for each component copied from a template: copies Data_Component, sets Required to
    ''' False, and sets Position to the row index plus one, e.g. 1 for the row at index 0.
    ''' </summary>
    Private Sub DoDropWorkFlow_UpdateDataComponentsFromTemplate(ByVal newRowManager As UniqueRowManager, _
                                                          ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim schRepairTempFields As New WorkFlowTemplateDataComponents
        Dim schRepairFields As New WorkFlowComponentAssociation


        Dim DcPosition As String = schRepairFields.Fn(WorkFlowComponentAssociation.Fields.Position, False)
        newRowManager.UpdateFieldIfFound(schRepairFields.Fn(WorkFlowComponentAssociation.Fields.Data_Component, False), gridRowSource.Cells(schRepairTempFields.Fn(WorkFlowTemplateDataComponents.Fields.Data_Component, False)).Value)
        newRowManager.UpdateFieldIfFound(schRepairFields.Fn(WorkFlowComponentAssociation.Fields.Required, False), False)
        ' This index-based position is provisional; the caller refreshes the whole collection's
        ' positions once every row is added.
        newRowManager.UpdateFieldIfFound(DcPosition, newRowManager.RelatedUltraDataRow.Index + 1)

    End Sub


    ''' <summary>
    ''' Field associations under a work center can come from three places: the custom-field list, a
    ''' template's field rows, or field rows already in this tree, which are moved.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToFields(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        If helper.DragData.DragObject Is Me.grdCustomFields.uGrid Then
            'Dragging from fields
            If doDropAfterTest Then
                helper.AddRowsFromDragSource(False, AddressOf DoDropWorkFlow_UpdateFieldsFromFieldList, _
                    (WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID).ToString, (Schema.WorkFlowCustomField.Fields.GUID).ToString(), True)

                'just do all the work of saving
                Dim fnPosition As String = (WorkFlowFieldAssociation.Fields.Position).ToString()
                UpdatePositionField(helper, fnPosition)
            Else
                'Update the drop indicator
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            Return DragDropEffects.Copy
        ElseIf helper.DragData.DragObject Is Me.grdTemplates.uGrid Then
            ' A whole template or one of its component rows is refused here; only template field
            ' rows are copied.
            If helper.DragData.RowManager.RelatedBand Is m_bandTemplateField Then
                'Dragging from main grid
                If doDropAfterTest Then
                    helper.AddRowsFromDragSource(False, AddressOf DoDropWorkFlow_UpdateFieldsFromTemplate, _
                        WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID.ToString, WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid.ToString(), True)

                    'just do all the work of saving
                    Dim fnPosition As String = (WorkFlowFieldAssociation.Fields.Position).ToString()
                    UpdatePositionField(helper, fnPosition)
                Else
                    'Update the drop indicator
                    m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
                End If

                Return DragDropEffects.Copy
            End If
        ElseIf helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            Return DoDropWorkFlow_AddToFields_FromWorkFlow(helper, doDropAfterTest)
        End If


        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Moves field associations among field rows of the setup tree, never onto the dragged row
    ''' itself, re-parenting them to the target work center.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToFields_FromWorkFlow _
                           (ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) _
                           As DragDropEffects
        'Dragging from main grid
        If helper.DragData.RowManager.RelatedBand Is m_bandWorkFlowFields Then

            'Cant drag on top of itself
            If helper.IsDraggingOverDropRow Then Return DragDropEffects.None

            'changing the sort order within band
            If doDropAfterTest Then
                'updating the parent fields
                helper.MoveRowsWithinTree(AddressOf DoDropWorkFlow_UpdateExistingFieldAssoc, AddressOf DoDropWorkFlow_AfterMoveField, (WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID).ToString, False)
            Else
                'Update the drop indicator
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            Return DragDropEffects.Move
        End If

        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Copies the target work center's GUID into the moved field's WorkFlowWorkCenterAssocGUID.
    ''' </summary>
    Private Sub DoDropWorkFlow_UpdateExistingFieldAssoc _
                    (ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)

        Dim parentWorkCenterGuid As String = WorkFlowWorkCenterAssociation.Fields.GUID.ToString()
        Dim fieldGuid As String = WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID.ToString()

        helper.UpdateRowParentKeyValueFromDropTargetRow(rowToUpdate, parentWorkCenterGuid, fieldGuid)
    End Sub

    Private Sub DoDropWorkFlow_AfterMoveField( _
                        ByVal helper As DropTreeHelper, _
                        ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, _
                        ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)

        Dim fnPosition As String = (WorkFlowFieldAssociation.Fields.Position).ToString
        UpdatePositionField(parentDropCollection, fnPosition)

        If Not parentDragCollection Is parentDropCollection Then
            UpdatePositionField(parentDragCollection, fnPosition)
        End If

    End Sub

    ''' <summary>
    ''' Callback for each field copied from the custom-field list: stores its GUID as
    ''' WorkFlowCustomFieldGUID, Required False, and a provisional position of index plus one.
    ''' </summary>
    Private Sub DoDropWorkFlow_UpdateFieldsFromFieldList(ByVal newRowManager As UniqueRowManager, _
                                                          ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim schCustomField As New Schema.WorkFlowCustomField
        Dim schField As New WorkFlowFieldAssociation

        Dim fnPosition As String = schField.Fn(WorkFlowFieldAssociation.Fields.Position, False)
        newRowManager.UpdateFieldIfFound(schField.Fn(WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID, False), gridRowSource.Cells(schCustomField.Fn(Schema.WorkFlowCustomField.Fields.GUID, False)).Value)
        newRowManager.UpdateFieldIfFound(schField.Fn(WorkFlowFieldAssociation.Fields.Required, False), False)
        newRowManager.UpdateFieldIfFound(fnPosition, newRowManager.RelatedUltraDataRow.Index + 1)
    End Sub


    ''' <summary>
    ''' Callback for each field copied from a template: the template row's
    ''' WorkFlowTemplateFieldDefGuid becomes WorkFlowCustomFieldGUID, so the association points at
    ''' the same custom field the template referred to.
    ''' </summary>
    Private Sub DoDropWorkFlow_UpdateFieldsFromTemplate(ByVal newRowManager As UniqueRowManager, _
                                                          ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim schRepairTempFields As New WorkFlowTemplateFields
        Dim schRepairFieldAssoc As New WorkFlowFieldAssociation

        Dim FnPosition As String = schRepairFieldAssoc.Fn(WorkFlowFieldAssociation.Fields.Position, False)
        ' The value comes from the dragged template grid row's cell, not from the template's data
        ' row.
        newRowManager.UpdateFieldIfFound(schRepairFieldAssoc.Fn(WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID, False), gridRowSource.Cells(schRepairTempFields.Fn(WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid, False)).Value)
        newRowManager.UpdateFieldIfFound(schRepairFieldAssoc.Fn(WorkFlowFieldAssociation.Fields.Required, False), False)
        newRowManager.UpdateFieldIfFound(FnPosition, newRowManager.RelatedUltraDataRow.Index + 1)
    End Sub


    ''' <summary>
    ''' Dropping on a time frame: work centers from the work-center list are copied into it, and
    ''' work-center associations from this tree are moved into it. Any other source keeps the preset
    ''' None.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToTimeFrame(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        ' Preset return value; a source or band matching no branch below ends the function with
        ' this.
        DoDropWorkFlow_AddToTimeFrame = DragDropEffects.None

        ' A work center dropped on empty space below the rows gets a new time frame created for it
        ' in the Initialize step.
        If helper.DragData.DragObject Is Me.grdWorkCenters.uGrid Then
            'Dragging from repairs
            If Not DoDropWorkFlow_AddToTimeFrame_Initialize(helper, doDropAfterTest) Then
                Return DragDropEffects.None
            End If

            If doDropAfterTest Then
                helper.AddRowsFromDragSource(True, AddressOf DoDropWorkFlow_UpdateWorkCenter, _
                    WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID.ToString, Schema.WorkFlowCustomField.Fields.GUID.ToString(), True)
            End If

            'just do all the work of saving
            helper.FinishDropFromParent(doDropAfterTest)

            Return DragDropEffects.Copy
        ElseIf helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            If helper.DragData.RowManager.RelatedBand Is m_bandWorkFlowWorkCenter Then
                Return DoDropWorkFlow_AddToTimeFrame_FromWorkFlowWorkCenter(helper, doDropAfterTest)
            End If
        End If

    End Function

    ''' <summary>
    ''' Retargets the helper from a time frame to the work-center band under it. When the pointer is
    ''' over no time frame, the hover pass just accepts, and the real drop first creates a new time
    ''' frame row.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToTimeFrame_Initialize _
                        (ByVal helper As DropTreeHelper, _
                         ByVal doDropAfterTest As Boolean) As Boolean

        ' A Nothing row manager means the drop is not over an existing time frame.
        If helper.RowManager Is Nothing Then
            'Every time a time frame is added, the fields are blank, but we'll save dragging from work center 
            'into that time frame within the window of this command
            If Not doDropAfterTest Then Return True

            Dim schWorkFlowTimeFrame As New WorkFlowTimeFrame
            Dim newParentRow As Infragistics.Win.UltraWinDataSource.UltraDataRow
            ' The new row is added to the root collection the helper points at, i.e. as another
            ' time frame.
            newParentRow = helper.ParentCollection.Add(True)
            Dim newParentRowManager As UniqueRowManager = m_treeWorkFlow.GetRowManager(newParentRow)
            ' The new frame is numbered from its position, e.g. a row landing at index 3 gets
            ' Time_Frame 4; m_treeWorkFlow_AfterRowAdded also fires for it and stamps the work
            ' flow guid.
            newParentRowManager.UpdateFieldIfFound(schWorkFlowTimeFrame.Fn(WorkFlowTimeFrame.Fields.Time_Frame, False), newParentRow.Index + 1)

            ' If the add cannot be finalized, the edit is cancelled and the grid row removed, so
            ' no half-built frame is left behind and the drop is refused.
            If Not newParentRowManager.FinalizeAdd(True) Then
                newParentRowManager.RelatedDataRow.CancelEdit()
                newParentRowManager.RelatedGridRow.Delete(False)
                Return False
            End If

            ' From here on the helper treats the new frame as the drop target, just like an
            ' existing one.
            helper.RowManager = newParentRowManager

        End If

        ' Points the helper at the work-center rows under the chosen frame; if that fails, the
        ' drop is refused.
        If Not helper.InitializeDropToParentRow(m_bandWorkFlowWorkCenter, doDropAfterTest) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Moves existing work-center associations into the frame under the pointer, or into a new
    ''' frame created on empty space. DoDropWorkFlow_UpdateExistingWorkCenterAssoc rewrites their
    ''' Time_Frame, which re-parents them.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToTimeFrame_FromWorkFlowWorkCenter _
                  (ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) _
                  As DragDropEffects

        If Not DoDropWorkFlow_AddToTimeFrame_Initialize(helper, doDropAfterTest) Then
            Return DragDropEffects.None
        End If

        If doDropAfterTest Then
            ' The final True differs from the False used for moves among sibling rows.
            helper.MoveRowsWithinTree(AddressOf DoDropWorkFlow_UpdateExistingWorkCenterAssoc, AddressOf DoDropWorkFlow_AfterMoveWorkCenter, WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID.ToString(), True)
        End If

        Return DragDropEffects.Move
    End Function

#Region "Move Work Center"

    ''' <summary>
    ''' Dropping on a work-center row. Work centers from the list are copied among its siblings.
    ''' Template fields, components or whole templates are copied under that work center.
    ''' Associations from this tree are moved.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToWorkCenter(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        If helper.DragData.DragObject Is Me.grdWorkCenters.uGrid Then
            'Dragging from repairs
            If doDropAfterTest Then
                helper.AddRowsFromDragSource(False, AddressOf DoDropWorkFlow_UpdateWorkCenter, _
                    WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID.ToString, Schema.WorkFlowCustomField.Fields.GUID.ToString(), True)

                'just do all the work of saving
                Dim fnPosition As String = (WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame).ToString()
                UpdatePositionField(helper, fnPosition)
            Else
                'Update the drop indicator
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            Return DragDropEffects.Copy
        ElseIf helper.DragData.DragObject Is Me.grdTemplates.uGrid Then
            'Dragging from repair fields
            If helper.DragData.RowManager.RelatedBand Is m_bandTemplateField Then
                Return DoDropWorkFlow_AddToWorkCenter_AddTemplateField(helper, doDropAfterTest)
            ElseIf helper.DragData.RowManager.RelatedBand Is m_bandTemplateComponent Then
                Return DoDropWorkFlow_AddToWorkCenter_AddTemplateComponent(helper, doDropAfterTest)
            ElseIf helper.DragData.RowManager.RelatedBand Is m_treeTemplates.PrimaryBand Then
                Return DoDropWorkFlow_AddToWorkCenter_AddTemplateMain(helper, doDropAfterTest)
            End If

        ElseIf helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            'Dragging from repair fields
            Return DoDropWorkFlow_AddToWorkCenter_FromWorkFlow(helper, doDropAfterTest)
        End If

        Return DragDropEffects.None

    End Function

    ''' <summary>
    ''' Work centers dragged within the tree are reordered or moved among the target's siblings.
    ''' Field associations dropped on a work center row are moved under it. Any other band keeps the
    ''' preset None.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToWorkCenter_FromWorkFlow _
                    (ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) _
                    As DragDropEffects

        DoDropWorkFlow_AddToWorkCenter_FromWorkFlow = DragDropEffects.None

        If helper.DragData.RowManager.RelatedBand Is m_bandWorkFlowWorkCenter Then
            If helper.IsDraggingOverDropRow Then Return DragDropEffects.None

            If doDropAfterTest Then
                helper.MoveRowsWithinTree(AddressOf DoDropWorkFlow_UpdateExistingWorkCenterAssoc, AddressOf DoDropWorkFlow_AfterMoveWorkCenter, (WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID).ToString, False)
            Else
                m_dropIndicator = helper.UpdateDropLocationIndicator(m_dropIndicator, True, True)
            End If

            Return DragDropEffects.Move

        ElseIf helper.DragData.RowManager.RelatedBand Is m_bandWorkFlowFields Then

            ' Retargets from the work center row to the field band beneath it before the move.
            If Not helper.InitializeDropToParentRow _
                    (m_bandWorkFlowFields, doDropAfterTest) Then Return DragDropEffects.None

            If doDropAfterTest Then
                helper.MoveRowsWithinTree(AddressOf DoDropWorkFlow_UpdateExistingFieldAssoc, AddressOf DoDropWorkFlow_AfterMoveField, (WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID).ToString, True)
            End If
            Return DragDropEffects.Move
        End If

    End Function

    ''' <summary>
    ''' Copies template components under the work center row: the helper is retargeted to that row's
    ''' component band, rows are added, and positions are refreshed.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToWorkCenter_AddTemplateComponent(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        If Not helper.InitializeDropToParentRow(m_bandWorkFlowComponents, doDropAfterTest) Then Return DragDropEffects.None

        'Dragging from main grid
        If doDropAfterTest Then
            helper.AddRowsFromDragSource(True, AddressOf DoDropWorkFlow_UpdateDataComponentsFromTemplate, _
                WorkFlowComponentAssociation.Fields.Data_Component.ToString, WorkFlowTemplateDataComponents.Fields.Data_Component.ToString(), True)

            'just do all the work of saving
            Dim fnPosition As String = (WorkFlowComponentAssociation.Fields.Position).ToString()
            UpdatePositionField(helper, fnPosition)
        End If

        Return DragDropEffects.Copy
    End Function

    ''' <summary>
    ''' Same as the component case, but for template fields, which are added under the work center's
    ''' field band.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToWorkCenter_AddTemplateField(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        If Not helper.InitializeDropToParentRow(m_bandWorkFlowFields, doDropAfterTest) Then Return DragDropEffects.None

        'Dragging from main grid
        If doDropAfterTest Then
            helper.AddRowsFromDragSource(True, AddressOf DoDropWorkFlow_UpdateFieldsFromTemplate, _
                WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID.ToString, WorkFlowTemplateFields.Fields.WorkFlowTemplateFieldDefGuid.ToString(), True)

            'just do all the work of saving
            Dim fnPosition As String = (WorkFlowFieldAssociation.Fields.Position).ToString()
            UpdatePositionField(helper, fnPosition)
        End If

        Return DragDropEffects.Copy
    End Function

    ''' <summary>
    ''' Dropping whole templates on a work center copies each template's field rows and component
    ''' rows under it, using the two routines above with child helpers built from the template row.
    ''' Any child step returning None refuses the whole drop. On the real drop, rows already added
    ''' for earlier children stay.
    ''' </summary>
    Private Function DoDropWorkFlow_AddToWorkCenter_AddTemplateMain(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        'Add the components and fields associated with the primary band in here
        For Each uRow As Infragistics.Win.UltraWinGrid.UltraGridRow In helper.DragData.DragRows
            ' Each dragged grid row is mapped back to its row manager in the template tree so its
            ' children can be reached.
            Dim workFlowTemplateRow As UniqueRowManager = m_treeTemplates.RowManagerForGridRow(uRow)

            'We do a FORCE load of data here, because it is critical the fields and components load as this occurs
            If Not doDropAfterTest OrElse m_treeTemplates.FetchAllDataFromServer _
                        (workFlowTemplateRow.RelatedUltraDataRow.ParentCollection, True, Nothing) Then
                ' Built from the template row and its field band; Nothing is skipped, so a
                ' template without that child band adds only components.
                Dim fieldDropHelper As DropTreeHelper = helper.GetChildRowsDropTreeHelper(uRow, m_bandTemplateField)
                If Not fieldDropHelper Is Nothing Then
                    'Add the parent fields
                    If Not fieldDropHelper.InitializeDrop Then Return DragDropEffects.None
                    If DoDropWorkFlow_AddToWorkCenter_AddTemplateField(fieldDropHelper, doDropAfterTest) = DragDropEffects.None Then Return DragDropEffects.None
                End If

                'Add the component fields
                fieldDropHelper = helper.GetChildRowsDropTreeHelper(uRow, m_bandTemplateComponent)
                If Not fieldDropHelper Is Nothing Then
                    If Not fieldDropHelper.InitializeDrop Then Return DragDropEffects.None
                    If DoDropWorkFlow_AddToWorkCenter_AddTemplateComponent(fieldDropHelper, doDropAfterTest) = DragDropEffects.None Then Return DragDropEffects.None
                End If
            Else
                ' If the fetch of a template's children fails on the real drop, the remaining
                ' templates are skipped, but the drop still finishes and reports Copy.
                Exit For
            End If
        Next

        ' Called once after all templates, in both passes; it gets the flag so the hover pass can
        ' show the indicator and the real drop can finish.
        helper.FinishDropFromParent(doDropAfterTest)

        Return DragDropEffects.Copy
    End Function

    ''' <summary>
    ''' Callback for each work center copied from the list: stores its GUID as WorkCenterGUID,
    ''' NecessaryforClosure False, and a provisional position of index plus one.
    ''' </summary>
    Private Sub DoDropWorkFlow_UpdateWorkCenter(ByVal newRowManager As UniqueRowManager, _
                                                ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim schMasterRecord As New WorkCenter
        Dim schWorkFlowWorkCenters As New WorkFlowWorkCenterAssociation
        Dim fnPosition As String = schWorkFlowWorkCenters.Fn(WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame, False)

        newRowManager.UpdateFieldIfFound(schWorkFlowWorkCenters.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID, False), gridRowSource.Cells(schMasterRecord.Fn(WorkCenter.Fields.GUID, False)).Value)
        ' Like the row-added handler, copied work centers start as not required, so the user must
        ' mark one before the first time frame passes validation.
        newRowManager.UpdateFieldIfFound(schWorkFlowWorkCenters.Fn(WorkFlowWorkCenterAssociation.Fields.NecessaryforClosure, False), False)
        newRowManager.UpdateFieldIfFound(fnPosition, newRowManager.RelatedUltraDataRow.Index + 1)
    End Sub

    ''' <summary>
    ''' The parent key used here is the time-frame number, not a guid despite the variable names, so
    ''' copying the target frame's Time_Frame into the association moves it to that frame.
    ''' </summary>
    Private Sub DoDropWorkFlow_UpdateExistingWorkCenterAssoc _
                    (ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)

        Dim parentTimeFrameGuid As String = WorkFlowTimeFrame.Fields.Time_Frame.ToString()
        Dim workCenterTimeFrameGuid As String = WorkFlowWorkCenterAssociation.Fields.Time_Frame.ToString()

        helper.UpdateRowParentKeyValueFromDropTargetRow(rowToUpdate, parentTimeFrameGuid, workCenterTimeFrameGuid)
    End Sub

    ''' <summary>
    ''' Refreshes PositionInTimeFrame in the frame receiving the work centers and, when different,
    ''' in the frame they left.
    ''' </summary>
    Private Sub DoDropWorkFlow_AfterMoveWorkCenter _
                    (ByVal helper As DropTreeHelper, _
                       ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, _
                       ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)

        Dim fnPosition As String = WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame.ToString
        UpdatePositionField(parentDropCollection, fnPosition)

        If Not parentDragCollection Is parentDropCollection Then
            UpdatePositionField(parentDragCollection, fnPosition)
        End If

    End Sub

#End Region

#End Region

#End Region

    ''' <summary>
    ''' Pairs a time frame's row manager with the name of its time-frame column, so
    ''' CollapseTimeFrames can read the number whether or not the row is deleted.
    ''' </summary>
    Private Class SaveTimeFrameHelper
        Public RowManager As UniqueRowManager

        Private m_fnTimeFrame As String

        Public Sub New(ByVal p_rowManager As UniqueRowManager, ByVal fnTimeFrame As String)
            Me.RowManager = p_rowManager
            m_fnTimeFrame = fnTimeFrame
        End Sub

        ''' <summary>
        ''' The number is read with DirectCast to Byte, so the column must hold a Byte; any other
        ''' boxed type throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property TimeFrame() As Byte
            Get
                If Me.RowManager.IsRowDeleted Then
                    ' A deleted DataRow throws if its current values are read, so the original
                    ' version is used instead.
                    Return DirectCast(Me.RowManager.RelatedDataRow(m_fnTimeFrame, DataRowVersion.Original), Byte)
                Else
                    Return DirectCast(Me.RowManager.RelatedDataRow(m_fnTimeFrame), Byte)
                End If

            End Get
        End Property
    End Class

End Class
