' Gives typed access to two dictionaries held in an injected memory group. Display properties are
' kept by string key in the session store, and table customizations by table name in the
' application cache. Both properties go through the private ItemGetter, which creates and stores
' an empty dictionary the first time a key is missing. Callers therefore get a dictionary back
' even on first use and add to it in place rather than writing it back.
Namespace CAIRSCore
    Public Class MemoryCache
        ''' <summary>
        ''' These are the lookup keys for the two entries; changing the text leaves entries already
        ''' stored under the old key unreachable.
        ''' </summary>
        Private Class Keys
            Public Const Display As String = "DisplayItem"
            Public Const FieldCustomization As String = "FieldCustomization"
        End Class

        Private m_memoryCache As Utilities.BaseClass.IMemoryGroup

        Public Sub New(p_memoryCache As Utilities.BaseClass.IMemoryGroup)
            m_memoryCache = p_memoryCache
        End Sub

        ''' <summary>
        '''     Key: Display
        '''     Value: Dictionary(Of String, Unique.CAIRS.Common.DisplayProperties) ie. "Base", Display
        '''     Scope: User Session
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Display As Dictionary(Of String, DisplayProperties)
            Get
                Dim getter As New ItemGetter(Of Dictionary(Of String, DisplayProperties))
                Return getter.GetValue(Keys.Display, m_memoryCache.Session)
            End Get
        End Property

        ''' <summary>
        '''      Key: Table Name
        '''      Value: Unique.CAIRS.Common.TableCustomizationProperties
        '''      Scope: Application
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property FieldCustomization As Dictionary(Of String, TableProperties)
            Get
                Dim getter As New ItemGetter(Of Dictionary(Of String, TableProperties))
                Return getter.GetValue(Keys.FieldCustomization, m_memoryCache.Cache)
            End Get
        End Property

        ''' <summary>
        ''' Clears the stored dictionary in place rather than removing the cache entry. If no entry
        ''' exists yet, an empty one is created and stored first, then cleared.
        ''' </summary>
        Public Sub ResetFieldCustomizationCache()
            Dim getter As New ItemGetter(Of Dictionary(Of String, TableProperties))
            Dim dict As Dictionary(Of String, TableProperties) = getter.GetValue(Keys.FieldCustomization, m_memoryCache.Cache)
            dict.Clear()
        End Sub

        ''' <summary>
        ''' The New constraint lets a missing entry be filled with a fresh O. If an object of
        ''' another type is stored under the same key, the CType conversion throws.
        ''' </summary>
        Private Class ItemGetter(Of O As New)
            Public Function GetValue(key As String, p_memoryCache As Utilities.BaseClass.IMemoryCache) As O
                Dim r_value As O = Nothing
                Dim itmObj As Object = Nothing
                If Not p_memoryCache.TryGetValue(key, itmObj) Then
                    r_value = New O
                    p_memoryCache(key) = r_value
                Else
                    'An itm was found and cast it as appropriate. 
                    r_value = CType(itmObj, O)
                End If
                Return r_value
            End Function
        End Class

    End Class
End Namespace
