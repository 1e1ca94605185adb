' Describes a per-user table to a schema framework, which reads it through IClsDataDefinition and
' IClsDatabaseSchema. Each row holds a Guid key, a user Guid and a chart grid string. Column names
' are the names of the Fields enum members, so GetFields, DBFieldItem and Fn all resolve to the
' same strings. DBFields builds its collection once and caches it in m_DbFields. When the schema
' is created, the framework passes in a DataSet, and CreateTableConstraints makes the GUID column
' unique in the table named TableName.
#Region " Imports "

Imports System.Data.SqlTypes
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#End Region

Namespace Schema

	Partial Public Class ChartGridByUser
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
	''' Builds a fresh collection, stores it in m_DbFields and also returns it. Each column name
	''' comes from Fields.X.ToString, so renaming an enum member renames the column. The two Guid
	''' columns pass True as the third argument, and ChartGrid passes False.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None))
		m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Null, p_fieldDescription:="The user."))
        m_DbFields.Add(New DBField(TableName, Fields.ChartGrid.ToString, False, GetType(String), 0, DbFieldDefault.Null, p_fieldDescription:="The chart grid."))
		Return m_DbFields
	End Function

	''' <summary>
	''' The first read calls GetFields. Every later read returns the same cached collection without
	''' rebuilding it.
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
            ' dsNew must already contain a table named TableName, because DataSet.Tables returns
            ' Nothing for an unknown name. The constraint covers one column, "GUID".
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

        End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

#End Region


#Region " Specific Field Information "

            ''' <summary>
            ''' This is the default property, so a caller can write def(Fields.UserGUID). The enum
            ''' name is looked up in the collection that GetFields built from the same names.
            ''' </summary>
            Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
                Get
                    Return DBFields(WhichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Fn(Fields.ChartGrid) gives "ChartGrid". With IncludeTableInName set to True, it
            ''' gives TableName followed by ".ChartGrid".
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
			Return "Stores chart grids per user."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Returns a new object on each call, with "Users" as its only ActionClass entry.
	''' </summary>
	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim metaProperties As New MetaSchemaProperties
		metaProperties.ActionClass.Add("Users")

		Return metaProperties
	End Function

#End Region
    
#End Region

			Public Enum Fields
			    GUID
			    UserGUID
			    ChartGrid
			End Enum
		End Class

	End Class

End Namespace
