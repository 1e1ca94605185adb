' Defines three database tables for a schema framework: general tasks, a one-to-one link between
' billed assignments and general tasks, and preventive maintenance job types. Each class builds
' its DBFieldCollection the first time DBFields is read and caches it, and its DBFieldItem, Fn and
' SQLJoin members read column names back from that collection or the Fields enum. The framework's
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes calls find their table by
' TableName in the DataSet passed in. Shared RelateToGUID and GUIDRelationship helpers let other
' tables point at a table's GUID column, and the link table relies on GeneralTaskMain's helper.
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.SQL

Namespace Schema

    ''' <summary>
    ''' Schema for the General_Task_Main table. Besides the field, constraint and index definitions,
    ''' it implements IClsChangedSchema so older column names can be carried over to the current
    ''' ones.
    ''' </summary>
    Public Class GeneralTaskMain : Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Puts the table under the "WorkOrder" action class and allows work order attachments; the
        ''' other two classes here only add the action class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMeta As New Meta.DBSchema.MetaSchemaProperties
            oMeta.ActionClass.Add("WorkOrder")
            oMeta.AllowWorkOrderAttachment = True

            Return oMeta
        End Function
        ''' <summary>
        ''' Returned by TableName and also joined into BilledAssignmentGeneralTaskAssoc.TblName, so
        ''' changing it renames that link table as well.
        ''' </summary>
        Public Const TblName = "General_Task_Main"
        ''' <summary>
        ''' Each member's ToString is used as the column name in GetFields and as the lookup key in
        ''' DBFieldItem, so renaming a member renames the column and every lookup of it together.
        ''' </summary>
        Enum Fields
            GUID
            Task_Name
            SiteGUID
            Task_Subject
            Priority_Number
            Open_Date
            Due_Date
            Close_Date
            TaskTypeGUID
            TaskStatusGUID
            Estimated_Hours_To_Complete
            Estimated_Days_To_Complete
            OrganizationGUID
            SubscriberGUID
            General_Task_Misc_1
            General_Task_Misc_2
            General_Task_Misc_3
            General_Task_Misc_4
            General_Task_Misc_5
            Task_Description
            'SWO.218
            Vendor_Award_Date
            Delivery_Date
            ' The work order the task was opened from, its number and its site, by which 018 GeneralTask lists the tasks for a new work order.
            ExternalOrderGuid
            AssociatedOrderNumber
            AssociatedSite
        End Enum

        ''' <summary>
        ''' Records schema history: the five User_Miscellaneous_n columns become
        ''' General_Task_Misc_n, and BillingAccountGUID is dropped, each change with its own date.
        ''' The new names come from the Fields enum, so renaming those members also changes the
        ''' rename targets.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

            lstChanges.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_1", GeneralTaskMain.Fields.General_Task_Misc_1.ToString(), New Date(2011, 2, 24)))
            lstChanges.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_2", GeneralTaskMain.Fields.General_Task_Misc_2.ToString(), New Date(2011, 2, 24)))
            lstChanges.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_3", GeneralTaskMain.Fields.General_Task_Misc_3.ToString(), New Date(2011, 2, 24)))
            lstChanges.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_4", GeneralTaskMain.Fields.General_Task_Misc_4.ToString(), New Date(2011, 2, 24)))
            lstChanges.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_5", GeneralTaskMain.Fields.General_Task_Misc_5.ToString(), New Date(2011, 2, 24)))

            ' Takes only the old name and a date because there is no replacement column;
            ' BillingAccountGUID has no Fields member.
            lstChanges.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", New Date(2011, 12, 9)))

            Return lstChanges
        End Function
        ''' <summary>
        ''' On the first read GetFields runs and its result is cached in m_DbFields; later reads
        ''' return that same collection without rebuilding it.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Builds one DBField per column from the table name, the enum name, a Boolean, a type and
        ''' optional length, default kind, relationship and description. The Boolean is True here
        ''' only for GUID, Task_Name and SiteGUID.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            ' Starts from a new collection and stores it in the cache directly, so any call
            ' replaces the collection that was cached before.
            m_DbFields = New DBFieldCollection

            ''Define each database field that exists in this table
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString(), True, System.Type.GetType("System.Guid")))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Task_Name.ToString(), True, System.Type.GetType("System.String"), 45, DbFieldDefault.EmptyString, , , , "A name for this general task."))
            ' The Site.GUIDRelationship argument records the link in the field definition. The
            ' DataSet foreign key itself is created separately in CreateForeignKeyConstraints, and
            ' the same split holds for the type, status, organization and subscriber columns.
            m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString(), True, System.Type.GetType("System.Guid"), , DbFieldDefault.Zeroes, Schema.Site.GUIDRelationship(), , , "The site related to this general task."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Task_Subject.ToString(), False, System.Type.GetType("System.String"), 250, DbFieldDefault.EmptyString, , , , "An optional title for this task."))
            ' Integer columns and dates use DbFieldDefault.Zeroes; the string columns use
            ' DbFieldDefault.EmptyString.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Priority_Number.ToString(), False, System.Type.GetType("System.Int32"), , DbFieldDefault.Zeroes, , , , "A priority number to help sort multiple tasks"))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Open_Date.ToString(), False, System.Type.GetType("System.DateTime"), , DbFieldDefault.Zeroes, , , , "The open date for this task, if any."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Due_Date.ToString(), False, System.Type.GetType("System.DateTime"), , DbFieldDefault.Zeroes, , , , "The due date for this task, if any."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Close_Date.ToString(), False, System.Type.GetType("System.DateTime"), , DbFieldDefault.Zeroes, , , , "The close date for this task, if any."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.TaskTypeGUID.ToString(), False, System.Type.GetType("System.Guid"), , DbFieldDefault.Zeroes, GeneralTaskType.GUIDRelationship(), , , "A reference to type of task"))
            m_DbFields.Add(New DBField(Me.TableName, Fields.TaskStatusGUID.ToString(), False, System.Type.GetType("System.Guid"), , DbFieldDefault.Zeroes, GeneralTaskStatus.GUIDRelationship(), , , "A reference to status of task"))

            m_DbFields.Add(New DBField(Me.TableName, Fields.Estimated_Hours_To_Complete.ToString(), False, System.Type.GetType("System.Int32"), , DbFieldDefault.Zeroes, , , , "Optional estimate of time to complete task."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Estimated_Days_To_Complete.ToString(), False, System.Type.GetType("System.Int32"), , DbFieldDefault.Zeroes, , , , "Optional estimate of time (in days) to complete task."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString(), False, System.Type.GetType("System.Guid"), , DbFieldDefault.Zeroes, OrgData.GUIDRelationship(), , , "The organization related to this general task."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberGUID.ToString(), False, System.Type.GetType("System.Guid"), , DbFieldDefault.Zeroes, SubscriberMain.GUIDRelationship(), , , "The subscriber related to this general task."))

            m_DbFields.Add(New DBField(Me.TableName, Fields.General_Task_Misc_1.ToString(), False, System.Type.GetType("System.String"), 100, DbFieldDefault.EmptyString, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.General_Task_Misc_2.ToString(), False, System.Type.GetType("System.String"), 100, DbFieldDefault.EmptyString, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.General_Task_Misc_3.ToString(), False, System.Type.GetType("System.String"), 100, DbFieldDefault.EmptyString, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.General_Task_Misc_4.ToString(), False, System.Type.GetType("System.String"), 100, DbFieldDefault.EmptyString, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.General_Task_Misc_5.ToString(), False, System.Type.GetType("System.String"), 100, DbFieldDefault.EmptyString, , , , "An extra field for user defined data."))

            'CI.600
            m_DbFields.Add(New DBField(Me.TableName, Fields.Task_Description.ToString(), False, System.Type.GetType("System.String"), , DbFieldDefault.EmptyString, , , , "A complete description of this task."))

            'SWO.218
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Award_Date.ToString(), False, System.Type.GetType("System.DateTime"), , DbFieldDefault.Zeroes, , , , ""))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Delivery_Date.ToString(), False, System.Type.GetType("System.DateTime"), , DbFieldDefault.Zeroes, , , , ""))
            ' GetType(Guid) and GetType(String) give the same Type objects as the
            ' System.Type.GetType calls above. None of these three columns carries a relationship,
            ' and none gets a foreign key below, so the schema stores the work order values
            ' without tying them to another table.
            m_DbFields.Add(New DBField(Me.TableName, Fields.ExternalOrderGuid.ToString(), False, GetType(Guid), , DbFieldDefault.Zeroes, , , , "The work order this task was opened from."))
            ' Lengths are 50 for the order number and 100 for the site text. Values stored from
            ' the source work order must fit within those limits.
            m_DbFields.Add(New DBField(Me.TableName, Fields.AssociatedOrderNumber.ToString(), False, GetType(String), 50, DbFieldDefault.EmptyString, , , , "The number of the work order this task was opened from."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.AssociatedSite.ToString(), False, GetType(String), 100, DbFieldDefault.EmptyString, , , , "The site of the work order this task was opened from."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Cache shared by DBFields and GetFields; it stays Nothing until DBFields is first read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return Me.TblName
            End Get
        End Property


        ''' <summary>
        ''' Two separate single-column constraints: GUIDs are unique, and task names are unique
        ''' across the whole table regardless of site. Fn turns each enum member into the field's
        ''' PermName.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.Task_Name)})
        End Sub

        ''' <summary>
        ''' Type and status links pass Rule.None for both delete and update, so this call adds no
        ''' cascade to task rows when a referenced type or status changes. The organization,
        ''' subscriber and site links take whatever rules their own helpers apply.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            GeneralTaskType.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.TaskTypeGUID), Rule.None, Rule.None)
            GeneralTaskStatus.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.TaskStatusGUID), Rule.None, Rule.None)
            OrgData.RelateToOrganizationGUID(dsNew, Me.TableName, Me.Fn(Fields.OrganizationGUID))
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, Me.TableName, Me.Fn(Fields.SubscriberGUID))
            Site.RelateToSiteGuid(dsNew, Me.TableName, Me.Fn(Fields.SiteGUID))
        End Sub

        ''' <summary>
        ''' Adds one non-unique index per reference column, five in total. GUID and Task_Name get
        ''' none here because they already carry the unique constraints above.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.TaskTypeGUID)})
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.TaskStatusGUID)})
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.OrganizationGUID)})
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SubscriberGUID)})
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SiteGUID)})
        End Sub

        ''' <summary>
        ''' Default property, so callers can write obj(Fields.Due_Date) to get the DBField. Reading
        ''' DBFields triggers the lazy build, and the lookup needs GetFields to have added a field
        ''' with exactly the enum name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Given a field in this table, this is enough information to create SQL
        ''' that joins tables together.  For example, pass in SourceField,
        ''' and "=" as the operator, and dbTestResultValue.Table1.Fields.GUID.ToString() 
        ''' as the value for this example.  Returns the string 
        ''' "TestResultMain.TestResultSourceGUID = Table1.GUID"
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator"></param>
        ''' <param name="Value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Nothing is inserted between the parts, so Operator must carry its own spaces. For
            ' example, passing SiteGUID, " = " and "Site.GUID" gives "General_Task_Main." followed
            ' by SiteGUID's PermName and then " = Site.GUID".
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Returns the DBField's PermName rather than the enum text, unlike
        ''' PreventiveMaintenanceJobType.Fn. When IncludeTableInName is True it prefixes
        ''' "General_Task_Main.".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim tmpFieldName As String
                tmpFieldName = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    tmpFieldName = Me.TableName & "." & tmpFieldName
                End If
                Return tmpFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of general tasks. General tasks allow general work orders to be created and monitored."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Given parameters, creates the relationship between two tables.  This version
        ''' of the function is for cases where the target table's primary key is a GUID 
        ''' (of the same datatype).
        ''' </summary>
        ''' <param name="p_dsNew"></param>
        ''' <param name="p_TableToRelate"></param>
        ''' <param name="p_GUIDFieldToRelate"></param>
        ''' <param name="DeleteRule"></param>
        ''' <param name="UpdateRule"></param>
        ''' <remarks></remarks>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, Optional ByVal DeleteRule As Data.Rule = Nothing, Optional ByVal UpdateRule As Data.Rule = Nothing)
            ' A throwaway instance supplies the table name and the GUID column name. The given
            ' column of p_TableToRelate is then linked to General_Task_Main's GUID. Omitted rules
            ' arrive as Nothing, which for the Data.Rule enum is 0, the same value as Rule.None.
            Dim oTbl As New GeneralTaskMain
            CreateForeignKey(p_dsNew, p_TableToRelate, oTbl.TableName, p_GUIDFieldToRelate, oTbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Used by DBField definitions in other tables that point at a general task. It names GUID
        ''' as the target column and passes Task_Name as the only entry of the column list.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim oTarget As New GeneralTaskMain
            Dim tmp As New DBField.SchemaRelationship(oTarget, Fields.GUID.ToString, New String() {Fields.Task_Name.ToString})
            Return tmp
        End Function

    End Class

    ''' <summary>
    ''' Link table between billed assignments and general tasks. Through
    ''' IClsBilledAssignmentAssociationSchema it exposes its two column names, its item type and
    ''' itself, so shared billed-assignment code can work with it without knowing this class.
    ''' </summary>
    Public Class BilledAssignmentGeneralTaskAssoc : Implements IClsDatabaseSchema, IClsDataDefinition, IClsBilledAssignmentAssociationSchema
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMeta As New Meta.DBSchema.MetaSchemaProperties
            oMeta.ActionClass.Add("WorkOrder")
            Return oMeta
        End Function

        ''' <summary>
        ''' Computed from constants: BilledAssignment.TblName, then "_IU_", then
        ''' "General_Task_Main". Changing either source constant renames this table.
        ''' </summary>
        Public Const TblName = BilledAssignment.TblName & "_IU_" & GeneralTaskMain.TblName

        Enum Fields
            BilledAssignmentGUID
            GeneralTaskGUID
        End Enum

        ''' <summary>
        ''' Returns the enum text, which is the same string GetFields uses as this column's name.
        ''' </summary>
        ReadOnly Property BilledAssignmentGUIDFieldName As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
            Get
                Return Fields.BilledAssignmentGUID.ToString
            End Get
        End Property
        ReadOnly Property RecordGuidFieldName As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
            Get
                Return Fields.GeneralTaskGUID.ToString
            End Get
        End Property
        ''' <summary>
        ''' Identifies this link table's rows as general task assignments to the billed-assignment
        ''' code.
        ''' </summary>
        ReadOnly Property AssignmentType As DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
            Get
                Return DTO.Table.BilledAssignment.ItemType.General_Task
            End Get
        End Property


        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ''Define each database field that exists in this table
            m_DbFields.Add(New DBField(Me.TableName, Fields.BilledAssignmentGUID.ToString(), True, System.Type.GetType("System.Guid"), , DbFieldDefault.Zeroes, , , , "Relates to the billed assignment record."))
            ' Both columns are GUIDs defaulting to zeroes with True as the third argument. Neither
            ' carries a relationship here; the links exist only through
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(Me.TableName, Fields.GeneralTaskGUID.ToString(), True, System.Type.GetType("System.Guid"), , DbFieldDefault.Zeroes, , , , "Relates to the cell phone record."))

            Return m_DbFields
        End Function
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' One property satisfies both interfaces' table-name members.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
            Get
                Return Me.TblName
            End Get
        End Property

        ''' <summary>
        ''' A separate unique constraint on each column means a task can appear in at most one link
        ''' row, and a billed assignment in at most one. The association is therefore one-to-one.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GeneralTaskGUID)})
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.BilledAssignmentGUID)})
        End Sub

        ''' <summary>
        ''' The billed assignment link uses that helper's own rules. The general task link cascades
        ''' both delete and update, so removing or re-keying a General_Task_Main row in the DataSet
        ''' removes or updates its link row.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            BilledAssignment.RelateToBilledAssignmentGUID(dsNew, Me.TableName, Me.Fn(Fields.BilledAssignmentGUID))
            GeneralTaskMain.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.GeneralTaskGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        ''' <summary>
        ''' The body is empty, so this table gets no extra indexes; both columns already have unique
        ''' constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Given a field in this table, this is enough information to create SQL
        ''' that joins tables together.  For example, pass in SourceField,
        ''' and "=" as the operator, and dbTestResultValue.Table1.Fields.GUID.ToString() 
        ''' as the value for this example.  Returns the string 
        ''' "TestResultMain.TestResultSourceGUID = Table1.GUID"
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator"></param>
        ''' <param name="Value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Same behaviour as GeneralTaskMain.Fn: it returns PermName, optionally prefixed with this
        ''' table's name and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim tmpFieldName As String
                tmpFieldName = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    tmpFieldName = Me.TableName & "." & tmpFieldName
                End If
                Return tmpFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Relates the billed assignment record to a general task " & _
                    "record.  This allows for managing billing and related information."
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
        ''' <summary>
        ''' Returns this same object, so interface consumers reach DataFields and TableOrViewName
        ''' through the association schema itself.
        ''' </summary>
        Public Overloads ReadOnly Property SchemaDefinition As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
            Get
                Return Me
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Lookup table of preventive maintenance job types: a GUID plus a job type name that must be
    ''' unique. It has no foreign keys or extra indexes of its own.
    ''' </summary>
    Public Class PreventiveMaintenanceJobType : Implements IClsDatabaseSchema, IClsDataDefinition
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMeta As New Meta.DBSchema.MetaSchemaProperties
            oMeta.ActionClass.Add("WorkOrder")
            Return oMeta
        End Function
        Public Const TblName = "PM_Job_Type"
        Enum Fields
            GUID
            Preventive_Maintenance_Job_Type
        End Enum


        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Neither column carries a relationship. Both get True as the third argument, and the name
        ''' is limited to 100 characters.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString(), True, System.Type.GetType("System.Guid")))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Preventive_Maintenance_Job_Type.ToString(), True, System.Type.GetType("System.String"), 100, DbFieldDefault.EmptyString, , , , "The job type that categorizes preventive maintenance jobs."))

            Return m_DbFields
        End Function
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return Me.TblName
            End Get
        End Property

        ''' <summary>
        ''' GUIDs are unique, and no two job types may share the same name.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.Preventive_Maintenance_Job_Type)})
        End Sub

        ''' <summary>
        ''' Empty because this table references no other table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other two classes, this returns the enum text and never reads DBFields. For
        ''' example, Fn(Fields.GUID, True) gives "PM_Job_Type.GUID" even if the field collection has
        ''' not been built.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim tmpFieldName As String
                tmpFieldName = WhichField.ToString
                If IncludeTableInName Then
                    tmpFieldName = Me.TableName & "." & tmpFieldName
                End If
                Return tmpFieldName
            End Get
        End Property


        Public ReadOnly Property Description() As String
            Get
                Return "Jobe types to categorize preventive maintenance."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Given parameters, creates the relationship between two tables.  This version
        ''' of the function is for cases where the target table's primary key is a GUID 
        ''' (of the same datatype).
        ''' </summary>
        ''' <param name="p_dsNew"></param>
        ''' <param name="p_TableToRelate"></param>
        ''' <param name="p_GUIDFieldToRelate"></param>
        ''' <param name="DeleteRule"></param>
        ''' <param name="UpdateRule"></param>
        ''' <remarks></remarks>
        Friend Overloads Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, Optional ByVal DeleteRule As Data.Rule = Nothing, Optional ByVal UpdateRule As Data.Rule = Nothing)
            ' Same pattern as GeneralTaskMain.RelateToGUID, but the target is PM_Job_Type's GUID
            ' column. Omitted rules again arrive as Rule.None.
            Dim oTbl As New PreventiveMaintenanceJobType
            CreateForeignKey(p_dsNew, p_TableToRelate, oTbl.TableName, p_GUIDFieldToRelate, oTbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Field definitions in other tables use this to point at a job type. It passes
        ''' Preventive_Maintenance_Job_Type as the only entry of the column list.
        ''' </summary>
        Friend Overloads Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim oTarget As New PreventiveMaintenanceJobType
            Dim tmp As New DBField.SchemaRelationship(oTarget, Fields.GUID.ToString, New String() {Fields.Preventive_Maintenance_Job_Type.ToString})
            Return tmp
        End Function

    End Class


End Namespace
