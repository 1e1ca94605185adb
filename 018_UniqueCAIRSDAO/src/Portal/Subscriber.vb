' Answers whether a subscriber user name is known: AuthorizedSub reads SubscriberName from the
' model-state hash table, runs the query built by GetSubIDFromUserNameCommand against the
' subscriber table, and writes True or False back under ReturnValue.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Portal

    Public Class Subscriber

        Public Sub New()
        End Sub

        Friend Sub AuthorizedSub(ByVal modState As Utilities.ModelState)
            Dim DBHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim result As New DataSet
            Dim schema As New SubscriberMain
            Dim UserName As String = modState.HashTable("SubscriberName").ToString()
            Dim cmd As DbCommand
            cmd = GetSubIDFromUserNameCommand(DBHelper, UserName)
            result = DBHelper.DB.ExecuteDataSet(cmd)
            ' One or more matching rows count as authorized. The selected GUID values are never
            ' read, and no match gives False rather than an error.
            If result.Tables(0).Rows.Count > 0 Then
                modState.HashTable.Add("ReturnValue", True)
            Else
                modState.HashTable.Add("ReturnValue", False)
            End If
        End Sub

        Private Function GetSubIDFromUserNameCommand(ByVal daoHelper As DAOHelper, ByVal username As String) As DbCommand
            Dim schema As New SubscriberMain
            Dim bldr As New DAOHelper.DAOCommandBuilder(daoHelper)
            bldr.AddRawSQLText("SELECT " & schema.Fn(SubscriberMain.Fields.GUID))
            bldr.AddRawSQLText(" FROM " & schema.TableName)
            bldr.AddRawSQLText(" WHERE ")
            ' The user name enters through AddSQLExpression with a String DbType, while the raw
            ' text pieces hold only schema-derived names.
            bldr.AddSQLExpression(schema.Fn(SubscriberMain.Fields.User_Name), "=", username, System.Data.DbType.String)
            Return bldr.BuildDbCommand
        End Function

    End Class
End Namespace
