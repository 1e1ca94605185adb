' Fills DataTables and DataSets from a select command through the provider database's data
' adapter, with options to load the source schema first and to drop constraints. Every public fill
' checks the command's connection. If the command has one, it is used as it is. If not, a
' temporary connection is opened and attached, and after the work the command's connection is
' reset in a Finally before that connection is disposed. The DataSet overloads either reuse an
' existing table with the requested name or build a new one and add it.
Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql

Namespace Root.DAOCore
    Class BaseFillManager
        Implements IFillManager

        Private m_dbProvider As IDBProvider

        Friend Sub New(p_dbProvider As IDBProvider)

            m_dbProvider = p_dbProvider

        End Sub

        Private ReadOnly Property DB As Microsoft.Practices.EnterpriseLibrary.Data.Database
            Get
                Return m_dbProvider.DB
            End Get
        End Property

        Public Function FillDataSet(dataCommand As System.Data.Common.DbCommand,
                                    srcTable As String,
                                    Optional alsoFillSchema As Boolean = False,
                                    Optional removeConstrants As Boolean = False) As System.Data.DataSet Implements IFillManager.FillDataSet

            ' The new DataSet starts empty, so this always takes the path that creates a new table
            ' and adds it.
            Dim dst As New DataSet
            FillDataSet(dst, dataCommand, srcTable, alsoFillSchema, removeConstrants)

            Return dst

        End Function

        Public Sub FillDataSet(ds As System.Data.DataSet,
                               dataCommand As System.Data.Common.DbCommand,
                               srcTable As String,
                               Optional alsoFillSchema As Boolean = False,
                               Optional removeConstrants As Boolean = False) Implements IFillManager.FillDataSet

            'Get table by name. If it does not exist then create it 
            If ds.Tables.Contains(srcTable) Then

                ' An existing table keeps its rows. Fill appends the new rows to them, or
                ' refreshes rows whose primary key matches.
                Dim dt As DataTable = ds.Tables(srcTable)
                Me.FillDataTable(dt, dataCommand, alsoFillSchema, removeConstrants)

            Else
                Dim dt As DataTable = Me.FillDataTable(dataCommand, srcTable, alsoFillSchema, removeConstrants)
                ds.Tables.Add(dt)
            End If

        End Sub

        Public Function FillSchema(dataCommand As System.Data.Common.DbCommand,
                                   srcTable As String,
                                   Optional removeConstrants As Boolean = False) As System.Data.DataTable Implements IFillManager.FillSchema

            Dim dt As New DataTable(srcTable)
            FillSchema(dt, dataCommand, removeConstrants)
            Return dt

        End Function

        Public Sub FillSchema(dt As System.Data.DataTable,
                              dataCommand As System.Data.Common.DbCommand,
                              Optional removeConstrants As Boolean = False) Implements IFillManager.FillSchema

            ' Schema loading uses the same rule as data loading: a command without a connection
            ' gets a temporary one, and a command with a connection uses it unchanged.
            If dataCommand.Connection Is Nothing Then
                FillSchemaDisconnected(dt, dataCommand, removeConstrants)
            Else
                FillSchemaConnected(dt, dataCommand, removeConstrants)
            End If

        End Sub

        Public Function FillSchema(srcTable As String, Optional removeConstrants As Boolean = False) As DataTable Implements IFillManager.FillSchema

            ' CREATE A GENERIC DAOMANAGER
            Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            ' USE BUILDER TO CREATE SELECT ALL  COMMAND FROM TABLE
            Dim Builder As ICommandBuilder = daoManager.CreateCommandBuilder
            ' The schema comes from a select-all query on srcTable built by a general DAO manager.
            ' The command is disposed once the table has been returned.
            Builder.AddSelectAllFromTable(srcTable)
            ' CREATE A DATAMANAGER COMMAND
            Using strCMD As DbCommand = Builder.BuildDbCommand(True)

                Return FillSchema(strCMD, srcTable, removeConstrants)

            End Using

        End Function

        Private Sub FillSchemaDisconnected(dt As DataTable, dataCommand As System.Data.Common.DbCommand, Optional removeConstrants As Boolean = False)

            Using cnx As DbConnection = DB.CreateConnection

                cnx.Open()
                dataCommand.Connection = cnx

                Try
                    FillSchemaConnected(dt, dataCommand, removeConstrants)
                Finally
                    dataCommand.Connection = Nothing
                End Try

            End Using

        End Sub

        Private Sub FillSchemaConnected(dt As DataTable, dataCommand As System.Data.Common.DbCommand, Optional removeConstrants As Boolean = False)

            ' The adapter only borrows the caller's command as its SelectCommand. The adapter is
            ' disposed and the command is left to its owner.
            Using da As DbDataAdapter = DB.GetDataAdapter
                da.SelectCommand = dataCommand
                Me.FillSchemaConnected(dt, da, removeConstrants)
            End Using

        End Sub

        Private Sub FillSchemaConnected(dt As DataTable, da As DbDataAdapter, Optional removeConstrants As Boolean = False)

            ' SchemaType.Source keeps the column names exactly as the database returns them, with
            ' no table mappings applied. FillSchema also sets keys, nullability and lengths on the
            ' table.
            da.FillSchema(dt, SchemaType.Source)
            ' Constraints are cleared after the schema is loaded, so any keys that FillSchema just
            ' added are removed as well.
            If removeConstrants Then
                RemoveDataTableConstraints(dt)
            End If

        End Sub

        Public Function FillDataTable(dataCommand As System.Data.Common.DbCommand,
                                      srcTable As String,
                                      Optional alsoFillSchema As Boolean = False,
                                      Optional removeConstrants As Boolean = False) As System.Data.DataTable Implements IFillManager.FillDataTable

            Dim dt As New DataTable(srcTable)

            ' DOES A BUG EXIST IN ADO.NET REQUIRING THAT WE CALL ADAPTER.FILLSCHEMA
            ' BEFORE ADAPTER.FILL IF WE WANT TO HAVE OUTPUT PARAMETER VALUES!!!?!?!
            ' WE HOPE NOT, BUT WE ARE ALLOWING FOR IT VIA THE FILLSCHEMA ARGUMENT
            ' SAME APPLIES TO FILLDATASET 
            FillDataTable(dt, dataCommand, alsoFillSchema, removeConstrants)

            Return dt

        End Function

        Public Sub FillDataTable(dt As System.Data.DataTable,
                                 dataCommand As System.Data.Common.DbCommand,
                                 Optional alsoFillSchema As Boolean = False,
                                 Optional removeConstrants As Boolean = False) Implements IFillManager.FillDataTable

            If dataCommand.Connection Is Nothing Then
                FillDataTableDisconnected(dt, dataCommand, alsoFillSchema, removeConstrants)
            Else
                FillDataTableConnected(dt, dataCommand, alsoFillSchema, removeConstrants)
            End If

        End Sub

        Private Sub FillDataTableConnected(dt As DataTable,
                                           dataCommand As DbCommand,
                                           alsoFillSchema As Boolean,
                                           removeConstrants As Boolean)

            Using da As DbDataAdapter = DB.GetDataAdapter
                da.SelectCommand = dataCommand

                ' The schema and any constraint clearing happen before Fill. With removeConstrants
                ' set, rows that would break a key, such as duplicates from a join, still load
                ' without a ConstraintException. Without alsoFillSchema, only the constraints
                ' already on dt are cleared.
                If alsoFillSchema Then
                    FillSchemaConnected(dt, da, removeConstrants)
                ElseIf removeConstrants Then
                    RemoveDataTableConstraints(dt)
                End If

                da.Fill(dt)

            End Using

        End Sub

        Private Sub FillDataTableDisconnected(dt As DataTable,
                                              dataCommand As System.Data.Common.DbCommand,
                                              fillSchema As Boolean,
                                              removeConstrants As Boolean)

            Using cnx As DbConnection = DB.CreateConnection

                cnx.Open()
                ' The temporary connection opened just above is attached to the caller's own
                ' command object, which is why the Finally has to detach it.
                dataCommand.Connection = cnx

                Try
                    FillDataTableConnected(dt, dataCommand, fillSchema, removeConstrants)


                Finally

                    'Reset Connection on passed command
                    dataCommand.Connection = Nothing

                End Try

            End Using

        End Sub

        Private Sub RemoveDataTableConstraints(dt As DataTable)

            ' This clears every constraint in the table, including unique and foreign-key
            ' constraints, not just the ones that FillSchema added.
            dt.Constraints.Clear()

        End Sub


    End Class
End Namespace
