Imports CAIRS.ControlUtilities.Generic

Namespace ControlUtilities.GridTreeController
    ''' <summary>
    ''' With a Summary style list view, Order By fields have to be handled off the list key, Group By has to be handled off the group by field key
    ''' This class gives a standard way of implementing the summary style list view, in order that the treecontrollers can use it
    ''' </summary>
    Friend Class SummaryTreeHelper

        Private m_listActionKey As String
        Private m_summaryListActionKey As String
        Friend Sub New(ByVal listActionKey As String, ByVal summaryListActionKey As String)
            m_listActionKey = listActionKey
            m_summaryListActionKey = summaryListActionKey
        End Sub

        ''' <summary>
        ''' Name of SimpleList view, must be handled
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Overridable ReadOnly Property SimpleListKey As String
            Get
                Return "Simple List"
            End Get
        End Property

        ''' <summary>
        ''' Creates the options in the view list for the list management
        ''' </summary>
        ''' <param name="viewList"></param>
        ''' <remarks>add in to the general view list and set the default</remarks>
        Friend Overridable Sub CreateViewList(ByVal viewList As List(Of String))
            ' Overrides can add further views after the simple list entry.
            viewList.Add(SimpleListKey)
        End Sub
        ''' <summary>
        ''' Creates the options in the view list for the list management
        ''' </summary>
        ''' <remarks>add in to the general view list and set the default</remarks>
        Friend Function CreateViewList() As List(Of String)
            ' Passing an argument calls the overridable Sub overload, so overridden view lists are
            ' used here too.
            CreateViewList = New List(Of String)
            CreateViewList(CreateViewList)
        End Function

        ''' <summary>
        ''' At this level, create the view maps for use in a combo or similar list
        ''' We may need to decide which views are available for this level
        ''' </summary>
        ''' <param name="viewList"></param>
        ''' <remarks></remarks>
        Friend Overridable Sub CreateViewValueList(ByVal viewList As Infragistics.Win.ValueList)
            viewList.ValueListItems.Add(SimpleListKey)
        End Sub
        ''' <summary>
        ''' At this level, create the view maps for use in a combo or similar list
        ''' We may need to decide which views are available for this level
        ''' </summary>
        ''' <remarks></remarks>
        Friend Function CreateViewValueList() As Infragistics.Win.ValueList
            CreateViewValueList = New Infragistics.Win.ValueList
            CreateViewValueList(CreateViewValueList)
        End Function


        ''' <summary>
        ''' Based on the view to load at any given time, determine the field that will be used to order the results by and either group by in summary views
        ''' or exclude columns in detail view(not in this base type)
        ''' </summary>
        ''' <param name="viewGroupName">Name of group</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
            ' By default the view name itself is taken as the related column name.
            Return viewGroupName
        End Function

        ''' <summary>
        ''' Specifies the colum that is to be used to group by in the SQL. This string can be empty if the viewToLoad is the simpleListKey or 
        ''' if you do not wish to group the summary view data
        ''' </summary>
        ''' <param name="viewToLoad"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function OrderByFields(ByVal viewToLoad As String) As String
            ' An empty result means no ORDER BY entry is added to the search.
            Return String.Empty
        End Function

        ''' <summary>
        ''' Sets up the custom search for certing models
        ''' </summary>
        ''' <param name="viewToLoad"></param>
        ''' <param name="forChildBand"></param>
        ''' <param name="customSearch"></param>
        ''' <param name="keyInChildData">If not specified, the value will be set to ViewGroupRelatedColumn(viewToLoad)</param>
        Public Sub TreeControllerSearch( _
            ByVal viewToLoad As String, _
            ByVal forChildBand As Boolean, _
            ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem), Optional ByVal keyInChildData As String = Nothing)
            ' The simple list has no grouping, so it gets no group-by entries.
            If viewToLoad <> SimpleListKey Then
                Dim viewRelatedColumn = ViewGroupRelatedColumn(viewToLoad)
                ' In Visual Basic, a string that is Nothing compares equal to String.Empty, so the
                ' default Nothing argument also takes the view's related column.
                If keyInChildData = String.Empty Then keyInChildData = viewRelatedColumn
                customSearch.Add( _
                New Unique.Utilities.UniqueModelStateItem _
                 ("Summary_GroupByField", keyInChildData, System.Data.DbType.String))
                'Only add for the child band because we want ALL child data
                If forChildBand Then _
                customSearch.Add(New Unique.Utilities.UniqueModelStateItem(viewRelatedColumn, keyInChildData))
            End If 'if not simple list view, add in the custom search that will create the correct children at load
            ' Ordering is only applied to the parent band. For example, OrderByFields returning
            ' "Name" adds "ORDER BY Name".
            If Not forChildBand Then
                Dim orderByClause = OrderByFields(viewToLoad)
                If orderByClause <> String.Empty Then
                    customSearch.Add(New Unique.Utilities.UniqueModelStateItem("OrderByClause", "ORDER BY " & orderByClause, System.Data.DbType.String))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sets up the custom search for certing models
        ''' </summary>
        ''' <param name="viewToLoad"></param>
        ''' <param name="forChildBand"></param>
        ''' <param name="customSearch"></param>
        ''' <param name="keyInChildData">If not specified, the value will be set to ViewGroupRelatedColumn(viewToLoad)</param>
        Public Sub TreeControllerSearch( _
            ByVal viewToLoad As String, _
            ByVal forChildBand As Boolean, _
            ByVal searchGuid As Guid, _
            ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem), Optional ByVal keyInChildData As String = Nothing)
            ' The base entries are added first, and the GUID is appended after them.
            TreeControllerSearch(viewToLoad, forChildBand, customSearch, keyInChildData)
            ' Nothing for a Guid is Guid.Empty, so an empty GUID adds no entry.
            If searchGuid <> Nothing Then
                customSearch.Add(New Unique.Utilities.UniqueModelStateItem("GUID", searchGuid, System.Data.DbType.Guid))
            End If
        End Sub

        Private m_detailCaption As String = "Details"
        Private m_SummaryCaption As String = "Summary"

        Friend Overridable Property DetailCaption() As String
            Get
                Return m_detailCaption
            End Get
            Set(ByVal value As String)
                m_detailCaption = value
            End Set
        End Property

        Friend Overridable Property SummaryCaption() As String
            Get
                Return m_SummaryCaption
            End Get
            Set(ByVal value As String)
                m_SummaryCaption = value
            End Set
        End Property

        ''' <summary>
        ''' We may need to get  the Action based on the chosen view while being able to use the original ActionKeyList as default
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property ActionKeyList() As String
            Get
                Return m_listActionKey
            End Get
        End Property

        ''' <summary>
        ''' We may need to get  the Action based on the chosen view while being able to use the original ActionKeyList as default
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property ActionKeySummaryList() As String
            Get
                Return m_summaryListActionKey
            End Get
        End Property


        ''' <summary>
        ''' Create a treecontroller that is capable of handling summary and detail data depending on the controllers available settings
        ''' </summary>
        ''' <param name="viewToLoad"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreateTreeController(ByVal viewToLoad As String, ByVal grdPickList As CAIRS.GridControl) As UniqueGridTreeController
            ' The parent band's action is resolved first, and actionName is then reused for the
            ' child band.
            Dim actionName = CreateTreeController_DetermineListAction(viewToLoad, False)
            Dim treeController As UniqueGridTreeController
            If viewToLoad <> SimpleListKey Then 'summary/detail logic applies
                ' In the two-band layout, the parent band takes the summary caption and the child
                ' band takes the detail caption.
                treeController = New UniqueGridTreeController(grdPickList.UltraGrid, New UniqueActionSet(actionName, Nothing, Nothing, Nothing, Nothing, SummaryCaption))
                'Now get the child action name
                actionName = CreateTreeController_DetermineListAction(viewToLoad, True)
                treeController.PrimaryBand.AddChildBand(New UniqueActionSet(actionName, Nothing, Nothing, Nothing, Nothing, DetailCaption), False)
            Else
                ' The simple list is a single band using the plain list action and the detail
                ' caption.
                treeController = New UniqueGridTreeController(grdPickList.UltraGrid, New UniqueActionSet(actionName, Nothing, Nothing, Nothing, Nothing, DetailCaption))
            End If
            treeController.SwapCelltoRow = True
            Return treeController
        End Function


        Private Function CreateTreeController_DetermineListAction(ByVal viewToLoad As String, ByVal isChildBand As Boolean) As String
            ' The summary action is used only for the parent band of a view that is neither the
            ' simple list nor empty. A child band, the simple list or an empty view gets the list
            ' action. An empty view still builds two bands in CreateTreeController, and both use
            ' the list action.
            If Not (Not isChildBand AndAlso viewToLoad <> SimpleListKey) OrElse viewToLoad = String.Empty Then
                Return m_listActionKey
            Else
                Return m_summaryListActionKey
            End If
        End Function


    End Class

End Namespace
