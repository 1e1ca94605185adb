Imports System.Runtime.CompilerServices
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

''' <summary>
''' The table name of a table schema, which CAIRSDBDefaults.CopyData reads from IClsDatabaseSchema:
''' a table class gives it as IClsDataDefinition.TableOrViewName.
''' </summary>
Friend Module IClsDatabaseSchemaExtensions

    <Extension>
    Friend Function TableName(ByVal schema As IClsDatabaseSchema) As String
        Return CType(schema, IClsDataDefinition).TableOrViewName
    End Function

End Module
