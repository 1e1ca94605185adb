Imports Unique.Meta
Imports System.Collections.Generic
''' <summary>
''' Holds a keyed Hashtable, nested ModelStates in ModelList, an exception and flags. Dispose
''' cascades into both collections.
''' </summary>
<Serializable()> Public Class ModelState
    Implements IDisposable
    Private m_exception As Exception
    Private m_hash As Hashtable
    Private m_actionKey As String
    Private m_log As Boolean
    Private m_containsChunk As Boolean
    Private m_modelList As List(Of Object)
    ''' <summary>The key the client's search controller keeps its search group under.</summary>
    Public Const Key_SearchController_SearchGroup As String = "SearchController_SearchGroup"
    ''' <summary>The key a list or select action returns its data set under.</summary>
    Public Const Key_DataSet As String = "DataSet"
    ''' <summary>The key a record's GUID is passed under.</summary>
    Public Const Key_GUID As String = "GUID"

    ''' <summary>
    ''' A Shared event, raised by every constructor call, including each copy made by ShallowCopy
    ''' and DeepCopy's rebuild.
    ''' </summary>
    Public Shared Event ModelStateCreated(ByVal ms As ModelState)
    Public Function HasModelList() As Boolean
        If m_modelList Is Nothing Then Return False
        If m_modelList.Count = 0 Then Return False
        Return True
    End Function
    Public Property SessionGuid As Guid
    ''' <summary>
    ''' A missing key gives Nothing cast to T, which is the default for value types. A stored value
    ''' of another type throws InvalidCastException.
    ''' </summary>
    Public Function GetValueFromHash(Of T)(ByVal actionKey As String) As T
        Return DirectCast(HashTable.Item(actionKey), T)
    End Function
    Public Sub New(ByVal actionKey As String)
        m_actionKey = actionKey
        m_hash = New Hashtable
        m_log = True
        m_containsChunk = False
        ' Raised last, so handlers see ActionKey set and an empty Hashtable, before a copy fills
        ' in the other values.
        RaiseEvent ModelStateCreated(Me)
    End Sub
    Public Property ActionKey() As String
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return m_actionKey
        End Get
        Set(ByVal value As String)
            m_actionKey = value
        End Set
    End Property
    Public Property SecurityActionKey As String
    Private m_actionLog As ActionLog
    ''' <summary>The progress lines a long-running action adds as it works (018 ActiveCalls' directory update); made on first use.</summary>
    Public ReadOnly Property ActionLog As ActionLog
        Get
            If m_actionLog Is Nothing Then m_actionLog = New ActionLog
            Return m_actionLog
        End Get
    End Property
    Public Property HashTable() As Hashtable
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return m_hash
        End Get
        Set(ByVal value As Hashtable)
            m_hash = value
        End Set
    End Property
    Public Property [Exception]() As Exception
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return m_exception
        End Get
        Set(ByVal value As Exception)
            m_exception = value
        End Set
    End Property
    Public Property LogAction() As Boolean
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return m_log
        End Get
        Set(ByVal value As Boolean)
            m_log = value
        End Set
    End Property
    Public Property ContainsChunkedData() As Boolean
        Get
            Return m_containsChunk
        End Get
        Set(ByVal value As Boolean)
            m_containsChunk = value
        End Set
    End Property
    ''' <summary>
    ''' Creates the list on first call, unlike HasModelList and GetInternalModelStateByActionKey.
    ''' </summary>
    Public Function ModelList() As List(Of Object)
        If m_modelList Is Nothing Then
            m_modelList = New List(Of Object)()
        End If
        Return m_modelList
    End Function
    ''' <summary>
    ''' Retrieves a nested Model State object based on the requested Action Key.  Allows developers
    ''' to retrieve inner on demand.
    ''' </summary>
    ''' <param name="actionKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetInternalModelStateByActionKey(ByVal actionKey As String) As ModelState
        If m_modelList Is Nothing Then Return Nothing
        ' Every item must be a ModelState; any other type throws InvalidCastException. The same
        ' applies in ShallowCopy.
        For Each ms As ModelState In m_modelList
            If ms.ActionKey = actionKey Then
                Return ms
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a ModelState which will not include children list items.  These will be treated as Lazy Loaded items
    ''' Hashtable (ObjectHashes are duplicated).
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ShallowCopy() As ModelState
        ' SessionGuid and SecurityActionKey are not carried over.
        Dim ms As New ModelState(ActionKey)
        ms.Exception = Exception
        ms.LogAction = LogAction
        ms.ContainsChunkedData = ContainsChunkedData
        ' Values are copied by reference into a new table. Disposing either copy disposes any
        ' IDisposable value they share.
        For Each de As DictionaryEntry In HashTable
            ms.HashTable.Item(de.Key) = de.Value
        Next
        For Each o As Object In ModelList()
            ms.ModelList().Add(DirectCast(o, ModelState).ShallowCopy())
        Next
        Return ms
    End Function
    ''' <summary>
    ''' Returns a ModelState which will replicate all children.  This is typically used 
    ''' when a Hashtable or List is filtered or modifed.  However if a model object in the Hashtable 
    ''' requires modifed the shallowCopy is more appropriate.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeepCopy() As ModelState
        Dim s As New Serialize()
        ' The copy holds only what SerializeModelState writes and DeserializeModelState reads
        ' back.
        Dim b() As Byte = s.SerializeModelState(Me, True)
        Return s.DeserializeModelState(b)
    End Function
    Private disposedValue As Boolean = False        ' To detect redundant calls
    Public ReadOnly Property IsDisposed As Boolean
        Get
            Return disposedValue
        End Get
    End Property


    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        Dim e As IDictionaryEnumerator
        ' Later calls do nothing.
        If disposedValue = False Then
            If Not HashTable Is Nothing Then
                SyncLock HashTable
                    ' Values are disposed only when disposing is True. The table is cleared either
                    ' way.
                    If disposing Then
                        'dispose of all objects within the hashtable
                        If Not HashTable Is Nothing Then
                            e = HashTable.GetEnumerator
                            Dim item As DictionaryEntry
                            While e.MoveNext
                                item = CType(e.Current, DictionaryEntry)
                                If TypeOf item.Value Is IDisposable Then
                                    CType(item.Value, IDisposable).Dispose()
                                End If
                            End While
                        End If
                    End If
                    HashTable.Clear()
                End SyncLock
            End If
            ' ModelList() creates the list if it is missing, so it is never Nothing here. Nested
            ' items are disposed whatever disposing is.
            If Me.ModelList IsNot Nothing AndAlso _
              ModelList.Count > 0 Then
                SyncLock ModelList
                    For Each o As Object In ModelList()
                        If TypeOf o Is IDisposable Then
                            DirectCast(o, IDisposable).Dispose()
                        End If

                    Next
                    ModelList.Clear()
                End SyncLock
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
    Public Overrides Function ToString() As String
        ' Example: "Save - Unique.Utilities.ModelState".
        Return String.Concat(Me.ActionKey, " - ", MyBase.ToString())
    End Function

End Class
