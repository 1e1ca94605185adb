' Keeps per-column grid settings in a ColumnPropertyManager stored in a DataTable's
' ExtendedProperties. ExtendedPropertyManager finds or creates that manager under a fixed key.
' ColumnPropertyManager maps a column index to a SingleColumnProperties created on first request,
' and enumerating the manager yields only columns that have been requested. Width and visibility
' are Nullable, so Nothing means no setting has been made.
Namespace Def.UIConcepts.Grid.Column

    Public Class ExtendedPropertyManager
        Private m_dt As DataTable

        Private Const mc_ColumnPropertiesKey As String = "ColumnProperties"

        Public Sub New(dt As DataTable)
            m_dt = dt
        End Sub

        Private ReadOnly Property Table As DataTable
            Get
                Return m_dt
            End Get
        End Property

        Public Function HasColumnProperties() As Boolean
            If Not Table.ExtendedProperties.Contains(mc_ColumnPropertiesKey) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' The first call stores a new manager on the table, and later calls for the same table
        ''' return the stored one. An object of a different type under the key makes DirectCast
        ''' throw.
        ''' </summary>
        Public Function GetPropertyManager() As ColumnPropertyManager
            If Me.HasColumnProperties Then
                Return DirectCast(Table.ExtendedProperties(mc_ColumnPropertiesKey), ColumnPropertyManager)
            Else
                Dim r_PropManager As New ColumnPropertyManager
                Table.ExtendedProperties.Add(mc_ColumnPropertiesKey, r_PropManager)
                Return r_PropManager
            End If
        End Function

        ''' <summary>
        ''' Convenience wrapper for callers that need only the manager and not the
        ''' ExtendedPropertyManager.
        ''' </summary>
        Public Shared Function CreatePropertyManagerForTable(dt As DataTable) As ColumnPropertyManager
            Dim l_propMan As New ExtendedPropertyManager(dt)
            Return l_propMan.GetPropertyManager
        End Function


    End Class

    <Serializable()>
    Public Class ColumnPropertyManager
        Implements IEnumerable(Of SingleColumnProperties)

        Private m_dictColumnProps As Dictionary(Of Integer, SingleColumnProperties)

        Public Sub New()
            m_dictColumnProps = New Dictionary(Of Integer, SingleColumnProperties)
        End Sub

        Private Function GetAllProperties() As Dictionary(Of Integer, SingleColumnProperties)
            Return m_dictColumnProps
        End Function

        ''' <summary>
        ''' Default property: manager(i) reports whether settings exist for column i without
        ''' creating them, unlike GetColumnProperties.
        ''' </summary>
        Default Public ReadOnly Property ColumnHasProperties(ColumnIndex As Integer) As Boolean
            Get
                Dim dict As Dictionary(Of Integer, SingleColumnProperties) = GetAllProperties()
                Return dict.ContainsKey(ColumnIndex)
            End Get
        End Property

        ''' <summary>
        ''' Gets the Column properties. If none exists, then it creates them. 
        ''' </summary>
        ''' <param name="ColumnIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetColumnProperties(ColumnIndex As Integer) As SingleColumnProperties
            Dim dict As Dictionary(Of Integer, SingleColumnProperties) = GetAllProperties()
            Dim prop As SingleColumnProperties = Nothing
            ' Example: asking for column 4 the first time adds a SingleColumnProperties with Index
            ' 4. Later calls return that same object, so changes to it persist.
            If Not dict.TryGetValue(ColumnIndex, prop) Then
                prop = New SingleColumnProperties(ColumnIndex)
                dict.Add(ColumnIndex, prop)
            End If
            Return prop
        End Function

        ''' <summary>
        ''' Yields values in dictionary order, not sorted by column index. Adding a column through
        ''' GetColumnProperties while enumerating makes the enumerator throw
        ''' InvalidOperationException.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of SingleColumnProperties) Implements System.Collections.Generic.IEnumerable(Of SingleColumnProperties).GetEnumerator
            Return m_dictColumnProps.Values.GetEnumerator
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_dictColumnProps.Values.GetEnumerator
        End Function

    End Class

    <Serializable()>
    Public Class SingleColumnProperties

        ''' <summary>
        ''' Index has a private setter, so the column it describes is fixed at construction to match
        ''' its key in the manager.
        ''' </summary>
        Public Sub New(p_index As Integer)
            Me.Index = p_index
        End Sub

        Private m_Index As Integer
        Public Property Index As Integer
            Get
                Return m_Index
            End Get
            Private Set(value As Integer)
                m_Index = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the same text as the key ExtendedPropertyManager uses to store
        ''' ColumnPropertyManager on a table.
        ''' </summary>
        Public Const ExtendedPropertyKey As String = "ColumnProperties"
        Public ReadOnly Property PropertyKey As String
            Get
                Return ExtendedPropertyKey
            End Get
        End Property

        ''' <summary>
        ''' Nothing means no width has been set for the column.
        ''' </summary>
        Private m_columnWidth As System.Nullable(Of Integer)
        Public Property ColumnWidth As System.Nullable(Of Integer)
            Get
                Return m_columnWidth
            End Get
            Set(value As System.Nullable(Of Integer))
                m_columnWidth = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing means visibility has not been set, as distinct from an explicit True or False.
        ''' </summary>
        Private m_visible As System.Nullable(Of Boolean)
        Public Property Visible As System.Nullable(Of Boolean)
            Get
                Return m_visible
            End Get
            Set(value As System.Nullable(Of Boolean))
                m_visible = value
            End Set
        End Property

        Private m_dataKey As String
        Public Property DataKey As String
            Get
                Return m_dataKey
            End Get
            Set(value As String)
                m_dataKey = value
            End Set
        End Property


    End Class

End Namespace
