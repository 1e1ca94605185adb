' Defines a view that selects every column of the ConfiguredSetDataSync rows whose
' NumberPlanListingGUID is null; the sibling ConfSetSync views all require that column to be set.
' Its field list is the shared ConfiguredSetDataSync field set, cached in m_DbFields. It reads no
' other view, so it declares no dependent views.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

	''' <summary>
	''' Find all ConfiguredSetDataSync lines where
	'''     - (NumberPlanListingGUID is null) = Non-line sets
	''' </summary>
	Partial Public Class ConfSetSyncNonLines
		Implements IClsDatabaseView, IClsDataDefinition
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("SetManagement")
			Return props
		End Function
		''' <summary>
		''' Uses the same field set as the other ConfSetSync views, since each selects table.* from
		''' the same table.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Return GetConfiguredSetDataSyncingFields()
		End Function
		''' <summary>
		''' Create view query text
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim sql As New Text.StringBuilder(1024)
				Dim config As New ConfiguredSetDataSync
				Dim sWC As New Switch
				Dim ssbs As New SetTypeBySwitchType
				Dim ssT As New SetType
				Dim sVB As New SetTypeVirtualButton
				Dim sLNPGUID = config.TableName & "." & SetMain.Fields.SwitchGUID.ToString
				Dim sLSTGUID = config.TableName & "." & SetMain.Fields.SetTypeGUID.ToString
				Dim sLBN = config.TableName & "." & SetButton.Fields.Button_Number.ToString
				Dim sLNPLGUID = config.TableName & "." & DirectoryLine.Fields.NumberPlanListingGUID.ToString
				Dim sLPDLGUID = config.TableName & "." & DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString

				' Produces "SELECT table.* FROM table WHERE (table.NumberPlanListingGUID IS
				' NULL)", with the column qualified by the table name.
				sql.Append("SELECT " & config.TableName & ".* ")
				sql.Append("FROM " & config.TableName & " WHERE (")

				sql.Append(sLNPLGUID & " IS NULL)")

				Return sql.ToString
			End Get
		End Property
		''' <summary>
		''' Unique view name
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
		''' <summary>
		''' DB Fields
		''' </summary>
		Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' Built on first access and reused while m_DbFields holds it.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
	End Class
End Class
End Namespace
