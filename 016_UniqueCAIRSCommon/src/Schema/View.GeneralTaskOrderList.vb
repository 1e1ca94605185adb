#Region "IMPORTS"
Imports Newtonsoft.Json
Imports System.Text
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root
#End Region

Namespace Schema

    Partial Public Class View

#Region "General Task Orders list view"
        ''' <summary>
        ''' This class defines a view for GeneralTaskOrderList.
        ''' Details about its use is in this view's control class GeneralTaskOrderList.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class GeneralTaskOrderList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Defines this view's field names.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As GeneralTaskOrderList.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' With the view prefix, Fields.Task_Name gives
                        ' "GeneralTaskOrderList.Task_Name". Without it, the result is just
                        ' "Task_Name", which is the form the field collection is keyed by.
                        Return GetType(GeneralTaskOrderList).Name & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Defines this view's Select clause.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' 1024 is only the starting capacity. The builder grows if the select text
                    ' runs longer.
                    Dim sql As New StringBuilder(1024)
                    ' The select clause is built from ViewFields, so every table that GetFields
                    ' reads a column from must also be joined below. Adding a field from a new
                    ' table means adding its join here as well.
                    sql.Append(CreateSelectClause(ViewFields, databaseType))
                    ' FROM is appended before the joins because DAOSqlJoin writes its join text
                    ' into this same builder.
                    sql.Append(FROM)

                    ' This schema instance is separate from the one in GetFields. Table names here
                    ' and field sources there must still refer to the same tables.
                    Dim fullSchema As New QuerySchema
                    ' Every join is a left outer join, so a task with no site, type, status or
                    ' organization still appears, with those name columns null. A task with
                    ' several rows in the Related Records table appears once per related order. A
                    ' task with none appears once, with every order column null. Keep the joins in
                    ' this order: Related must come before Orders Main, and Orders Main before
                    ' Order Category, because each of those joins starts from the table joined
                    ' just before it.
                    With New DAOSqlJoin(sql)
                        'Join in the SITE table so that the SITE name can be loaded
                        .AddLeftOuterJoin(fullSchema.Main.TableName, fullSchema.Main.Fn(GeneralTaskMain.Fields.SiteGUID), fullSchema.Site.TableName, fullSchema.Site.Fn(Site.Fields.GUID), True)
                        'Join in the Task Type table so that the Task TYPE name can be loaded
                        .AddLeftOuterJoin(fullSchema.Main.TableName, fullSchema.Main.Fn(GeneralTaskMain.Fields.TaskTypeGUID), fullSchema.Type.TableName, fullSchema.Type.Fn(GeneralTaskType.Fields.GUID))
                        'Join in the Task STATUS table so that the Task STATUS name can be loaded
                        .AddLeftOuterJoin(fullSchema.Main.TableName, fullSchema.Main.Fn(GeneralTaskMain.Fields.TaskStatusGUID), fullSchema.Status.TableName, fullSchema.Status.Fn(GeneralTaskStatus.Fields.GUID))
                        'Join in the Organization table so that the company/bureau ? name can be loaded
                        .AddLeftOuterJoin(fullSchema.Main.TableName, fullSchema.Main.Fn(GeneralTaskMain.Fields.OrganizationGUID), fullSchema.Org.TableName, fullSchema.Org.Fn(OrgData.Fields.GUID))

                        'Join in the Related Records table to move from Tasks to Orders
                        .AddLeftOuterJoin(fullSchema.Main.TableName, fullSchema.Main.Fn(GeneralTaskMain.Fields.GUID), fullSchema.Related.TableName, fullSchema.Related.Fn(WorkOrderRelatedRecords.Fields.RecordGUID))
                        'Join in the Orders Main table to get the related to orders
                        .AddLeftOuterJoin(fullSchema.Related.TableName, fullSchema.Related.Fn(WorkOrderRelatedRecords.Fields.OrderGUID), fullSchema.OrderMain.TableName, fullSchema.OrderMain.Fn(WorkOrderMain.Fields.GUID))
                        'Join in the Order Category table so that the ORDER category name can be loaded
                        .AddLeftOuterJoin(fullSchema.OrderMain.TableName, fullSchema.OrderMain.Fn(WorkOrderMain.Fields.WorkOrderCategoryGUID), fullSchema.OrderCategory.TableName, fullSchema.OrderCategory.Fn(WorkOrderCategory.Fields.GUID))
                    End With

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Defines this view's schema fields.
            ''' </summary>
            ''' <remarks></remarks>
            Private Function GetFields() As DBFieldCollection
                Dim fullSchema As New QuerySchema
                Dim retFields As New DBFieldCollection
                With fullSchema

                    'Base the output on the GENERAL TASK MAIN
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.GUID), Fn(GeneralTaskOrderList.Fields.GUID))
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Task_Name), Fn(GeneralTaskOrderList.Fields.Task_Name))
                    'Add the SITE GUID column without a database relationship so it doesn't autojoin to SITE DATABASE
                    retFields.AddWithoutRelationship(.Main.DBFieldItem(GeneralTaskMain.Fields.SiteGUID), Fn(GeneralTaskOrderList.Fields.SiteGUID))

                    'Join in the SITE table so that the SITE name can be loaded
                    retFields.Add(fullSchema.Site.DBFieldItem(Site.Fields.Site), Fn(GeneralTaskOrderList.Fields.Site))

                    'Join in the Related Records table to load related ORDERS OR TROUBLES
                    retFields.Add(fullSchema.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Number), Fn(GeneralTaskOrderList.Fields.Order_or_Ticket))
                    'Join in the Orders Main table to get the related to order/trouble data
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Alternate_Order_Number), Fn(GeneralTaskOrderList.Fields.Alternate_Order_Number))
                    ' Orders and trouble tickets both come from WorkOrderMain, and Order_or_Ticket
                    ' holds Order_Number for either one. This flag is the only column that tells
                    ' them apart. All order columns are null when the task has no related record.
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.IsTroubleTicket), Fn(GeneralTaskOrderList.Fields.Is_Trouble_Ticket))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Open_Date), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Open_Date))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Due_Date), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Due_Date))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Close_Date), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Close_Date))

                    'Join in the Order Category table so that the ORDER category name can be loaded
                    retFields.Add(.OrderCategory.DBFieldItem(WorkOrderCategory.Fields.Work_Order_Category), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Category))
                    ' This column carries the subscriber GUID value itself, under the view name
                    ' Order_Trouble_Portal_Request.
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Portal_Created_By_Subscriber_GUID), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Portal_Request))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Description), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Description))

                    'Add the custom ORDER fields into the view
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_1), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_1))
                    ' These custom order columns are null for tasks with no related order, because
                    ' of the left outer joins.
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_2), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_2))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_3), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_3))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_4), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_4))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_5), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_5))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_6), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_6))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_7), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_7))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_8), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_8))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_9), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_9))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_10), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_10))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_11), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_11))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_12), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_12))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_13), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_13))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_14), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_14))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_15), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_15))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_16), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_16))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_17), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_17))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_18), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_18))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_19), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_19))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_20), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_20))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_21), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_21))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_22), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_22))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_23), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_23))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_24), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_24))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_25), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_25))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_26), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_26))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_27), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_27))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_28), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_28))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_29), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_29))
                    retFields.Add(.OrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Trouble_Misc_30), Fn(GeneralTaskOrderList.Fields.Order_Trouble_Misc_30))


                    'Add the PRIORITY NUMBER and SUBJECT fields from the GENERAL TASK Main table.
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Priority_Number), Fn(GeneralTaskOrderList.Fields.Priority_Number))
                    ' Priority and subject come from the task itself, not from the related order.
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Task_Subject), Fn(GeneralTaskOrderList.Fields.Task_Subject))

                    'Join in the OPEN, DUE and CLOSE dates from the GENERAL TASK Main table.
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Open_Date), Fn(GeneralTaskOrderList.Fields.Open_Date))
                    ' These task dates are separate from the Order_Trouble open, due and close
                    ' dates above, which come from the related order.
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Due_Date), Fn(GeneralTaskOrderList.Fields.Due_Date))
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Close_Date), Fn(GeneralTaskOrderList.Fields.Close_Date))

                    'Join in the Task Type table so that the TASK type name can be loaded
                    retFields.Add(fullSchema.Type.DBFieldItem(GeneralTaskType.Fields.General_Task_Type), Fn(GeneralTaskOrderList.Fields.General_Task_Type))
                    'Join in the Task Status table so that the TASK status name can be loaded
                    retFields.Add(fullSchema.Status.DBFieldItem(GeneralTaskStatus.Fields.General_Task_Status), Fn(GeneralTaskOrderList.Fields.General_Task_Status))
                    'Join in the Estimated Hours field from the TASK MAIN
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Estimated_Hours_To_Complete), Fn(GeneralTaskOrderList.Fields.Estimated_Hours_To_Complete))
                    'Join in the Estimated Days field from the TASK MAIN
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Estimated_Days_To_Complete), Fn(GeneralTaskOrderList.Fields.Estimated_Days_To_Complete))
                    'Join in the Company/Bureau? organization name table so that the company/bureau ? name can be loaded
                    retFields.Add(fullSchema.Org.DBFieldItem(OrgData.Fields.Organization_Name), Fn(GeneralTaskOrderList.Fields.Organization_Name))

                    ' The task side exposes five custom fields, while the order side above exposes
                    ' thirty.
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_1), Fn(GeneralTaskOrderList.Fields.General_Task_Misc_1))
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_2), Fn(GeneralTaskOrderList.Fields.General_Task_Misc_2))
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_3), Fn(GeneralTaskOrderList.Fields.General_Task_Misc_3))
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_4), Fn(GeneralTaskOrderList.Fields.General_Task_Misc_4))
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.General_Task_Misc_5), Fn(GeneralTaskOrderList.Fields.General_Task_Misc_5))

                    'Add the TASK Description to view after the TASK NAME since TASK NAME and DESCRIPTION are LINKED fields
                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Task_Description), Fn(GeneralTaskOrderList.Fields.Task_Description))

                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Vendor_Award_Date), Fn(GeneralTaskOrderList.Fields.Vendor_Award_Date))

                    retFields.Add(.Main.DBFieldItem(GeneralTaskMain.Fields.Delivery_Date), Fn(GeneralTaskOrderList.Fields.Delivery_Date))


                End With
                ' A new collection is built on each call. ViewFields keeps the first one it gets.
                Return retFields
            End Function

            ''' <summary>
            ''' Defines this view's field variable.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The field collection is built on first read and kept in m_DbFields. Later
                    ' reads return the same collection without calling GetFields again.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Defines this view's schema fields.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As GeneralTaskOrderList.Fields) As DBField
                Get
                    ' Filling m_DbFields through ViewFields means the indexer below never runs on
                    ' Nothing, even when this is read before ViewFields.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' The lookup key is the enum name. This only works because GetFields names
                    ' every column with Fn(field) without the view prefix. For example,
                    ' Fields.Task_Name is stored and found under "Task_Name".
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Defines this view's name.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Every instance returns the same shared view name.
                    Return ViewNameShared
                End Get
            End Property
        End Class
#End Region

#Region "Preventive Maintenance Job list view"
        ''' <summary>
        ''' This class defines a view for PreventiveMaintenanceJobList.
        ''' Details about its use is in this view's control class PreventiveMaintenanceJobList.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class PreventiveMaintenanceJobList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' A new properties object is returned on each call, with "WorkOrder" as its only
            ''' action class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim mSchemaProps As New Meta.DBSchema.MetaSchemaProperties
                mSchemaProps.ActionClass.Add("WorkOrder")
                Return mSchemaProps
            End Function

            ''' <summary>
            ''' Defines this view's schema fields.
            ''' </summary>
            ''' <remarks></remarks>
            Private Function GetFields() As DBFieldCollection
                ' This view reads its tables from ViewSchema, not the QuerySchema used by
                ' GeneralTaskOrderList.
                Dim mFullSchema As New ViewSchema
                Dim mFieldsReturn As New DBFieldCollection
                With mFullSchema
                    ' Fields.X.ToString gives the same name as Fn(X) without the view prefix.
                    ' ViewFieldItem depends on that match.
                    mFieldsReturn.Add(.Main.DBFieldItem(PreventiveMaintenanceJobMain.Fields.GUID), Fields.GUID.ToString)
                    mFieldsReturn.Add(.Main.DBFieldItem(PreventiveMaintenanceJobMain.Fields.Preventive_Maintenance_Job_Name), Fields.Preventive_Maintenance_Job_Name.ToString)
                    'Join in the PREVENTIVE MAINTENANCE JOB TYPE Table so that the JOB TYPE name can be loaded
                    mFieldsReturn.Add(.Type.DBFieldItem(PreventiveMaintenanceJobType.Fields.Preventive_Maintenance_Job_Type), Fields.Preventive_Maintenance_Job_Type.ToString)

                    'Add the additional MAIN PreventiveMaintenanceJobMain table fields for this view
                    mFieldsReturn.Add(.Main.DBFieldItem(PreventiveMaintenanceJobMain.Fields.Preventive_Maintenance_Job_Description), Fields.Preventive_Maintenance_Job_Description.ToString)
                    ' These three job options are read straight from the main job row.
                    mFieldsReturn.Add(.Main.DBFieldItem(PreventiveMaintenanceJobMain.Fields.Start_Order_or_Trouble_For_Job), Fields.Start_Order_or_Trouble_For_Job.ToString)
                    mFieldsReturn.Add(.Main.DBFieldItem(PreventiveMaintenanceJobMain.Fields.Send_Email_For_Job), Fields.Send_Email_For_Job.ToString)
                    mFieldsReturn.Add(.Main.DBFieldItem(PreventiveMaintenanceJobMain.Fields.Show_Notification_For_Job), Fields.Show_Notification_For_Job.ToString)

                    'Add the SCHEDULE fields into the view
                    mFieldsReturn.Add(.Schedule.DBFieldItem(PreventiveMaintenanceJobSchedule.Fields.Initial_Start_Date), Fields.Initial_Start_Date.ToString)
                    ' Month, day of month, day of week and start time all come from the
                    ' left-joined schedule row, so they are null for a job with no schedule.
                    mFieldsReturn.Add(.Schedule.DBFieldItem(PreventiveMaintenanceJobSchedule.Fields.Scheduled_Month), Fields.Scheduled_Month.ToString)
                    mFieldsReturn.Add(.Schedule.DBFieldItem(PreventiveMaintenanceJobSchedule.Fields.Scheduled_Day_of_Month), Fields.Scheduled_Day_of_Month.ToString)
                    mFieldsReturn.Add(.Schedule.DBFieldItem(PreventiveMaintenanceJobSchedule.Fields.Scheduled_Day_of_Week), Fields.Scheduled_Day_of_Week.ToString)
                    mFieldsReturn.Add(.Schedule.DBFieldItem(PreventiveMaintenanceJobSchedule.Fields.Scheduled_Start_Time), Fields.Scheduled_Start_Time.ToString)
                End With
                ' A new collection is built on each call. ViewFields keeps the first one it gets.
                Return mFieldsReturn
            End Function

            ''' <summary>
            ''' Defines this view's Select clause.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim mFullSelect As New StringBuilder(1024)
                    mFullSelect.Append(View.CreateSelectClause(ViewFields, databaseType))
                    ' FROM is appended before the joins because DAOSqlJoin writes its join text
                    ' into this same builder.
                    mFullSelect.Append(FROM)
                    Dim mFullSchema As New ViewSchema
                    ' The job Type table comes first and Main is inner-joined to it, so a job
                    ' whose type GUID matches no Type row is left out of the list. Schedule is a
                    ' left outer join, so a job without a schedule still appears with null
                    ' schedule columns. A job with several schedule rows appears once per schedule
                    ' row.
                    With New DAOSqlJoin(mFullSelect)
                        ' Only this first join passes the final True argument, the same as the
                        ' first join in GeneralTaskOrderList.
                        .AddInnerJoin(mFullSchema.Type.TableName, mFullSchema.Type.Fn(PreventiveMaintenanceJobType.Fields.GUID), mFullSchema.Main.TableName, mFullSchema.Main.Fn(PreventiveMaintenanceJobMain.Fields.PreventiveMaintenanceJobTypeGUID), True)
                        .AddLeftOuterJoin(mFullSchema.Main.TableName, mFullSchema.Main.Fn(PreventiveMaintenanceJobMain.Fields.GUID), mFullSchema.Schedule.TableName, mFullSchema.Schedule.Fn(PreventiveMaintenanceJobSchedule.Fields.PreventiveMaintenanceJobMainGUID))
                    End With
                    Return mFullSelect.ToString
                End Get
            End Property


            ''' <summary>
            ''' Defines this view's field names.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As PreventiveMaintenanceJobList.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' With the view prefix, Fields.GUID gives
                        ' "PreventiveMaintenanceJobList.GUID". Without it, the result is just
                        ' "GUID".
                        Return GetType(PreventiveMaintenanceJobList).Name & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Defines this view's field variable.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The field collection is built on first read and kept in m_DbFields. Later
                    ' reads return the same collection without calling GetFields again.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Defines this view's schema fields.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As PreventiveMaintenanceJobList.Fields) As DBField
                Get
                    ' Filling m_DbFields through ViewFields means the indexer below never runs on
                    ' Nothing.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' The lookup key is the enum name, which matches the Fields.X.ToString names
                    ' used in GetFields.
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Defines this view's name.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Every instance returns the same shared view name.
                    Return ViewNameShared
                End Get
            End Property
        End Class

        ''' <summary>
        ''' This class defines a view for PreventiveMaintenanceJobCircuits.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class PreventiveMaintenanceJobCircuits
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' A new properties object is returned on each call, with "WorkOrder" as its only
            ''' action class, the same as PreventiveMaintenanceJobList.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim mSchemaProps As New Meta.DBSchema.MetaSchemaProperties
                mSchemaProps.ActionClass.Add("WorkOrder")
                Return mSchemaProps
            End Function

        End Class
#End Region


    End Class

End Namespace
