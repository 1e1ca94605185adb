' Base for the database-specific creators: it rebuilds a unique or foreign-key constraint from one
' DataSet inside another by finding each column by name. The copy therefore points at the
' destination's columns while keeping the original constraint name.
Option Strict On
Option Explicit On

Imports Unique.Utilities.InfoDictionary
Public MustInherit Class UCDataADOXCreator

#Region "Create Matching Constraint Routines"
    ''' <summary>
    ''' Used by add missing schema functions when copying a constraint's structure
    ''' </summary>
    Protected Function CreateMatchingConstraint(ByVal Dt As DataTable, ByVal CnsToCopy As UniqueConstraint) As UniqueConstraint
        'Collect constraint fields
        Dim ConstraintCols(UBound(CnsToCopy.Columns, 1)) As DataColumn
        Dim I As Integer
        ' The copy keeps the original name and primary-key flag, and each column is the
        ' destination table's column of the same name.
        For I = 0 To UBound(CnsToCopy.Columns, 1)
            ConstraintCols(I) = Dt.Columns(CnsToCopy.Columns(I).ColumnName)
        Next
        'Add constraint
        Dim ConsName As String = CnsToCopy.ConstraintName
        Return New UniqueConstraint(ConsName, ConstraintCols, CnsToCopy.IsPrimaryKey)
    End Function
    ''' <summary>
    ''' Creates a duplicate of a foreign key constraint on the destination table
    ''' </summary>
    Protected Function CreateMatchingConstraint(ByVal DsSource As DataSet, ByVal CnsToCopy As ForeignKeyConstraint) As ForeignKeyConstraint
        ' Both the child and related tables are found by name in DsSource, so both must already be
        ' loaded there.
        Dim DtSource As DataTable = DsSource.Tables(CnsToCopy.Table.TableName)
        Dim DtRelated As DataTable = DsSource.Tables(CnsToCopy.RelatedTable.TableName)
        Dim ConstraintCols(UBound(CnsToCopy.Columns, 1)) As DataColumn
        Dim ConstraintRelatedCols() As DataColumn
        Dim I As Integer
        For I = 0 To UBound(CnsToCopy.Columns, 1)
            ConstraintCols(I) = DtSource.Columns(CnsToCopy.Columns(I).ColumnName)
        Next
        ReDim ConstraintRelatedCols(UBound(CnsToCopy.RelatedColumns, 1))
        For I = 0 To UBound(CnsToCopy.Columns, 1)
            ConstraintRelatedCols(I) = DtRelated.Columns(CnsToCopy.RelatedColumns(I).ColumnName)
        Next


        Dim ConsName As String = CnsToCopy.ConstraintName
        ' The ForeignKeyConstraint constructor takes the parent (related) columns first and the
        ' child columns second, which is why the arrays are passed in this order.
        Return New ForeignKeyConstraint(ConsName, ConstraintRelatedCols, ConstraintCols)
    End Function
#End Region

End Class
