' Describes a database view listing the general tasks linked to preventive maintenance jobs, with
' names from the related site, task type, task status, organization and subscriber tables.
' GetFields maps each source column to an output name taken from the Fields enum.
' CreateViewSelectQueryText turns that list into a SELECT clause and then appends FROM and the
' joins. ViewFields caches the list in m_DbFields on first use, and ViewFieldItem and the select
' text read it from there. GetMetaProperties attaches the "WorkOrder" action class to the view's
' metadata.
Imports Unique.CoreBase.Root.COREBASE
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.CAIRS.Common.LNM.DAOs

Namespace Schema
	Partial Public Class View

		''' <summary>
		''' Defines the view
		''' </summary>
		Partial Public Class PreventiveMaintenanceJobGenTask
			Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Nothing needs setting up here: the field cache is filled on first use through
			''' ViewFields.
			''' </summary>
			Public Sub New()
			End Sub

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			Public Shared ReadOnly Property ViewNameShared As String
				Get
					Return "PreventiveMaintenanceJobGenTask"
				End Get
			End Property

			''' <summary>
			''' Builds a new metadata object on each call and adds "WorkOrder" to its ActionClass
			''' list, so callers never share or alter one another's copy.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim newMeta As New Meta.DBSchema.MetaSchemaProperties
				newMeta.ActionClass.Add("WorkOrder")
				Return newMeta
			End Function

#Region " Data Views "

			''' <summary>
			''' Builds a new collection on every call, so callers go through ViewFields to reuse the
			''' cached one. Each alias is a Fields member name, which ViewFieldItem uses as its
			''' lookup key.
			''' </summary>
			Private Function GetFields() As DBFieldCollection

				Dim schema As New QuerySchema
				Dim coll As New DBFieldCollection

				'---------------------------------
				' assoc
				'---------------------------------
				coll.Add(schema.schAssoc.DBFieldItem(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GeneralTaskGuid), Fields.GUID.ToString)
				' The general task key from the association, added just above, is exposed as GUID,
				' making the task's key the view's row key. The job key keeps its own name.
				coll.Add(schema.schAssoc.DBFieldItem(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString)
				coll.Add(schema.schSite.DBFieldItem(Site.Fields.Site), Fields.Site.ToString)

				coll.Add(schema.schOrg.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)

				' The task type and task status columns come from lookup tables, so they show
				' names rather than the GUIDs stored on the task.
				coll.Add(schema.schType.DBFieldItem(GeneralTaskType.Fields.General_Task_Type), Fields.TaskType.ToString)
				coll.Add(schema.schStatus.DBFieldItem(GeneralTaskStatus.Fields.General_Task_Status), Fields.TaskStatus.ToString)

				coll.Add(schema.schSub.DBFieldItem(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString)
				coll.Add(schema.schSub.DBFieldItem(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString)

				' These columns come from schTask, the driving table of the joins, so they are
				' filled on every row. The site, type, status, organization and subscriber columns
				' are null when the task's reference matches no row.
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Task_Name), Fields.Task_Name.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Priority_Number), Fields.Priority_Number.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Task_Subject), Fields.Task_Subject.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Open_Date), Fields.Open_Date.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Due_Date), Fields.Due_Date.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Close_Date), Fields.Close_Date.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Estimated_Hours_To_Complete), Fields.Estimated_Hours_To_Complete.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Estimated_Days_To_Complete), Fields.Estimated_Days_To_Complete.ToString)

				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_1), Fields.General_Task_Misc_1.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_2), Fields.General_Task_Misc_2.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_3), Fields.General_Task_Misc_3.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_4), Fields.General_Task_Misc_4.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_5), Fields.General_Task_Misc_5.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Task_Description), Fields.Task_Description.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Vendor_Award_Date), Fields.Vendor_Award_Date.ToString)
				coll.Add(schema.schTask.DBFieldItem(GeneralTaskMain.Fields.Delivery_Date), Fields.Delivery_Date.ToString)
				Return coll

			End Function

			''' <summary>
			''' Rebuilds the full query text on each read from the cached field list and a new
			''' QuerySchema.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get

					Dim schema As New QuerySchema
					Dim mSB As New System.Text.StringBuilder(1024)

					' The output is the select clause, then the FROM text, then the joins. mSJ
					' writes into this same StringBuilder, so every join must be added before
					' ToString.
					mSB.Append(CreateSelectClause(ViewFields, databaseType))
					mSB.Append(FROM)
					' The inner join that follows keeps only tasks that have an association row,
					' giving one view row per task and job pair. A task linked to two jobs appears
					' twice.
					Dim mSJ As New DAOSqlJoin(mSB)

					'---------------------------------
					' assoc
					'---------------------------------
					mSJ.AddInnerJoin(schema.schTask.TableName, schema.schTask.Fn(GeneralTaskMain.Fields.GUID), schema.schAssoc.TableName, schema.schAssoc.Fn(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GeneralTaskGuid), True)
					' Left outer joins keep the task row when a reference GUID is empty or matches
					' nothing. Making any of them an inner join would remove such tasks from the
					' view.
					mSJ.AddLeftOuterJoin(schema.schTask.TableName, schema.schTask.Fn(GeneralTaskMain.Fields.SiteGUID), schema.schSite.TableName, schema.schSite.Fn(Site.Fields.GUID))

					mSJ.AddLeftOuterJoin(schema.schTask.TableName, schema.schTask.Fn(GeneralTaskMain.Fields.TaskTypeGUID), schema.schType.TableName, schema.schType.Fn(GeneralTaskType.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schTask.TableName, schema.schTask.Fn(GeneralTaskMain.Fields.TaskStatusGUID), schema.schStatus.TableName, schema.schStatus.Fn(GeneralTaskStatus.Fields.GUID))

					mSJ.AddLeftOuterJoin(schema.schTask.TableName, schema.schTask.Fn(GeneralTaskMain.Fields.OrganizationGUID), schema.schOrg.TableName, schema.schOrg.Fn(OrgData.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schTask.TableName, schema.schTask.Fn(GeneralTaskMain.Fields.SubscriberGUID), schema.schSub.TableName, schema.schSub.Fn(SubscriberMain.Fields.GUID))

					Return mSB.ToString

				End Get
			End Property

			''' <summary>
			''' Example: Fn(Fields.Due_Date, True) returns
			''' "PreventiveMaintenanceJobGenTask.Due_Date", and with the flag False it returns
			''' "Due_Date".
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return ViewNameShared & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Lazily filled cache of the field collection, shared by ViewFields, ViewFieldItem and
			''' the select text.
			''' </summary>
			Private m_DbFields As DBFieldCollection

			''' <summary>
			''' The first read runs GetFields and stores the result. Later reads hand back that same
			''' collection, so changes made to it are seen by all later users of this instance.
			''' </summary>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Looks up by the enum member's name, matching the alias registered in GetFields, and
			''' fills the cache through ViewFields if it is still empty.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			'Public fields enumeration
			Public Enum Fields
				GUID
				PreventiveMaintenanceJobGUID

				Site
				Organization_Name
				TaskType
				TaskStatus
				Task_Name
				Priority_Number
				Task_Subject
				Open_Date
				Due_Date
				Close_Date

				Estimated_Hours_To_Complete
				Estimated_Days_To_Complete

				General_Task_Misc_1
				General_Task_Misc_2
				General_Task_Misc_3
				General_Task_Misc_4
				General_Task_Misc_5

				Task_Description
				First_Name
				Last_Name
				Vendor_Award_Date
				Delivery_Date

			End Enum

#End Region


		End Class
	End Class
End Namespace
