Imports System.Data.Common
Imports Newtonsoft.Json
Imports Unique.CAIRS.API.Area.SQLQuery.Model
Imports Unique.CAIRS.DAO
Imports Unique.Meta.Package.Data
Imports Unique.Utilities

Namespace Global.Unique.Framework.SQLQuery

    ''' <summary>
    ''' The API's query window ("SQLCommandWindow.SELECT.API.RunQuery", 018 SQLCommandWindow).
    ''' </summary>
    Public NotInheritable Class StandardActions

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Runs the QueryModel of the API request ("CairsAPI_JsonData", as the other API actions
        ''' carry their model) on the CAIRS database, its Parameters as command parameters, and
        ''' hands the model back with Results filled: the result tables as a MetaSet in JSON when
        ''' ReturnAsMetaSet, else as DataSet XML with its schema (which QueryModel.GetResultsAsDataSet
        ''' reads).
        ''' </summary>
        Public Shared Sub RunApiSelectQuery(p_modelState As ModelState)
            Dim model As QueryModel = JsonConvert.DeserializeObject(Of QueryModel)(StringManip.ObjectToString(p_modelState.HashTable("CairsAPI_JsonData")))

            Dim dao As New DAOHelper()
            Dim results As DataSet
            Using cmd As DbCommand = dao.DB.GetSqlStringCommand(model.SqlQuery)
                If model.Parameters IsNot Nothing Then
                    For Each p As ParameterModel In model.Parameters
                        dao.DB.AddInParameter(cmd, p.ParameterName, p.DbType, If(p.Value, DBNull.Value))
                    Next
                End If
                results = dao.DB.ExecuteDataSet(cmd)
            End Using

            If model.ReturnAsMetaSet Then
                model.Results = JsonConvert.SerializeObject(ToMetaSet(results))
            Else
                Using writer As New IO.StringWriter
                    results.WriteXml(writer, XmlWriteMode.WriteSchema)
                    model.Results = writer.ToString
                End Using
            End If
            p_modelState.HashTable("CairsAPI_JsonData") = JsonConvert.SerializeObject(model)
        End Sub

        Private Shared Function ToMetaSet(results As DataSet) As MetaSet
            Dim setOut As New MetaSet
            For Each table As DataTable In results.Tables
                Dim metaTable As New MetaTable With {.SchemaKey = table.TableName}
                For Each column As DataColumn In table.Columns
                    metaTable.Columns.Add(New MetaColumn With {.DBFieldKey = column.ColumnName, .DataType = column.DataType.Name})
                Next
                For Each row As DataRow In table.Rows
                    Dim metaRow As New MetaRow(False)
                    metaRow.Data.AddRange(row.ItemArray.Select(Function(v) If(v Is DBNull.Value, Nothing, v)))
                    metaTable.Rows.Add(metaRow)
                Next
                setOut.Tables.Add(metaTable)
            Next
            Return setOut
        End Function

    End Class

End Namespace
