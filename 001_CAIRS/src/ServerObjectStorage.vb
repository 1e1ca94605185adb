' Gives the client static calls to read, write and delete values kept in server-side object
' storage under a string key. Every call creates a new ObjectStorageUtility, and its three
' overrides send a ModelState request (ObjStorage.SELECT, UPDATE or DELETE) through WinController.
' Each request carries the key in ValueKEY and, for writes, the JSON in DataVALUE. Typed reads and
' writes go through members inherited from BaseObjectStorage, while the JSON calls go straight to
' the overrides. Each operation has a blocking form and an Async form that returns at once and
' hands the outcome to a callback.
Option Explicit On
Option Strict On
Imports Unique.CoreBase
Imports Unique.Framework.Storage
Imports Unique.Utilities
Imports Newtonsoft.Json

Public Class ServerObjectStorage
#Region "Object storage utility"
    ''' <summary>
    ''' The mode and callback fixed in the constructor decide whether each override blocks or
    ''' returns at once; a new instance is made for every call.
    ''' </summary>
    Private Class ObjectStorageUtility
        Inherits BaseObjectStorage
        Public Sub New(Optional p_IsAsync As Boolean = False, Optional p_CallBack As Root.Interfaces.TransferControlAsyncCompleted = Nothing)
            m_CallBack = p_CallBack
            m_IsAsync = p_IsAsync
        End Sub

        Private m_CallBack As Root.Interfaces.TransferControlAsyncCompleted
        Private m_IsAsync As Boolean

        ''' <summary>
        ''' In blocking mode this waits in TransferControl, then reads the JSON from the request's
        ''' ReturnValue entry. In async mode it returns Nothing immediately, and the answer reaches
        ''' the constructor's callback on the completed ModelState.
        ''' </summary>
        Public Overrides Function GetJson(key As String) As String
            Dim ms = New ModelState("ObjStorage.SELECT")
            ms.HashTable("ValueKEY") = key
            If m_IsAsync Then
                WinController.TransferControlAsync(ms, m_CallBack)
            Else
                WinController.TransferControl(ms)
                Return ms.GetValueFromHash(Of String)("ReturnValue")
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Stores json exactly as given under key; no serialization happens here.
        ''' </summary>
        Public Overrides Sub SetJson(key As String, json As String)
            Dim ms = New ModelState("ObjStorage.UPDATE")
            ms.HashTable("ValueKEY") = key
            ms.HashTable("DataVALUE") = json
            If m_IsAsync Then
                WinController.TransferControlAsync(ms, m_CallBack)
            Else
                WinController.TransferControl(ms)
            End If
        End Sub

        Public Overrides Sub Remove(key As String)
            Dim ms = New ModelState("ObjStorage.DELETE")
            ms.HashTable("ValueKEY") = key
            If m_IsAsync Then
                WinController.TransferControlAsync(ms, m_CallBack)
            Else
                WinController.TransferControl(ms)
            End If
        End Sub
    End Class

#End Region

#Region "Generic get"

    Public Shared Function TryGetValue(Of T As New)(key As String, ByRef obj As T) As Boolean
        Dim osu As New ObjectStorageUtility(False)
        Return osu.TryGetValue(key, obj)
    End Function

    ''' <summary>
    ''' Each Keys overload converts the key with ToString, so that text is the key the server stores
    ''' under.
    ''' </summary>
    Public Shared Function TryGetValue(Of T As New)(key As ObjectStorage.Keys, ByRef obj As T) As Boolean
        Return TryGetValue(key.ToString, obj)
    End Function

    Public Shared Function GetOrDefault(Of T As New)(key As String) As T
        Dim osu As New ObjectStorageUtility(False)
        Return osu.GetOrDefault(Of T)(key)
    End Function

    Public Shared Function GetOrDefault(Of T As New)(key As ObjectStorage.Keys) As T
        Return GetOrDefault(Of T)(key.ToString)
    End Function

    ''' <summary>
    ''' The inner lambda adapts the raw completion callback. It reads ReturnValue from the finished
    ''' ModelState, deserializes it to T with JsonConvert, and passes sender, the ModelState and the
    ''' object to p_CallBack through DynamicInvoke. The call returns before any of this runs.
    ''' </summary>
    Public Shared Sub GetOrDefaultAsync(Of T As New)(key As String, p_CallBack As GetAsyncCallback(Of T))
        Dim osu As New ObjectStorageUtility(True, Sub(sender, e)
                                                      p_CallBack.DynamicInvoke(sender, e, JsonConvert.DeserializeObject(Of T)(e.GetValueFromHash(Of String)("ReturnValue")))
                                                  End Sub)
        osu.GetJson(key)
    End Sub

    Public Shared Sub GetOrDefaultAsync(Of T As New)(key As ObjectStorage.Keys, p_CallBack As GetAsyncCallback(Of T))
        GetOrDefaultAsync(Of T)(key.ToString, p_CallBack)
    End Sub

    ''' <summary>
    ''' Callback shape for typed async reads; e is the completed request, so its other entries
    ''' remain readable.
    ''' </summary>
    Public Delegate Sub GetAsyncCallback(Of T)(sender As Object, e As ModelState, returnValue As T)

#End Region

#Region "Generic set"

    ''' <summary>
    ''' Writes through the inherited Set in blocking mode; obj is typed Object, so no New constraint
    ''' applies here.
    ''' </summary>
    Public Shared Sub [Set](key As String, obj As Object)
        Dim osu As New ObjectStorageUtility(False)
        osu.[Set](key, obj)
    End Sub

    Public Shared Sub [Set](key As ObjectStorage.Keys, obj As Object)
        [Set](key.ToString, obj)
    End Sub

    ''' <summary>
    ''' p_CallBack receives the completed ModelState directly; no result value is extracted for it.
    ''' </summary>
    Public Shared Sub SetAsync(key As String, obj As Object, p_CallBack As Root.Interfaces.TransferControlAsyncCompleted)
        Dim osu As New ObjectStorageUtility(True, p_CallBack)
        osu.[Set](key, obj)
    End Sub

    Public Shared Sub SetAsync(key As ObjectStorage.Keys, obj As Object, p_CallBack As Root.Interfaces.TransferControlAsyncCompleted)
        SetAsync(key.ToString, obj, p_CallBack)
    End Sub

