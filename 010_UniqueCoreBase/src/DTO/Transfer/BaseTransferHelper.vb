' Shared helpers for moving data between DataTables and DTOs, based on the PropertyHelper list
' from PropertyLoader. InitializePosition maps each DTO property to its column ordinal in a given
' table. CreateDataColumn builds a table column from a property, unwrapping Nullable types.
Option Strict On
Imports System.Data
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities
Imports Unique.CoreBase.DTO.Reflection
Imports Unique.CoreBase.DTO.Transfer.Interfaces

Namespace DTO.Transfer
    Public Class BaseTransferHelper
        Protected Shared Function ResolveNullableType(ByVal dataType As Type) As Type
            ' Returns Nothing for a non-nullable type, so callers check IsNullableType first, as
            ' CreateDataColumn does.
            Return Nullable.GetUnderlyingType(dataType)
        End Function

        Protected Shared Function IsNullableType(ByVal dataType As Type) As Boolean
            Dim innerType As Type = Nullable.GetUnderlyingType(dataType)
            Return innerType IsNot Nothing
        End Function

        Public Shared Function InitializePosition(Of DTOType As {IDTOBase, New})(ByVal dtData As DataTable) As List(Of PropertyHelper)
            Dim propertyList As List(Of PropertyHelper) = PropertyLoader.LoadProperties(Of DTOType)()
            Dim resultList As New List(Of PropertyHelper)(propertyList.Count)

            For Each propHelper As PropertyHelper In propertyList
                'Initialize propHelper.Position.  If the column does not exist, skip the column.
                If Not dtData.Columns.Contains(propHelper.ResolvedColumnName) Then Continue For

                'Initialize the position
                Dim dataColumn As DataColumn = dtData.Columns(propHelper.ResolvedColumnName)
                ' Only properties whose resolved column exists in the table are returned. The
                ' result can therefore be shorter than the DTO's property list, and a table
                ' lacking every column yields an empty list.
                propHelper.Position = dataColumn.Ordinal

                resultList.Add(propHelper)
            Next

            Return resultList
        End Function

        Protected Shared Function CreateDataColumn(ByVal prop As PropertyHelper) As DataColumn
            Dim returnColumn As New DataColumn(prop.ResolvedColumnName)
            ' DataColumn cannot take a Nullable(Of T) DataType, so Integer? becomes an Integer
            ' column, and missing values are stored as DBNull instead. The caption is the column
            ' name with underscores removed.
            If IsNullableType(prop.DTOProperty.PropertyType) Then
                returnColumn.DataType = ResolveNullableType(prop.DTOProperty.PropertyType)
            Else
                returnColumn.DataType = prop.DTOProperty.PropertyType
            End If
            returnColumn.Caption = StringManip.RemoveUnderscoresFromText(returnColumn.ColumnName)

            Return returnColumn
        End Function

        Protected Shared Function GetNullableValue(ByVal value As Object) As Object
            Return value
        End Function
    End Class
End Namespace
