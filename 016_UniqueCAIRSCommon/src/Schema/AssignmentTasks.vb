' Defines the database schema for four work-order tables: asset reservations, organization links,
' work-center steps and trouble activity records. All four classes share one pattern. GetFields
' builds a DBFieldCollection, DBFields caches it in m_DbFields, DBFieldItem finds a field by its
' enum member name, and Fn and SQLJoin turn that field into column text. The IClsDatabaseSchema
' methods take a DataSet that already holds the class's table and add unique constraints, foreign
' keys and indexes through ADOMod. GetMetaProperties reports action classes and, for the user
' columns, links to UserLookup that exist only as metadata and are never created as DataSet
' foreign keys.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CUtil
Namespace Schema

    Partial Public Class WorkOrderAssetReservation
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema
        ''' <summary>
        ''' Each call returns a new MetaSchemaProperties tagged only with the WorkOrder action
        ''' class; this table declares no custom relationships.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oRet As New MetaSchemaProperties
            oRet.ActionClass.Add("WorkOrder")
            Return oRet
        End Function

        ''' <summary>
        ''' Returns the shared TblName, so every instance reports the same table, and every DataSet
        ''' lookup and qualified column name in the class goes through here.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return WorkOrderAssetReservation.TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds the field list and also assigns it to m_DbFields before returning it, so DBFields
        ''' stores the same object twice. Each field is registered under its Fields enum ToString
        ''' name, which is what DBFieldItem relies on later. Calling this again replaces the cached
        ''' collection.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.WorkOrderGUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.AssetGUID.ToString, True, GetType(System.Guid), , , , , , ""))
            m_DbFields.Add(New DBField(Me.TableName, Fields.AssetType.ToString, True, GetType(System.String), , , , , , ""))
            m_DbFields.Add(New DBField(Me.TableName, Fields.TempReservation.ToString, True, GetType(System.Boolean), , , , , , ""))
            m_DbFields.Add(New DBField(Me.TableName, Fields.ReservedTime.ToString, True, GetType(System.DateTime), , , , , , ""))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Builds the collection on first access and reuses it afterwards, so repeated Fn calls do
        ''' not rebuild the definitions.
        ''' </summary>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Expects dsNew to already contain the table named TableName. The composite key allows an
        ''' asset only once per work order, while the same AssetGUID may still appear under
        ''' different WorkOrderGUID values.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkOrderAssetReservation.Fields.WorkOrderGUID), Fn(WorkOrderAssetReservation.Fields.AssetGUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both Rule arguments are Cascade, so in the DataSet changes to the parent work order
            ' row carry through to its reservation rows.
            WorkOrderMain.RelateToOrderGUID(dsNew, TableName, Fn(WorkOrderAssetReservation.Fields.WorkOrderGUID), Rule.Cascade, Rule.Cascade)
        End Sub
        ''' <summary>
        ''' Beyond the unique constraint, this table gets no indexes.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Default property, so schema(Fields.AssetType) is the same as
        ''' schema.DBFieldItem(Fields.AssetType). The lookup only succeeds because GetFields
        ''' registered each field under the same enum name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As WorkOrderAssetReservation.Fields) As Utilities.DBField
            Get
                Return Me.DBFields(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        ''' Returns the field's PermName, prefixed with the table name and a dot when
        ''' IncludeTableInName is True. For AssetGUID that gives TableName &amp; "." &amp; its
        ''' PermName. The constraint and index methods leave the prefix off because they address
        ''' columns inside a single DataTable.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As WorkOrderAssetReservation.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim PermName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then PermName = Me.TableName & "." & PermName
                Return PermName
            End Get
        End Property
        ''' <summary>
        ''' No spaces are inserted around Operator, so the operator text must carry its own spacing.
        ''' For example, " = " gives the qualified column, then " = ", then Value.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As WorkOrderAssetReservation.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended unchanged after Operator, so it must already be a valid SQL expression,
            ' such as a qualified column or a quoted literal.
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Returns True here, while the other three classes in this file return False.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Insures Key Information is reserved when it is generated in a Work Order.  This insures that any asset placed in a Work Order is available for that Work Order."
            End Get
        End Property
    End Class

    Partial Public Class WorkOrderOrgAssoc
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema
        ''' <summary>
        ''' Tagged with both the WorkOrder and Organization action classes, because each row links
        ''' one of each.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oRet As New MetaSchemaProperties
            oRet.ActionClass.Add("WorkOrder")
            oRet.ActionClass.Add("Organization")
            Return oRet
        End Function
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return WorkOrderOrgAssoc.TblName
            End Get
        End Property
        ''' <summary>
        ''' Only the two link columns are defined, and together they form the unique key in
        ''' CreateTableConstraints.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.WorkOrderGUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.OrgGUID.ToString, True, GetType(System.Guid), , , , , Unique.Utilities.DBField.SqlAggregateType.none, "Identifies the Organization associated with the Work Order.", False))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' One organization can be linked to a given work order only once, but a work order may
        ''' link several organizations.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkOrderOrgAssoc.Fields.WorkOrderGUID), Fn(WorkOrderOrgAssoc.Fields.OrgGUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The work order side cascades, matching the reservation table.
            WorkOrderMain.RelateToOrderGUID(dsNew, TableName, Fn(WorkOrderOrgAssoc.Fields.WorkOrderGUID), Rule.Cascade, Rule.Cascade)
            ' Both rules are Rule.None, so nothing cascades from an organization row to its
            ' association rows in the DataSet.
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(WorkOrderOrgAssoc.Fields.OrgGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As WorkOrderOrgAssoc.Fields) As Utilities.DBField
            Get
                Return Me.DBFields(WhichField.ToString())
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As WorkOrderOrgAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim PermName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then PermName = Me.TableName & "." & PermName
                Return PermName
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As WorkOrderOrgAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Hidden from users, like the other link and activity tables in this file.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Work Order and the Organization related to the Work Order."
            End Get
        End Property
    End Class
#Region " WOWorkCenter "
    Partial Public Class WorkOrderWorkCenterAssoc
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema
        ''' <summary>
        ''' Declares SentToUserGUID as related to the UserLookup GUID column, using the bare column
        ''' name (Fn with False). CreateForeignKeyConstraints creates no DataSet relation for this
        ''' column.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oRet As New MetaSchemaProperties
            oRet.ActionClass.Add("WorkOrder")
            oRet.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID, False), "UserLookup", UserLookup.Fields.GUID.ToString))
            Return oRet
        End Function
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return WorkOrderWorkCenterAssoc.TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID is the row's own key. A NewGuid default fills it, and CreateTableConstraints
            ' makes it unique, which lets RelateToOrderWorkCenterGUID use it as a parent column.
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(Me.TableName, Fields.OrderGUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.None, , , , "Identifies the selected Work Order."))
            ' Time_Frame is a Byte, so it holds 0 to 255. Together with OrderGUID and
            ' WorkCenterGUID it forms the composite unique key.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Time_Frame.ToString, True, GetType(Byte), , Unique.Utilities.DbFieldDefault.None, , , , "Provides the current Time Frame information for the selected Work Order."))
            ' WorkCenter.GUIDRelationship is attached to the field definition itself, in addition
            ' to the foreign key that CreateForeignKeyConstraints adds for this column.
            m_DbFields.Add(New DBField(Me.TableName, Fields.WorkCenterGUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.None, WorkCenter.GUIDRelationship, , , "Identifies the Work Center associated with the selected Work Order."))
            ' The status is stored as a Byte and offered through a dropdown built from the
            ' CurrentStatus type. OrderTroubleActivity uses the same type for StartStatus and
            ' EndStatus, so all three columns share one value set.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Current_Status.ToString, True, GetType(System.Byte), , Unique.Utilities.DbFieldDefault.None, , , , "Provides information on the Current Status of the selected Work Order.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.WorkOrderMain.CurrentStatus))))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Notes.ToString, False, GetType(System.String), , , , , , "Allows the Current User to input information regarding the selected Work Order."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.PositionInTimeFrame.ToString, True, GetType(System.Byte), , Unique.Utilities.DbFieldDefault.None, , , , "Provides the current Position in Time Frame for the selected Work Order."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SentToUserGUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.None, , , , "Identifies the User the selected Work Order was Sent To."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Optional_Stop.ToString, False, GetType(System.Boolean), , Unique.Utilities.DbFieldDefault.None, , , , "Identifies this work center as one that does not need to be completed unless called directly into the Work Order"))
            m_DbFields.Add(New DBField(Me.TableName, Fields.AttnMsg.ToString, False, GetType(System.String), , Unique.Utilities.DbFieldDefault.None, , , , "Special message when sending to user."))
            ' This is the only field in the class given a False default; AutomatedUpdate, next,
            ' has no default given.
            m_DbFields.Add(New DBField(Me.TableName, Fields.IsRequiredInWorkFlow.ToString, True, GetType(Boolean), , Unique.Utilities.DbFieldDefault.False, , , , "Indicates whether this Work Center was defined as Required in the Work Flow."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.AutomatedUpdate.ToString, False, GetType(Boolean), , , , , , "Whether the work center step is updated automatically."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SchedulingOptions.ToString, False, GetType(Byte), , , , , , "The scheduling options of the work center step."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SiteLocationGUID.ToString, False, GetType(System.Guid), , , , , , "The site location of the work center step."))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' The first constraint lets a work center recur in one order only under different time
        ''' frames. For example, (order A, frame 1, center X) and (A, 2, X) can coexist, but a
        ''' second (A, 1, X) is rejected. The second constraint makes GUID unique on its own.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID), Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame), Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkOrderWorkCenterAssoc.Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None in both positions, so work center changes are not propagated to these step
            ' rows.
            WorkCenter.RelateToWorkCenterGUID(dsNew, TableName, Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID), Rule.None, Rule.None)
            ' Unlike the other tables in this file, the order relation mixes Cascade and None, so
            ' only one of the two rule kinds carries through from the parent order.
            WorkOrderMain.RelateToOrderGUID(dsNew, TableName, Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID), Rule.Cascade, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A plain index on SentToUserGUID, for looking up steps by the user they were sent to.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID)})
            ' In case-insensitive VB, the local named fields hides the nested Fields type inside
            ' this method. That is why every enum reference below is qualified with
            ' WorkOrderWorkCenterAssoc.
            Dim fields As New ADOMod.BuildIndexArgs
            Dim tTable As DataTable = dsNew.Tables(TableName)
            With fields
                With fields
                    .Table = tTable
                    ' Current_Status and Optional_Stop are set as the fields to index.
                    Dim arr As String() = {Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status), Fn(WorkOrderWorkCenterAssoc.Fields.Optional_Stop)}
                    .SetFieldsToIndex(arr)
                    ' Order, work center and user columns go through
                    ' SetAdditionalIncludeFieldsInIndex, kept separate from the indexed fields set
                    ' above.
                    Dim arr2() As String = {Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID), Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID), Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID)}
                    .SetAdditionalIncludeFieldsInIndex(arr2)
                End With
            End With
            ' ADOMod receives all index settings through this single args object, so it is passed
            ' only once every setting has been filled in.
            ADOMod.CreateIndexNonUnique(fields)
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As WorkOrderWorkCenterAssoc.Fields) As Utilities.DBField
            Get
                Return Me.DBFields(WhichField.ToString())
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As WorkOrderWorkCenterAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim PermName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then PermName = Me.TableName & "." & PermName
                Return PermName
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As WorkOrderWorkCenterAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Shared helper that other schema classes call to relate a column of p_TableToRelate to
        ''' this table's GUID column. It builds a throwaway instance only to resolve the table name
        ''' and GUID column name. The GUID unique constraint from CreateTableConstraints gives the
        ''' relation a unique parent column, and both tables are expected to be present in p_dsNew.
        ''' </summary>
        Friend Shared Sub RelateToOrderWorkCenterGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_OrderWorkCenterGUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim WorkCenterMSSchema As New WorkOrderWorkCenterAssoc
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, WorkCenterMSSchema.TableName, p_OrderWorkCenterGUIDFieldToRelate, WorkCenterMSSchema.Fn(WorkOrderWorkCenterAssoc.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Hidden from users.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Work Order, the Work Center, the Work Order/Work Center Association, and the Person the Work Order was Sent To. Provides information on the Current Status, the current Time Frame, and the current Position in the Time Frame. Allows the Current User to input information regarding the Work Order."
            End Get
        End Property
    End Class

#End Region


    Partial Public Class OrderTroubleActivity
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema
        ''' <summary>
        ''' As with SentToUserGUID in the work-center table, the UserGUID link to UserLookup exists
        ''' here only as metadata.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oRet As New MetaSchemaProperties
            oRet.ActionClass.Add("WorkOrder")
            oRet.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(OrderTroubleActivity.Fields.UserGUID, False), "UserLookup", UserLookup.Fields.GUID.ToString))
            Return oRet
        End Function
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return OrderTroubleActivity.TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' The row key comes from a NewGuid default and is the only column
            ' CreateTableConstraints makes unique.
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(Me.TableName, Fields.OrderTroubleGUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.None, , , , "Identifies the Order Trouble."))
            ' Stored as a Byte, like Time_Frame in WorkOrderWorkCenterAssoc.
            m_DbFields.Add(New DBField(Me.TableName, Fields.TimeFrame.ToString, True, GetType(System.Byte), , Unique.Utilities.DbFieldDefault.None, , , , "Identifies the Time Frame"))
            m_DbFields.Add(New DBField(Me.TableName, Fields.StartTime.ToString, True, GetType(System.DateTime), , , , , , "Start Time Stamp"))
            ' StartStatus and EndStatus both use the CurrentStatus dropdown, so the status at the
            ' start and end of an activity come from one set of values.
            m_DbFields.Add(New DBField(Me.TableName, Fields.StartStatus.ToString, True, GetType(System.Byte), , Unique.Utilities.DbFieldDefault.None, , , , "Provides information on the Current Status of the Work Order at the beginning of the time cycle.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.WorkOrderMain.CurrentStatus))))
            m_DbFields.Add(New DBField(Me.TableName, Fields.EndTime.ToString, False, GetType(System.DateTime), , , , , , "Start Time Stamp"))
            m_DbFields.Add(New DBField(Me.TableName, Fields.EndStatus.ToString, False, GetType(System.Byte), , Unique.Utilities.DbFieldDefault.None, , , , "Provides information on the Current Status of the Work Order at then end of the time cycle.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.WorkOrderMain.CurrentStatus))))
            m_DbFields.Add(New DBField(Me.TableName, Fields.UserGUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.None, , , , "Identifies the User that changed the Status."))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Only GUID is constrained, so several activity rows may share the same OrderTroubleGUID
        ''' and time frame.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(OrderTroubleActivity.Fields.GUID)})
        End Sub
        ''' <summary>
        ''' No DataSet relations are created for this table, so OrderTroubleGUID and UserGUID are
        ''' not checked against parent rows here.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub
        ''' <summary>
        ''' This table gets no indexes beyond the GUID unique constraint.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As OrderTroubleActivity.Fields) As Utilities.DBField
            Get
                Return Me.DBFields(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        ''' Behaves like Fn in the other classes: PermName, with an optional table prefix.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As OrderTroubleActivity.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim PermName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then PermName = Me.TableName & "." & PermName
                Return PermName
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As OrderTroubleActivity.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Hidden from users, like the association tables above.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Stores the activity of Order Troubles"
            End Get
        End Property
    End Class

End Namespace
