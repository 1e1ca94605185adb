' Describes SPSubMenuManagement, which stores portal sub menu entries: display name, global report
' key, package type, visibility, the parent main menu key, an external integration key and a sort
' position. DBFields creates the column list on first use and caches it. DBFieldItem and Fn find
' columns by Fields enum name, so the enum members and the names given to DBField must stay
' identical. Only the GUID column gets a table constraint, and no foreign key or index is
' declared.
Option Explicit On
Option Strict On
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Public Class SPSubMenuManagement : Implements IClsDatabaseSchema
	Implements IClsDataDefinition

	Public Const TblName As String = "SPSubMenuManagement"

	Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim ret As New DBSchema.MetaSchemaProperties
		ret.ActionClass.Add("Subscribers")
		Return ret
	End Function

	'ADD this line to the schema objects
	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return SPSubMenuManagement.TblName
		End Get
	End Property

	Public Enum Fields
		GUID
		PortalMenuName
        GlobalReportKey
        PackageType
		VisibleOnPortal
		MainMenuKey
		ExternalIntegrationKey
		SortPosition
	End Enum

    ''' <summary>
    ''' GlobalReportKey uses ReportKeyLength and PortalMenuName uses PortalMenuNameLength; the other
    ''' string widths below are written as literal numbers.
    ''' </summary>
    Public Const ReportKeyLength As Integer = 150
    Public Const PortalMenuNameLength As Integer = 100

	Private m_DbFields As DBFieldCollection
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Unspecified))
		m_DbFields.Add(New DBField(TableName, Fields.PortalMenuName.ToString, True, GetType(String), PortalMenuNameLength, DbFieldDefault.Required, , , , "The Custom Name of this sub menu as seen by Subscribers on the portal"))
        ' The third argument is False here and for ExternalIntegrationKey, while every other
        ' column in this table passes True.
        m_DbFields.Add(New DBField(TableName, Fields.GlobalReportKey.ToString, False, GetType(String), ReportKeyLength, DbFieldDefault.Required, , , , "The key to the Global Report used to load this menu"))
        m_DbFields.Add(New DBField(TableName, Fields.PackageType.ToString, True, GetType(Integer), , DbFieldDefault.Required, , , , "The package type used by the portal to decide which Actions to display to the end user when this is selected."))
        m_DbFields.Add(New DBField(TableName, Fields.VisibleOnPortal.ToString, True, GetType(Boolean), , DbFieldDefault.Required, , , , "If true this is visible on the portal.  Default is true. "))
        ' Width 50 matches MENUKEYLENGTH in SPMenuManagementGlobal, but
        ' CreateForeignKeyConstraints here declares no link from MainMenuKey to that table.
        m_DbFields.Add(New DBField(TableName, Fields.MainMenuKey.ToString, True, GetType(String), 50, DbFieldDefault.Required, , , , "The menu key that is accessible to the related TCO."))
        m_DbFields.Add(New DBField(TableName, Fields.ExternalIntegrationKey.ToString, False, GetType(String), 255, DbFieldDefault.Required, , , , "The key used to tie available menus built in Cairs.net to this specific menu in the portal.")) 'default to not required for the page that allows these to be added.
		' Nothing constrains positions to be unique, so two sub menus can share a SortPosition.
		m_DbFields.Add(New DBField(TableName, Fields.SortPosition.ToString, True, GetType(Integer), , DbFieldDefault.IntegerDefault, , , , "Defines the sort order of the sub menu items."))
		Return m_DbFields
	End Function

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The column list is built once per instance, on the first read.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' GUID is the only constrained column, so several rows may share a MainMenuKey or a
        ' PortalMenuName; dsNew must already contain this table.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.GUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

	End Sub
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	Return
    End Sub


	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			' The enum name is the column name; Fn(Fields.SortPosition, True) gives
			' "SPSubMenuManagement.SortPosition".
			Dim ret As String = WhichField.ToString
			If IncludeTableInName = True Then
				ret = TableName & "." & ret
			End If
			Return ret
		End Get
	End Property
    ReadOnly Property Description As String
        Get
            Return "Holds the configuration for Sub menu items that are tied to Global Reports in Subscriber Portal"
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
