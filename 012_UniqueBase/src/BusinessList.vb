' Generic base for a bindable collection of business objects, where BL is the concrete list type
' and BO is its item type. Shared factory methods create lists or fetch them through the Gateway.
' The Friend Gateway_ members implement the IListable and IGatewayTunnel contracts: each checks
' the matching Can* permission inherited from BaseList, then runs an overridable hook or the
' built-in update and delete logic. Items added to the list get it as Parent. Removed items are
' marked deleted and kept in DeletedItems until Save hands the list to Gateway.Update, where
' UpdateObject deletes them and saves new or edited items.
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Security

<Serializable()> _
Public Class BusinessList(Of BL As {BusinessList(Of BL, BO), IBusinessList(Of BO), IGatewayTunnel(Of BL), IBusinessBase(Of BL)}, BO As {IBusinessBase(Of BO), Unique.Base.Core.IAncestor, IGatewayTunnel(Of BO)})
    Inherits Unique.Base.Core.BaseList(Of BO)
    Implements IListable
    Implements IBusinessBase(Of BL)
    Implements IBusinessList(Of BO)
    Implements IGatewayTunnel(Of BL)

    ''' <summary>
    ''' Backing field for IsDeleted, set by Delete before the gateway call.
    ''' </summary>
    Private _isDeleted As Boolean
    ''' <summary>
    ''' Backing field for IsNew; Create sets it to True, while EmptyList leaves it False.
    ''' </summary>
    Private _isNew As Boolean

    ''' <summary>
    ''' Protected, so instances come from derived classes or from Create and EmptyList, which pass
    ''' nonPublic True to Activator to reach it.
    ''' </summary>
    Protected Sub New()
    End Sub


#Region " Generic Methods "
    ''' <summary>
    ''' Builds the list through the non-public constructor and flags it as new, then runs CreateObj,
    ''' which throws SecurityException when CanInsert is False and otherwise calls the CreateObject
    ''' hook.
    ''' </summary>
    Public Shared Function Create() As BL
        Dim lType As Type = GetType(BL)
        Dim lObj As BL = Activator.CreateInstance(lType, True)
        lObj.IsNew = True
        lObj.CreateObj()
        Return lObj
    End Function

    ''' <summary>
    ''' Returns an instance without setting IsNew or checking CanInsert, so no CreateObject hook
    ''' runs.
    ''' </summary>
    Public Shared Function EmptyList() As BL
        Return DirectCast(Activator.CreateInstance(GetType(BL), True), BL)
    End Function

    Public Shared Function List(ByVal search As Unique.Utilities.Search.ISearchCriteria) As BL

        ' The Finally block logs the elapsed time whether the gateway returns or throws;
        ' Debug.WriteLine only emits output in builds with DEBUG defined.
        Dim lStopwatch As New Stopwatch
        lStopwatch.Start()
        Try
            Return Gateway.Gateway.List(Of BL)(search)
        Finally
            lStopwatch.Stop()
            System.Diagnostics.Debug.WriteLine(String.Format("List on {0}: {1}ms", GetType(BL).Name, lStopwatch.ElapsedMilliseconds))
        End Try
    End Function

    ''' <summary>
    ''' The result goes to the asyncCompleted callback instead of being returned, and no timing is
    ''' logged.
    ''' </summary>
    Public Shared Sub ListAsync(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal asyncCompleted As Gateway.GatewayAsyncCompleted)
        Gateway.Gateway.ListAsync(Of BL)(search, asyncCompleted)
    End Sub

    Public Shared Function PagedList(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer) As BL

        Dim lStopwatch As New Stopwatch
        lStopwatch.Start()
        Try
            Return Gateway.Gateway.PagedList(Of BL)(search, pageNumber, pageSize)
        Finally
            lStopwatch.Stop()
            ' Uses the same "List on" message as List, so paged and unpaged timings look alike in
            ' debug output.
            Debug.WriteLine(String.Format("List on {0}: {1}ms", GetType(BL).Name, lStopwatch.ElapsedMilliseconds))
        End Try
    End Function

    Public Shared Sub PagedListAsync(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal asyncCompleted As Gateway.GatewayAsyncCompleted)
        Gateway.Gateway.PagedListAsync(Of BL)(search, pageNumber, pageSize, asyncCompleted)
    End Sub

    Public Shared Function FetchTotal(ByVal search As Unique.Utilities.Search.ISearchCriteria) As Long
        Return Gateway.Gateway.FetchTotal(Of BL)(search)
    End Function

#End Region


#Region " Bindable Members "


    ''' <summary>
    ''' Handles BindingList.AddingNew, so the parameterless AddNew receives an object created by
    ''' InvokeBusinessObject instead of needing a public default constructor on BO; that object then
    ''' passes through InsertItem, which sets its Parent.
    ''' </summary>
    Private Sub BeforeAddNew(ByVal sender As Object, _
    ByVal e As System.ComponentModel.AddingNewEventArgs) _
    Handles MyBase.AddingNew

        Dim inv As New Invocation.InvokeBusinessObject(Of BO)
        e.NewObject = inv.Create
    End Sub


    ''' <summary>
    ''' Add and Insert both route here, so each inserted item gets this list as Parent after the
    ''' base insert.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BO)
        MyBase.InsertItem(index, item)
        item.Parent = Me
    End Sub

    ''' <summary>
    ''' Creates an item from the search criteria, appends it and returns it; the Add call already
    ''' reaches InsertItem above.
    ''' </summary>
    Public Function AddNew(ByVal search As Utilities.Search.ISearchCriteria) As BO
        Dim inv As New Invocation.InvokeBusinessObject(Of BO)
        Dim newItem As BO = inv.Create(search)
        MyBase.Add(newItem)
        newItem.Parent = Me
        Return newItem
    End Function

    ''' <summary>
    ''' The item is read before removal because the index no longer refers to it afterwards. It is
    ''' then marked deleted and kept in DeletedItems, so the next save can call its Delete. Clear
    ''' goes through ClearItems rather than this method, so cleared items are not tracked.
    ''' </summary>
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        Dim item As BO = Me.Item(index)
        MyBase.RemoveItem(index)
        item.IsDeleted = True
        Me.DeletedItems.Add(item)
    End Sub

