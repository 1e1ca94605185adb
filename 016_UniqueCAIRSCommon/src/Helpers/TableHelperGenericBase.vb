Imports Unique.Utilities
Imports Unique.Utilities.ADOMod


Namespace Helpers
    ''' <summary>
    ''' Encapsulates all information related to a database, including: 
    ''' - schema used to create the table or view information
    ''' - database properties (column positions)
    ''' - database row 
    ''' This should be the only class used to interface with the database - 
    ''' DO NOT create strings to address column positions!
    ''' THIS class can interface with multiple different schema's, each (probably) linked to the SAME table.
    ''' It's purpose is to provide flexibility in using the SAME table and rows within ADO classes as different 
    ''' base types. 
    ''' </summary>
    ''' <remarks>Strongly Linked to a single schema type</remarks>
    Public MustInherit Class TableHelperGenericBase(Of S As {IClsDataDefinition})
        ''' <summary>
        ''' Returned for a missing column. Indexing a row with -1 throws, so the failure shows at
        ''' first use, not at setup.
        ''' </summary>
        Protected Const mc_posMissingColumn As Integer = -1

#Region " Membership Variables "
        Protected m_schemaGenericRef As S
        Protected m_dtData As DataTable
        Protected m_drCurrent As DataRow
#End Region

#Region " Position Class Base "
        ''' <summary>
        ''' Lets nested position classes resolve column ordinals against the parent's current table.
        ''' </summary>
        Public MustInherit Class PositionBase(Of T As TableHelperGenericBase(Of S))

            Protected Sub New(ByVal p_parent As T)
                Me.m_parent = p_parent
            End Sub

            Protected m_parent As T

            Public Function GetColumnPosition(ByVal columnName As String) As Integer
                Return Me.m_parent.GetColumnPosition(columnName)
            End Function

            Public Function ColumnExists(ByVal columnName As String) As Boolean
                Return Me.m_parent.ColumnExists(columnName)
            End Function

            Public ReadOnly Property Parent() As T
                Get
                    Return Me.m_parent
                End Get
            End Property

        End Class

#End Region

#Region " Properties "
        ''' <summary>
        ''' Called from New_Initialize and from the Table setter. During construction it runs before
        ''' VB applies the derived class's field initializers, so overrides must not rely on them.
        ''' </summary>
        Protected MustOverride Sub AfterTableInitialized()

        ''' <summary>
        ''' Access the schema that has been linked to the data table
        ''' </summary>
        Public ReadOnly Property SchemaGenericRef() As S
            Get
                Return Me.m_schemaGenericRef
            End Get
        End Property

        ''' <summary>
        ''' Gets/Sets the data table row
        ''' </summary>
        Public Overridable Property CurrentRow() As DataRow
            Get
                Return Me.m_drCurrent
            End Get
            Set(ByVal value As DataRow)
                ' Overrides may rebuild state that depends on the row, as ComponentAssoc does.
                Me.m_drCurrent = value
            End Set
        End Property

        ''' <summary>
        ''' Creates a new row
        ''' </summary>
        Public Sub NewRow()

            ' The new row is detached and joins the table only through AddCurrentRow or
            ' InsertCurrentRow.
            Me.CurrentRow = Me.m_dtData.NewRow

        End Sub

        ''' <summary>
        ''' Adds the current row to the table 
        ''' </summary>
        ''' <remarks>Use this method SPARINGLY - only when you perform iterative processing on a table</remarks>
        Public Sub AddCurrentRow()
            ' Throws ArgumentException if the row already belongs to this table or to another one.
            Me.m_dtData.Rows.Add(Me.m_drCurrent)
        End Sub

        Public Sub InsertCurrentRow(ByVal insertIndex As Integer)
            Me.m_dtData.Rows.InsertAt(Me.m_drCurrent, insertIndex)
        End Sub
        ''' <summary>
        ''' Access the data table code is being generated against 
        ''' </summary>
        Public Overridable Property Table() As DataTable
            Get
                Return Me.m_dtData
            End Get
            Set(ByVal value As DataTable)
                ' Positions are recomputed for the new table, but the current row is kept and may
                ' still belong to the old table.
                Me.m_dtData = value
                Me.AfterTableInitialized()
            End Set
        End Property


        Public Function SetCurrentRowToFirstRow() As Boolean
            Return Me.SetCurrentRowToFirstRow(False)
        End Function
        Public Function SetCurrentRowToFirstRow(ByVal throwErrorIfFailed As Boolean) As Boolean
            Dim doWeHaveData As Boolean = IsDataTableWithRows(Me.m_dtData)
            If Not doWeHaveData Then
                'throw an error 
                If throwErrorIfFailed Then Throw New ApplicationException("There are no rows available in table, " & If(Me.m_dtData Is Nothing, String.Empty, Me.m_dtData.TableName))
                Return False
            End If

            'We have data table with rows!
            Me.CurrentRow = Me.m_dtData.Rows.Item(0)
            Return True

        End Function
        ''' <summary>
        ''' Returns the number of rows in the table assigned to the helper 
        ''' </summary>
        Public ReadOnly Property RowCount() As Integer
            Get
                Return Me.m_dtData.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Given the column name - return value position value
        ''' </summary>
        ''' <remarks>Returns -1 for missing column</remarks>
        Public Function GetColumnPosition(ByVal columnName As String) As Integer
            If Not Me.m_dtData.Columns.Contains(columnName) Then Return mc_posMissingColumn
            Return Me.m_dtData.Columns(columnName).Ordinal
        End Function

        ''' <summary>
        ''' Given the column name, return value indicating whether the column exists within the table
        ''' </summary>
        Public Function ColumnExists(ByVal columnName As String) As Boolean
            Return Me.m_dtData.Columns.Contains(columnName)
        End Function

#End Region

#Region " Constructor "
        Protected Sub New(ByVal schRef As S, ByVal dtData As DataTable)
            Me.New_Initialize(schRef, dtData)
        End Sub

        ''' <summary>
        ''' The schema and table are stored before the callback so that overrides can see both.
        ''' </summary>
        Protected Sub New_Initialize(ByVal schRef As S, ByVal dtData As DataTable)
            Me.m_schemaGenericRef = schRef
            Me.m_dtData = dtData
            Me.AfterTableInitialized()
        End Sub

#End Region

    End Class

End Namespace
