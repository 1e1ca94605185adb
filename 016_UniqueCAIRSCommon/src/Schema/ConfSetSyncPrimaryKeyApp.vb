' Defines the view of ConfiguredSetDataSync rows that have a NumberPlanListingGUID but no
' PrimaryDirectoryLineListingGUID and sit on the lowest virtual button of their set type on their
' switch's type. Each row joins to its switch, its set type, their SetTypeBySwitchType pairing and
' a grouped minimum of SetTypeVirtualButton numbers, and the query then filters on the two GUID
' columns. ConfSetSyncPrimaryAppExisting, ConfSetSyncOtherPrimaryApp and ConfSetSyncOtherLines
' read this view by name, so it must exist before they are created.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

	''' <summary>
	''' Find all ConfiguredSetDataSync lines where
	'''     - (NumberPlanListingGUID is not null) AND
	'''     - (PrimaryDirectoryLineListingGUID is null)
	''' </summary>
	Partial Public Class ConfSetSyncPrimaryKeyApp
		Implements IClsDatabaseView, IClsDataDefinition
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("SetManagement")
			Return props
		End Function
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
				' These are table-qualified column names on ConfiguredSetDataSync. The field enums
				' of SetMain, SetButton and DirectoryLine are used only for their names, so those
				' names must match this table's columns.
				Dim sLNPGUID = config.TableName & "." & SetMain.Fields.SwitchGUID.ToString
				Dim sLSTGUID = config.TableName & "." & SetMain.Fields.SetTypeGUID.ToString
				Dim sLBN = config.TableName & "." & SetButton.Fields.Button_Number.ToString
				Dim sLNPLGUID = config.TableName & "." & DirectoryLine.Fields.NumberPlanListingGUID.ToString
				Dim sLPDLGUID = config.TableName & "." & DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString

				sql.Append("SELECT " & config.TableName & ".* ")
				sql.Append("FROM " & config.TableName & INNERJOIN & sWC.TableName)
				sql.Append([ON] & sLNPGUID & EQUAL & sWC.Fn(Switch.Fields.GUID, True) & INNERJOIN)
				sql.Append(ssT.TableName & [ON] & sLSTGUID & EQUAL & ssT.Fn(SetType.Fields.GUID, True))
				sql.Append(INNERJOIN & ssbs.TableName & " ON (" & sWC.Fn(Switch.Fields.Switch_Type, True))
				sql.Append(EQUAL & ssbs.Fn(SetTypeBySwitchType.Fields.SwitchType, True) & [AND])
				sql.Append(ssT.Fn(SetType.Fields.GUID, True) & EQUAL & ssbs.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))
				' Subquery l gives, for each SetTypeBySwitchTypeGUID, the minimum
				' Virtual_Button_Number, aliased back to the same column name so the join can
				' refer to l.Virtual_Button_Number. For example, buttons 2 and 5 give 2: a row
				' with Button_Number 2 is kept and a row with 5 is not.
				sql.Append(") INNER JOIN (SELECT " & sVB.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) & ", min(")
				sql.Append(sVB.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False) & ") AS ")
				sql.Append(sVB.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False) & FROM & sVB.TableName)
				sql.Append(GROUPBY & sVB.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) & ") l")
				sql.Append(" ON (" & ssbs.Fn(SetTypeBySwitchType.Fields.GUID, True) & " = l.")
				sql.Append(sVB.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) & [AND])
				sql.Append(sLBN & " = " & "l." & sVB.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False) & ") WHERE (")

				sql.Append(sLNPLGUID & " IS NOT NULL AND ")
				sql.Append(sLPDLGUID & " IS NULL)")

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
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
	End Class
End Class
End Namespace
