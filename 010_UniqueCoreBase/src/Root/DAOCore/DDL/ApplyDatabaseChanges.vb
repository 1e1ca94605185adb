' Applies schema changes to existing tables by combining single-purpose command objects. These
' changes drop foreign keys, schema-bound views, constraints and indexes, and alter, rename or
' delete columns, tables and views. InitProperties creates all the commands from the manager's
' BaseDataCommandArgs. AfterConnectionSet gives each of them the same ConnectionManager, and
' DoDispose disposes and clears them. The public methods only set the order of calls: loads come
' before drops, and a column's default value constraint is dropped before the column is altered,
' deleted or renamed.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Root.DAOCore.DDL
	Public Class ApplyDatabaseChanges
		Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

		''' <summary>
		''' Each constructor first runs the matching base constructor and then builds the command
		''' objects, so they exist before any public method is called.
		''' </summary>
		Public Sub New()
			InitProperties()
		End Sub

		Public Sub New(ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
			MyBase.New(args)
			InitProperties()
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
			InitProperties()
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
			InitProperties()
		End Sub

#Region "Properties"
		''' <summary>
		''' Every command shares BaseDataCommandArgs as the base constructor left it, which is why
		''' this runs after MyBase.New.
		''' </summary>
		Private Sub InitProperties()
			m_cmdDeleteAllForeignKeysReferringToTable = New Command.DeleteAllForeignKeysReferringToTable(BaseDataCommandArgs)
			m_cmdDeleteAllForeignKeysReferringToColumn = New Command.DeleteAllForeignKeysReferringToColumn(BaseDataCommandArgs)
			m_cmdLoadSchemaBoundViewsOnTable = New Command.LoadSchemaBoundViewsOnTable(BaseDataCommandArgs)
			m_cmdDeleteView = New Command.DeleteView(BaseDataCommandArgs)
			m_cmdLoadExistingConstraints = New Command.LoadExistingConstraints(BaseDataCommandArgs)
			m_cmdDeleteConstraintOrIndex = New Command.DeleteConstraintOrIndex(BaseDataCommandArgs)
			m_cmdLoadTableSchema = New Command.LoadTableSchema(BaseDataCommandArgs)
			m_cmdDeleteDefaultValueConstraint = New Command.DeleteDefaultValueConstraint(BaseDataCommandArgs)
			m_cmdAlterColumn = New Command.AlterColumn(BaseDataCommandArgs)
			m_cmdDeleteColumn = New Command.DeleteColumn(BaseDataCommandArgs)
			m_cmdRenameColumn = New Command.RenameColumn(BaseDataCommandArgs)
			m_cmdDeleteTable = New Command.DeleteTable(BaseDataCommandArgs)
			m_cmdRenameTable = New Command.RenameTable(BaseDataCommandArgs)
			m_cmdAddDefaultValueConstraint = New Command.AddDefaultValueConstraint(BaseDataCommandArgs)
		End Sub

		Private m_cmdDeleteAllForeignKeysReferringToTable As Command.DeleteAllForeignKeysReferringToTable

		Private m_cmdDeleteAllForeignKeysReferringToColumn As Command.DeleteAllForeignKeysReferringToColumn

		Private m_cmdLoadSchemaBoundViewsOnTable As Command.LoadSchemaBoundViewsOnTable

		Private m_cmdDeleteView As Command.DeleteView

		Private m_cmdLoadExistingConstraints As Command.LoadExistingConstraints

		Private m_cmdDeleteConstraintOrIndex As Command.DeleteConstraintOrIndex

		Private m_cmdLoadTableSchema As Command.LoadTableSchema

		Private m_cmdDeleteDefaultValueConstraint As Command.DeleteDefaultValueConstraint

		Private m_cmdAlterColumn As Command.AlterColumn

		Private m_cmdDeleteColumn As Command.DeleteColumn

		Private m_cmdRenameColumn As Command.RenameColumn

		Private m_cmdDeleteTable As Command.DeleteTable

		Private m_cmdRenameTable As Command.RenameTable

		Private m_cmdAddDefaultValueConstraint As Command.AddDefaultValueConstraint

#End Region

#Region "Private Methods"
		''' <summary>
		''' Keeps every command on the manager's current connection. A new command field must be
		''' added here, in InitProperties and in DoDispose.
		''' </summary>
		Protected Overrides Sub AfterConnectionSet()
			m_cmdDeleteAllForeignKeysReferringToTable.ConnectionManager = ConnectionManager
			m_cmdDeleteAllForeignKeysReferringToColumn.ConnectionManager = ConnectionManager
			m_cmdLoadSchemaBoundViewsOnTable.ConnectionManager = ConnectionManager
			m_cmdDeleteView.ConnectionManager = ConnectionManager
			m_cmdLoadExistingConstraints.ConnectionManager = ConnectionManager
			m_cmdDeleteConstraintOrIndex.ConnectionManager = ConnectionManager
			m_cmdLoadTableSchema.ConnectionManager = ConnectionManager
			m_cmdDeleteDefaultValueConstraint.ConnectionManager = ConnectionManager
			m_cmdAlterColumn.ConnectionManager = ConnectionManager
			m_cmdDeleteColumn.ConnectionManager = ConnectionManager
			m_cmdRenameColumn.ConnectionManager = ConnectionManager
			m_cmdDeleteTable.ConnectionManager = ConnectionManager
			m_cmdRenameTable.ConnectionManager = ConnectionManager
			m_cmdAddDefaultValueConstraint.ConnectionManager = ConnectionManager
		End Sub

		''' <summary>
		''' Each command is disposed and its field is set to Nothing. After this, a public method
		''' reaches a Nothing field and throws a NullReferenceException.
		''' </summary>
		Protected Overrides Sub DoDispose()
			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdDeleteAllForeignKeysReferringToTable)
			m_cmdDeleteAllForeignKeysReferringToTable = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdDeleteAllForeignKeysReferringToColumn)
			m_cmdDeleteAllForeignKeysReferringToColumn = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdLoadSchemaBoundViewsOnTable)
			m_cmdLoadSchemaBoundViewsOnTable = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdDeleteView)
			m_cmdDeleteView = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdLoadExistingConstraints)
			m_cmdLoadExistingConstraints = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdDeleteConstraintOrIndex)
			m_cmdDeleteConstraintOrIndex = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdLoadTableSchema)
			m_cmdLoadTableSchema = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdDeleteDefaultValueConstraint)
			m_cmdDeleteDefaultValueConstraint = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdAlterColumn)
			m_cmdAlterColumn = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdDeleteColumn)
			m_cmdDeleteColumn = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdRenameColumn)
			m_cmdRenameColumn = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdDeleteTable)
			m_cmdDeleteTable = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdRenameTable)
			m_cmdRenameTable = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdAddDefaultValueConstraint)
			m_cmdAddDefaultValueConstraint = Nothing
		End Sub
