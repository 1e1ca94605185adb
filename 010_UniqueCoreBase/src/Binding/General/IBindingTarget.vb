Namespace Binding.General

''' <summary>
''' A binding target sits between a data source and a UI target. The Before, After and Commit hooks
''' frame load and save.
''' </summary>
Public Interface IBindingTarget

    ''' <summary>
    ''' Get or set the binding source object
    ''' </summary>
    Property DataSource As System.Object

    ''' <summary>
    ''' Gets or sets an exception raised during load/save/commit
    ''' </summary>
    Property Exception As System.Exception

    ''' <summary>
    ''' This method is used to perform any other processing needed before the source object's CommitPendingChanges routine() is called. This is where you would commit all child objects of the source object.
    ''' </summary>
    Sub BeforeSaveData()

    ''' <summary>
    ''' Perform any nested items changes before your business logic loads its data. For a BindingSource, do datamembers on rows but DON'T make your BindingSource have a datamember. 
    ''' For example, if you have a child object, you could set OrderDetail.DataMember = Volume. 
    ''' DO NOT set OrderDetail.WatchItem = Volume. 
    ''' </summary>
    Sub BeforeLoadData()

    ''' <summary>
    ''' This method is used by the Binding Manager to perform any processing needed after the source object's Load() routine, for subobject, etc
    ''' </summary>
    Sub AfterLoadData()

    ''' <summary>
    ''' Use this method to commmit any pending changes
    ''' </summary>
    Sub CommitPendingChanges()

    ''' <summary>
    ''' The caption is set per table and column name.
    ''' </summary>
    Sub UpdateColumnCaption(ByVal tableName As String, ByVal columnName As String, ByVal caption As String)

    Sub SetPropertiesAfterDataLoaded()

    'Adds ability to set the source and target col editability immediately without the target
    ''' <summary>
    ''' Sets the actions and allowed actions on the source and target after the data is loaded which enables saving once any dirty data is changed with the target
    ''' </summary>
    ''' <param name="actions">The basic actions whose keys determine editability</param>
    Sub SetEditabilityAfterDataLoaded(ByVal actions As ActionBase.IActionBasic)

    ''' <summary>
    ''' This overload takes a single save action key instead of a full IActionBasic.
    ''' </summary>
    Sub SetEditabilityAfterDataLoaded(ByVal fullSaveActionKey As String)

    ReadOnly Property IsDisposed As Boolean


    ''' <summary>
    ''' These events report cell activation, cell updates, row inserts and data errors from the
    ''' target.
    ''' </summary>
    Event BeforeTargetCellActivate(sender As Object, e As BeforeCellActivateEventArgs)
    Event AfterTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs)
    Event AfterTargetRowInsert(sender As Object, e As TargetRowEventArgs)
    Event DataError(sender As Object, e As TargetErrorEventArgs)


    Sub UpdateTargetCellDropdown(sender As Object, e As UpdateTargetCellDropdownEventArgs)
    Sub UpdateTargetColumnDropdown(sender As Object, e As UpdateTargetCellDropdownEventArgs)
    ''' <summary>
    ''' Check this before filling a row's cell dropdown, so that a list already loaded is not loaded
    ''' again.
    ''' </summary>
    Function IsCellDropdownLoaded(ByVal targetRow As ITargetRow, ByVal columnName As String) As Boolean

    ''' <summary>
    ''' This maps a list object back to its ITargetRow wrapper.
    ''' </summary>
    Function GetTargetRowFromListObject(listObject As Object) As ITargetRow

End Interface
End Namespace
