' Describes one database table holding MLPP and confidential-access settings for a Cisco phone set
' template. GetFields defines its columns, including a Byte access mode whose choices come from a
' dropdown enum. The constraint methods then make each row unique per template and tie it to the
' parent template with cascading rules. DBFields caches the column list after the first read.
' DBFieldItem and Fn reach columns through the Fields enum text, so the names passed to GetFields
' must match those members.
#Region " Imports "

Imports Unique.Meta.DBSchema
Imports Unique.UtilityBase
Imports Unique.Utilities

#End Region

Namespace Schema
Partial Public Class StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Returns a newly built MetaSchemaProperties each time, with StandardSetTemplate as its one
    ''' action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim aA As MetaSchemaProperties

        aA = New MetaSchemaProperties

        aA.ActionClass.Add("StandardSetTemplate")
        Return aA

    End Function


#Region " Public Shared Members "

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection

		' Each name is taken from the Fields enum text, which keeps lookups through DBFieldItem
		' and Fn working. The GUID columns alone pass True as the third argument.
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.AllTypes))
		m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateCiscoPhoneGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.HasDefault, Nothing, Nothing, Nothing, "The related set template."))

		' The three MLPP values are free strings of up to 64 characters, with no dropdown
		' attached.
		m_DbFields.Add(New DBField(TableName, Fields.MLPP_Domain.ToString, False, GetType(String), 64, DbFieldDefault.HasDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
		m_DbFields.Add(New DBField(TableName, Fields.MLPP_Indication.ToString, False, GetType(String), 64, DbFieldDefault.HasDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
		m_DbFields.Add(New DBField(TableName, Fields.MLPP_Preemption.ToString, False, GetType(String), 64, DbFieldDefault.HasDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))

        ' The access mode is stored as a Byte, and its allowed values come from the
        ' NoneFixedVariable enum through the attached dropdown manager. The access level beside it
        ' is a plain string of up to 64 characters.
        m_DbFields.Add(New DBField(TableName, Fields.Confidential_Access_Mode.ToString, False, GetType(Byte), , DbFieldDefault.HasDefault, Nothing, Nothing, Nothing, "Confidential Access Mode.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.NoneFixedVariable))))
        m_DbFields.Add(New DBField(TableName, Fields.Confidential_Access_Level.ToString, False, GetType(String), 64, DbFieldDefault.HasDefault, Nothing, Nothing, Nothing, "Confidential Access Level in Cisco."))

		Return m_DbFields

    End Function

    ''' <summary>
    ''' Shared helper that returns a new dropdown over DirectoryLine.Publish_Options on every call.
    ''' </summary>
    Public Shared Function PublishStatusDropDown() As DBField.DropdownManagerClass
        Dim A As DBField.DropdownManagerClass

        A = New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))

        Return A
    End Function

#End Region

#Region " Public Shared Members Schema Ref "

    ''' <summary>
    ''' The first read runs GetFields; later reads return the same collection, so the list is built
    ''' once per instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            'THE construct is here to stop you from editing THE schema in running time !!
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

		' Both constraints cover one column each. The unique StandardSetTemplateCiscoPhoneGUID
		' allows only one MLPP and confidential-access row per phone template. dsNew must already
		' contain the table named TableName.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.Fields.GUID)})
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.Fields.StandardSetTemplateCiscoPhoneGUID)})

	End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Connects this table's StandardSetTemplateCiscoPhoneGUID to the parent template, with
        ' Cascade given for both rules.
        StandardSetTemplateCiscoPhone.RelateToGUID(dsNew, TableName, Fn(StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.Fields.StandardSetTemplateCiscoPhoneGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    ''' <summary>
    ''' Left empty, so this table gets no indexes here beyond the constraints above.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(WhichField As StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.Fields) As DBField
        Get
            ' Uses the enum member's text as the key. For example, MLPP_Domain finds the column
            ' named MLPP_Domain.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(WhichField As StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Get name of requested field
            Dim strName As String = WhichField.ToString
            ' With IncludeTableInName True, Fn(Fields.MLPP_Indication, True) gives TableName
            ' followed by ".MLPP_Indication"; otherwise it gives the bare name.
            If IncludeTableInName = True Then
                Return TableName & "." & strName
            Else
                Return strName
            End If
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
#End Region

End Class
End Namespace
