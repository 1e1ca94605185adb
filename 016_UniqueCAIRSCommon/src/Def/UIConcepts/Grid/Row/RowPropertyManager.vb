' Stores per-row grid settings on a DataTable in the same way columns are handled.
' ExtendedPropertyManager finds or creates a RowPropertyManager in the table's ExtendedProperties
' under a fixed key. That manager maps a row index to a SingleRowProperties created on first
' request. Only rows that have been requested exist in the map, so enumeration skips rows never
' touched.
Namespace Def.UIConcepts.Grid.Row

    Public Class ExtendedPropertyManager
        Private m_dt As DataTable

        Private Const mc_RowPropertiesKey As String = "RowProperties"

        Public Sub New(dt As DataTable)
            m_dt = dt
        End Sub

        Private ReadOnly Property Table As DataTable
            Get
                Return m_dt
            End Get
        End Property

        Public Function HasRowProperties() As Boolean
            If Not Table.ExtendedProperties.Contains(mc_RowPropertiesKey) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Lazy get-or-create shared by every caller working on the same table. An object of
        ''' another type under the key makes DirectCast throw.
        ''' </summary>
        Public Function GetPropertyManager() As RowPropertyManager
            If Me.HasRowProperties Then
                Return DirectCast(Table.ExtendedProperties(mc_RowPropertiesKey), RowPropertyManager)
            Else
                Dim r_PropManager As New RowPropertyManager
                Table.ExtendedProperties.Add(mc_RowPropertiesKey, r_PropManager)
                Return r_PropManager
            End If
        End Function

        ''' <summary>
        ''' Builds a short-lived wrapper around the table and returns its manager.
        ''' </summary>
        Public Shared Function CreatePropertyManagerForTable(dt As DataTable) As RowPropertyManager
            Dim l_propMan As New ExtendedPropertyManager(dt)
            Return l_propMan.GetPropertyManager
        End Function

    End Class

    <Serializable()>
    Public Class RowPropertyManager
        Implements IEnumerable(Of SingleRowProperties)

        Private m_dictRowProps As Dictionary(Of Integer, SingleRowProperties)

        Public Sub New()
            m_dictRowProps = New Dictionary(Of Integer, SingleRowProperties)
        End Sub

        Private Function GetAllProperties() As Dictionary(Of Integer, SingleRowProperties)
            Return m_dictRowProps
        End Function

        ''' <summary>
        ''' Default property: manager(i) tests for stored settings without creating them.
        ''' </summary>
        Default Public ReadOnly Property RowHasProperties(rowIndex As Integer) As Boolean
            Get
                Dim dict As Dictionary(Of Integer, SingleRowProperties) = GetAllProperties()
                Return dict.ContainsKey(rowIndex)
            End Get
        End Property

        ''' <summary>
        ''' Gets the row properties. If none exists, then it creates them. 
        ''' </summary>
        ''' <param name="rowIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetRowProperties(rowIndex As Integer) As SingleRowProperties
            Dim dict As Dictionary(Of Integer, SingleRowProperties) = GetAllProperties()
            Dim prop As SingleRowProperties = Nothing
            ' Example: the first request for row 7 adds an entry with Index 7. Later requests
            ' return that same instance, so edits persist.
            If Not dict.TryGetValue(rowIndex, prop) Then
                prop = New SingleRowProperties(rowIndex)
                dict.Add(rowIndex, prop)
            End If
            Return prop
        End Function

        ''' <summary>
        ''' Private, so iteration is reached only through the IEnumerable interfaces, for example
        ''' with For Each. Order follows the dictionary, not the row index.
        ''' </summary>
        Private Function IEnumerable_GetEnumerator() As System.Collections.Generic.IEnumerator(Of SingleRowProperties) Implements System.Collections.Generic.IEnumerable(Of SingleRowProperties).GetEnumerator
            Return m_dictRowProps.Values.GetEnumerator
        End Function

        Private Function IEnumerable_GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_dictRowProps.Values.GetEnumerator
        End Function
    End Class

    <Serializable()>
    Public Class SingleRowProperties
        ''' <summary>
        ''' The private Index setter fixes the row this object describes to the key it is stored
        ''' under.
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
        ''' Nothing means no height has been set for the row.
        ''' </summary>
        Private m_rowHeight As System.Nullable(Of Integer)
        Public Property RowHeight As System.Nullable(Of Integer)
            Get
                Return m_rowHeight
            End Get
            Set(value As System.Nullable(Of Integer))
                m_rowHeight = value
            End Set
        End Property

    End Class

End Namespace
