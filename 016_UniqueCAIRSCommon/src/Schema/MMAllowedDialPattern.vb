' Defines the schema of the allowed dial pattern table: its columns, a uniqueness rule on GUID,
' and a shared helper that lets other tables point a foreign key at that GUID. GetFields turns
' each Fields member into a DBField, and DBFields builds that collection once per instance and
' caches it in m_DbFields. DBFieldItem and Fn turn a Fields member back into its collection entry
' or column name. Each Create* method looks up its table in the given DataSet by TableName, so
' that table must already be there. MMDialPatternDeviceAssoc calls RelateToGUID to link its
' DialPatternGUID column here.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml.XPath
Imports System.Data
Imports System.Math
Imports System.ComponentModel
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ADOMod.ADOExtensionMethods
Imports Unique.Utilities.Events
Imports Unique.Utilities

Namespace Schema
	Partial Public Class MMAllowedDialPattern
		Inherits Unique.CAIRS.Common.Schema.BaseMMTable
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
		
		''' <summary>
		''' Each member's name is used verbatim as the column name by GetFields, Fn and DBFieldItem,
		''' so renaming a member renames the column everywhere it is looked up by string.
		''' </summary>
		Public Enum Fields
			GUID
			Dial_Pattern
			Security_Level
			Remove_Prefix_Digit_Count
			Add_Digits_To_Prefix
			Prevent_Dialing_This_Pattern
		End Enum
		''' <summary>
		''' Tags the table with the "SetManagement" action class, as MMDialPatternDeviceAssoc and
		''' MMPinData do; MMSecurityLevel uses "SystemSettings".
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties
			With props
				.ActionClass.Add("SetManagement")
			End With
			Return props
		End Function
		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' Assigns the new collection to m_DbFields itself as well as returning it; DBFields calls
		''' this only while m_DbFields is Nothing.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				' The fifth argument is 0 for the Guid, Byte and Boolean columns and a size for
				' strings: 30 for Dial_Pattern and 10 for Add_Digits_To_Prefix.
				.Add(New DBField(TableName, MMAllowedDialPattern.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AutoIncrementOnInsert))
				.Add(New DBField(TableName, MMAllowedDialPattern.Fields.Dial_Pattern.ToString, True, GetType(System.String), 30, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "The pattern of the number to dial.  Allowed characters include N (2-9), X (0-9), Comma (to pause dialing), * (any number of digits)Specific Numbers (0 to 9).  A * character may only be used as the last character."))
				.Add(New DBField(TableName, MMAllowedDialPattern.Fields.Security_Level.ToString, True, GetType(System.Byte), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "The security level required to dial this number."))
				.Add(New DBField(TableName, MMAllowedDialPattern.Fields.Remove_Prefix_Digit_Count.ToString, True, GetType(System.Byte), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "The number of digits to remove from the beginning of the dialed number.  This is useful to remove an access code that distinguishes two matching dial patterns."))
				' Add_Digits_To_Prefix is the only column here passed False as the third argument.
				.Add(New DBField(TableName, MMAllowedDialPattern.Fields.Add_Digits_To_Prefix.ToString, False, GetType(System.String), 10, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "Digits to add to the beginning of the dialed number."))
				.Add(New DBField(TableName, MMAllowedDialPattern.Fields.Prevent_Dialing_This_Pattern.ToString, True, GetType(System.Boolean), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "If true, then any user at or below this security level will not be allowed to dial numbers matching this pattern."))
			End With
			Return m_DbFields
		End Function
		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Only GUID is made unique, so two rows may hold the same Dial_Pattern.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(MMAllowedDialPattern.Fields.GUID))
		End Sub
		
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub
		
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Fn(Fields.Dial_Pattern) returns "Dial_Pattern"; with IncludeTableInName True it returns
		''' TableName followed by ".Dial_Pattern".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim name As String = WhichField.ToString
				If IncludeTableInName Then name = TableName & "." & name
				Return name
			End Get
		End Property
		Public ReadOnly Property Description() As String
			Get
				Return "Enter table description"
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
		''' <summary>
		''' Creates a throwaway instance only to read TableName and the GUID column name, then hands
		''' these to CreateForeignKey together with the caller's table, column, delete rule and
		''' update rule.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
			Dim sch As New MMAllowedDialPattern
			CreateForeignKey(p_dsNew, p_TableToRelate, sch.TableName, p_GUIDFieldToRelate, sch.Fn(MMAllowedDialPattern.Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub
	End Class
End Namespace