#End Region


#Region " Editable Members "


    ''' <summary>
    ''' Hook run by CreateObj after the insert permission check; it is empty by default.
    ''' </summary>
    Protected Overridable Sub CreateObject()
    End Sub

    Private Sub CreateObj()
        'If we can insert
        If Not CanInsert() Then
            Throw New SecurityException("Current user does not have permission to insert the current object")
        Else
            CreateObject()
        End If
    End Sub

    ''' <summary>
    ''' Read permission is checked before the PagedListObject hook, which a derived list must
    ''' override because the default throws InvalidOperationException.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
   Friend Sub Gateway_PagedList(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer) Implements IListable.Gateway_PagedList
        'If we can't read
        If Not CanRead() Then
            Throw New SecurityException("Current user does not have permission to view the current object")
        Else
            PagedListObject(search, pageNumber, pageSize)
        End If
    End Sub

    Protected Overridable Sub PagedListObject(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer)
        Throw New InvalidOperationException("List not implemented")
    End Sub

    ''' <summary>
    ''' Same pattern as Gateway_PagedList, with ListObject as the hook.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
         Friend Sub Gateway_List(ByVal search As Unique.Utilities.Search.ISearchCriteria) Implements IListable.Gateway_List
        'If we can't read
        If Not CanRead() Then
            Throw New SecurityException("Current user does not have permission to view the current object")
        Else
            ListObject(search)
        End If
    End Sub

    Protected Overridable Sub ListObject(ByVal search As Unique.Utilities.Search.ISearchCriteria)
        Throw New InvalidOperationException("List not implemented")
    End Sub

    <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
   Friend Function Gateway_TotalRecords(ByVal search As Unique.Utilities.Search.ISearchCriteria) As Long Implements IListable.Gateway_TotalRecords
        'If we can't read
        If Not CanRead() Then
            Throw New SecurityException("Current user does not have permission to view the current object")
        Else
            Return TotalRecordsObject(search)
        End If
    End Function

    Protected Overridable Function TotalRecordsObject(ByVal search As Unique.Utilities.Search.ISearchCriteria) As Long
        Throw New InvalidOperationException("List not implemented")
    End Function

    <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Friend Function Gateway_Update() As BL Implements IGatewayTunnel(Of BL).Gateway_Update
        ' Throws SecurityException without touching any item when CanUpdate is False; otherwise it
        ' persists the changes and returns this instance.
        If Not CanUpdate() Then
            Throw New SecurityException("Current user does not have permission to update the current object")
        Else
            UpdateObject()
            Return Me
        End If
    End Function

    ''' <summary>
    ''' Runs one of two delete passes, then saves. With no tracked deletions, items still in the
    ''' list that are flagged deleted but not new are removed (RemoveItem adds them to DeletedItems)
    ''' and saved. Otherwise each tracked item's Delete runs and the item is dropped, so
    ''' DeletedItems holding A and B runs B.Delete, then A.Delete, and ends empty.
    ''' </summary>
    Private Sub UpdateObject()

        If DeletedItems.Count = 0 Then

            ' Walks backwards because Remove shifts later items down, and a forward walk would
            ' skip the item after each removal.
            For i As Integer = Me.Count - 1 To 0 Step -1

                Dim lItem As BO = MyBase.Item(i)
                If lItem.IsDeleted AndAlso Not lItem.IsNew Then
                    Remove(lItem)
                    lItem.Save()
                End If
            Next

            'Delete the items
        Else
            ' Backwards, so RemoveAt(i) never shifts an entry that has not been visited yet.
            For i As Integer = DeletedItems.Count - 1 To 0 Step -1
                DeletedItems.Item(i).Delete()
                DeletedItems.RemoveAt(i)
            Next
        End If

        For i As Integer = 0 To Count - 1

            Dim cur As BO = Item(i)

            ' Only items that report edits or are new get saved; unchanged items are skipped.
            If cur.IsEdited OrElse cur.IsNew Then

                cur.Save()

            End If
        Next

    End Sub

    <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Friend Function Gateway_Insert() As BL Implements IGatewayTunnel(Of BL).Gateway_Insert
        ' A list is not inserted as a whole; new items reach the store through their own Save in
        ' UpdateObject.
        Throw New InvalidOperationException("Cannot insert a collection")
    End Function

    <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Friend Sub Gateway_Delete() Implements IGatewayTunnel(Of BL).Gateway_Delete
        ' Checks CanDelete, then DeleteObject calls Delete on each item from last to first without
        ' removing any of them from the list.
        If Not CanDelete() Then
            Throw New SecurityException("Current user does not have permission to delete the current object")
        Else
            DeleteObject()
        End If
    End Sub

    Private Sub DeleteObject()

        For i As Integer = Me.Count - 1 To 0 Step -1

            Me(i).Delete()
        Next

    End Sub

