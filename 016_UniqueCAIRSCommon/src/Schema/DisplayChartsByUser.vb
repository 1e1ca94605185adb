' Describes a per-user table of saved charts to a schema framework, which reads it through
' IClsDataDefinition and IClsDatabaseSchema. Each row holds a Guid key, a user Guid, a chart key
' string and a menu key string. The Fields enum supplies every column name, so GetFields,
' DBFieldItem and Fn agree on spelling. DBFields fills m_DbFields lazily on first access and
' reuses it afterwards. During schema creation, CreateTableConstraints adds a unique constraint on
' GUID to the DataSet table named TableName. No foreign keys or indexes are added.
#Region " Imports "

Imports System.Data.SqlTypes
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#End Region

Namespace Schema

	Partial Public Class DisplayChartsByUser
		Partial Public Class TableDefinition
			Implements IClsDatabaseSchema
			Implements IClsDataDefinition

#Region " Table Schema "

			Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
				Get
					Return TblName
				End Get
			End Property

#Region " Table Fields "

#Region " DB Field Collection "

            ''' <summary>
            ''' Replaces m_DbFields with a new collection of the four columns, added in enum order.
            ''' The method assigns the field itself and also returns it, so the assignment in
            ''' DBFields stores the same instance. Only GUID and UserGUID are typed Guid. ChartKey
            ''' and MenuKey are strings, and both default to Null.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None))
                m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Null, p_fieldDescription:="The user."))
                m_DbFields.Add(New DBField(TableName, Fields.ChartKey.ToString, False, GetType(String), 0, DbFieldDefault.Null, p_fieldDescription:="The key of the saved chart."))
                m_DbFields.Add(New DBField(TableName, Fields.MenuKey.ToString, False, GetType(String), 0, DbFieldDefault.Null, p_fieldDescription:="The menu key of the saved chart."))
                Return m_DbFields

            End Function

            ''' <summary>
            ''' The first call builds the collection. Later calls return the same cached instance.
            ''' </summary>
            Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

#End Region

            Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
                ' Looks up the table by TableName in dsNew. If no such table exists, the lookup
                ' yields Nothing. The constraint is on the single column Fn(Fields.GUID), which is
                ' "GUID".
                CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

            End Sub

            Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            End Sub

            Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            End Sub

#End Region


#Region " Specific Field Information "

			''' <summary>
			''' Default indexer: def(Fields.MenuKey) looks up "MenuKey" in DBFields, which also
			''' triggers the lazy build.
			''' </summary>
			Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
				Get
					Return DBFields(WhichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Fn(Fields.ChartKey) gives "ChartKey". Fn(Fields.ChartKey, True) gives
			''' "&lt;TableName&gt;.ChartKey", formatted with a dot separator.
			''' </summary>
			Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
				Get
					Dim retVal as String = WhichField.ToString
					If IncludeTableInName Then retVal = String.Format("{0}.{1}", TableName, retVal)
					Return retVal	
				End Get
			End Property

#End Region

#Region " Table Information "

			Public ReadOnly Property Description As String
				Get
					Return "Stores display charts per user."
				End Get
			End Property

			Public ReadOnly Property VisibleToUser As Boolean
				Get
					Return True
				End Get
			End Property

			''' <summary>
			''' Creates a new MetaSchemaProperties each time. Its ActionClass list holds
			''' "SystemMetadataMain" and then "Users".
			''' </summary>
			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim metaProperties As New MetaSchemaProperties
				metaProperties.ActionClass.Add("SystemMetadataMain")
				metaProperties.ActionClass.Add("Users")

				Return metaProperties
			End Function

#End Region
    
#End Region

			Public Enum Fields
			    GUID
			    UserGUID
			    ChartKey
			    MenuKey
			End Enum
		End Class

	End Class

End Namespace
