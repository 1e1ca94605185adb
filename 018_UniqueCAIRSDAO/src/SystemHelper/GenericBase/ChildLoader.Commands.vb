Imports System.Data.Common

Namespace SystemHelper.GenericBase
    Partial Public Class ChildLoader(Of S As {New, Utilities.IClsDataDefinitionChild})

        ''' <summary>
        ''' Builds the child select once: every column of the schema's table, filtered on the given
        ''' parent column. The parent GUID is a parameter that LoadTable fills on each call.
        ''' </summary>
        Private Function CreateCommand(fnParentGuid As String) As DbCommand
            Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            cb.AddRawSQLText("SELECT * FROM " & m_sch.TableOrViewName & " WHERE ")
            cb.AddSQLExpression(fnParentGuid, "=", Guid.Empty, DbType.Guid)
            Return cb.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Returns the children of one parent, in a table named after the schema's table.
        ''' </summary>
        Protected Function LoadTable(parentGuid As Guid) As DataTable
            m_dbCmd.Parameters(0).Value = parentGuid
            Dim dt As New DataTable(m_sch.TableOrViewName)
            dt.Load(m_daoHelper.DB.ExecuteReader(m_dbCmd))
            Return dt
        End Function

    End Class
End Namespace