#End Region


#Region " Public Members "

    Public Property IsDeleted() As Boolean Implements IBusinessCore.IsDeleted
        Get
            Return _isDeleted
        End Get
        Protected Set(ByVal value As Boolean)
            _isDeleted = value
        End Set
    End Property

    ''' <summary>
    ''' True when at least one current item reports IsEdited; new-but-unedited items, entries in
    ''' DeletedItems and an empty list do not count.
    ''' </summary>
    Public ReadOnly Property IsEdited() As Boolean Implements IBusinessCore.IsEdited
        Get
            Return Me.Where(Function(i As BO) i.IsEdited).Count > 0
        End Get
    End Property

    Public Property IsNew() As Boolean Implements IBusinessCore.IsNew
        Get
            Return _isNew
        End Get
        Protected Set(value As Boolean)
            _isNew = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the gateway's result rather than Me.
    ''' </summary>
    Public Overridable Function Save() As BL Implements IBusinessBase(Of BL).Save
        Return Gateway.Gateway.Update(Of BL)(Me)
    End Function

    ''' <summary>
    ''' IsDeleted is set before the gateway call, so it stays True even if the gateway throws.
    ''' </summary>
    Public Overridable Sub Delete() Implements IBusinessBase(Of BL).Delete
        IsDeleted = True
        Gateway.Gateway.Delete(Of BL)(Me)
    End Sub
#End Region

End Class
