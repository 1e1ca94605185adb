' Defines SPMenuSecurity, the table that pairs a subscriber GUID with a menu key that subscriber
' may use. DBFields builds the columns through GetFields on first access and caches them, and Fn
' and DBFieldItem find them by Fields enum name. The constraint, foreign-key and index methods all
' read dsNew.Tables(TableName), so the table must be in the DataSet before any of them runs.
Option Explicit On
Option Strict On
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Public Class SPMenuSecurity : Implements IClsDatabaseSchema
	Implements IClsDataDefinition

	Public Const TblName As String = "SPMenuSecurity"

	Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim ret As New DBSchema.MetaSchemaProperties
		ret.ActionClass.Add("Subscribers")
		Return ret
	End Function

	'ADD this line to the schema objects
	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return SPMenuSecurity.TblName
		End Get
	End Property

	Public Enum Fields
		GUID
		SubscriberGUID
		MenuKey
	End Enum

    ''' <summary>
    ''' This width equals SPMenuManagementGlobal.MENUKEYLENGTH, so any key stored in that table also
    ''' fits here.
    ''' </summary>
    Public Const MENUKEYLENGTH As Integer = 50

    Private m_DbFields As DBFieldCollection
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Unspecified))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, True, GetType(Guid), , DbFieldDefault.Required, , , , "The TCO that has access to the related menu."))
        m_DbFields.Add(New DBField(TableName, Fields.MenuKey.ToString, True, GetType(String), MENUKEYLENGTH, DbFieldDefault.Required, , , , "The menu key that is accessible to the related TCO."))
        Return m_DbFields
    End Function

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The column list is built once per instance, on the first read, and reused after
			' that.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.GUID)})
        ' This is a composite constraint: one subscriber can hold a given MenuKey only once, but
        ' the same key may appear for many subscribers.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.SubscriberGUID), Me.Fn(Fields.MenuKey)})
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade, so these access rows follow changes made to the
        ' SubscriberMain row they reference.
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.Cascade, Rule.Cascade)
	End Sub
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        ' Indexes SubscriberGUID on its own, without uniqueness, because one subscriber normally
        ' has many rows here.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Me.Fn(Fields.SubscriberGUID)})
    End Sub
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			' The enum name is the column name; Fn(Fields.SubscriberGUID, True) gives
			' "SPMenuSecurity.SubscriberGUID".
			Dim ret As String = WhichField.ToString
			If IncludeTableInName = True Then
				ret = TableName & "." & ret
			End If
			Return ret
		End Get
	End Property
    ReadOnly Property Description As String
        Get
            Return "Sets the Menu Access Privileges for each subscriber."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
