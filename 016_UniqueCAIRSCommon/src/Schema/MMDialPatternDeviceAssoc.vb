' Defines the link table that pairs allowed dial patterns with line devices, one row per pairing.
' Its two Guid columns are tied by foreign keys to MMAllowedDialPattern and MMLineDevice through
' their RelateToGUID helpers. The pair is made unique, and a non-unique index serves reads by
' device. As in the sibling schema classes, DBFields caches the column list built by GetFields,
' and Fn and DBFieldItem map Fields members to column names and entries.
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
	Partial Public Class MMDialPatternDeviceAssoc
		Inherits Unique.CAIRS.Common.Schema.BaseMMTable
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
		
		Public Enum Fields
			DialPatternGUID
			LineDeviceGUID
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
				.Add(New DBField(TableName, MMDialPatternDeviceAssoc.Fields.DialPatternGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "The dialing pattern associated with the device."))
				.Add(New DBField(TableName, MMDialPatternDeviceAssoc.Fields.LineDeviceGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "The device associated with the dialing pattern."))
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
			' The constraint spans both columns together, so a pattern can link to many devices
			' and a device to many patterns, but a given pair can appear only once.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(MMDialPatternDeviceAssoc.Fields.DialPatternGUID), Fn(MMDialPatternDeviceAssoc.Fields.LineDeviceGUID))
		End Sub
		
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Rule.Cascade for both delete and update means that, in System.Data terms, deleting
			' or re-keying a dial pattern or line device carries through to its link rows here.
			MMAllowedDialPattern.RelateToGUID(dsNew, TableName, Fn(MMDialPatternDeviceAssoc.Fields.DialPatternGUID), Rule.Cascade, Rule.Cascade)
			MMLineDevice.RelateToGUID(dsNew, TableName, Fn(MMDialPatternDeviceAssoc.Fields.LineDeviceGUID), Rule.Cascade, Rule.Cascade)
		End Sub
		
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Keys the index on LineDeviceGUID and carries DialPatternGUID as an included field,
			' so a lookup by device can return its pattern GUIDs from the index alone.
			Dim indexArgs As New Unique.Utilities.ADOMod.BuildIndexArgs
			With indexArgs
				.Table = dsNew.Tables(TableName)
				.SetFieldsToIndex(Fn(MMDialPatternDeviceAssoc.Fields.LineDeviceGUID))
				.SetAdditionalIncludeFieldsInIndex(Fn(MMDialPatternDeviceAssoc.Fields.DialPatternGUID))
				CreateIndexNonUnique(indexArgs)
			End With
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
				Return "Associates dialing plans with the devices that those patterns can be dialed from."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' Unlike the other three schema classes here, this table reports itself as not
				' visible to users.
				Return False
			End Get
		End Property
	End Class
End Namespace
