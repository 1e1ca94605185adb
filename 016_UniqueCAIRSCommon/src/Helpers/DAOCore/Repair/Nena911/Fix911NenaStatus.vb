' Converts the Initialize_or_Change column of the 911 template table from status names to numeric
' status codes. RunRepair loads the table through the Interface911 loader only to learn its table
' name. It then does nothing if the table is empty. Otherwise it runs a series of UPDATE commands
' on one connection: first set the None code on unrecognised values, then replace the name "I"
' with its code, then replace each NENAStatus name with its code. Each command is built, run once
' and disposed.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports System.Data.Common


Namespace Helpers.DAOCore.Repair.Nena911
   Public Class Fix911NenaStatus
   Implements Base.IDatabaseRepair

      ''' <summary>
      ''' Filled by LoadData; later code reads only its TableName to address the UPDATE and COUNT
      ''' statements.
      ''' </summary>
      Dim m_dtTemplate911 As DataTable
      Private m_daoManager As IDAOManager
      Private ReadOnly Property DAOManager As IDAOManager
         Get
            Return m_daoManager
         End Get
      End Property

      Private m_schInterface911 As Interface911 = New Interface911


      Sub New(ByVal p_daoManager As IDAOManager)
         m_daoManager = p_daoManager
      End Sub

      ''' <summary>
      ''' The interface entry point ignores the model state and delegates to the progress overload.
      ''' </summary>
      Public Sub RunRepair(p_modelState As Utilities.ModelState, p_progress As Utilities.BaseClass.Progress.IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
         Me.RunRepair(p_progress)
      End Sub

      Public Sub RunRepair(p_progress As Utilities.BaseClass.Progress.IProgressMessage)
         ' The connection is opened explicitly here because it is created without an opening
         ' behaviour.
         Using cnxGeneral As IConnectionManager = DAOManager.CreateConnectionManager()
            'No need to back anything up, has been run against current set of data if it runs more than once may not make a difference.
            cnxGeneral.OpenConnection()
            'Load our base data set
            LoadData(cnxGeneral)
            ' An empty table skips every UPDATE.
            If CheckForRecords(cnxGeneral) = True Then
               'Update the NENA Status values
               Using m_dCMDUpdate As DbCommand = CreateCommandUpdateInitialize(cnxGeneral)
                  ' Sets the None code on every row that holds neither a status name nor a
                  ' numeric status code. Rows with a status name are left for the next commands to
                  ' convert.
                  UpdateInitializeOrChange(m_dCMDUpdate)
               End Using

               Using m_dCMDUpdate As DbCommand = CreateCommandUpdateChange(cnxGeneral)
                  UpdateInitializeOrChange(m_dCMDUpdate)
               End Using

               ' Converts every other status name to its numeric code.
               For Each eStatus As DTO.Table.Template911.NENAStatus In [Enum].GetValues(GetType(DTO.Table.Template911.NENAStatus))
                  Using m_dCMDUpdate As DbCommand = CreateCommandUpdateStatus(cnxGeneral, eStatus)
                     UpdateInitializeOrChange(m_dCMDUpdate)
                  End Using
               Next
            End If
         End Using
      End Sub

      ''' <summary>
      ''' Counts the template table's rows and returns True when there is at least one.
      ''' </summary>
      Private Function CheckForRecords(ByVal cnx As IConnectionManager) As Boolean
         Dim builder As ICommandBuilder = cnx.CreateCommandBuilder
         builder.AddRawSQLText("Select Count(*) FROM ")
         builder.AddRawSQLText(m_dtTemplate911.TableName)

         Dim dCMDCount As DbCommand = builder.BuildDbCommand(True)
         Dim iValue As Integer = CInt(dCMDCount.ExecuteScalar)
         If iValue > 0 Then
            Return True
         End If
         Return False

      End Function

      ''' <summary>
      ''' Loads every Interface911 record over the open connection and keeps the resulting
      ''' DataTable.
      ''' </summary>
      Private Sub LoadData(ByVal cnxGeneral As IConnectionManager)
         Using dlQuery As New Unique.CoreBase.Root.DAOCore.DAODataCommand.DataLoaderAllRecords(Of Interface911)
            dlQuery.ConnectionManager = cnxGeneral
            m_dtTemplate911 = dlQuery.LoadTable
         End Using
      End Sub

      Private Function CreateCommandUpdateChange(ByVal cnx As IConnectionManager) As DbCommand
         Dim builder As ICommandBuilder = cnx.CreateCommandBuilder

         With builder
            .AddRawSQLText("UPDATE ")
            .AddRawSQLText(m_dtTemplate911.TableName)
            ' The byte code is bound with DbType.String, so the column is written as text,
            ' matching how the WHERE values are bound.
            .AddSQLSetExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "=", CType(DTO.Table.Template911.NENAStatus.I, Byte), DbType.String)
            .AddWhereClause()
            .AddSQLExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "=", DTO.Table.Template911.NENAStatus.I.ToString, DbType.String)
         End With
         Return builder.BuildDbCommand(True)
      End Function

      Private Function CreateCommandUpdateInitialize(ByVal cnx As IConnectionManager) As DbCommand
         Dim builder As ICommandBuilder = cnx.CreateCommandBuilder

         With builder
            .AddRawSQLText("UPDATE ")
            .AddRawSQLText(m_dtTemplate911.TableName)
            .AddSQLSetExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "=", CType(DTO.Table.Template911.NENAStatus.None, Byte), DbType.String)
            .AddWhereClause()
            .AddSQLExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "<>", DTO.Table.Template911.NENAStatus.I.ToString, DbType.String)
            .AddRawSQLText(" AND ")
            .AddSQLExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "<>", CType(DTO.Table.Template911.NENAStatus.I, Byte), DbType.String)
            .AddRawSQLText(" AND ")
            .AddSQLExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "<>", CType(DTO.Table.Template911.NENAStatus.None, Byte), DbType.String)
            ' Two exclusions are added for each enum member, one for its name and one for its
            ' code, so the WHERE clause grows with the enum.
            For Each eStatus As DTO.Table.Template911.NENAStatus In [Enum].GetValues(GetType(DTO.Table.Template911.NENAStatus))
               .AddRawSQLText(" AND ")
               .AddSQLExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "<>", eStatus.ToString, DbType.String)
               .AddRawSQLText(" AND ")
               .AddSQLExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "<>", CType(eStatus, Byte), DbType.String)
            Next

         End With
         Return builder.BuildDbCommand(True)
      End Function

      ''' <summary>
      ''' Builds "SET column = code WHERE column = name" for one status; rows already holding the
      ''' code are untouched, so rerunning changes nothing more.
      ''' </summary>
      Private Function CreateCommandUpdateStatus(ByVal cnx As IConnectionManager, ByVal p_status As DTO.Table.Template911.NENAStatus) As DbCommand
         Dim builder As ICommandBuilder = cnx.CreateCommandBuilder

         With builder
            .AddRawSQLText("UPDATE ")
            .AddRawSQLText(m_dtTemplate911.TableName)
            .AddSQLSetExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "=", CType(p_status, Byte), DbType.String)
            .AddWhereClause()
            .AddSQLExpression(m_schInterface911.Fn(Interface911.Fields.Initialize_or_Change, False), "=", p_status.ToString, DbType.String)
         End With
         Return builder.BuildDbCommand(True)
      End Function

      ''' <summary>
      ''' The affected row count from ExecuteNonQuery is discarded.
      ''' </summary>
      Private Sub UpdateInitializeOrChange(ByVal dCmdUpdate As DbCommand)
         dCmdUpdate.ExecuteNonQuery()
      End Sub

   End Class

End Namespace
