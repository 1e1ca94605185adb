' Holds the helpers and grid event handlers of UniqueGridTreeController that deal with per-band
' user view settings, adding rows to the data source and releasing references, together with the
' nested event-argument classes and delegate types the controller uses for its events. The grid's
' Error handler is the most involved part. When a drop-down cell receives a value its value list
' cannot resolve, the handler either offers to insert that value through a ModelState sent to
' WinController, or asks whether to cancel the change. AddRow, AddRowOnTop and RootRowsCollection
' all work on the shared m_UltraData rows. DoDispose sets m_ultraGridControl, m_UltraData and
' m_primaryBand to Nothing, so these members cannot be used after disposal.
Imports System.ComponentModel

Imports CAIRS.ControlUtilities.WinGridUtility

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource

Imports Microsoft.SqlServer.MessageBox

Namespace ControlUtilities.GridTreeController

    Partial Public Class UniqueGridTreeController
        Inherits Unique.Utilities.BaseClass.DisposableBase
        Implements ICAIRSDataForm

#Region " Class Variables "


#End Region

#Region " Class Methods "


        ''' <summary>
        ''' Returns True only when every check passes: data is initialized, band.Key names a child
        ''' band of PrimaryBand, that band has an initial ModelState, and its hash table holds both
        ''' keys with UserViewSettings_Supported converting to True. Any other path, an exception
        ''' included, returns False.
        ''' </summary>
        Protected Function UserSettingsSupported(ByVal band As Infragistics.Win.UltraWinGrid.UltraGridBand) As Boolean
            Try
                If Not m_dataInitialized Then
                    Return False
                End If

                Dim uniqueBand As ZenleMexBand = PrimaryBand.GetChildBandByKey(band.Key)
                If uniqueBand Is Nothing Then
                    Return False
                End If

                Dim bandModel As Unique.Utilities.ModelState = uniqueBand.InitialModelState
                If bandModel Is Nothing Then
                    Return False
                End If

                ' The display key is required even when the supported flag is set, so a band that
                ' has the flag but lacks this key still yields False.
                If Not bandModel.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
                    Return False
                End If

                If bandModel.HashTable.Contains("UserViewSettings_Supported") Then
                    ' CBool("False") and a Nothing entry both give False and fall through to the
                    ' final Return False. A value CBool cannot convert, such as "yes", throws
                    ' InvalidCastException, which the Catch below also turns into False.
                    If CBool(bandModel.HashTable("UserViewSettings_Supported")) Then
                        Return True
                    End If
                End If

            Catch ex As Exception
                Return False
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Setting the WithEvents grid field to Nothing detaches the Handles-based grid handlers in
        ''' this class. The band, data source and context menu references are dropped as well.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            m_ultraGridControl = Nothing

            If Not m_primaryBand Is Nothing Then
                ' The band's ParentRowSearchColumns is cleared while the band is still reachable
                ' through the field, which is set to Nothing on the next line.
                m_primaryBand.ParentRowSearchColumns = Nothing
            End If
            m_primaryBand = Nothing
            ' Resets the primary record search Guid to the default Guid value.
            m_primaryRecordSearchGuid = New Guid
            m_UltraData = Nothing

            ContextMenu1 = Nothing
        End Sub

        ''' <summary>
        ''' Appends a row to the root rows of m_UltraData and returns the UniqueRowManager stored in
        ''' the new row's Tag. It returns Nothing when Add returns Nothing. DirectCast throws
        ''' InvalidCastException if the Tag holds any other type.
        ''' </summary>
        Public Function AddRow() As UniqueRowManager
            Dim dr As UltraDataRow

            dr = m_UltraData.Rows.Add(True)
            If dr Is Nothing Then
                Return Nothing
            End If

            Return DirectCast(dr.Tag, UniqueRowManager)
        End Function

        ''' <summary>
        ''' Works like AddRow but inserts at index 0, so the new row becomes the first root row
        ''' instead of the last.
        ''' </summary>
        Public Function AddRowOnTop() As UniqueRowManager
            Dim dr As UltraDataRow
            Dim drc As UltraDataRowsCollection

            drc = m_UltraData.Rows
            dr = drc.Insert(0, True)
            If dr Is Nothing Then
                Return Nothing
            End If

            Return DirectCast(dr.Tag, UniqueRowManager)
        End Function

        ''' <summary>
        ''' Exposes the same root rows collection that AddRow and AddRowOnTop write to, so changes
        ''' made through it are seen by both.
        ''' </summary>
        Public ReadOnly Property RootRowsCollection() As UltraWinDataSource.UltraDataRowsCollection
            Get
                Return m_UltraData.Rows
            End Get
        End Property
