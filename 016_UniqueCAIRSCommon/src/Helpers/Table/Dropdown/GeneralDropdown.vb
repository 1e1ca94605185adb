' Wraps a standard dropdown table of key and display-text columns, with T as the .NET type of the
' key column. Unlike the fixed-schema helpers, the column names come from the schema's FnValueKey
' and FnDataValue, and FieldPositionClass turns them into ordinals once the table is initialized.
' FieldValueClass(Of V) reads and writes one row through those ordinals. The helper always creates
' it with V equal to T: for the current row in Values, for a chosen row in GetRowValues, or for
' every row in GetAllRowValues.
Imports Unique.Utilities

Namespace Helpers.Table.Dropdown

Public Class GeneralDropdown(Of T)
    Inherits TableHelperBase(Of Schema.Utility.DropdownTableStandard)

#Region " Field Position Class "
    Public Class FieldPositionClass
        Inherits TableHelperGenericBase(Of IClsDataDefinition).PositionBase(Of GeneralDropdown(Of T))

        Private m_posValueKey As Int32
        Private m_posDataValue As Int32

        Friend Sub New(ByVal p_parent As GeneralDropdown(Of T))
            MyBase.New(p_parent)
            SetPositionValues()
        End Sub

        Private Sub SetPositionValues()
            ' With no table, both ordinals stay at 0.
            If Parent.Table Is Nothing Then Exit Sub
            ' Names are read from the schema instance, so any dropdown schema supplies its own key
            ' and text column names.
            m_posValueKey = GetColumnPosition(Parent.SchemaRef.FnValueKey)
            m_posDataValue = GetColumnPosition(Parent.SchemaRef.FnDataValue)
        End Sub

        Public ReadOnly Property PosValueKey() As Int32
            Get
                Return m_posValueKey
            End Get
        End Property
        Public ReadOnly Property PosDataValue() As Int32
            Get
                Return m_posDataValue
            End Get
        End Property

    End Class
#End Region

#Region "Field Value Class"
    Public Class FieldValueClass(Of V)

        Private m_drCurrent As DataRow
        Private m_pos As FieldPositionClass

#Region "Constructor"
        Friend Sub New( _
        ByVal p_pos As FieldPositionClass, _
        ByVal p_drCurrent As DataRow)

            m_pos = p_pos
            m_drCurrent = p_drCurrent
        End Sub
#End Region

        Public Property ValueKey() As V
            Get
                ' DirectCast unboxes only to the exact stored type. With T as Integer, an Int32
                ' column works, but an Int16 or Int64 column, or a DBNull cell, throws
                ' InvalidCastException.
                Return DirectCast(m_drCurrent(m_pos.PosValueKey), V)
            End Get
            Set(ByVal Value As V)
                m_drCurrent(m_pos.PosValueKey) = Value
            End Set
        End Property

        Public Property DataValue() As String
            Get
                ' A null display text comes back as String.Empty, so callers can't tell a null
                ' cell from an empty one.
                If m_drCurrent.IsNull(m_pos.PosDataValue) Then Return String.Empty
                Return CType(m_drCurrent(m_pos.PosDataValue), String)
            End Get
            Set(ByVal Value As String)
                m_drCurrent(m_pos.PosDataValue) = Value
            End Set
        End Property
    End Class

    Public Overloads ReadOnly Property Values() As FieldValueClass(Of T)
        Get
            Return m_values
        End Get
    End Property
    ''' <summary>
    ''' Gives a new wrapper each call, typed with the helper's own T and sharing the cached
    ''' ordinals. Values is not changed.
    ''' </summary>
    Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass(Of T)
        Dim result As FieldValueClass(Of T)
        result = New FieldValueClass(Of T)(m_pos, p_drData)
        Return result
    End Function

    Public Function GetAllRowValues() As List(Of FieldValueClass(Of T))
        Dim result As List(Of FieldValueClass(Of T))
        result = New List(Of FieldValueClass(Of T))
        ' Produces one wrapper per row, in enumeration order, with no filter on row state.
        For Each lrow As DataRow In Table.Rows 'we are assuming it's all Rows.
            result.Add(GetRowValues(lrow))
        Next
        Return result
    End Function
#End Region


    Private m_pos As FieldPositionClass
    Private m_values As FieldValueClass(Of T)

    Public Sub New(ByVal p_drData As DataRow)
        ' The table is taken from the row, which then becomes CurrentRow.
        MyClass.New(p_drData, p_drData.Table)
    End Sub

    Public Sub New(ByVal p_dtData As DataTable)
        MyBase.New(p_dtData)
    End Sub
    Public Sub New(ByVal p_ds As DataSet)
        MyBase.New(p_ds)
    End Sub
    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
        Me.New(p_dtData)
        ' Runs after the table constructor, so the wrapper uses the position cache already in
        ' m_pos.
        CurrentRow = p_drData
    End Sub
    Public Sub New(ByVal p_sch As Schema.Utility.DropdownTableStandard, ByVal p_dtData As DataTable)
        MyBase.New(p_sch, p_dtData)
    End Sub
    Public Sub New()
        MyBase.New()
        'none of the original constructors should ever call this. They're only here so we dont break things.
    End Sub

    Protected Overrides Sub AfterTableInitialized()
        ' Replaces the ordinal cache. Existing wrappers keep the instance they were built with.
        m_pos = New FieldPositionClass(Me)
    End Sub


    Public Overrides Property CurrentRow() As System.Data.DataRow
        Get
            Return MyBase.CurrentRow
        End Get
        Set(ByVal Value As System.Data.DataRow)
            ' Values is rebuilt for every row assigned and cleared to Nothing with the row.
            MyBase.CurrentRow = Value
            If Value Is Nothing Then
                m_values = Nothing
            Else
                m_values = New FieldValueClass(Of T)(m_pos, Value)
            End If
        End Set
    End Property

End Class

End Namespace
