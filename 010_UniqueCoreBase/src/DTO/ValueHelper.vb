Namespace DTO
''' <summary>
''' Provides thread-safe get and set logic for each DTO property based upon their index
'''   in add order (inefficient for frequent additions) or the table or view column name.
''' </summary>
Public Class ValueHelper

    Dim DTOType As Type
    Dim LstByIndex As List(Of PropertyHelper)
    ''' <summary>
    ''' This dictionary uses the default string comparer, so column name lookups are case-sensitive,
    ''' unlike the case-insensitive column match in TransferFromReader.
    ''' </summary>
    Dim DictByName As Dictionary(Of String, PropertyHelper)

    ''' <summary>
    ''' Create a new ValueHelper instance with the specified DTO type.
    ''' </summary>
    Public Sub New(dataType As Type)
        DTOType = dataType
        Initialize()
    End Sub

    ''' <summary>
    ''' Provides read-only and read enabled access to the list of PropertyHelper
    '''   objects for this ValueHelper in order of creation.
    ''' </summary>
    Public ReadOnly Property Properties() As List(Of PropertyHelper)
        Get
            ' This returns the internal list itself, so adding, removing or reordering its entries
            ' changes what each index resolves to.
            Return LstByIndex
        End Get
    End Property

    Private Sub Initialize()

        'Get the list. This retrieves the list already
        '  sorted by order and makes a copy.
        LstByIndex = PropertyLoader.LoadProperties(DTOType)
        DictByName = New Dictionary(Of String, PropertyHelper)(LstByIndex.Count)

        ' Add throws ArgumentException when two properties resolve to the same column name, so the
        ' constructor fails for such a type.
        For Each prop In LstByIndex
            'The DictByName object provides a way to retrieve the 
            ' PropertyHelper based upon a ColumnName instead of 
            ' the position in the column and the ColumnName is set
            ' to the property name if no column name was specified.
            DictByName.Add(prop.ResolvedColumnName, prop)
        Next
    End Sub

    ''' <summary>
    ''' index is the position in the loaded property order. A value outside 0 to Count - 1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetValue(dto As Object, index As Integer) As Object
        Return LstByIndex(index).GetValue(dto)
    End Function

    Public Sub SetValue(dto As Object, index As Integer, value As Object)
        LstByIndex(index).SetValue(dto, value)
    End Sub

    ''' <summary>
    ''' An unknown column name throws KeyNotFoundException here, while TryGetValue returns Nothing
    ''' instead.
    ''' </summary>
    Public Function GetValue(dto As Object, columnName As String) As Object
        Return DictByName(columnName).GetValue(dto)
    End Function

    Public Sub SetValue(dto As Object, columnName As String, value As Object)
        DictByName(columnName).SetValue(dto, value)
    End Sub

    Public Function TryGetProperty(columnName As String) As PropertyHelper
        Dim prop As PropertyHelper = Nothing
        DictByName.TryGetValue(columnName, prop)
        Return prop
    End Function

    ''' <summary>
    ''' Nothing is returned both for an unknown column and for a property whose value is Nothing.
    ''' TryGetProperty tells the two apart.
    ''' </summary>
    Public Function TryGetValue(dto As Object, columnName As String) As Object
        Dim prop As PropertyHelper = Nothing
        If DictByName.TryGetValue(columnName, prop) Then
            Return prop.GetValue(dto)
        Else
            Return Nothing
        End If
    End Function

End Class

''' <summary>
''' Provides thread-safe get and set logic for each DTO property based upon their index
'''   in add order (inefficient for frequent additions) or the table or view column name.
''' </summary>
Public Class ValueHelper(Of DTOType)

    Dim LstByIndex As List(Of PropertyHelper)
    Dim DictByName As Dictionary(Of String, PropertyHelper)

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Provides read-only and read enabled access to the list of PropertyHelper
    '''   objects for this ValueHelper in order of creation.
    ''' </summary>
    Public ReadOnly Property Properties() As List(Of PropertyHelper)
        Get
            Return LstByIndex
        End Get
    End Property

    Private Sub Initialize()

        'Get the list. This retrieves the list already
        '  sorted by order and makes a copy.
        LstByIndex = PropertyLoader.LoadProperties(Of DTOType)
        DictByName = New Dictionary(Of String, PropertyHelper)(LstByIndex.Count)

        ' Same rules as the non-generic class: a duplicate resolved column name makes Add throw,
        ' and name lookups are case-sensitive.
        For Each prop In LstByIndex
            'The DictByName object provides a way to retrieve the 
            ' PropertyHelper based upon a ColumnName instead of 
            ' the position in the column and the ColumnName is set
            ' to the property name if no column name was specified.
            DictByName.Add(prop.ResolvedColumnName, prop)
        Next
    End Sub

    Public Function GetValue(dto As DTOType, index As Integer) As Object
        Return LstByIndex(index).GetValue(dto)
    End Function

    Public Sub SetValue(dto As DTOType, index As Integer, value As Object)
        LstByIndex(index).SetValue(dto, value)
    End Sub

    Public Function GetValue(dto As DTOType, columnName As String) As Object
        Return DictByName(columnName).GetValue(dto)
    End Function

    Public Sub SetValue(dto As DTOType, columnName As String, value As Object)
        DictByName(columnName).SetValue(dto, value)
    End Sub

    Public Function TryGetProperty(columnName As String) As PropertyHelper
        Dim prop As PropertyHelper = Nothing
        DictByName.TryGetValue(columnName, prop)
        Return prop
    End Function

    Public Function TryGetValue(dto As DTOType, columnName As String) As Object
        Dim prop As PropertyHelper = Nothing
        If DictByName.TryGetValue(columnName, prop) Then
            Return prop.GetValue(dto)
        Else
            Return Nothing
        End If
    End Function

End Class

''' <summary>
''' Each instance builds its own ValueHelper, so the property list is loaded again for every
''' ValueItem created.
''' </summary>
Public Class ValueItem(Of DTOType)

    Dim Helper As ValueHelper(Of DTOType)

    Public Property DTOItem As DTOType

    Public Sub New()
        Helper = New ValueHelper(Of DTOType)
    End Sub

    Public Sub New(dto As DTOType)
        Me.New()
        DTOItem = dto
    End Sub

    Public ReadOnly Property Properties() As List(Of PropertyHelper)
        Get
            Return Helper.Properties
        End Get
    End Property

    Public Function GetValue(index As Integer) As Object
        Return Helper.GetValue(DTOItem, index)
    End Function

    Public Function GetValue(columnName As String) As Object
        Return Helper.GetValue(DTOItem, columnName)
    End Function

    ''' <summary>
    ''' The given PropertyHelper is used directly and need not belong to this item's Properties
    ''' list.
    ''' </summary>
    Public Function GetValue(prop As PropertyHelper) As Object
        Return prop.GetValue(DTOItem)
    End Function

    Public Sub SetValue(index As Integer, value As Object)
        Helper.SetValue(DTOItem, index, value)
    End Sub

    Public Sub SetValue(columnName As String, value As Object)
        Helper.SetValue(DTOItem, columnName, value)
    End Sub

    Public Sub SetValue(prop As PropertyHelper, value As Object)
        prop.SetValue(DTOItem, value)
    End Sub

    Public Function TryGetProperty(columnName As String) As PropertyHelper
        Return Helper.TryGetProperty(columnName)
    End Function

    Public Function TryGetValue(columnName As String) As Object
        Return Helper.TryGetValue(DTOItem, columnName)
    End Function

End Class
End Namespace
