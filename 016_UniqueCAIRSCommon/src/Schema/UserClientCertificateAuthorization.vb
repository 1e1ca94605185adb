' Defines the table used to authorize clients by certificate for a named application. It stores
' the certificate's subject names, serial number, status and raw bytes. Column definitions are
' built on the first read of DBFields and cached, while Fn and the default property resolve names
' from the Fields enum. Besides a unique GUID, the table gets a non-unique index for lookups by
' serial number and application.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Utility = Unique.CAIRS.Common.Schema.Helpers.Utility
Imports Display = Unique.CAIRS.Common.Display

Namespace Schema
	Partial Public Class UserClientCertificateAuthorization
		Inherits BaseSecurityTable
		Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' GetFields and Fn both use the member names as column names, so the names here must stay
		''' in step with both.
		''' </summary>
		Public Enum Fields
			GUID
			ApplicationName
			SubjectName
			SubjectAlternativeName
			SerialNumber
			Status
			CertificateBytes
		End Enum

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim pd As New MetaSchemaProperties
			pd.ActionClass.Add("Users")
			Return pd
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

			m_DbFields.Add(New DBField(TableName, Fields.ApplicationName.ToString, True, GetType(String), 256, DbFieldDefault.Blank,,,, "The name of the application that the credentials relate to."))

			m_DbFields.Add(New DBField(TableName, Fields.SubjectName.ToString, True, GetType(String), , DbFieldDefault.Blank,,,, "The Subject Name as it appears on the certificate."))

			m_DbFields.Add(New DBField(TableName, Fields.SubjectAlternativeName.ToString, False, GetType(String), , DbFieldDefault.Blank,,,, "The Subject Alternative Name as it appears on the certificate.  This field usually contains the email address in the following format:  RFC822 Name=emailAddress@example.com"))

			m_DbFields.Add(New DBField(TableName, Fields.SerialNumber.ToString, True, GetType(String), 128, DbFieldDefault.Blank,,,, "The serial number on the client certificate.  This is not guaranteed to be unique, but speeds up the lookup process because it is probably unique."))

			' Status is stored as a Byte, and its choices are the values of the
			' UserCertificate.UserStatus enum, supplied through an enum dropdown manager.
			m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, True, GetType(Byte), , DbFieldDefault.Blank, , , , "The status of this user.  Based on an enum.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.UserCertificate.UserStatus)))

			' Kept as binary so the stored certificate can be compared byte for byte with the one
			' a client presents.
			m_DbFields.Add(New DBField(TableName, Fields.CertificateBytes.ToString, True, GetType(SqlTypes.SqlBinary), , DbFieldDefault.Blank,,,, "The actual certificate.  This information can be compared to an incoming certificate to verify a match."))

			Return m_DbFields
		End Function

		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		End Sub

		''' <summary>
		''' SerialNumber leads the key and ApplicationName follows, which suits a lookup by serial
		''' number and then application. Serial numbers may repeat, so the index is not unique.
		''' CertificateBytes is added as an included column, so a match can be checked from the
		''' index itself.
		''' </summary>
		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			Dim args As New ADOMod.BuildIndexArgs()
			args.Table = dsNew.Tables(TableName)
			args.SetFieldsToIndex(Fn(Fields.SerialNumber), Fn(Fields.ApplicationName))
			args.SetAdditionalIncludeFieldsInIndex(Fn(Fields.CertificateBytes))
			ADOMod.CreateIndexNonUnique(args)
		End Sub


		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim ret As String = WhichField.ToString
				If IncludeTableInName Then ret = TableName & "." & ret
				Return ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Used to authorize clients in applications that use client certificates."
			End Get
		End Property

		''' <summary>
		''' Returns False, while the other two tables here return True.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

	End Class

End Namespace