#End Region

#Region " Class Properties "

        Public Property SortSubKey As String

#End Region

#Region " Grid Events "

        ''' <summary>
        ''' Handles only data errors on cells that have a resolved value list, and only when the
        ''' error text does not contain "event is in progress". Every other error is left
        ''' uncancelled for the grid to handle itself. For a matching error, the grid's own message
        ''' is cancelled and the user is prompted here instead.
        ''' </summary>
        Private Sub m_ultraGridControl_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles m_ultraGridControl.[Error]
            ' A Static local in an instance method keeps its value across calls for this
            ' controller. If showing a prompt raises another Error event, the nested event is
            ' simply cancelled instead of stacking a second dialog.
            Static inErrorHandler As Boolean

            If inErrorHandler Then
                e.Cancel = True
            Else
                inErrorHandler = True
                Try
                    If e.DataErrorInfo IsNot Nothing Then
                        If e.DataErrorInfo.Cell IsNot Nothing AndAlso e.DataErrorInfo.Cell.ValueListResolved IsNot Nothing AndAlso Not e.ErrorText.Contains("event is in progress") Then
                            e.Cancel = True

                            ' Without a DataSet for the cell's band there is nothing to look up,
                            ' so the handler returns. The grid error is already cancelled, and the
                            ' Finally block still clears the guard.
                            Dim gridDataSet As DataSet = BandDataSet(e.DataErrorInfo.Cell.Band.Key)
                            If gridDataSet Is Nothing Then
                                Return
                            End If

                            Dim tableName As String = gridDataSet.Tables(0).TableName
                            Dim showCancelPrompt As Boolean = True
                            ' The data definition is found by the name of the band's first table,
                            ' and the field by the cell's column key. Only a field with an
                            ' InsertActionKey gets the add-value prompt; in every other case
                            ' showCancelPrompt stays True.
                            Dim dataDefinition As Unique.Utilities.IClsDataDefinition = Unique.CAIRS.Common.Schema.Utility.GetDataDefinition(tableName)
                            If dataDefinition IsNot Nothing Then
                                Dim field As Unique.Utilities.DBField = dataDefinition.DataFields(e.DataErrorInfo.Cell.Column.Key)
                                If field IsNot Nothing AndAlso field.InsertActionKey IsNot Nothing Then
                                    showCancelPrompt = False
                                    ' Only Yes attempts the insert. No and Cancel skip straight to
                                    ' the ExitEditMode call below, so edit mode is ended whatever
                                    ' the answer.
                                    Dim answer As DialogResult = DisplayMessage.ShowMessage(m_ultraGridControl.FindForm(), "The value entered could not be found in the drop-down. Would you like to attempt to add it?", "Missing Drop-down Value", ExceptionMessageBoxSymbol.Question, ExceptionMessageBoxButtons.YesNoCancel)
                                    Dim canAdd As Boolean = True
                                    If answer = DialogResult.Yes Then
                                        Dim insertInfo As Unique.Utilities.DBField.DropDownInsertInfo = field.InsertActionKey
                                        Dim insertDefinition As Unique.Utilities.IClsDataDefinition = Unique.CAIRS.Common.Schema.Utility.GetDataDefinition(insertInfo.TableName)
                                        ' The insert table is built from the schema of the table
                                        ' named by the insert info and placed in its own DataSet,
                                        ' which is later handed to the insert action.
                                        Dim insertTable As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(insertDefinition, False, False)
                                        Dim insertDataSet As New DataSet()
                                        insertDataSet.Tables.Add(insertTable)
                                        Dim newRow As DataRow = insertTable.NewRow()
                                        ' The same newId becomes the new row's primary key and is
                                        ' later written into the grid's drop-down table and the
                                        ' cell, which ties the three together.
                                        Dim newId As Guid = Guid.NewGuid()

                                        ' Fills the new row column by column. The primary key gets
                                        ' newId and the value column gets the text the user typed.
                                        ' Required columns get their default value or a per-type
                                        ' placeholder, and nullable columns are left as NewRow
                                        ' created them. For example, a required Integer column
                                        ' with no default gets 0, and a required Date column gets
                                        ' the current time.
                                        For colIndex As Integer = 0 To insertTable.Columns.Count - 1
                                            Dim column As DataColumn = insertTable.Columns(colIndex)
                                            If column.ColumnName = insertInfo.PrimaryKeyName Then
                                                newRow(colIndex) = newId
                                            ElseIf column.ColumnName = insertInfo.ValueKeyName Then
                                                newRow(colIndex) = e.DataErrorInfo.InvalidValue
                                            ElseIf Not column.AllowDBNull Then
                                                ' A DataColumn with no default reports DBNull.Value,
                                                ' so only a real default is copied.
                                                If column.DefaultValue IsNot Nothing AndAlso column.DefaultValue IsNot DBNull.Value Then
                                                    newRow(colIndex) = column.DefaultValue
                                                ElseIf column.DataType Is GetType(Date) Then
                                                    newRow(colIndex) = Date.Now
                                                ElseIf column.DataType Is GetType(Boolean) Then
                                                    newRow(colIndex) = False
                                                ElseIf column.DataType Is GetType(String) Then
                                                    newRow(colIndex) = "~"
                                                ElseIf column.DataType Is GetType(Guid) Then
                                                    DisplayMessage.ShowMessage(m_ultraGridControl.FindForm(), "Unable to add this value dynamically", "Error", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
                                                    canAdd = False
                                                    Exit For
                                                Else
                                                    newRow(colIndex) = 0
                                                End If
                                            End If
                                        Next

                                        ' The row joins the table only after every column has been
                                        ' filled without hitting the Guid case.
                                        If canAdd Then
                                            insertTable.Rows.Add(newRow)
                                            ' The insert runs as a ModelState keyed by the field's
                                            ' InsertActionKey, with the one-row DataSet under the
                                            ' "DataSet" key, passed to
                                            ' WinController.TransferControlNoUI.
                                            Dim modelInsert As New Unique.Utilities.ModelState(insertInfo.InsertActionKey)
                                            modelInsert.HashTable("DataSet") = insertDataSet
                                            Dim gridDisplays As Displays
                                            Try
                                                WinController.TransferControlNoUI(modelInsert)
                                            Catch ex As Exception
                                                Dim wrappedEx As New Exception("Unable to add value to drop-down", ex)
                                                DisplayMessage.ShowErrorForm(m_ultraGridControl.FindForm(), wrappedEx, ExceptionMessageBoxSymbol.Error, "")
                                                canAdd = False
                                            End Try
                                            If canAdd Then
                                            ' The object array fills the drop-down table's columns
                                            ' in order: newId first, then the typed value. This
                                            ' lets the cell's value list resolve the new id.
                                            gridDataSet.Tables(Unique.CAIRS.Common.Display.Properties.DropDownTableName(e.DataErrorInfo.Cell.Column.Key)).Rows.Add(New Object() {newId, e.DataErrorInfo.InvalidValue})
                                            gridDisplays = New Displays()
                                            ' A new Displays instance receives the updated DataSet
                                            ' and the cell's band through SetExtendedProperties
                                            ' before the cell value changes.
                                            gridDisplays.SetExtendedProperties(gridDataSet, e.DataErrorInfo.Cell.Band, m_ultraGridControl, False, 0, False, Nothing)
                                            ' The cell stores the new id, not the typed text. The
                                            ' text is what the drop-down row shows for that id.
                                            e.DataErrorInfo.Cell.Value = newId
                                            End If
                                        End If
                                    End If
                                    e.DataErrorInfo.Cell.EditorResolved.ExitEditMode(True, False)
                                End If
                            End If

                            ' Reached when there is no data definition, the field is missing, or
                            ' the field has no InsertActionKey. Yes ends edit mode. No or Cancel
                            ' leaves the cell in edit mode with its unresolved value, and the grid
                            ' error stays cancelled.
                            If showCancelPrompt Then
                                Dim cancelAnswer As DialogResult = DisplayMessage.ShowErrorForm(m_ultraGridControl.FindForm(), New Unique.Utilities.UniqueException("The value entered could not be found in the dropdown.  Cancel this change?", e.DataErrorInfo.Exception), ExceptionMessageBoxButtons.YesNoCancel, ExceptionMessageBoxSymbol.Warning, "")
                                If cancelAnswer = DialogResult.Yes Then
                                    e.DataErrorInfo.Cell.EditorResolved.ExitEditMode(True, False)
                                End If
                            End If
                        End If
                    End If
                Finally
                    ' Runs on the early Return and on exceptions too, so the next grid error is
                    ' handled normally instead of being cancelled as nested.
                    inErrorHandler = False
                End Try
            End If
        End Sub

        ''' <summary>
        ''' The m_inGotFocus flag makes a GotFocus raised while TrySetFirstActiveCell is running
        ''' return at once instead of recursing. The flag is cleared in Finally even if the call
        ''' throws.
        ''' </summary>
        Private Sub m_ultraGridControl_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_ultraGridControl.GotFocus
            If m_inGotFocus Then
                Return
            End If
            m_inGotFocus = True
            Try
                UltraGridHelper.TrySetFirstActiveCell(m_ultraGridControl, False)
            Finally
                m_inGotFocus = False
            End Try
        End Sub

        Private Sub m_ultraGridControl_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_ultraGridControl.LostFocus
        End Sub

        ''' <summary>
        ''' Passes the grid's current ActiveCell to the shared Displays routine before the grid
        ''' leaves edit mode. The event arguments themselves are not passed on.
        ''' </summary>
        Private Sub m_ultraGridControl_BeforeExitEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventArgs) Handles m_ultraGridControl.BeforeExitEditMode
            Displays.GridManageBeforeExitEditMode(m_ultraGridControl.ActiveCell)
        End Sub

#End Region

#Region " Embedded Classes "

        ''' <summary>
        ''' Tells DataLoaded and AfterDataLoaded handlers whether the load ran asynchronously; the
        ''' flag is fixed at construction.
        ''' </summary>
        Public Class DataLoadedEventArgs
            Inherits EventArgs

            Private m_loadedAsync As Boolean

            Public Sub New(ByVal p_loadedAsync As Boolean)
                m_loadedAsync = p_loadedAsync
            End Sub

            Public ReadOnly Property LoadedAsync As Boolean
                Get
                    Return m_loadedAsync
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Carries the exception to LoadDataFailed handlers. Handled starts False and can be set by
        ''' any handler, while the exception itself cannot be replaced.
        ''' </summary>
        Public Class ErrorEventArgs
            Inherits EventArgs

            Private m_ex As Exception
            Private m_handled As Boolean

            Public Sub New(ByVal p_ex As Exception)
                m_ex = p_ex
            End Sub

            Public ReadOnly Property Exception() As Exception
                Get
                    Return m_ex
                End Get
            End Property

            Public Property Handled() As Boolean
                Get
                    Return m_handled
                End Get
                Set(ByVal value As Boolean)
                    m_handled = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' Passed to BeforeLoadDropdownBuildModel handlers. Its members are plain public fields, so
        ''' handlers can read or reassign any of them.
        ''' </summary>
        Public Class BeforeLoadDropdownBuildModelEventArgs
            Inherits EventArgs

            Public TreeController As UniqueGridTreeController
            Public ModelDropdown As Unique.Utilities.ModelState
            Public RowManager As UniqueRowManager
            Public RelatedSchema As Unique.Utilities.IClsDataDefinition
            Public DropdownField As Unique.Utilities.DBField

        End Class

        ''' <summary>
        ''' Only code in this assembly can construct it. CustomParameters returns the very list
        ''' passed to the constructor, so items a handler adds or removes change the caller's list.
        ''' </summary>
        Public Class BeforeDataLoadedEventArgs
            Inherits EventArgs
            Private m_customParameters As List(Of Unique.Utilities.UniqueModelStateItem)

            Friend Sub New(ByVal p_customParameters As List(Of Unique.Utilities.UniqueModelStateItem))
                m_customParameters = p_customParameters
            End Sub

            Public ReadOnly Property CustomParameters() As List(Of Unique.Utilities.UniqueModelStateItem)
                Get
                    Return m_customParameters
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Tells AfterSaveData handlers whether the save succeeded and which ModelState was used.
        ''' </summary>
        Public Class AfterSaveDataEventArgs
            Inherits EventArgs
            Public IsSuccessful As Boolean
            Public ModelData As Unique.Utilities.ModelState
        End Class

        ''' <summary>
        ''' Bundles the main ModelState, the bands and the custom parameters into one object so they
        ''' can travel together.
        ''' </summary>
        Private Class LoadDataInitializerClass
            Public ModelMain As Unique.Utilities.ModelState
            Public LstBands As List(Of ZenleMexBand)
            Public CustomParameters As List(Of Unique.Utilities.UniqueModelStateItem)

        End Class
        ''' <summary>
        ''' Returned by DelegateFetchFromSource. It records the parent row manager, the child
        ''' ModelState, the row being loaded and an IAsyncResult for the fetch.
        ''' </summary>
        Friend Class FetchResult
            Public ParentManager As UniqueRowManager
            Public ModelChild As Unique.Utilities.ModelState
            Public RowToLoad As UltraDataRow
            ''' <summary>
            ''' Reads the "DataSet" entry of the child model's hash table, which is the same key the
            ''' Error handler uses for its insert model. It returns Nothing when there is no child
            ''' model, and DirectCast throws if the entry holds another type.
            ''' </summary>
            Public ReadOnly Property DataSet As DataSet
                Get
                    If ModelChild Is Nothing Then
                        Return Nothing
                    End If

                    Return DirectCast(ModelChild.HashTable("DataSet"), DataSet)
                End Get
            End Property

            ''' <summary>
            ''' The first table of DataSet.
            ''' </summary>
            Public ReadOnly Property PrimaryTable As DataTable
                Get
                    Return DataSet.Tables(0)
                End Get
            End Property
            Public AsyncResult As IAsyncResult
            Public ThisBlockSize As Integer
        End Class
        ''' <summary>
        ''' Handed to AfterRowAdded handlers, with the band the row was added in and that row's
        ''' manager.
        ''' </summary>
        Public Class AfterRowAddedEventArgs
            Public e As Infragistics.Win.UltraWinDataSource.RowAddedEventArgs
            Public uniqueBand As ZenleMexBand
            Public rowManagerForNewRow As UniqueRowManager

            ''' <summary>Whether the row was added in the given band (the same band of the tree).</summary>
            Public Function SameBandAs(ByVal band As ZenleMexBand) As Boolean
                ' Compares references, so a Nothing argument always gives False, even when
                ' uniqueBand is also Nothing.
                Return band IsNot Nothing AndAlso uniqueBand Is band
            End Function
        End Class

        ''' <summary>
        ''' Names the band whose data block has just been loaded.
        ''' </summary>
        Public Class AfterDataBlockLoadedEventArgs
            Public UniqueBand As ZenleMexBand
        End Class
        ''' <summary>
        ''' Gives AfterFirstSearchAttempt handlers the new search text.
        ''' </summary>
        Public Class AfterFirstSearchAttemptArgs
            Public NewSearchText As String
        End Class

        ''' <summary>
        ''' Pairs the grid's double-click arguments with the row manager of the clicked row.
        ''' RelatedBand is read through that manager, so it needs a non-Nothing manager.
        ''' </summary>
        Public Class DoubleClickRowEventArgs
            Private m_UltraGridArgs As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs
            Private m_rowManager As UniqueRowManager

            Friend Sub New(ByVal p_UltraGridArgs As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs, ByVal p_rowManager As UniqueRowManager)
                m_UltraGridArgs = p_UltraGridArgs
                m_rowManager = p_rowManager
            End Sub

            Public ReadOnly Property UltraGridArgs() As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs
                Get
                    Return m_UltraGridArgs
                End Get
            End Property

            Public ReadOnly Property RowManager() As UniqueRowManager
                Get
                    Return m_rowManager
                End Get
            End Property

            Public ReadOnly Property RelatedBand() As ZenleMexBand
                Get
                    Return Me.RowManager.RelatedBand
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Pairs the grid's BeforeCellUpdate arguments with the row's manager. A handler reaches
        ''' the cancel flag and new value through UltraGridArgs.
        ''' </summary>
        Public Class BeforeCellUpdateEventArgs
            Private m_UltraGridArgs As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs
            Private m_rowManager As UniqueRowManager

            Public Sub New(ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs, ByVal p_rowManager As UniqueRowManager)
                m_UltraGridArgs = e
                m_rowManager = p_rowManager
            End Sub

            Public ReadOnly Property UltraGridArgs() As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs
                Get
                    Return m_UltraGridArgs
                End Get
            End Property

            Public ReadOnly Property RowManager() As UniqueRowManager
                Get
                    Return m_rowManager
                End Get
            End Property

            Public ReadOnly Property RelatedBand() As ZenleMexBand
                Get
                    Return Me.RowManager.RelatedBand
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Pairs the grid's cancelable cell-activation arguments with the row manager; RelatedBand
        ''' again goes through RowManager.
        ''' </summary>
        Public Class BeforeCellActivateEventArgs
            Private m_UltraGridArgs As CancelableCellEventArgs
            Private m_rowManager As UniqueRowManager

            Public Sub New(ByVal e As CancelableCellEventArgs, ByVal p_rowManager As UniqueRowManager)
                m_UltraGridArgs = e
                m_rowManager = p_rowManager
            End Sub

            Public ReadOnly Property UltraGridArgs() As CancelableCellEventArgs
                Get
                    Return m_UltraGridArgs
                End Get
            End Property

            Public ReadOnly Property RowManager() As UniqueRowManager
                Get
                    Return m_rowManager
                End Get
            End Property

            Public ReadOnly Property RelatedBand() As ZenleMexBand
                Get
                    Return Me.RowManager.RelatedBand
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Handlers may rewrite SearchText or set Cancel, and both start with the values given to
        ''' the constructor or False. The band and ForceRefresh are fixed.
        ''' </summary>
        Public Class BeforeSearchEventArgs
            Private m_whichBand As ZenleMexBand
            Private m_searchText As String
            Private m_forceRefresh As Boolean
            Private m_cancel As Boolean

            Public Sub New(ByVal p_whichBand As ZenleMexBand, ByVal p_searchText As String, ByVal p_forceRefresh As Boolean)
                m_whichBand = p_whichBand
                m_searchText = p_searchText
                m_forceRefresh = p_forceRefresh
            End Sub

            Public Property Cancel() As Boolean
                Get
                    Return m_cancel
                End Get
                Set(ByVal value As Boolean)
                    m_cancel = value
                End Set
            End Property

            Public ReadOnly Property WhichBand() As ZenleMexBand
                Get
                    Return m_whichBand
                End Get
            End Property

            Public Property SearchText() As String
                Get
                    Return m_searchText
                End Get
                Set(ByVal value As String)
                    m_searchText = value
                End Set
            End Property

            Public ReadOnly Property ForceRefresh() As Boolean
                Get
                    Return m_forceRefresh
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Names the band whose child bands are about to be accessed.
        ''' </summary>
        Public Class BeforeAccessChildBandsEventArgs
            Private m_parentBand As ZenleMexBand

            Public Sub New(ByVal p_uniqueBand As ZenleMexBand)
                m_parentBand = p_uniqueBand
            End Sub

            Public ReadOnly Property ParentBand() As ZenleMexBand
                Get
                    Return m_parentBand
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Handled and Failed both start False. Handlers set them to report whether they carried
        ''' out the reload and whether it failed.
        ''' </summary>
        Public Class BeforeDataReloadEventArgs
            Private m_Handled As Boolean
            Private m_Failed As Boolean

            Public Property Handled As Boolean
                Get
                    Return m_Handled
                End Get
                Set(value As Boolean)
                    m_Handled = value
                End Set
            End Property

            Public Property Failed As Boolean
                Get
                    Return m_Failed
                End Get
                Set(value As Boolean)
                    m_Failed = value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' Gives context-menu handlers the menu, the clicked row's manager and the click location.
        ''' The grid is kept only so that location can be hit-tested.
        ''' </summary>
        Public Class BuildContextMenuEventArgs
            Inherits EventArgs

            Private m_contextMenu As System.Windows.Forms.ContextMenu
            Private m_rowManagerForClickedRow As UniqueRowManager
            Private m_location As Point
            Private m_ultraGrid As UltraGrid

            Public Sub New(ByVal p_contextMenu As System.Windows.Forms.ContextMenu, ByVal p_rowManagerForClickedRow As UniqueRowManager, ByVal p_location As System.Drawing.Point, ByVal p_ultraGrid As UltraGrid)
                m_contextMenu = p_contextMenu
                m_rowManagerForClickedRow = p_rowManagerForClickedRow
                m_location = p_location
                m_ultraGrid = p_ultraGrid
            End Sub

            Public ReadOnly Property ContextMenu() As System.Windows.Forms.ContextMenu
                Get
                    Return Me.m_contextMenu
                End Get
            End Property

            Public ReadOnly Property RowManagerForClickedRow() As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager
                Get
                    Return Me.m_rowManagerForClickedRow
                End Get
            End Property

            Public ReadOnly Property Location() As Point
                Get
                    Return Me.m_location
                End Get
            End Property

            ''' <summary>
            ''' Hit-tests the stored location in the coordinates of the grid layout's UIElement.
            ''' GetContext with True also checks parent elements, so a click on a cell inside a
            ''' column still yields that column. The result is Nothing when no element or no column
            ''' context lies under the point.
            ''' </summary>
            Public Function GetGridColumnForClickedLocation() As Infragistics.Win.UltraWinGrid.UltraGridColumn
                Dim element As Infragistics.Win.UIElement
                element = Me.m_ultraGrid.DisplayLayout.UIElement.ElementFromPoint(m_location)
                If element Is Nothing Then
                    Return Nothing
                End If

                Return DirectCast(element.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridColumn), True), Infragistics.Win.UltraWinGrid.UltraGridColumn)
            End Function
        End Class

        ''' <summary>
        ''' The menu-building event raised beforehand. It adds Cancel, which starts False, to the
        ''' shared constructor arguments.
        ''' </summary>
        Public Class BeforeBuildContextMenuEventArgs
            Inherits BuildContextMenuEventArgs

            Private m_Cancel As Boolean

            Public Sub New(ByVal p_contextMenu As System.Windows.Forms.ContextMenu, ByVal p_rowManagerForClickedRow As UniqueRowManager, ByVal p_location As System.Drawing.Point, ByVal p_ultraGrid As UltraGrid)
                MyBase.New(p_contextMenu, p_rowManagerForClickedRow, p_location, p_ultraGrid)
            End Sub

            Public Property Cancel() As Boolean
                Get
                    Return m_Cancel
                End Get
                Set(ByVal value As Boolean)
                    m_Cancel = value
                End Set
            End Property
        End Class

