' Defines the column lists, and for two views the SELECT text, of several views nested in the View
' class, each implementing IClsDatabaseView and IClsDataDefinition. Each class builds a
' DBFieldCollection in its private GetFields, caches it in m_DbFields through ViewFields, and
' serves single columns through ViewFieldItem, which uses the Fields enum name as the lookup key.
' CreateViewSelectQueryText turns the cached list into a SELECT clause and adds the FROM and join
' text for the source tables, so the aliases chosen in GetFields become the view's column names.
' GetMetaProperties tags a view with the action class it belongs to.
Imports Unique.Cairs.ApiBase
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View


        Partial Public Class RelatedOrdersAndTroubles
            Implements IClsDatabaseView, IClsDataDefinition


            ''' <summary>
            ''' Builds the RelatedOrdersAndTroubles column list, mostly from the WorkOrderComplete
            ''' view plus one column each from WorkOrderCompLastActionView and
            ''' WorkOrderActiveWorkCenter. It writes the new collection into m_DbFields as well as
            ''' returning it, so calling it replaces any cached list.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim _WorkOrderMain As New WorkOrderMain
                Dim _Site As New Site
                Dim _OrgData As New OrgData
                Dim _WorkFlowMain As New WorkFlowMain
                Dim _WorkOrderCompLastActionView As New WorkOrderCompLastActionView
                Dim _WorkOrderComplete As New WorkOrderComplete
                Dim _WorkOrderActiveWorkCenter As New WorkOrderActiveWorkCenter

                m_DbFields = New DBFieldCollection

                ' Each DBField here pairs a source view name and that view's column with an alias
                ' taken from this class's Fields enum and a .NET type; ViewFieldItem indexes the
                ' collection with the same enum name strings, so the two must stay in step.
                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.Guid), View.RelatedOrdersAndTroubles.Fields.Guid.ToString, GetType(Guid)))

                ' RecordGUID is the one column read from WorkOrderCompLastActionView instead of
                ' WorkOrderComplete.
                m_DbFields.Add(New DBField(_WorkOrderCompLastActionView.ViewName, _WorkOrderCompLastActionView.Fn(WorkOrderCompLastActionView.Fields.RecordGUID), View.RelatedOrdersAndTroubles.Fields.RecordGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.WorkOrderNumber), View.RelatedOrdersAndTroubles.Fields.WorkOrderNumber.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.WorkFlowName), View.RelatedOrdersAndTroubles.Fields.WorkFlowName.ToString, GetType(String)))

                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.Org_Name), View.RelatedOrdersAndTroubles.Fields.Org_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.SiteName), View.RelatedOrdersAndTroubles.Fields.SiteName.ToString, GetType(String)))

                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.WorkOrderDesc), View.RelatedOrdersAndTroubles.Fields.WorkOrderDesc.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.Order_Trouble_Misc_2), View.RelatedOrdersAndTroubles.Fields.Order_Trouble_Misc_2.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_WorkOrderComplete.ViewName, _WorkOrderComplete.Fn(WorkOrderComplete.Fields.Open_Date), View.RelatedOrdersAndTroubles.Fields.Open_Date.ToString, GetType(DateTime)))

                ' Current_Status has an empty source name and is an expression built by
                ' ADOMod.CreateViewFieldFromEnum from the bare Current_Status column name and the
                ' WorkOrderMain.CurrentStatus enum, with "(Unknown)" passed as the extra text; it
                ' is typed String rather than as the stored value.
                Dim _Current_StatusField As New DBField(String.Empty, ADOMod.CreateViewFieldFromEnum(String.Empty, WorkOrderMain.Fields.Current_Status.ToString, GetType(WorkOrderMain.CurrentStatus), "(Unknown)"), View.RelatedOrdersAndTroubles.Fields.Current_Status.ToString, GetType(String))
                m_DbFields.Add(_Current_StatusField)


                ' The work center name is the only column taken from WorkOrderActiveWorkCenter.
                m_DbFields.Add(New DBField(_WorkOrderActiveWorkCenter.ViewName, _WorkOrderActiveWorkCenter.Fn(WorkOrderActiveWorkCenter.Fields.Work_Center_Name), View.RelatedOrdersAndTroubles.Fields.Work_Center_Name.ToString, GetType(String)))

                Return m_DbFields

            End Function

            ''' <summary>
            ''' Returns one column by its enum name, e.g. ViewFieldItem(Fields.Open_Date) looks up
            ''' the key "Open_Date". If nothing is cached yet it fills m_DbFields through ViewFields
            ''' first, so it can be called before any other member.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interface names resolve to the shared ViewNameShared value, so every instance
            ''' reports the same view name.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


        End Class


        Partial Public Class SpTroubleTickets
            Implements IClsDatabaseView, IClsDataDefinition


            ''' <summary>
            ''' Returns a new MetaSchemaProperties on each call, tagged with the "WorkOrder" action
            ''' class, so a caller changing the result does not affect later calls.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim _retVal As New Meta.DBSchema.MetaSchemaProperties
                _retVal.ActionClass.Add("WorkOrder")
                Return _retVal
            End Function

            ''' <summary>
            ''' Builds the full SELECT: the comma-separated column expressions from ViewFields, the
            ''' FROM keyword, two left outer joins out of WorkOrderMain, and a filter. databaseType
            ''' is only passed on to each field's SQL rendering; the join and where text is the same
            ''' for every database type.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim _WorkOrderMain As New WorkOrderMain
                    Dim _WorkFlowMain As New WorkFlowMain
                    Dim _WorkOrderRelatedRecords As New WorkOrderRelatedRecords
                    Dim _field As DBField
                    Dim _addComma As Boolean
                    Dim sb As New System.Text.StringBuilder(1500)
                    sb.Append("SELECT ")
                    For Each _field In ViewFields
                        ' _addComma starts False, so the first field gets no comma; three fields
                        ' a, b, c give "SELECT a,b,c".
                        If _addComma Then sb.Append(",")
                        sb.Append(_field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        _addComma = True
                    Next
                    sb.Append(FROM)
                    ' Left outer join to WorkFlowMain on the order's WorkFlowGUID, so orders
                    ' without a matching workflow still appear with a null WorkFlow_Name.
                    sb.Append(ADOMod.SQLLeftOuterJoin(_WorkOrderMain.TableName, _WorkOrderMain.Fn(WorkOrderMain.Fields.WorkFlowGUID, False), _WorkFlowMain.TableName, _WorkFlowMain.Fn(WorkFlowMain.Fields.GUID, False), True, Nothing))
                    ' Second left outer join to WorkOrderRelatedRecords on OrderGUID; an order
                    ' with several related records yields one row per record, and an order with
                    ' none yields one row with null record columns.
                    sb.Append(ADOMod.SQLLeftOuterJoin(_WorkOrderMain.TableName, _WorkOrderMain.Fn(WorkOrderMain.Fields.GUID, False), _WorkOrderRelatedRecords.TableName, _WorkOrderRelatedRecords.Fn(WorkOrderRelatedRecords.Fields.OrderGUID, False), False, Nothing))
                    ' Keeps only rows whose IsTroubleTicket column equals 1.
                    sb.Append(String.Format(" where {0} = 1 ", _WorkOrderMain.Fn(WorkOrderMain.Fields.IsTroubleTicket, True)))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the bare enum name with no table prefix; GetFields uses it as the alias of
            ''' the computed columns and inside the CONVERT expressions.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Builds the column list on first use and caches it in m_DbFields; later calls return
            ''' the same collection object, so changes to it are seen by every caller of this
            ''' instance.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Assembles the trouble-ticket columns from WorkOrderMain, WorkOrderRelatedRecords and
            ''' WorkFlowMain, reusing each table's own DBField definitions so their names and types
            ''' come from those classes. Only the computed columns use this class's Fields enum
            ''' names. The order of the Add calls is the column order of the SELECT built in
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim _WorkOrderMain As New WorkOrderMain
                Dim _WorkFlowMain As New WorkFlowMain
                Dim _WorkOrderRelatedRecords As New WorkOrderRelatedRecords

                m_DbFields = New DBFieldCollection
                With m_DbFields
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.GUID))
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.TCOGuid))
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Number))
                    .Add(_WorkOrderRelatedRecords.DBFieldItem(WorkOrderRelatedRecords.Fields.RecordGUID))
                    .Add(_WorkOrderRelatedRecords.DBFieldItem(WorkOrderRelatedRecords.Fields.ComponentType))
                    ' Current_Status is a string expression built from the qualified WorkOrderMain
                    ' column and the CurrentStatus enum, aliased with this view's own
                    ' Current_Status name.
                    .Add(DBField.CreateStringExpressionDBField(ADOMod.CreateViewFieldFromEnum(String.Empty, _WorkOrderMain.Fn(WorkOrderMain.Fields.Current_Status, True), GetType(WorkOrderMain.CurrentStatus)), Me.Fn(Fields.Current_Status)))
                    ' ComponentTypeName is the same kind of enum-based expression over the related
                    ' record's ComponentType, with "General" passed as the extra text; the raw
                    ' ComponentType column is still listed above.
                    .Add(DBField.CreateStringExpressionDBField(ADOMod.CreateViewFieldFromEnum(String.Empty, _WorkOrderRelatedRecords.Fn(WorkOrderRelatedRecords.Fields.ComponentType, True), GetType(Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType), "General"), Me.Fn(Fields.ComponentTypeName)))

                    .Add(_WorkOrderRelatedRecords.DBFieldItem(WorkOrderRelatedRecords.Fields.Component_Number_or_Name))
                    ' CONVERT with style 100 is the SQL Server mon dd yyyy hh:miAM/PM text form.
                    ' The column is named without a table, so it relies on Open_Date being
                    ' unambiguous among the joined tables, and the expression is T-SQL whatever
                    ' databaseType is passed.
                    Dim oStr As String = "CONVERT(varchar," & Me.Fn(Fields.Open_Date) & ", 100)"
                    Dim _FormattedOpenDate As New DBField(String.Empty, oStr, Me.Fn(Fields.FormattedOpenDate), GetType(String))
                    .Add(_FormattedOpenDate)
                    ' The raw Open_Date is kept next to its formatted text, so callers can sort or
                    ' compare on the real date.
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Open_Date))
                    ' Same conversion for Close_Date; a null Close_Date converts to null text.
                    oStr = "CONVERT(varchar," & Me.Fn(Fields.Close_Date) & ", 100)"
                    Dim _FormattedCloseDate As New DBField(String.Empty, oStr, Me.Fn(Fields.FormattedCloseDate), GetType(String))
                    .Add(_FormattedCloseDate)

                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Close_Date))
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Portal_Request))


                    ' WorkFlow_Name comes through the WorkFlowMain left join and is null when the
                    ' order has no matching workflow.
                    .Add(_WorkFlowMain.DBFieldItem(WorkFlowMain.Fields.WorkFlow_Name))

                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Contact_Name))
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Contact_Phone))
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.AccountGUID))
                    .Add(_WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Portal_Created_By_Subscriber_GUID))

                End With
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Same lazy lookup as in RelatedOrdersAndTroubles; because the parameter is typed
            ''' Fields, only the six computed or re-aliased columns can be requested this way.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Names only the columns this view creates or re-aliases; the names double as alias
            ''' text, so renaming a member changes the view's column name.
            ''' </summary>
            Public Enum Fields
                Current_Status
                ComponentTypeName
                Open_Date
                FormattedOpenDate
                Close_Date
                FormattedCloseDate
            End Enum
        End Class

        Partial Public Class SP_SetDevice
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Tags this view with the "Subscribers" action class, in a new object on each call.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim _retVal As New Meta.DBSchema.MetaSchemaProperties
                _retVal.ActionClass.Add("Subscribers")
                Return _retVal
            End Function

            ''' <summary>
            ''' Builds the set-device columns from SetMain, the Connectivity view and
            ''' PrimaryNumberOnSet. Unlike the other GetFields methods it fills a local collection
            ''' and leaves m_DbFields alone; ViewFields does the caching.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim _SetMain As New SetMain
                Dim _Connectivity As New Connectivity
                Dim _PrimaryNumberOnSet As New PrimaryNumberOnSet
                Dim _BilledAssignmentAccounts As New BilledAssignmentAccounts

                Dim _DbFields As New DBFieldCollection

                _DbFields.Add(New DBField(_SetMain.TableName, _SetMain.Fn(SetMain.Fields.GUID), SP_SetDevice.Fields.GUID.ToString, GetType(Guid)))
                _DbFields.Add(New DBField(_SetMain.TableName, _SetMain.Fn(SetMain.Fields.SiteGUID), SP_SetDevice.Fields.SiteGUID.ToString, GetType(Guid)))
                _DbFields.Add(New DBField(_SetMain.TableName, _SetMain.Fn(SetMain.Fields.OrganizationGUID), SP_SetDevice.Fields.OrganizationGUID.ToString, GetType(Guid)))
                _DbFields.Add(New DBField(_Connectivity.ViewName, _Connectivity.Fn(Connectivity.Fields.BuildingGUID), SP_SetDevice.Fields.BuildingGUID.ToString, GetType(Guid)))

                _DbFields.Add(New DBField(_Connectivity.ViewName, _Connectivity.Fn(Connectivity.Fields.Floor), SP_SetDevice.Fields.Floor.ToString, GetType(String)))
                _DbFields.Add(New DBField(_Connectivity.ViewName, _Connectivity.Fn(Connectivity.Fields.Room), SP_SetDevice.Fields.Room.ToString, GetType(String)))
                _DbFields.Add(New DBField(_Connectivity.ViewName, _Connectivity.Fn(Connectivity.Fields.Jack), SP_SetDevice.Fields.Jack.ToString, GetType(String)))
                ' The directory number from PrimaryNumberOnSet is exposed under the alias
                ' Primary_Number rather than its source name.
                _DbFields.Add(New DBField(_PrimaryNumberOnSet.ViewName, _PrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.Directory_Number), SP_SetDevice.Fields.Primary_Number.ToString, GetType(String)))
                _DbFields.Add(New DBField(_SetMain.TableName, _SetMain.Fn(SetMain.Fields.SubscriberGUID), SP_SetDevice.Fields.SubscriberGUID.ToString, GetType(Guid)))
                _DbFields.Add(New DBField(_SetMain.TableName, _SetMain.Fn(SetMain.Fields.SwitchGUID), SP_SetDevice.Fields.SwitchGUID.ToString, GetType(Guid)))

                Return _DbFields
            End Function

            ''' <summary>
            ''' Builds the SELECT from View.CreateSelectClause over ViewFields, then FROM and the
            ''' joins, with no where filter. The inner join to PrimaryNumberOnSet drops any set that
            ''' has no row there. The left joins are chained: Assignment on the set's GUID, then
            ''' Connectivity on the assignment's GUID, so Connectivity must come after Assignment,
            ''' and a set with no assignment still appears with null Floor, Room, Jack and
            ''' BuildingGUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sb.Append(FROM)
                    Dim _SetMain As New SetMain
                    Dim _Connectivity As New Connectivity
                    Dim _PrimaryNumberOnSet As New PrimaryNumberOnSet
                    Dim _BilledAssignmentAccounts As New BilledAssignmentAccounts
                    Dim _Assignment As New Assignment
                    sb.Append(String.Format(" {0} inner join {1} on {2} = {3} ",
                                            _SetMain.TableName, _PrimaryNumberOnSet.ViewName,
                                            _SetMain.Fn(SetMain.Fields.GUID, True),
                                            _PrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.GUID, True)))
                    ' A set with more than one assignment yields one row per assignment, repeating
                    ' the set columns.
                    sb.Append(String.Format(" left outer join {0} on {1} = {2} ",
                                            _Assignment.TableName,
                                            _SetMain.Fn(SetMain.Fields.GUID, True),
                                            _Assignment.Fn(Assignment.Fields.SetGUID, True)))
                    sb.Append(String.Format(" left outer join {0} on {1} = {2} ",
                                            _Connectivity.ViewName,
                                            _Assignment.Fn(Assignment.Fields.GUID, True),
                                            _Connectivity.Fn(Connectivity.Fields.AssignmentGUID, True)))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum name, prefixed with "SP_SetDevice." when includeViewName is True;
            ''' e.g. Fn(Fields.Floor, True) gives "SP_SetDevice.Floor" and Fn(Fields.Floor) gives
            ''' "Floor".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "SP_SetDevice." & whichField.ToString()
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Caches the list from GetFields on first use; GetFields itself doesn't write
            ''' m_DbFields, so this assignment is what makes later calls reuse the same collection.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns one column by its enum name, filling the cache through ViewFields first when
            ''' it is still empty.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property


            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class SP_Circuit
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' SP_Circuit supplies only its meta properties here, tagged "Subscribers" like
            ''' SP_SetDevice, in a new object on each call.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim _retVal As New Meta.DBSchema.MetaSchemaProperties
                _retVal.ActionClass.Add("Subscribers")
                Return _retVal
            End Function


        End Class


    End Class
End Namespace