#End Region

#Region "Json get or set"

    Public Shared Function GetJson(key As String) As String
        Dim osu As New ObjectStorageUtility(False)
        Return osu.GetJson(key)
    End Function

    Public Shared Function GetJson(key As ObjectStorage.Keys) As String
        Return GetJson(key.ToString)
    End Function

    ''' <summary>
    ''' Works like GetOrDefaultAsync, but passes the ReturnValue string on without deserializing it.
    ''' </summary>
    Public Shared Sub GetJsonAsync(key As String, p_CallBack As GetJsonAsyncCallback)
        Dim osu As New ObjectStorageUtility(True, Sub(sender, e)
                                                      p_CallBack.DynamicInvoke(sender, e, e.GetValueFromHash(Of String)("ReturnValue"))
                                                  End Sub)
        osu.GetJson(key)
    End Sub

    Public Delegate Sub GetJsonAsyncCallback(sender As Object, e As ModelState, returnValue As String)

    Public Shared Sub GetJsonAsync(key As ObjectStorage.Keys, p_CallBack As GetJsonAsyncCallback)
        GetJsonAsync(key.ToString, p_CallBack)
    End Sub

    ''' <summary>
    ''' Blocking write of text that is already JSON, unlike Set, which takes an object.
    ''' </summary>
    Public Shared Sub SetJson(key As String, json As String)
        Dim osu As New ObjectStorageUtility(False)
        osu.SetJson(key, json)
    End Sub

    Public Shared Sub SetJson(key As ObjectStorage.Keys, json As String)
        SetJson(key.ToString, json)
    End Sub

    Public Shared Sub SetJsonAsync(key As String, json As String, p_CallBack As Root.Interfaces.TransferControlAsyncCompleted)
        Dim osu As New ObjectStorageUtility(True, p_CallBack)
        osu.SetJson(key, json)
    End Sub

    Public Shared Sub SetJsonAsync(key As ObjectStorage.Keys, json As String, p_CallBack As Root.Interfaces.TransferControlAsyncCompleted)
        SetJsonAsync(key.ToString, json, p_CallBack)
    End Sub

#End Region

#Region "Remove"

    ''' <summary>
    ''' Sends ObjStorage.DELETE for the key and waits for the request to finish.
    ''' </summary>
    Public Shared Sub Remove(key As String)
        Dim osu As New ObjectStorageUtility(False)
        osu.Remove(key)
    End Sub

    Public Shared Sub Remove(key As ObjectStorage.Keys)
        Remove(key.ToString)
    End Sub

    ''' <summary>
    ''' Returns at once; p_CallBack gets the completed DELETE request.
    ''' </summary>
    Public Shared Sub RemoveAsync(key As String, p_CallBack As Root.Interfaces.TransferControlAsyncCompleted)
        Dim osu As New ObjectStorageUtility(True, p_CallBack)
        osu.Remove(key)
    End Sub

    Public Shared Sub RemoveAsync(key As ObjectStorage.Keys, p_CallBack As Root.Interfaces.TransferControlAsyncCompleted)
        RemoveAsync(key.ToString, p_CallBack)
    End Sub

#End Region


End Class
