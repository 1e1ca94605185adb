Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class ServiceManagerRunTime
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition

#Region "Class Fields"

''' <summary>
''' Member names are the column names through ToString, so renaming a member renames its column.
''' </summary>
Public Enum Fields
	GUID
	'Reference to the CES process that should be run.
	ServiceManagerGUID
	'The future date to run this service.  Leave blank to run the process as soon as possible.
	Desired_Run_Date_and_Time

End Enum


''' <summary>
''' Function should provide the collection of columns that
''' compose this table.
''' </summary>
Private Function GetFields() As DBFieldCollection

    m_DbFields = New DBFieldCollection()

    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.GUID.ToString() , True, GetType(Guid)))
    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.ServiceManagerGUID.ToString() , True, GetType(Guid), , DbFieldDefault.NotNull, , , , "Reference to the CES process that should be run."))

    ' This is the only column here passed False. By the field text, an empty value means the
    ' process runs as soon as possible.
    m_DbFields.Add( _
    New DBField(Me.TableName, Fields.Desired_Run_Date_and_Time.ToString() , False, GetType(DateTime), , DbFieldDefault.NotNull, , , , "The future date to run this service.  Leave blank to run the process as soon as possible."))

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
	
        ' GUID holds one unique value per scheduled run. The table named TableName must already be
        ' in dsNew.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))

	End Sub


    ''' <summary>
    ''' Function should create each foreign key constraint.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Cascade, so a run request follows changes to, and deletion of, the
        ' ServiceManagerConfiguration record it points to.
        ServiceManagerConfiguration.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.ServiceManagerGUID), Rule.Cascade, Rule.Cascade)
	End Sub


#Region "CreateIndexes"
''' <summary>
''' Function should create the Indexes
''' </summary>
Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    ' The index is keyed on ServiceManagerGUID and carries Desired_Run_Date_and_Time as an
    ' included column. Finding the runs of one process, with their run times, can then be read
    ' from the index alone.
    Dim MyArgs As New BuildIndexArgs
    MyArgs.Table = dsNew.Tables(Me.TableName)
    MyArgs.SetFieldsToIndex(Me.Fn(Fields.ServiceManagerGUID))
    MyArgs.SetAdditionalIncludeFieldsInIndex(Me.Fn(Fields.Desired_Run_Date_and_Time))
    ADOMod.CreateIndexNonUnique(MyArgs)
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
        Return "Used to schedule CES processes either for as soon as possible or for a future date and time."

		
	End Get
End Property

Public ReadOnly Property VisibleToUser() As Boolean
	Get
		Return false
	End Get
End Property


#End Region
#End Region 'Public property Definitions

End Class
End Namespace
