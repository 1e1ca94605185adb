' Describes the TerminalConnection table to the schema framework: its columns, its unique and
' foreign-key constraints, and the non-unique indexes that a schema builder applies to a DataSet.
' DBFields builds the column list on first access and keeps it in m_DbFields. Every name lookup
' (the default indexer, Fn, SQLJoin, and the constraint and index methods) goes through that
' cached list, so each Fields member must have a DBField added under its enum name. The Create*
' methods read dsNew.Tables(TableName), so the table must already be in the DataSet when they run.
Imports Unique.Utilities
Namespace Schema

	Public Class TerminalConnection
		Implements Unique.Utilities.IClsDataDefinition
		Implements IClsDatabaseSchema
		Implements IClsChangedSchema
#Region "Meta Schema"
        ''' <summary>
        ''' Each call returns a new MetaSchemaProperties, with "Building" added to its ActionClass
        ''' list.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retVal As New Unique.Meta.DBSchema.MetaSchemaProperties()
            retVal.ActionClass.Add("Building")
            Return retVal
        End Function
        ''' <summary>
        ''' Each call returns a new list holding one change item, which pairs the name
        ''' "ConnectionGUID" with the current ConnectionGroupGUID enum name. The second name comes
        ''' from ToString, so renaming that enum member changes what is recorded.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim retval As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
            retval.Add(New Utility.ChangeSchemaItem("ConnectionGUID", TerminalConnection.Fields.ConnectionGroupGUID.ToString, DateSerial(2011, 6, 24)))
            Return retval
        End Function
#End Region

		Public Const TblName As String = "TerminalConnection"

		ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' Member names double as the DBField names that DBFieldItem looks up, so a member added
		''' here needs a matching Add in GetFields.
		''' </summary>
		Enum Fields
			GUID
			TerminalGUID
			ConnectionGroupGUID
			Sort
			Distance_In_Feet
			Wire_Gauge
			Home_Termination
			Terminal_Connection_Description
			TerminalInAllCable
			TerminalInPositionNumber
			TerminalOutCableId
			TerminalOutPositionNumber
			' Named by the client's building terminal details (the building of a new terminal connection).
			Building_GUID
			' The connection path of the terminal connection, which 018 ConnectionGroup repoints when it merges paths.
			PathGUID
		End Enum


		''' <summary>
		''' Fields are added in enum order. The third DBField argument is True for the three GUID
		''' key columns and False for every other column.
		''' </summary>
		Private Function GetFields() As DBFieldCollection

			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.GUID.ToString, True, GetType(System.Guid), 0))
            ' TerminalGUID and ConnectionGroupGUID carry relationship descriptions from Terminal
            ' and ConnectionGroup; their last arguments differ (False and True).
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.TerminalGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Blank, Terminal.GUIDRelationship, , , "Identifies the Terminal.", , , False))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.ConnectionGroupGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Blank, ConnectionGroup.GUIDRelationship, , , "Identifies the Connection.", , , True))



			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Sort.ToString, False, GetType(Integer), 0, DbFieldDefault.Blank, , , , "Allows for custom sorting of list data.", , , False))
            ' Distance_In_Feet and Wire_Gauge are stored as five-character strings, not as
            ' numbers.
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Distance_In_Feet.ToString, False, GetType(String), 5, DbFieldDefault.Blank, , , , "Provides a Distance measurement in Feet."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Wire_Gauge.ToString, False, GetType(String), 5, DbFieldDefault.Blank, , , , "Provides the Wire Gauge."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Home_Termination.ToString, False, GetType(String), 50, DbFieldDefault.Blank, , , , "Provides the Home Termination."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Terminal_Connection_Description.ToString, False, GetType(String), 50, DbFieldDefault.Blank, , , , "Provides additional information about the connection as it relates to this terminal."))
            ' These four columns omit the default argument that the other columns pass as Blank,
            ' and the Integer columns also omit the length.
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.TerminalInAllCable.ToString, False, GetType(String), 50, , , , , "The incoming cable of the terminal."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.TerminalInPositionNumber.ToString, False, GetType(Integer), , , , , , "The incoming position number of the terminal."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.TerminalOutCableId.ToString, False, GetType(String), 50, , , , , "The outgoing cable of the terminal."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.TerminalOutPositionNumber.ToString, False, GetType(Integer), , , , , , "The outgoing position number of the terminal."))
            ' Building_GUID carries a relationship to Building. PathGUID has no relationship
            ' argument, and CreateForeignKeyConstraints adds no key for it.
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Building_GUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Blank, Building.GUIDRelationship, , , "The building of the terminal connection (named by the client's building terminal details)."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.PathGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Blank, , , , "The connection path of the terminal connection."))


			Return m_DbFields

		End Function

		''' <summary>
		''' Lazily builds and caches the field list; later calls return the same collection.
		''' </summary>
		ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' The terminal link passes Cascade for both the delete and update rules, while the
		''' connection group link passes None for both.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			Call Terminal.RelateToTerminalGUID(dsNew, Me.TableName, Fn(TerminalConnection.Fields.TerminalGUID), Data.Rule.Cascade, Data.Rule.Cascade)
			Call ConnectionGroup.RelateToConnectionGUID(dsNew, Me.TableName, Fn(TerminalConnection.Fields.ConnectionGroupGUID), Data.Rule.None, Data.Rule.None)
		End Sub
		''' <summary>
		''' Two separate single-column indexes are created, so lookups by group alone or by terminal
		''' alone each have an index.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalConnection.Fields.ConnectionGroupGUID)})


			ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalConnection.Fields.TerminalGUID)})


		End Sub

		''' <summary>
		''' GUID is unique on its own, and the pair (TerminalGUID, ConnectionGroupGUID) is unique
		''' together. For example, adding terminal T to group G a second time breaks the second
		''' constraint, while T in group H is accepted.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalConnection.Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalConnection.Fields.TerminalGUID), Me.Fn(TerminalConnection.Fields.ConnectionGroupGUID)})
		End Sub
		''' <summary>
		''' Looks up a field by its enum name, as in tc(Fields.Sort).
		''' </summary>
		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField

			Get
				Return DBFields(WhichField.ToString)
			End Get

		End Property

		''' <summary>
		''' Returns the field's PermName, not the enum name, optionally prefixed with the table
		''' name. For example, Fn(Fields.Sort, True) gives "TerminalConnection." followed by Sort's
		''' PermName.
		''' </summary>
		ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get

				Dim strName As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					Return Me.TableName & "." & strName
				Else
					Return strName
				End If
			End Get
		End Property

		''' <summary>
		''' Joins the qualified name, operator and value with no spaces added, so
		''' SQLJoin(Fields.Sort, " = ", "3") gives "TerminalConnection.&lt;PermName&gt; = 3". Any
		''' quoting of Value is left to the caller.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Terminal and the Connection.  Also provides Home Termination and Distance measurements (in Ft) and wire guage information."
            End Get
        End Property

#Region "class data"
        ''' <summary>
        ''' Remains Nothing until DBFields first calls GetFields.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

#End Region
	End Class

End Namespace
