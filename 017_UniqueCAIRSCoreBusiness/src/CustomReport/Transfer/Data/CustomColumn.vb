Namespace CustomReport.Transfer.Data

    ''' <summary>
    ''' Represents a column to be added to a table.
    ''' </summary>
    ''' <remarks>Adding this to a table will more specifically tell the ExcelExport class to look at custom data 
    ''' for data instead of the provided schema for the data.  This is needed when drawing reports that are not
    ''' normalized, so that a simple translation for a FK doesn't need to take place.
    ''' </remarks>
    <Serializable()>
    Public Class CustomColumn
        Inherits Column
        ''' <summary>
        ''' FieldName is read at once, so p_sourceData must not be Nothing. Columns with a custom
        ''' load are excluded from the select query.
        ''' </summary>
        Public Sub New(ByVal p_sourceData As CellDataProperties)
            MyBase.New(p_sourceData.FieldName)
            CellDataProperties = p_sourceData
            ExcludeFromSelectQuery = CellDataProperties.HasCustomLoad
        End Sub

        Private m_dataSourceInfo As CellDataProperties
        Public Property CellDataProperties As CellDataProperties
            Get
                Return m_dataSourceInfo
            End Get
            Set(ByVal value As CellDataProperties)
                ThrowExceptionIfPropertyIsLocked()
                m_dataSourceInfo = value
            End Set
        End Property

        Protected Overrides Sub BeforeTableSet()
            MyBase.BeforeTableSet()

            ' The setter accepts Nothing before the column is attached, so it is checked again
            ' here.
            If CellDataProperties Is Nothing Then Throw New ApplicationException("The related data must be provided for the column before adding it to the table.")

        End Sub

        Protected Overrides Sub AfterTableSet()
            MyBase.AfterTableSet()

            ' Locks the source properties, so a column in a table cannot change its binding.
            If Table IsNot Nothing Then CellDataProperties.LockValues()
        End Sub
    End Class
End Namespace