#End Region

#Region " Call Backs "

        ''' <summary>
        ''' Delegate signatures for the controller's events. Most pass the controller as sender
        ''' together with one of the argument classes above or a grid or data-source argument type.
        ''' </summary>
        Public Delegate Sub AfterBuildContextMenuEventHandler(ByVal sender As Object, ByVal e As BuildContextMenuEventArgs)
        Public Delegate Sub AfterCellDataUpdatedEventHandler(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs)
        Public Delegate Sub AfterDataBlockLoadedEventHandler(ByVal sender As Object, ByVal e As AfterDataBlockLoadedEventArgs)
        Public Delegate Sub AfterDataChangedEventHandler()
        Public Delegate Sub AfterDataLoadedEventHandler(ByVal sender As Object, ByVal e As DataLoadedEventArgs)
        Public Delegate Sub AfterFirstSearchAttemptEventHandler(ByVal e As AfterFirstSearchAttemptArgs)
        Public Delegate Sub AfterRowAddedEventHandler(ByVal sender As Object, ByVal e As AfterRowAddedEventArgs)
        Public Delegate Sub AfterRowDeletingEventHandler(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.RowDeletingEventArgs)
        Public Delegate Sub AfterSaveDataEventHandler(ByVal sender As Object, ByVal e As AfterSaveDataEventArgs)
        Public Delegate Sub BeforeAccessChildBandsEventHandler(ByVal sender As Object, ByVal e As BeforeAccessChildBandsEventArgs)
        Public Delegate Sub BeforeAddDeleteActionsToContextMenuEventHandler(ByVal sender As Object, ByVal e As CancelableRowEventArgs)
        Public Delegate Sub BeforeBuildContextMenuEventHandler(ByVal sender As Object, ByVal e As BeforeBuildContextMenuEventArgs)
        Public Delegate Sub BeforeCellActiveEventHandler(ByVal sender As Object, ByVal e As BeforeCellActivateEventArgs)
        Public Delegate Sub BeforeCellDataUpdatedEventHandler(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs)
        Public Delegate Sub BeforeCellUpdateEventHandler(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs)
        Public Delegate Sub BeforeDataBlockLoadedEventHandler()
        Public Delegate Sub BeforeDataReloadEventHandler(ByVal sender As Object, ByVal e As BeforeDataReloadEventArgs)
        Public Delegate Sub BeforeLoadDropdownBuildModelEventHandler(ByVal sender As Object, ByVal e As BeforeLoadDropdownBuildModelEventArgs)
        Public Delegate Sub BeforeRowExpandedEventHandler(ByVal sender As Object, ByVal e As CancelableRowEventArgs)
        Public Delegate Sub BeforeSearchEventHandler(ByVal sender As Object, ByVal e As BeforeSearchEventArgs)
        Public Delegate Sub DataLoadedEventHandler(ByVal sender As Object, ByVal e As DataLoadedEventArgs)
        Public Delegate Sub DataSavedEventHandler()
        ''' <summary>
        ''' Takes the row to load, its band, a bulk-load flag and the parent row manager, and
        ''' returns a FetchResult whose RowToLoad and ParentManager fields hold the same kinds of
        ''' values.
        ''' </summary>
        Friend Delegate Function DelegateFetchFromSource(ByVal row As UltraDataRow, ByVal thisBand As ZenleMexBand, ByVal useBulkLoad As Boolean, ByVal parentManager As UniqueRowManager) As FetchResult
        Public Delegate Sub DoubleClickRowEventHandler(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs)
        Public Delegate Sub KeypressForValidatingFieldEventHandler(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ''' <summary>
        ''' Takes the ModelState that a data load works from.
        ''' </summary>
        Public Delegate Sub LoadDataDelegate(ByVal p_modelState As Unique.Utilities.ModelState)
        Public Delegate Sub LoadDataFailedEventHandler(ByVal sender As Object, ByVal e As ErrorEventArgs)
        Public Delegate Sub LoadData_BeforeDataLoadedEventHandler(ByVal sender As Object, ByVal e As BeforeDataLoadedEventArgs)
        Public Delegate Sub ManageCustomDropdownEventHandler(ByVal sender As Object, ByVal e As ManageCustomDropdownEventArgs)
        Public Delegate Sub RowSelectedEventHandler(ByVal sender As Object)
        Public Delegate Sub SaveDataAfterCreateChildModelStateEventHandler(ByVal sender As Object, ByVal e As Unique.Utilities.ModelEventArgs)
        Public Delegate Sub SearchCancelledEventHandler()

#End Region

    End Class

End Namespace
