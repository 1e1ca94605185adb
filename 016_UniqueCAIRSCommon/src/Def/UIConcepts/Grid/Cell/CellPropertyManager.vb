' Stores grid cell settings in nested dictionaries keyed first by row, then by column, and
' attaches them to a DataTable. RootCellPropertyManager does the storage and lookups, and
' BaseCellPropertyManager adds get-or-create through the NewCell method each subclass supplies.
' The GUID variant keeps a second, separate row-then-column map keyed by GUIDs.
' ExtendedPropertyManager finds or creates one CellPropertyManager in the table's
' ExtendedProperties, so callers working on the same table share it. Each SingleCellProperties
' holds text, font settings, and right and bottom CellEdge objects created with it.
Namespace Def.UIConcepts.Grid.Cell

    <Serializable()>
    Public Class RootCellPropertyManager(Of IndexKeyType, ItemType)
        ''' <summary>
        ''' The outer key is the row and the inner key is the column. EraseCell removes a row's
        ''' dictionary once its last cell is removed.
        ''' </summary>
        Protected m_dictByIndex As Dictionary(Of IndexKeyType, Dictionary(Of IndexKeyType, ItemType))

        Public Sub New()
            InitializeDictionaries()
        End Sub

        ''' <summary>
        ''' This is overridable and called from the constructor, so an override runs during base
        ''' construction, before the subclass's own constructor body.
        ''' </summary>
        Protected Overridable Sub InitializeDictionaries()
            m_dictByIndex = New Dictionary(Of IndexKeyType, Dictionary(Of IndexKeyType, ItemType))
        End Sub

        ''' <summary>
        ''' Default property: manager(row, col) returns True only if that row has a dictionary
        ''' holding the column. A missing row returns False instead of throwing.
        ''' </summary>
        Default Public ReadOnly Property CellExists(rowIndex As IndexKeyType, colIndex As IndexKeyType) As Boolean
            Get
                Dim dict As Dictionary(Of IndexKeyType, ItemType) = Nothing
                If Not m_dictByIndex.TryGetValue(rowIndex, dict) Then Return False
                Return dict.ContainsKey(colIndex)
            End Get
        End Property


        ''' <summary>
        ''' Throws an exception if the item doesn't exist. 
        ''' </summary>
        ''' <param name="rowIndex"></param>
        ''' <param name="colIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CellValue(rowIndex As IndexKeyType, colIndex As IndexKeyType) As ItemType
            Get
                ' Both lookups use the dictionary indexer, so a missing row or column throws
                ' KeyNotFoundException. Use TryGetCell or CellExists when absence is expected.
                Dim dict As Dictionary(Of IndexKeyType, ItemType) = m_dictByIndex(rowIndex)
                Return dict(colIndex)
            End Get
        End Property

        ''' <summary>
        ''' DirectCast needs the object to be exactly this nested dictionary type, otherwise it
        ''' throws InvalidCastException; Nothing passes through as Nothing.
        ''' </summary>
        Protected Function CastToDictionary(objToCast As Object) As Dictionary(Of IndexKeyType, Dictionary(Of IndexKeyType, ItemType))
            Return DirectCast(objToCast, Dictionary(Of IndexKeyType, Dictionary(Of IndexKeyType, ItemType)))
        End Function

        ''' <summary>
        ''' Creates the row dictionary if needed, then adds the cell. A second cell at the same row
        ''' and column makes Dictionary.Add throw ArgumentException, so call EraseCell first to
        ''' replace a cell, or use GetNewOrExistingCell to reuse it.
        ''' </summary>
        Public Sub AddCell(rowIndex As IndexKeyType, colIndex As IndexKeyType, cellValue As ItemType)
            Dim dict As Dictionary(Of IndexKeyType, ItemType) = GetCellsInRow(rowIndex)
            dict.Add(colIndex, cellValue)
        End Sub

        ''' <summary>
        ''' Get-or-create: looking up an unknown row adds an empty dictionary for it, so calling
        ''' this only to read leaves empty rows behind that hold no cells.
        ''' </summary>
        Protected Function GetCellsInRow(rowIndex As IndexKeyType) As Dictionary(Of IndexKeyType, ItemType)
            Dim dict As Dictionary(Of IndexKeyType, ItemType) = Nothing
            If Not m_dictByIndex.TryGetValue(rowIndex, dict) Then
                dict = New Dictionary(Of IndexKeyType, ItemType)
                m_dictByIndex.Add(rowIndex, dict)
            End If
            Return dict
        End Function

        Public Function TryGetCell(rowIndex As IndexKeyType, colIndex As IndexKeyType, ByRef returnCell As ItemType) As Boolean
            ' Reset first, so a False result leaves returnCell at its default even when the row is
            ' missing.
            returnCell = Nothing
            Dim dict As Dictionary(Of IndexKeyType, ItemType) = Nothing
            If Not m_dictByIndex.TryGetValue(rowIndex, dict) Then Return False
            Return dict.TryGetValue(colIndex, returnCell)
        End Function


        ''' <summary>
        ''' Does nothing for an unknown row or column.
        ''' </summary>
        Public Sub EraseCell(rowIndex As IndexKeyType, colIndex As IndexKeyType)
            Dim dict As Dictionary(Of IndexKeyType, ItemType) = Nothing
            If Not m_dictByIndex.TryGetValue(rowIndex, dict) Then Exit Sub
            Dim cell As ItemType = Nothing
            If Not dict.TryGetValue(colIndex, cell) Then Exit Sub
            dict.Remove(colIndex)
            ' Once the emptied row dictionary is removed, a later AddCell on that row builds a new
            ' one through GetCellsInRow.
            If dict.Count = 0 Then
                m_dictByIndex.Remove(rowIndex)
            End If
        End Sub

        ''' <summary>
        '''     Returns a generic list of all of the cell objects. 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ToList() As List(Of ItemType)
            ' Order follows dictionary enumeration of rows, then columns, which is not guaranteed
            ' to be index order. Cells stored only in the GUID map are not included.
            Dim l_list As New List(Of ItemType)
            For Each dict As Dictionary(Of IndexKeyType, ItemType) In m_dictByIndex.Values
                For Each cell As ItemType In dict.Values
                    l_list.Add(cell)
                Next
            Next
            Return l_list
        End Function

    End Class

    ''' <summary>
    '''     A class for internal use to provide template methods for derived classes. This is
    '''     left public to ensure that the derived class was intented to be public. This class
    '''     cannot be derived by External assemblies. 
    ''' </summary>
    ''' <typeparam name="IndexKeyType"></typeparam>
    ''' <typeparam name="ItemType"></typeparam>
    ''' <remarks></remarks>
    <Serializable()>
    Public MustInherit Class BaseCellPropertyManager(Of IndexKeyType, ItemType)
        Inherits RootCellPropertyManager(Of IndexKeyType, ItemType)

        ''' <summary>
        ''' Template method used by GetNewOrExistingCell; whatever it returns is stored under the
        ''' given row and column.
        ''' </summary>
        Public MustOverride Function NewCell(rowIndex As IndexKeyType, colIndex As IndexKeyType) As ItemType

        Protected Sub New()

        End Sub

        ''' <summary>
        '''     Returns the cell at the location or creates a new empty one and adds it the the properties. 
        ''' </summary>
        ''' <param name="rowIndex"></param>
        ''' <param name="colIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNewOrExistingCell(rowIndex As IndexKeyType, colIndex As IndexKeyType) As ItemType
            Dim l_cell As ItemType = Nothing
            ' Example: the first call for (2, 3) finds nothing, builds the cell with NewCell(2, 3)
            ' and stores it. A second call for (2, 3) returns that same stored instance.
            If Not TryGetCell(rowIndex, colIndex, l_cell) Then
                l_cell = NewCell(rowIndex, colIndex)
                AddCell(rowIndex, colIndex, l_cell)
            End If
            Return l_cell
        End Function


    End Class


    <Serializable()>
    Public MustInherit Class BaseCellPropertyManagerWithGuid(Of IndexKeyType, ItemType)
        Inherits BaseCellPropertyManager(Of IndexKeyType, ItemType)

        ''' <summary>
        ''' This map is separate from m_dictByIndex. A cell added by GUID is not visible to the
        ''' index-based CellExists, CellValue, TryGetCell, EraseCell or ToList, and the reverse is
        ''' also true.
        ''' </summary>
        Protected m_dictByGUID As Dictionary(Of System.Guid, Dictionary(Of System.Guid, ItemType))

        ''' <summary>
        ''' The base constructor has already run the overridden InitializeDictionaries, so this
        ''' second call replaces both maps with new empty ones before any cell is added.
        ''' </summary>
        Public Sub New()
            InitializeDictionaries()
        End Sub

        Protected Overrides Sub InitializeDictionaries()
            MyBase.InitializeDictionaries()
            m_dictByGUID = New Dictionary(Of System.Guid, Dictionary(Of System.Guid, ItemType))
        End Sub

        ''' <summary>
        ''' Overloads the default property by parameter type, so manager(rowGuid, colGuid) reads the
        ''' GUID map.
        ''' </summary>
        Default Public Overloads ReadOnly Property CellExists(rowGuid As System.Guid, colGuid As System.Guid) As Boolean
            Get
                Dim dict As Dictionary(Of System.Guid, ItemType) = Nothing
                If Not m_dictByGUID.TryGetValue(rowGuid, dict) Then Return False
                Return dict.ContainsKey(colGuid)
            End Get
        End Property


        ''' <summary>
        '''     Throws an exception if the item doesn't exist. 
        ''' </summary>
        ''' <param name="rowGUID"></param>
        ''' <param name="colGuid"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads ReadOnly Property CellValue(rowGUID As System.Guid, colGuid As System.Guid) As ItemType
            Get
                ' Behaves like the base CellValue but on the GUID map: a missing row or column
                ' GUID throws KeyNotFoundException.
                Dim dict As Dictionary(Of System.Guid, ItemType) = m_dictByGUID(rowGUID)
                Return dict(colGuid)
            End Get
        End Property


        ''' <summary>
        ''' Protected, unlike the base AddCell, so only subclasses can add cells by GUID. A
        ''' duplicate row and column GUID pair throws, as in the base.
        ''' </summary>
        Protected Overloads Sub AddCell(rowGUID As System.Guid, colGUID As System.Guid, cellValue As ItemType)
            Dim dict As Dictionary(Of System.Guid, ItemType) = GetCellsInRow(rowGUID)
            dict.Add(colGUID, cellValue)
        End Sub

        ''' <summary>
        ''' Public get-or-create over the GUID map; looking up an unknown row GUID adds an empty row
        ''' for it.
        ''' </summary>
        Public Function GetCellsInRow(rowGUID As System.Guid) As Dictionary(Of System.Guid, ItemType)
            Dim dict As Dictionary(Of System.Guid, ItemType) = Nothing
            If Not m_dictByGUID.TryGetValue(rowGUID, dict) Then
                dict = New Dictionary(Of System.Guid, ItemType)
                m_dictByGUID.Add(rowGUID, dict)
            End If
            Return dict
        End Function

        ''' <summary>
        ''' Scans every row and every cell in it, so cost grows with the total number of GUID-keyed
        ''' cells. An unknown column GUID yields an empty list.
        ''' </summary>
        Public Function GetCellsInColumn(columnGUID As System.Guid) As List(Of ItemType)
            Dim lst As New List(Of ItemType)
            For Each kp As KeyValuePair(Of System.Guid, Dictionary(Of System.Guid, ItemType)) In Me.m_dictByGUID
                For Each cell As KeyValuePair(Of System.Guid, ItemType) In kp.Value
                    If cell.Key = columnGUID Then
                        lst.Add(cell.Value)
                    End If
                Next
            Next
            Return lst
        End Function

    End Class

    ''' <summary>
    ''' Hides the storage key, so callers reach the table's CellPropertyManager without handling
    ''' ExtendedProperties directly.
    ''' </summary>
    Public Class ExtendedPropertyManager

        Private m_dt As DataTable
        Private Const mc_cellPropertiesKey As String = "CellProperties"

        Public Sub New(dt As DataTable)
            m_dt = dt
        End Sub

        Private ReadOnly Property Table As DataTable
            Get
                Return m_dt
            End Get
        End Property

        Public Function HasCellProperties() As Boolean
            If Not Table.ExtendedProperties.Contains(mc_cellPropertiesKey) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Lazy get-or-create: the first call stores a new manager under the key, and later calls
        ''' for the same table return that same instance. Any other type stored under the key makes
        ''' DirectCast throw.
        ''' </summary>
        Public Function GetCellPropertyManager() As CellPropertyManager
            If Me.HasCellProperties Then
                Return DirectCast(Table.ExtendedProperties(mc_cellPropertiesKey), CellPropertyManager)
            Else
                Dim r_cellPropManager As New CellPropertyManager
                Table.ExtendedProperties.Add(mc_cellPropertiesKey, r_cellPropManager)
                Return r_cellPropManager
            End If
        End Function

        ''' <summary>
        ''' Shortcut that builds a short-lived wrapper only to call GetCellPropertyManager.
        ''' </summary>
        Public Shared Function CreatePropertyManagerForTable(dt As DataTable) As CellPropertyManager
            Dim l_propMan As New ExtendedPropertyManager(dt)
            Return l_propMan.GetCellPropertyManager
        End Function

    End Class

    ''' <summary>
    '''     Provides information about the properties of a Grid's Cells
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class CellPropertyManager
        Inherits BaseCellPropertyManager(Of Integer, SingleCellProperties)

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Supplies the cell built by GetNewOrExistingCell, carrying its own row and column
        ''' indexes.
        ''' </summary>
        Public Overrides Function NewCell(rowIndex As Integer, colIndex As Integer) As SingleCellProperties
            Return New SingleCellProperties(rowIndex, colIndex)
        End Function

    End Class

    <Serializable()>
    Public Class SingleCellProperties
        Public Property RowIndex As Integer
        Public Property ColumnIndex As Integer
        Public Property CellText As String
        Public Property RelatedDataText As String

        Private m_rightEdge As CellEdge
        Private m_bottomEdge As CellEdge

        ''' <summary>
        ''' Backing field for FontSize, whose setter maps 0 to 8.
        ''' </summary>
        Private m_fontSize As Byte
        Public Property FontBold As Boolean
        Public Property FontItalic As Boolean
        Public Property FontUnderline As Boolean

        Public Property WrapText As Boolean

        Public Sub New(p_rowIndex As Integer, p_columnIndex As Integer)
            RowIndex = p_rowIndex
            ColumnIndex = p_columnIndex
            ' The size goes through the property setter. The edges are created here, so the
            ' read-only RightEdge and BottomEdge are never Nothing.
            FontSize = 8

            m_rightEdge = New CellEdge
            m_bottomEdge = New CellEdge
        End Sub

        Public ReadOnly Property RightEdge As CellEdge
            Get
                Return m_rightEdge
            End Get
        End Property

        Public ReadOnly Property BottomEdge As CellEdge
            Get
                Return m_bottomEdge
            End Get
        End Property

        Public Property FontSize As Byte
            Get
                Return m_fontSize
            End Get
            Set(value As Byte)
                ' Zero is treated as unset and becomes the default 8; any value from 1 to 255 is
                ' kept.
                If value = 0 Then
                    value = 8
                End If
                m_fontSize = value
            End Set
        End Property

    End Class


    <Serializable()>
    Public Class CellEdge
        ''' <summary>
        ''' Defaults to Style.None, the enum's 0 value, until assigned.
        ''' </summary>
        Public BorderStyle As Border.Style

        Public Color As System.Drawing.Color

    End Class


End Namespace
