Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
		Partial Public Class ApplicationEventLog
				Inherits BaseSecurityTable
				Implements IClsDatabaseSchema
				Implements IClsDataDefinition

#Region "Class Fields"

''' <summary>
''' The member names become the column names through ToString, both when the columns are built and
''' in Fn and DBFieldItem, so renaming a member renames its column.
''' </summary>
Public Enum Fields

    GUID
    Application_Name
    Log_Date_and_Time
    'The message.
    Message
    'A more detailed description than the message provides, if available.
    Description
    Location_Identifier
    'More information that might be useful for diagnostic purposes.
    Additional_Information 
    'If an error occurred, this is the error details including the call stack.
    Error_Detail
    Log_Level

End Enum


''' <summary>
''' Values count up from Debug_Item = 1: Debug_Aggregate_Information is 2, Information 3, Warning 4,
''' System_Error 5, Program_Error 6, Other 7 and Critical_System_Error 8. Stored rows keep these
''' numbers, so add new members at the end, because inserting one in the middle shifts every later
''' value. No member has the value 0.
''' </summary>
Public Enum LogLevel
    Debug_Item = 1
    Debug_Aggregate_Information
Information
    Warning
    System_Error
    Program_Error
    Other
    Critical_System_Error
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
	New DBField(Me.TableName, Fields.Application_Name.ToString(), True, GetType(String), 255, DbFieldDefault.NotNull, , , , "The name of the application."))

    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.Log_Date_and_Time.ToString() , True, GetType(DateTime), , DbFieldDefault.NotNull, , , , "The date and time the activity occurred."))

    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.Message.ToString() , True, GetType(String), 0, DbFieldDefault.NotNull, , , , "The message."))

    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.Description.ToString() , False, GetType(String), 0, DbFieldDefault.NotNull, , , , "A more detailed description than the message provides, if available."))
    
    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.Location_Identifier.ToString() , False, GetType(String), 0, DbFieldDefault.NotNull, , , , "Information that identifies a system resource or location in the software that might be useful for diagnostic purposes."))

    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.Additional_Information.ToString() , False, GetType(String), 0, DbFieldDefault.NotNull, , , , "More information that might be useful for diagnostic purposes."))

    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.Error_Detail.ToString() , False, GetType(String), 0, DbFieldDefault.NotNull, , , , "If an error occurred, this is the error details including the call stack."))

    ' Log_Level stores a LogLevel value as a Byte (1 to 8 today), and its dropdown lists the
    ' LogLevel members, so every member's value must stay within 0 to 255.
    m_DbFields.Add( _
	New DBField(Me.TableName, Fields.Log_Level.ToString() , True, GetType(Byte), 0, DbFieldDefault.NotNull, , , , "This is the level at which this item gets logged at.  For example, if this is an error message, it would be logged at the System_Error level.", , New DBField.EnumDropdownManagerClass(Of LogLevel)()))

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
				' The column list is built on first use, and later calls return that same
				' collection.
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
	
        ' This table's indexes are made here, and CreateIndexes adds nothing. The table named
        ' TableName must already be in dsNew.
        Dim MyArgs As New BuildIndexArgs
        MyArgs.Table = dsNew.Tables(Me.TableName)
        MyArgs.SetFieldsToIndex(Me.Fn(Fields.Log_Date_and_Time))
        ' Rows are clustered by Log_Date_and_Time and placed in the UserLogs filegroup.
        MyArgs.ClusterOption = ClusterType.Cluster
        MyArgs.FileGroup = "UserLogs"
        ADOMod.CreateIndexNonUnique(MyArgs)
        
        Dim MyConstraintArgs As New BuildConstraintArgs
        MyConstraintArgs.Table = dsNew.Tables(Me.TableName)
        MyConstraintArgs.SetFieldsToIndex(Me.Fn(Fields.GUID))
        ' A table holds only one clustered index, so the GUID constraint stays NonCluster while
        ' the date index is Cluster.
        MyConstraintArgs.ClusteringOption = ClusterType.NonCluster
        ADOMod.CreateUNIQUEConstraint(MyConstraintArgs)
       
	End Sub


    ''' <summary>
    ''' Function should create each foreign key constraint.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

	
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
		' For example, Fn(Fields.GUID, True) returns TableName followed by ".GUID", and without
		' the flag it returns "GUID".
		If IncludeTableInName Then strToReturn = Me.TableName & "." & strToReturn

		Return strToReturn
	End Get
End Property


Public ReadOnly Property Description() As String
		
	Get
        Return "Enter table description"

		
	End Get
End Property

Public ReadOnly Property VisibleToUser() As Boolean
	Get
		Return  True
	End Get
End Property


#End Region
#End Region 'Public property Definitions

End Class

End Namespace
