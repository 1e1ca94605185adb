Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class ServiceManagerOffTime
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition

#Region "Class Fields"

''' <summary>
''' Member names are the column names through ToString, so renaming a member renames its column.
''' </summary>
Public Enum Fields
	GUID
	'Relates to the service that this schedule is set up for.
	ServiceGUID
    'The day of the week that this schedule record applies to.
    Day_Of_Week
	Off_Start_Hour
    Off_Start_Minute
	Off_End_Hour 
    Off_End_Minute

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
    New DBField(Me.TableName, Fields.ServiceGUID.ToString(), True, GetType(Guid), , DbFieldDefault.NotNull, , , , "Relates to the service that this schedule is set up for."))


    ' Day_Of_Week holds a System.DayOfWeek value as an Integer, from Sunday as 0 through Saturday
    ' as 6.
    m_DbFields.Add(New DBField(Me.TableName, Fields.Day_Of_Week.ToString(), True, GetType(Integer), , DbFieldDefault.NotNull, , , , "The day of the week that this schedule record applies to.", , New DBField.EnumDropdownManagerClass(Of System.DayOfWeek)()))

	' Hours are Bytes from 0 to 23 and minutes are Bytes from 0 to 59, as listed by the dropdowns.
	' A pause at 22:30 is stored as Off_Start_Hour 22 and Off_Start_Minute 30.
	m_DbFields.Add(New DBField(Me.TableName, Fields.Off_Start_Hour.ToString() , True, GetType(Byte), , DbFieldDefault.NotNull, , , , "The hour of the day to pause this process.", , New HourDropdown()))
	
    m_DbFields.Add(New DBField(Me.TableName, Fields.Off_Start_Minute.ToString() , True, GetType(Byte), , DbFieldDefault.NotNull, , , , "The minute of the day to pause this process.", , New MinuteDropdown()))

	m_DbFields.Add(New DBField(Me.TableName, Fields.Off_End_Hour.ToString() , True, GetType(Byte), , DbFieldDefault.NotNull, , , , "The hour of the day to resume this process.", , New HourDropdown()))

    m_DbFields.Add(New DBField(Me.TableName, Fields.Off_End_Minute.ToString(), True, GetType(Byte), 0, DbFieldDefault.NotNull, , , , "The minute of the day to resume this process.", , New MinuteDropdown()))

    Return m_DbFields
	
End Function

#End Region

''' <summary>
''' Supplies the 24 hour choices. The dropdown table name comes from the column being edited, so one
''' class serves both Off_Start_Hour and Off_End_Hour.
''' </summary>
Private Class HourDropdown
    Inherits DropdownManagerSchemaClass

    Public Sub New()
        ' Sets the inherited flag marking this manager as one that supplies its own list through
        ' CustomDropdown.
        m_hasCustomDropdown = True
    End Sub
    Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
        Dim strTableName As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
        ' The key type is Byte to match the Byte hour columns.
        Dim DropDownDef As New Utility.DropdownTableStandard(strTableName, GetType(Byte))
        Dim dt As DataTable = Helpers.Utility.GetDataTableFromSchema(DropDownDef)
        
        'This method will add the records to the data table template that was supplied
        'and has only been updated with data to select the max amount of information to return
        For i As Byte = 0 To 23
            ' Each row pairs the Byte value with two-digit text, so 7 shows as "07". The counter
            ' is a Byte, so the upper bound must stay at or below 255.
            DropDownDef.AddToTable(dt, i, Format(i, "00"))
        Next
        Return dt
    End Function

End Class

''' <summary>
''' Follows the same pattern as HourDropdown, giving both minute columns the 60 choices from 0 to
''' 59.
''' </summary>
Private Class MinuteDropdown
    Inherits DropdownManagerSchemaClass
    Public Sub New()
        m_hasCustomDropdown = True
    End Sub
    Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
        Dim strTableName As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
        Dim DropDownDef As New Utility.DropdownTableStandard(strTableName, GetType(Byte))
        Dim dt As DataTable = Helpers.Utility.GetDataTableFromSchema(DropDownDef)
        
        'This method will add the records to the data table template that was supplied
        'and has only been updated with data to select the max amount of information to return
        For i As Byte = 0 To 59
            DropDownDef.AddToTable(dt, i, Format(i, "00"))
        Next
        Return dt
    End Function
End Class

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

        ' GUID holds one unique value per pause window.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))

	End Sub


    ''' <summary>
    ''' Function should create each foreign key constraint.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Both rules are Cascade, so a service's pause windows follow changes to, and deletion of,
		' its ServiceManagerConfiguration record.
		ServiceManagerConfiguration.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.ServiceGUID), Rule.Cascade, Rule.Cascade)

	End Sub


#Region "CreateIndexes"
	''' <summary>
	''' Function should create the Indexes
	''' </summary>
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Column order is ServiceGUID, then Day_Of_Week, then Off_Start_Hour. This suits finding
        ' one service's windows for a given day, ordered by start hour.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.ServiceGUID),Me.Fn(Fields.Day_Of_Week), Me.Fn(Fields.Off_Start_Hour))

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
        Return "Determines when a service manager process should pause its operations so that it does not cause delays for active system users."

		
	End Get
End Property

Public ReadOnly Property VisibleToUser() As Boolean
	Get
        Return True
	End Get
End Property


#End Region
#End Region 'Public property Definitions

End Class
End Namespace
