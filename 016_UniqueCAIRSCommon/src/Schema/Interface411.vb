' Describes the 411 interface template table: its columns, its constraint and index, and one
' recorded column-name change. The Fields enum drives the rest. GetFields turns each member into a
' DBField, DBFields builds that collection once and caches it in m_DbFields, and DBFieldItem and
' Fn look fields up by enum name. The Create methods need a DataSet that already holds a table
' named TableName. Child tables link back to this table's GUID through the shared
' RelateTo411MainGuid.
Imports System.Data
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Utilities.DBField
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema
Imports System.Linq
Imports Utility


Namespace Schema

	Partial Public Class Interface411
		Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
		Sub New()

		End Sub

	    ''' <summary>
	    ''' Flags the table with the SwitchSyncProject action class, building a new properties
	    ''' object on every call.
	    ''' </summary>
	    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
	        Dim Props As New MetaSchemaProperties

	        Props.ActionClass.Add("SwitchSyncProject")

	        Return Props

	    End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' Each member's name becomes a column name through ToString in GetFields and is the lookup
		''' key in DBFieldItem, so renaming a member renames the column and breaks lookups made
		''' under the old name.
		''' </summary>
		Public Enum Fields
			GUID
			Template_Name
			Format_411
			Path
            File_Name
            Use_Phone_Book
            Show_Header
            Run_On_Schedule

        End Enum

        ''' <summary>
        ''' Returns a single change item built from the name No_Header_Footer and the current field
        ''' name Show_Header.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim Retval = New List(Of ChangeSchemaItem)

            Retval.Add(New ChangeSchemaItem("No_Header_Footer", "Show_Header", #11/18/2010#))

            Return Retval

        End Function

        ''' <summary>
        ''' Replaces m_DbFields with a new collection while building it, so calling it again
        ''' discards earlier field objects; DBFields calls it only while m_DbFields is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Template_Name.ToString, True, GetType(String), 50, DbFieldDefault.Computer, , , , "This is the user assigned name of the template"))
            ' Format_411 is stored as a Byte, and its dropdown choices come from the Format411
            ' type.
            Dim TemplateTypeField = New DBField(TableName, Fields.Format_411.ToString, True, GetType(Byte), , DbFieldDefault.Computer, , , , "")
            TemplateTypeField.DropdownManager = New DropdownManagerClass(GetType(Format411))
            m_DbFields.Add(TemplateTypeField)
            m_DbFields.Add(New DBField(TableName, Fields.Path.ToString, True, GetType(String), , DbFieldDefault.Computer, , , , "Data path where 411 data file will be created"))
            m_DbFields.Add(New DBField(TableName, Fields.File_Name.ToString, False, GetType(String), 50, DbFieldDefault.Computer, , , , "File name of the 411 data file"))
            m_DbFields.Add(New DBField(TableName, Fields.Use_Phone_Book.ToString, True, GetType(Boolean), , DbFieldDefault.DefaultFalse, , , , "Determines whether or not using operator phone book."))
            m_DbFields.Add(New DBField(TableName, Fields.Show_Header.ToString, True, GetType(Boolean), , DbFieldDefault.DefaultFalse, , , , "This will display header of the data file created from the interface"))
            m_DbFields.Add(New DBField(TableName, Fields.Run_On_Schedule.ToString, True, GetType(Boolean), , DbFieldDefault.DefaultFalse, , , , "Determines whether or not this 411 interface will run from CES."))
            Return m_DbFields

        End Function
		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
		End Property
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Only GUID is made unique; Template_Name gets a non-unique index below, so two
			' templates may share a name.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))


		End Sub
		''' <summary>
		''' Declares no foreign keys; other tables point at this one through RelateTo411MainGuid.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


		End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' create indexes
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Template_Name))
		End Sub

		''' <summary>
		''' Because this method is Shared, it creates a separate Interface411 only to get the GUID
		''' field's permanent name through Fn. It links p_TableToRelate.p_FieldToRelate to that
		''' GUID. Both rules stay Rule.None unless the caller passes others.
		''' </summary>
		Friend Shared Sub RelateTo411MainGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
			Dim strTblName As String = Interface411.TblName
			Dim strFldName As String = New Interface411().Fn(Interface411.Fields.GUID)
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, strTblName, p_FieldToRelate, strFldName, DeleteRule, , UpdateRule)
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Returns the field's PermName, not the enum name; with IncludeTableInName set, a table T
		''' and name P give "T.P".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strName As String = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					strName = TableName & "." & strName
				End If
				Return strName
			End Get
        End Property
        ''' <summary>
        ''' Passes this instance to SharedSchema.SQLJoin along with the field, operator and value,
        ''' unchanged.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return SharedSchema.SQLJoin(Me, WhichField, [Operator], Value)

        End Function

        Public ReadOnly Property Description As String


            Get
                Return "Contains template information for all 411 interfaces"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get

        End Property
    End Class

End Namespace
