' Defines the table of PIN records that authorize calls, each carrying a security level, an
' expiration, a disabled flag and a link to a user reference. Three separate unique constraints
' keep GUID, PIN and UserReferenceGUID distinct across rows, and a foreign key ties
' UserReferenceGUID to the UserReference table. GetFields builds the columns, including a version
' stamp, once per instance for DBFields. RelateToGUID lets other tables point a foreign key at
' this table's GUID.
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
	Partial Public Class MMPinData
		Inherits Unique.CAIRS.Common.Schema.BaseMMTable
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
		
		''' <summary>
		''' VersionStamp gets no DBField built here; its column comes from CreateVersionStampField,
		''' so DBFieldItem(Fields.VersionStamp) finds it only if that helper names the column
		''' "VersionStamp".
		''' </summary>
		Public Enum Fields
			GUID
			PIN
			Access_Code
			Security_Level
			Expiration_Date
			Disabled
			UserReferenceGUID
			VersionStamp
		End Enum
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
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				.Add(New DBField(TableName, MMPinData.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AutoIncrementOnInsert))
				' PIN and Access_Code are strings with size argument 40 rather than numbers, so a
				' PIN such as "0042" keeps its leading zeros.
				.Add(New DBField(TableName, MMPinData.Fields.PIN.ToString, True, GetType(System.String), 40, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "The Personal Identification Number to authorize Morale Calls and other functions when dialed in to Morale Minder."))
				.Add(New DBField(TableName, MMPinData.Fields.Access_Code.ToString, False, GetType(System.String), 40, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "An optional code that, when set, must be entered after the PIN when dialed in to Morale Minder.  (Currently not used.  Reserved for future use.)"))
				' A Byte like the Security_Level columns of MMSecurityLevel and
				' MMAllowedDialPattern, so its value lies in the range 0 to 255.
				.Add(New DBField(TableName, MMPinData.Fields.Security_Level.ToString, True, GetType(System.Byte), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "Defines the level of security for calls.  PIN records with higher security levels can be configured to make calls that cannot be made at lower security levels."))
				' Expiration_Date and Access_Code are passed False as the third argument, matching
				' their descriptions as optional. Disabled is a separate Boolean, so a PIN can be
				' blocked without changing its expiration.
				.Add(New DBField(TableName, MMPinData.Fields.Expiration_Date.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "The date that this PIN expires.  An expired PIN cannot be used to gain access when dialed in to Morale Minder."))
				.Add(New DBField(TableName, MMPinData.Fields.Disabled.ToString, True, GetType(System.Boolean), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "If True, then this PIN is disabled.  A disabled PIN cannot be used to gain access when dialed in to Morale Minder."))
				.Add(New DBField(TableName, MMPinData.Fields.UserReferenceGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "Relates a PIN record to a user of the Morale Minder Enterprise Web Site."))
				.Add(CreateVersionStampField(TableName))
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
			 ' Three single-column constraints rather than one composite: no two rows may share a
			 ' PIN, and each user reference can own at most one PIN record.
			 CreateUNIQUEConstraint(dsnew.Tables(TableName), fn(MMPinData.Fields.GUID))
			 CreateUNIQUEConstraint(dsnew.Tables(TableName), fn(MMPinData.Fields.PIN))
			 CreateUNIQUEConstraint(dsnew.Tables(TableName), fn(MMPinData.Fields.UserReferenceGUID))
		End Sub
	 
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Rule.None for both delete and update means that, in System.Data terms, changes to a
			' UserReference row are not carried through to its PIN row.
			UserReference.RelateToGUID(dsNew, TableName, Fn(MMPinData.Fields.UserReferenceGUID), Rule.None, Rule.None)
		End Sub
	 
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim name As String = WhichField.ToString
				If IncludeTableInName Then name = TableName & "." & name
				Return name
			End Get
		End Property
		Public ReadOnly Property Description() As String
			 Get
				 Return "PIN data for Morale Minder Enterprise Calls"
			 End Get
		 End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
		''' <summary>
		''' Works like MMAllowedDialPattern.RelateToGUID: a throwaway instance supplies TableName
		''' and the GUID column name for the caller's foreign key.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
			Dim sch As New MMPinData
			CreateForeignKey(p_dsNew, p_TableToRelate, sch.TableName, p_GUIDFieldToRelate, sch.Fn(MMPinData.Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub
	 
	End Class
End Namespace
