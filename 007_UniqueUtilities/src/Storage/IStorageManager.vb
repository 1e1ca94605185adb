Namespace Global.Unique.Framework.Storage

    ''' <summary>
    ''' Keeps one object of type T between sessions (the client's local storage files).
    ''' </summary>
    Public Interface IStorageManager(Of T)
        ''' <summary>The stored object, or a new one when none is stored.</summary>
        Function Load() As T
        ''' <summary>The stored object, or Nothing when none could be read.</summary>
        Function TryLoad() As T
        Sub Save(obj As T)
    End Interface

End Namespace
