Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class ServiceManagerCancellation
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition

#Region "Class Fields"

''' <summary>
''' This is the only member, so the table has a single column. Its name comes from ToString, so
''' renaming the member renames the column.
''' </summary>
Public Enum Fields
	'Reference to the CES process that should be cancelled.
	ServiceManagerGUID

End Enum


''' <summary>
''' Function should provide the collection of columns that
''' compose this table.
''' </summary>
Private Function GetFields() As DBFieldCollection

    m_DbFields = New DBFieldCollection()

    ' Unlike the other tables, this one has no GUID column of its own, so ServiceManagerGUID is
    ' its only key.
    m_DbFields.Add( _
    New DBField(Me.TableName, Fields.ServiceManagerGUID.ToString() , True, GetType(Guid), , DbFieldDefault.NotNull, , , , "Reference to the CES process that should be cancelled."))

    Return m_DbFields
	
End Function

#End Region

#Region "Public Method Definitions"
''' <summary>
''' Creates a MetaSchemaProperties record so that Meta works properly
''' for this class
''' </summary>
Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim metaProps As New MetaSchemaProperties()
		metaProps.ActionClass.Add("ServiceExceptionLog")
		metaProps.ActionClass.Add("ServiceManagerConfiguration")
		Return metaProps

End Function


''' <summary>
''' Holds the instantiated list of DBFields
''' </summary>
''' <remarks></remarks>
Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
				If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
				End If
				Return m_DbFields
		End Get
End Property
''' <summary>
''' Holds the Name of this table.
''' </summary>
''' <remarks></remarks>
Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
        Return TblName
    End Get
End Property
    ''' <summary>
    ''' Function should create each constraint.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' The unique constraint allows at most one cancellation row per process, so a second row
        ' for the same process is rejected.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.ServiceManagerGUID))

    End Sub


    ''' <summary>
    ''' Function should create each foreign key constraint.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Both rules are Cascade, so the cancellation row follows changes to, and deletion of, the
        ' ServiceManagerConfiguration record it points to.
        ServiceManagerConfiguration.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.ServiceManagerGUID), Rule.Cascade,rule.cascade)

    End Sub


#Region "CreateIndexes"
''' <summary>
''' Function should create the Indexes
''' </summary>
Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	
End Sub


#End Region

#Region "Misc. Functions"

''' <summary>
''' Returns a DBField based on the name of the column.
''' </summary>
<System.Runtime.CompilerServices.IndexerName("DBFieldItem")> _
Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
	Get
		Return DBFields(WhichField.ToString)
	End Get
End Property


''' <summary>
''' Returns the column name, optionally prefixed with the table name.  This is
''' useful for doing joins and the like.
''' </summary>
Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
	Get
		Dim strToReturn As String = WhichField.ToString
		If IncludeTableInName Then strToReturn = Me.TableName & "." & strToReturn

		Return strToReturn
	End Get
End Property


Public ReadOnly Property Description() As String
		
	Get
        Return "Used to cancel currently running CES processes."

		
	End Get
End Property

Public ReadOnly Property VisibleToUser() As Boolean
	Get
		Return False
	End Get
End Property


#End Region
#End Region 'Public property Definitions

End Class
End Namespace
