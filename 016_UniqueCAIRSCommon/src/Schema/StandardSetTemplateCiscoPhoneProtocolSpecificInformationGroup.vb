' Defines the schema of a table holding protocol-specific settings for a Cisco phone set template,
' with one row per template, keyed by its own GUID and linked to the parent template's GUID.
' Column names are the member names of the Fields enum, read through Fn or ToString. The field
' list is built on the first read of DBFields and cached in m_DbFields. CreateTableConstraints and
' CreateForeignKeyConstraints expect a DataSet that already holds a table named TableName.
Option Strict On

Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition

	''' <summary>
	''' Each call returns a new properties object whose ActionClass list holds the single entry
	''' "StandardSetTemplate".
	''' </summary>
	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
		GetMetaProperties.ActionClass.Add("StandardSetTemplate")
	End Function

	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	''' <summary>
	''' Points m_DbFields at the new collection before filling it, so the cache and the return value
	''' are the same object. Calling this again replaces the cache with a fresh collection.
	''' </summary>
	Private Function GetFields() As Utilities.DBFieldCollection
		GetFields = New Utilities.DBFieldCollection
		m_DbFields = GetFields

		' The primary GUID is required and defaults to a newly generated guid.
		m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, Utilities.DbFieldDefault.NewGuid))
		' The parent key is required and uses a blank default. It is also made unique in
		' CreateTableConstraints, so each template can have at most one row here.
		m_DbFields.Add(New Utilities.DBField(TableName, Fields.StandardSetTemplateCiscoPhoneGUID.ToString, True, GetType(Guid), 0, Utilities.DbFieldDefault.BlankField, _
			p_fieldDescription:="The related set template."))

		' The text settings are optional and limited to 64 characters, except
		' Device_Security_Profile, which allows 100.
		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Packet_Capture_Mode.ToString, False, GetType(String), 64, _
			p_fieldDescription:="Packet Capture Mode guid"))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Packet_Capture_Duration.ToString, False, GetType(String), 64, _
			p_fieldDescription:="Packet Capture Duration in Cisco."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.BLF_Presence_Group.ToString, False, GetType(String), 64, _
			p_fieldDescription:="Presence group in Cisco."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Sip_Dial_Rules.ToString, False, GetType(String), 64, _
			p_fieldDescription:="SIP dial rules in Cisco."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Mtp_Preferred_Originating_Codec.ToString, False, GetType(String), 64, _
			p_fieldDescription:="Preferred Originating Codec in Cisco."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Device_Security_Profile.ToString, False, GetType(String), 100, _
			p_fieldDescription:="Name for Standard Sets"))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Rerouting_Calling_Search_Space.ToString, False, GetType(String), 64, _
			p_fieldDescription:="Calling search space for Rerouting"))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Subscribe_Calling_Search_Space.ToString, False, GetType(String), 64, _
			p_fieldDescription:="Calling search space for Subscribe"))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Sip_Profile.ToString, False, GetType(String), 64, _
			p_fieldDescription:="SIP Profile in Cisco."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Digest_User.ToString, False, GetType(String), 64, _
			p_fieldDescription:="Digest User in Cisco."))

		' The Boolean flags, like the guid columns, pass 0 as their size.
		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Media_Termination_Point_Required.ToString, False, GetType(Boolean), 0, _
			p_fieldDescription:="Media_Termination_Point_Required in switch."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Unattended_Port.ToString, False, GetType(Boolean), 0, _
			p_fieldDescription:="Unattended_Port in switch."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.RFC2833_Disabled.ToString, False, GetType(Boolean), 0, _
			p_fieldDescription:="RFC2833_Disabled in switch."))

		m_DbFields.Add(New Utilities.DBField(TableName, Fields.Require_Dtmf_Reception.ToString, False, GetType(Boolean), 0, _
			p_fieldDescription:="Require_Dtmf_Reception in switch."))

	End Function

	''' <summary>
	''' Builds a new dropdown manager from DirectoryLine.Publish_Options on every call.
	''' </summary>
	Public Shared Function PublishStatusDropDown() As Utilities.DBField.DropdownManagerClass
		Return New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
	End Function


	Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' Builds the field list lazily on first access, so callers never see Nothing.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If

			Return m_DbFields
		End Get
	End Property

	''' <summary>
	''' Both unique constraints assume dsNew already contains the table looked up by TableName.
	''' </summary>
	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.StandardSetTemplateCiscoPhoneGUID))
	End Sub

	Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Relates the parent key to StandardSetTemplateCiscoPhone, passing Cascade for both rules
		' the call takes.
		StandardSetTemplateCiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateCiscoPhoneGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
	End Sub

	''' <summary>
	''' No indexes are created for this table.
	''' </summary>
	Public Sub CreateIndexes(ByVal dsnew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	''' <summary>
	''' Looks up the field by its enum name, so Me(Fields.Sip_Profile) returns the DBField named
	''' "Sip_Profile".
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' With IncludeTableInName set, Fields.Digest_User gives TableName followed by ".Digest_User".
	''' </summary>
	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim result As String = WhichField.ToString
			If IncludeTableInName Then result = TableName & "." & result
			Return result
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
    ''' Renaming a member renames the matching column, because every field and constraint takes its
    ''' name from ToString.
    ''' </summary>
    Public Enum Fields
        GUID
        StandardSetTemplateCiscoPhoneGUID
        Packet_Capture_Mode
        Packet_Capture_Duration
        BLF_Presence_Group
        Sip_Dial_Rules
        Mtp_Preferred_Originating_Codec
        Device_Security_Profile
        Rerouting_Calling_Search_Space
        Subscribe_Calling_Search_Space
        Sip_Profile
        Digest_User
        Media_Termination_Point_Required
        Unattended_Port
        RFC2833_Disabled
        Require_Dtmf_Reception
    End Enum
End Class
End Namespace
