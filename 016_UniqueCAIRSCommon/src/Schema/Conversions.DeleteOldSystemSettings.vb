' Deletes the system setting named 'Use Switch Specific Unit Interval Settings' as a data
' conversion step, using the database connection passed in the conversion parameters. Any
' exception from running the delete is caught and ignored, so the conversion finishes whether or
' not the row exists.
#Region "Option Statements"

Option Explicit On
Option Strict On

#End Region

#Region "Imports"

Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema.ImportExternalDataViews
Imports Unique.CoreBase
Imports Unique.DataConversion
Imports Unique.UtilityBase
Imports Unique.Utilities

#End Region

Namespace Schema
    Partial Public Class Conversions
        Partial Public Class DeleteOldSystemSettings
            Inherits BaseConvertData

#Region "Public Methods"

            ''' <summary>Runs the conversion</summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                '10/8/2014 - New conversion
                Dim sysSettings = New SystemSettings()
                Dim cmd = New SqlCommand()
                Dim sda = New SqlDataAdapter()
                Dim intNumRecordsAffected As Integer
                Dim sql As String
                ' The table and column names come from SystemSettings, so the SQL follows that
                ' schema definition, while the setting name is a literal in the SQL text.
                sql = "DELETE FROM " + sysSettings.TableName + " " +
                "WHERE " + sysSettings.Fn(SystemSettings.Fields.Setting_Name, False) + " = 'Use Switch Specific Unit Interval Settings' "

                cmd.Connection = params.DBConnection
                cmd.CommandText = sql

                Try
                    intNumRecordsAffected = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    'record does not exist 
                End Try
            End Sub
#End Region
        End Class
    End Class
End Namespace