#End Region

		''' <summary>
		''' Constraints and schema-bound views are both loaded before anything is dropped, so the
		''' lists describe the table as it was. The drops then run in this order: foreign keys in
		''' other tables that point at this table, then each bound view, then each of the table's
		''' own constraints or indexes, passing IndexType as text.
		''' </summary>
		Public Sub RemoveConstraintsOnTable(ByVal tableName As String)
			Dim constraints As List(Of Component.ConstraintAndIndexInfo) = m_cmdLoadExistingConstraints.Load(tableName)
			Dim boundViews As List(Of String) = m_cmdLoadSchemaBoundViewsOnTable.Load(tableName)

			'delete all foreign keys which refer to this table
			m_cmdDeleteAllForeignKeysReferringToTable.Delete(tableName)

			For Each viewName As String In boundViews
				m_cmdDeleteView.Delete(viewName)
			Next

			For Each constraint As Component.ConstraintAndIndexInfo In constraints
				m_cmdDeleteConstraintOrIndex.Delete(constraint.Name, constraint.TableName, constraint.IndexType.ToString)
			Next
		End Sub

		''' <summary>
		''' Uses the same order as RemoveConstraintsOnTable. Every schema-bound view on the table is
		''' dropped, whether or not it uses the column. Only constraints whose Column equals
		''' columnName are removed.
		''' </summary>
		Public Sub RemoveConstraintsOnColumn(ByVal tableName As String, ByVal columnName As String)
			Dim constraints As List(Of Component.ConstraintAndIndexInfo) = m_cmdLoadExistingConstraints.Load(tableName)
			Dim boundViews As List(Of String) = m_cmdLoadSchemaBoundViewsOnTable.Load(tableName)

			'delete all foreign keys which refer to this column
			m_cmdDeleteAllForeignKeysReferringToColumn.Delete(tableName, columnName)

			For Each viewName As String In boundViews
				m_cmdDeleteView.Delete(viewName)
			Next

			For Each constraint As Component.ConstraintAndIndexInfo In constraints
				If constraint.Column = columnName Then
					m_cmdDeleteConstraintOrIndex.Delete(constraint.Name, constraint.TableName, constraint.IndexType.ToString)
				End If
			Next
		End Sub


		''' <summary>
		''' The nullability check runs only when markRequiredIfNeeded is False and the schema column
		''' is NOT NULL. In that case the live table schema is loaded, and if the database column
		''' allows nulls, dcSchema.AllowDBNull is set to True. For example, with a NOT NULL schema
		''' column and a nullable database column, the column stays nullable when the flag is False
		''' and becomes NOT NULL when it is True. The caller's DataColumn is changed in place.
		''' </summary>
		Public Sub AlterField(ByVal tableName As String, ByVal dcSchema As DataColumn, Optional ByVal markRequiredIfNeeded As Boolean = False)
			Dim changeSchemaToNullable As Boolean = False
			If Not markRequiredIfNeeded Then
				If Not dcSchema.AllowDBNull Then
					'need to see if we need to set to allow DBNull
					Dim dtDB As DataTable = m_cmdLoadTableSchema.Load(tableName)
					If dtDB.Columns.Contains(dcSchema.ColumnName) Then
						Dim dcdb As DataColumn = dtDB.Columns(dcSchema.ColumnName)
						If dcdb.AllowDBNull Then
							changeSchemaToNullable = True
							dcSchema.AllowDBNull = True
						End If
					End If
				End If
			End If

			'We need to delete the default constraint before altering the column 
			m_cmdDeleteDefaultValueConstraint.Delete(tableName, dcSchema.ColumnName)

			' Both the alter and the re-added default use dcSchema, including any AllowDBNull
			' change made above.
			m_cmdAlterColumn.Alter(tableName, dcSchema)

			'Add the default value constraint back
			m_cmdAddDefaultValueConstraint.Add(tableName, dcSchema)
		End Sub

		''' <summary>
		''' The column's default value constraint is dropped before the column itself. Other
		''' constraints are not removed here; RemoveConstraintsOnColumn does that.
		''' </summary>
		Public Sub DeleteField(ByVal tableName As String, ByVal dataFieldName As String)
			m_cmdDeleteDefaultValueConstraint.Delete(tableName, dataFieldName)
			m_cmdDeleteColumn.Delete(tableName, dataFieldName)
		End Sub

		''' <summary>
		''' Only the default value constraint under the old name is dropped. No default is re-added
		''' under the new name.
		''' </summary>
		Public Sub RenameField(ByVal tableName As String, ByVal dataFieldName As String, ByVal schemaFieldName As String)
			m_cmdDeleteDefaultValueConstraint.Delete(tableName, dataFieldName)
			m_cmdRenameColumn.Rename(tableName, dataFieldName, schemaFieldName)
		End Sub

		''' <summary>
		''' This method and the two after it call their command directly. Unlike the column methods,
		''' they remove no related objects first.
		''' </summary>
		Public Sub DeleteTable(ByVal tableName As String)
			m_cmdDeleteTable.Delete(tableName)
		End Sub

		Public Sub DeleteView(ByVal viewName As String)
			m_cmdDeleteView.Delete(viewName)
		End Sub

		Public Sub RenameTable(ByVal oldTableName As String, ByVal newTableName As String)
			m_cmdRenameTable.Rename(oldTableName, newTableName)
		End Sub

	End Class
End Namespace
