' Describes a per-user table that stores a URL, for a schema framework that reads it through
' IClsDataDefinition and IClsDatabaseSchema. Each row has a Guid key, a user Guid and a Url
' string. The Fields enum names double as column names, so lookups through DBFieldItem and names
' from Fn match what GetFields registers. The field collection is built on first access to
' DBFields and kept in m_DbFields. CreateTableConstraints makes GUID unique on the DataSet table
' named TableName.
#Region " Imports "

Imports System.Data.SqlTypes
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#End Region

Namespace Schema

	Partial Public Class LastUrlByUser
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
	''' Always creates a new collection, assigns it to m_DbFields and returns it. Url is a string
	''' column with a Null default and False as the third argument, unlike the two Guid columns.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None))
		m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Null, p_fieldDescription:="The user."))
		m_DbFields.Add(New DBField(TableName, Fields.Url.ToString, False, GetType(String), 0, DbFieldDefault.Null, p_fieldDescription:="The last url."))
		Return m_DbFields
	End Function

	''' <summary>
	''' Lazy cache: GetFields runs only while m_DbFields is Nothing. After that, the same collection
	''' is returned.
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
            ' Needs a table called TableName in dsNew. Otherwise DataSet.Tables gives Nothing and
            ' that is what gets passed on. The unique constraint is built from the single column
            ' name "GUID".
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

        End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

#End Region


#Region " Specific Field Information "

            ''' <summary>
            ''' Default property keyed by the enum. Fields.Url is looked up as "Url", matching the
            ''' name GetFields used.
            ''' </summary>
            Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
                Get
                    Return DBFields(WhichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Example: Fn(Fields.Url) returns "Url", and Fn(Fields.Url, True) returns TableName +
            ''' ".Url".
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
            Return "Stores last url by user."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

	''' <summary>
	''' Builds a new object per call, listing "SystemMetadataMain" and "Users" as action classes in
	''' that order.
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
			    Url
			End Enum
		End Class

	End Class

End Namespace
