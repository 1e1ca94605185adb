' Defines the view of ConfiguredSetDataSync rows that have a NumberPlanListingGUID, no
' PrimaryDirectoryLineListingGUID, a button above the lowest virtual button of their set type on
' their switch's type, and a port that already has a row in ConfSetSyncPrimaryKeyApp. It reuses
' that view's join chain, but flips the button test to greater-than and adds a PortGUID subquery.
' Because the SQL reads ConfSetSyncPrimaryKeyApp, DependentViews reports it.
' ConfSetSyncOtherPrimaryApp and ConfSetSyncOtherLines in turn exclude this view's rows.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

	''' <summary>
	''' Find all ConfiguredSetDataSync lines where
	'''     - (NumberPlanListingGUID is not null) AND
	'''     - (PrimaryDirectoryLineListingGUID is null) AND PortGUID ExistsIN (SELECT PortGUID FROM ConfSetSyncPrimaryKeyApp)
	''' </summary>
	Partial Public Class ConfSetSyncPrimaryAppExisting
		Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews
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
				Dim sLNPGUID = config.TableName & "." & SetMain.Fields.SwitchGUID.ToString
				Dim sLSTGUID = config.TableName & "." & SetMain.Fields.SetTypeGUID.ToString
				Dim sLBN = config.TableName & "." & SetButton.Fields.Button_Number.ToString
				Dim sLNPLGUID = config.TableName & "." & DirectoryLine.Fields.NumberPlanListingGUID.ToString
				Dim sLPDLGUID = config.TableName & "." & DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString
				' This port column is added beyond the shared locals and is used by the IN
				' subquery at the end.
				Dim sLPGUID = config.TableName & "." & SetMain.Fields.PortGUID.ToString

				' Inner joins drop rows that lack a switch, set type or switch-type pairing; those
				' rows can reach ConfSetSyncOtherPrimaryApp instead.
				sql.Append("SELECT " & config.TableName & ".* ")
				sql.Append("FROM " & config.TableName & INNERJOIN & sWC.TableName)
				sql.Append([ON] & sLNPGUID & EQUAL & sWC.Fn(Switch.Fields.GUID, True) & INNERJOIN)
				sql.Append(ssT.TableName & [ON] & sLSTGUID & EQUAL & ssT.Fn(SetType.Fields.GUID, True))
				sql.Append(INNERJOIN & ssbs.TableName & " ON (" & sWC.Fn(Switch.Fields.Switch_Type, True))
				sql.Append(EQUAL & ssbs.Fn(SetTypeBySwitchType.Fields.SwitchType, True) & [AND])
				sql.Append(ssT.Fn(SetType.Fields.GUID, True) & EQUAL & ssbs.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))
				sql.Append(") INNER JOIN (SELECT " & sVB.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) & ", min(")
				sql.Append(sVB.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False) & ") AS ")
				sql.Append(sVB.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False) & FROM & sVB.TableName)
				sql.Append(GROUPBY & sVB.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) & ") l")
				sql.Append(" ON (" & ssbs.Fn(SetTypeBySwitchType.Fields.GUID, True) & " = l.")
				sql.Append(sVB.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) & [AND])
				' The test is greater-than rather than equality. With virtual buttons 1, 2 and 5
				' the minimum is 1, so rows on buttons 2 and 5 match here, while a row on button 1
				' belongs to ConfSetSyncPrimaryKeyApp.
				sql.Append(sLBN & " > " & "l." & sVB.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False) & ") WHERE (")

				sql.Append(sLNPLGUID & " IS NOT NULL AND ")
				' The subquery names ConfSetSyncPrimaryKeyApp by a literal string rather than
				' through its ViewName, so renaming that view means changing this text too. The
				' final two parentheses close both the IN list and the WHERE group.
				sql.Append(sLPDLGUID & " IS NULL AND " & sLPGUID & " IN (")
				sql.Append("SELECT " & SetMain.Fields.PortGUID.ToString & " FROM ConfSetSyncPrimaryKeyApp))")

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
		''' <summary>
		''' Dependent views
		''' </summary>
		Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
			Dim l As New List(Of IClsDatabaseView)
			l.Add(New ConfSetSyncPrimaryKeyApp)
			Return l
		End Function
	End Class
End Class
End Namespace
