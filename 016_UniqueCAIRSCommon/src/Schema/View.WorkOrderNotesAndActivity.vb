' Defines several database views as nested partial classes of View, each of which lists its
' columns in a DBFieldCollection and writes the SQL SELECT text behind the view. In each class,
' ViewFields builds the column list once through GetFields, keeps it in m_DbFields, and returns
' the same collection on every later call. CreateViewSelectQueryText reads that list to write its
' select clause, so the order of the Add calls sets the column order of the query. ViewFieldItem
' looks columns up by the enum member's name, so every Fields member must match the name it was
' added under. WorkOrderLastUserActivity joins against WorkOrderLastActivity by that view's name,
' so it can only run once that view exists in the database.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
    Partial Public Class View

        Partial Public Class WorkOrderLastComponentActivityDate
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            ''' <summary>
            ''' Looks up one column by the name of the enum member. The cached collection is filled
            ''' through ViewFields first, so this property also works when it is the first member
            ''' called on a new instance.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' One property serves both interface members and returns the shared name, so instance
            ''' callers and shared callers always get the same view name.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class


        Partial Public Class WorkOrderNoteList
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition
            ''' <summary>
            ''' The member names are the view's column names. Fn and GetFields both use ToString, so
            ''' renaming a member renames the SQL column and also changes the key that ViewFieldItem
            ''' looks up.
            ''' </summary>
            Public Enum Fields
                GUID
                Note_Date_and_Time
                Author
                Note_Subject
                Note_Text
                Note_Category
                Order_Number
                Open_Date
                Due_Date
                Close_Date
                Current_Status
                IsTroubleTicket
                SiteGUID
                Site
            End Enum
            ''' <summary>
            ''' Builds a new properties object on each call, with WorkOrder as its single action
            ''' class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim ret = New Meta.DBSchema.MetaSchemaProperties
                ret.ActionClass.Add("WorkOrder")
                Return ret
            End Function

            ''' <summary>
            ''' Maps each source column from ViewSchema onto a view column name. Note_Text is added
            ''' before Note_Subject, so the select clause follows this Add order and not the enum
            ''' order.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oSchema As New ViewSchema
                Dim ret As New DBFieldCollection
                ret.Add(oSchema.WorkOrderMain(WorkOrderMain.Fields.GUID), Fn(Fields.GUID))
                ret.Add(oSchema.WorkOrderNotes(Note.Fields.NoteDate), Fn(Fields.Note_Date_and_Time))
                ret.Add(oSchema.WorkOrderNotes(Note.Fields.AuthorName), Fn(Fields.Author))
                ret.Add(oSchema.WorkOrderNotes(Note.Fields.NoteText), Fn(Fields.Note_Text))
                ret.Add(oSchema.WorkOrderNotes(Note.Fields.Subject), Fn(Fields.Note_Subject))
                ret.Add(oSchema.Category(NoteCategory.Fields.CategoryName), Fn(Fields.Note_Category))
                ret.Add(oSchema.WorkOrderMain(WorkOrderMain.Fields.Order_Number), Fn(Fields.Order_Number))
                ret.Add(oSchema.WorkOrderMain(WorkOrderMain.Fields.Open_Date), Fn(Fields.Open_Date))
                ret.Add(oSchema.WorkOrderMain(WorkOrderMain.Fields.Due_Date), Fn(Fields.Due_Date))
                ret.Add(oSchema.WorkOrderMain(WorkOrderMain.Fields.Close_Date), Fn(Fields.Close_Date))
                ret.Add(oSchema.WorkOrderMain(WorkOrderMain.Fields.Current_Status), Fn(Fields.Current_Status))
                ret.Add(oSchema.WorkOrderMain(WorkOrderMain.Fields.IsTroubleTicket), Fn(Fields.IsTroubleTicket))
                ' SiteGUID alone goes through AddWithoutRelationship; every other column here uses
                ' Add.
                ret.AddWithoutRelationship(oSchema.WorkOrderMain(WorkOrderMain.Fields.SiteGUID), Fn(Fields.SiteGUID))
                ret.Add(oSchema.Site(Site.Fields.Site), Fn(Fields.Site))
                Return ret
            End Function
            ''' <summary>
            ''' Writes the select clause from ViewFields, then FROM, and then lets DAOSqlJoin append
            ''' the joins to the same builder. Notes are inner-joined on RelatedRecordGUID, so a
            ''' work order with three notes gives three rows and one with no notes gives none. Site
            ''' is also inner-joined, so rows whose SiteGUID has no matching site drop out. Category
            ''' is left-outer-joined, so a note with no category still appears, with a NULL
            ''' Note_Category. Only the first join passes True as its last argument.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oSchema As New ViewSchema
                    Dim ret As New StringBuilder(1024)
                    ret.Append(CreateSelectClause(ViewFields, databaseType))
                    ret.Append(FROM)
                    Dim oSqlJoin As New DAOSqlJoin(ret)
                    oSqlJoin.AddInnerJoin(oSchema.WorkOrderMain.TableName, oSchema.WorkOrderMain.Fn(WorkOrderMain.Fields.GUID), oSchema.WorkOrderNotes.TableName, oSchema.WorkOrderNotes.Fn(Note.Fields.RelatedRecordGUID), True)
                    oSqlJoin.AddInnerJoin(oSchema.WorkOrderMain.TableName, oSchema.WorkOrderMain.Fn(WorkOrderMain.Fields.SiteGUID), oSchema.Site.TableName, oSchema.Site.Fn(Site.Fields.GUID), False)
                    oSqlJoin.AddLeftOuterJoin(oSchema.WorkOrderNotes.TableName, oSchema.WorkOrderNotes.Fn(Note.Fields.CategoryGUID), oSchema.Category.TableName, oSchema.Category.Fn(NoteCategory.Fields.GUID), False)
                    Return ret.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName set, the name is qualified by a literal prefix that is not read
            ''' from ViewName. For example, Fn(Fields.Site, True) gives "WorkOrderNoteList.Site",
            ''' while Fn(Fields.Site) gives "Site".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "WorkOrderNoteList." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the collection on first access and caches it. Later calls return that same
            ''' object, so a change a caller makes to it is seen by every later user of this
            ''' instance.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Assigning ViewFields to the cache is harmless because ViewFields fills
                    ' m_DbFields itself. The check just makes sure the lookup never runs against
                    ' an empty cache.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Gets all the static information about a work order. Some content is aggregated.
        ''' </summary>
        ''' <remarks>All information obtainable directly by a work order record is not aggregated.</remarks>
        Partial Public Class WorkOrderStatic
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition
            ''' <summary>
            ''' Most members copy work order columns. UserGUID and Last_Activity_Date come from the
            ''' newest activity row of the order, and Hold_Date comes from the newest activity row
            ''' whose SrcCode is 2.
            ''' </summary>
            Public Enum Fields
                GUID
                SiteGUID
                Order_Number
                Created_By_User_GUID
                Open_Date
                Close_Date
                Current_Status
                Current_Time_Frame
                UserGUID
                ''' <summary>
                ''' Activity_Date of the single newest activity row of any kind for the order, taken
                ''' from the RECENTACTIVITY apply.
                ''' </summary>
                Last_Activity_Date
                ''' <summary>
                ''' Aggregate field, returns the max activity date of any record in the work order activity that has 
                ''' an activity code = hold
                ''' </summary>
                ''' <remarks></remarks>
                Hold_Date
                ADJUSTABLEGUID
                WORKORDERMODELGUID
            End Enum
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim ret = New Meta.DBSchema.MetaSchemaProperties
                ret.ActionClass.Add("WorkOrder")
                Return ret
            End Function
            ''' <summary>
            ''' Most columns are taken directly from schWorkOrder. Three are built by hand with an
            ''' empty table name and an expression prefixed by an OUTER APPLY alias, so they only
            ''' resolve inside the query that CreateViewSelectQueryText writes. For example,
            ''' UserGUID becomes "RECENTACTIVITY.UserGUID", because String.Format writes an enum
            ''' value by its member name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oSchema As New QuerySchema
                Dim ret As New DBFieldCollection
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.GUID),
                 Fields.GUID.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.SiteGUID),
                 Fields.SiteGUID.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.Order_Number),
                 Fields.Order_Number.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.Created_By_User_GUID),
                 Fields.Created_By_User_GUID.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.Open_Date),
                 Fields.Open_Date.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.Close_Date),
                 Fields.Close_Date.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.Current_Status),
                 Fields.Current_Status.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.Current_Time_Frame),
                 Fields.Current_Time_Frame.ToString)
                ' Typed as Guid and given the relationship that
                ' UserLookup.GUIDRelationship(Nothing) returns, so this column's relationship is
                ' set up here rather than taken from the source table's field.
                ret.Add(New DBField([String].Empty,
                                    String.Format("RECENTACTIVITY.{0}", WorkOrderActivity.Fields.UserGUID),
                                    Fields.UserGUID.ToString,
                                    GetType(System.Guid),
                                    UserLookup.GUIDRelationship(Nothing)))
                ' Both date columns are nullable DateTime fields with a Null default. If an order
                ' has no matching activity, OUTER APPLY still returns the order row and these
                ' columns come back NULL.
                ret.Add(New DBField([String].Empty, String.Format("RECENTACTIVITY.{0}", WorkOrderActivity.Fields.Activity_Date), False, GetType(System.DateTime), 0, DbFieldDefault.Null),
                   Fields.Last_Activity_Date.ToString)
                ret.Add(New DBField([String].Empty, String.Format("HOLDACTIVITY.{0}", WorkOrderActivity.Fields.Activity_Date), False, GetType(System.DateTime), 0, DbFieldDefault.Null),
                   Fields.Hold_Date.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.ADJUSTABLEGUID),
                 Fields.ADJUSTABLEGUID.ToString)
                ret.Add(oSchema.schWorkOrder(WorkOrderMain.Fields.WORKORDERMODELGUID),
                 Fields.WORKORDERMODELGUID.ToString)

                Return ret
            End Function
            ''' <summary>
            ''' Writes FROM the work order table followed by two OUTER APPLY subqueries, each of
            ''' which picks at most one activity row for the current order, newest Activity_Date
            ''' first. As a result, each work order gives exactly one row. For example, activities
            ''' dated the 1st (SrcCode 2), the 5th (SrcCode 2) and the 9th (other code) make
            ''' RECENTACTIVITY the 9th and HOLDACTIVITY the 5th. databaseType is used only by the
            ''' select clause; the OUTER APPLY and TOP text is written as is.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                'need to pull the last user activity and the correct on hold date.. there can be multiple time a work order is put hold and immediately taken off hold.
                Get
                    Dim oSchema As New QuerySchema
                    Dim ret As New StringBuilder(1024)
                    ret.Append(CreateSelectClause(ViewFields, databaseType))
                    ret.Append(String.Format("{0} {1} ", FROM, oSchema.schWorkOrder.TableName))
                    ret.Append(OUTERAPPLY)
                    ret.Append(" ( ")
                    ret.Append(String.Format(" {0} TOP 1 * ", [SELECT]))
                    ret.Append(String.Format(" {0} {1} ", FROM, oSchema.schWorkOrderActivity.TableName))
                    ' Both names are qualified with their table (Fn with True), which ties the
                    ' subquery to the outer work order row. Without the qualification, the
                    ' OrderGUID and GUID names could resolve against the wrong table.
                    ret.Append(String.Format(" WHERE {0} = {1} ",
                                             oSchema.schWorkOrderActivity.Fn(WorkOrderActivity.Fields.OrderGUID, True),
                                             oSchema.schWorkOrder.Fn(WorkOrderMain.Fields.GUID, True)
                                             ))
                    ' Sorting by Activity_Date descending with TOP 1 keeps the newest row. When
                    ' two rows share the newest date, nothing here decides which of them is
                    ' returned.
                    ret.Append(String.Format("{0} {1} DESC ", ORDERBY,
                                             oSchema.schWorkOrderActivity.Fn(WorkOrderActivity.Fields.Activity_Date, True)))
                    ' This alias must match the "RECENTACTIVITY." prefix used for UserGUID and
                    ' Last_Activity_Date in GetFields.
                    ret.Append(" ) AS RECENTACTIVITY ")
                    ret.Append(OUTERAPPLY)
                    ret.Append(" ( ")
                    ret.Append(String.Format(" {0} TOP 1 * ", [SELECT]))
                    ret.Append(String.Format(" {0} {1} ", FROM, oSchema.schWorkOrderActivity.TableName))
                    ret.Append(String.Format(" WHERE {0} = {1} ",
                                             oSchema.schWorkOrderActivity.Fn(WorkOrderActivity.Fields.OrderGUID, True),
                                             oSchema.schWorkOrder.Fn(WorkOrderMain.Fields.GUID, True)
                                             ))
                    ' The hold subquery repeats the same WHERE and adds this condition. CByte(2)
                    ' is written into the text as the literal 2.
                    ret.Append(String.Format("{0} {1} = {2} ", [AND], oSchema.schWorkOrderActivity.Fn(WorkOrderActivity.Fields.SrcCode, True), CByte(2)))
                    ret.Append(String.Format("{0} {1} DESC ", ORDERBY,
                                             oSchema.schWorkOrderActivity.Fn(WorkOrderActivity.Fields.Activity_Date, True)))
                    ' This alias must match the "HOLDACTIVITY." prefix used for Hold_Date in
                    ' GetFields.
                    ret.Append(" ) AS HOLDACTIVITY ")
                    Return ret.ToString
                End Get
            End Property

            ''' <summary>
            ''' Unlike WorkOrderNoteList, this Fn has no option to qualify the name with the view
            ''' name; it returns the bare column name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Gets the last activity date for a work order considering all activity records regardless of the users security.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class WorkOrderLastActivity
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            ''' <summary>
            ''' Builds a new properties object on each call, with WorkOrder as its single action
            ''' class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim ret = New Meta.DBSchema.MetaSchemaProperties
                ret.ActionClass.Add("WorkOrder")
                Return ret
            End Function

            ''' <summary>
            ''' Writes SELECT with a comma before every field except the first, tracked by
            ''' bHasCommas. It then inner-joins work orders to their activity rows and groups by
            ''' every field marked GroupBy. With orderGUID grouped and Last_Activity_Date marked
            ''' Max, the result is one row per work order that has at least one activity. Orders
            ''' with no activity are left out by the inner join, and no user filter is applied.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oWorkOrder As New WorkOrderMain
                    Dim oWorkOrderActivity As New WorkOrderActivity
                    Dim oField As DBField
                    Dim ret As New StringBuilder(1500)
                    Dim bHasCommas As Boolean
                    ret.Append("SELECT ")
                    For Each oField In Me.ViewFields
                        If bHasCommas Then ret.Append(",")
                        ret.Append(oField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        bHasCommas = True
                    Next oField
                    ret.Append(FROM)
                    ret.Append(Utilities.ADOMod.SQLInnerJoin(oWorkOrder.TableName, oWorkOrder.Fn(WorkOrderMain.Fields.GUID), oWorkOrderActivity.TableName, oWorkOrderActivity.Fn(WorkOrderActivity.Fields.OrderGUID), True))
                    ' Resets the flag so that the GROUP BY list does not start with a comma left
                    ' over from the select list.
                    bHasCommas = False
                    ret.Append(GROUPBY)
                    For Each oField In ViewFields
                        ' Only GroupBy columns go into GROUP BY, and each is written as
                        ' TableName.PermName. Here that is only the work order GUID; the Max
                        ' column is left out because it is aggregated.
                        If oField.SqlAggregateTypeValue = DBField.SqlAggregateType.GroupBy Then
                            If bHasCommas Then ret.Append(",")
                            ret.Append(oField.TableName & "." & oField.PermName)
                            bHasCommas = True
                        End If
                    Next oField
                    Return ret.ToString
                End Get
            End Property
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Fills m_DbFields directly as well as returning it, so the assignment made by
            ''' ViewFields stores the same object. The GroupBy and Max aggregate markers set here
            ''' are what drive the GROUP BY in the query text.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oWorkOrder As New WorkOrderMain
                Dim oWorkOrderActivity As New WorkOrderActivity

                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(oWorkOrder.TableName, oWorkOrder.Fn(WorkOrderMain.Fields.GUID), Fields.orderGUID.ToString, GetType(System.Guid), Nothing, DBField.SqlAggregateType.GroupBy))
                m_DbFields.Add(New DBField(oWorkOrderActivity.TableName, oWorkOrderActivity.Fn(WorkOrderActivity.Fields.Activity_Date), Fields.Last_Activity_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.Max))
                Return m_DbFields
            End Function
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' The lower-case orderGUID is the view's actual column name. WorkOrderLastUserActivity
            ''' reaches it through Fn, so renaming it changes that view's join as well.
            ''' </summary>
            Public Enum Fields
                orderGUID
                Last_Activity_Date
            End Enum
        End Class


        ''' <summary>
        ''' Gets the activity record of the the most recent activity record(order by date) for a user.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class WorkOrderLastUserActivity
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            ''' <summary>
            ''' Builds a new properties object on each call, with WorkOrder as its single action
            ''' class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim ret = New Meta.DBSchema.MetaSchemaProperties
                ret.ActionClass.Add("WorkOrder")
                Return ret
            End Function

            ''' <summary>
            ''' Joins the WorkOrderLastActivity view to the activity table on the order GUID, then
            ''' appends a condition that the activity date equals the view's latest date. This keeps
            ''' only the activity rows dated at each order's latest activity. There is no GROUP BY,
            ''' so if two activities share that latest date, both rows are returned.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oWorkOrderActivity As New WorkOrderActivity
                    Dim ov As New View.WorkOrderLastActivity
                    Dim oField As DBField
                    Dim ret As New StringBuilder(1500)
                    Dim bHasCommas As Boolean
                    ret.Append("SELECT ")
                    For Each oField In ViewFields
                        If bHasCommas Then ret.Append(",")
                        ret.Append(oField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        bHasCommas = True
                    Next oField
                    ret.Append(FROM)
                    ' The join refers to WorkOrderLastActivity by its view name, so that view has
                    ' to be created in the database before this one.
                    ret.Append(Utilities.ADOMod.SQLInnerJoin(ov.ViewName, ov.Fn(WorkOrderLastActivity.Fields.orderGUID), oWorkOrderActivity.TableName, oWorkOrderActivity.Fn(WorkOrderActivity.Fields.OrderGUID), True))
                    ' The AND is written directly after the join text produced by SQLInnerJoin,
                    ' with no WHERE in between.
                    ret.Append([AND])
                    ret.Append(oWorkOrderActivity.Fn(WorkOrderActivity.Fields.Activity_Date, True))
                    ret.Append(EQUAL)
                    ' Uses the unqualified Last_Activity_Date name from the view. It does not
                    ' collide with the activity table, whose date column is Activity_Date.
                    ret.Append(ov.Fn(WorkOrderLastActivity.Fields.Last_Activity_Date))

                    Return ret.ToString
                End Get
            End Property
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' The first three columns come from the activity table. The fourth is qualified by the
            ''' WorkOrderLastActivity view name, so the select clause reads the date from the joined
            ''' view and not from the activity row.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oWorkOrderActivity As New WorkOrderActivity
                Dim oVLastActivity As New View.WorkOrderLastActivity

                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(oWorkOrderActivity.TableName, oWorkOrderActivity.Fn(WorkOrderActivity.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(oWorkOrderActivity.TableName, oWorkOrderActivity.Fn(WorkOrderActivity.Fields.OrderGUID), Fields.OrderGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(oWorkOrderActivity.TableName, oWorkOrderActivity.Fn(WorkOrderActivity.Fields.UserGUID), Fields.UserGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(oVLastActivity.ViewName, oVLastActivity.Fn(WorkOrderLastActivity.Fields.Last_Activity_Date), Fields.Last_Activity_Date.ToString, GetType(System.DateTime)))
                Return m_DbFields
            End Function
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            Public Enum Fields
                GUID
                OrderGUID
                UserGUID
                Last_Activity_Date
            End Enum
        End Class

        Partial Public Class TollTicketControlNumbersStatus
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            ''' <summary>
            ''' Builds a new properties object on each call, with two action classes: Organization
            ''' and TollTicketMain.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim ret = New Meta.DBSchema.MetaSchemaProperties
                ret.ActionClass.Add("Organization")
                ret.ActionClass.Add("TollTicketMain")
                Return ret
            End Function

            ''' <summary>
            ''' Status is added as a new String field rather than taken from the table's own
            ''' definition, because the query replaces the stored number with a text name. The other
            ''' columns are taken from the table schema unchanged.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oschema As New TollTicketControlNumbers
                m_DbFields = New DBFieldCollection
                m_DbFields.Add(oschema(TollTicketControlNumbers.Fields.GUID), Fields.GUID.ToString)
                m_DbFields.Add(oschema(TollTicketControlNumbers.Fields.Control_Number), Fields.Control_Number.ToString)
                m_DbFields.Add(New DBField(oschema.TableName, oschema.Fn(TollTicketControlNumbers.Fields.Status), Fields.Status.ToString, GetType(System.String)))
                m_DbFields.Add(oschema(TollTicketControlNumbers.Fields.TCOGuid), Fields.TCOGuid.ToString)
                m_DbFields.Add(oschema(TollTicketControlNumbers.Fields.Date_Stamp_For_Delete_In_13_Months), Fields.Date_Stamp_For_Delete_In_13_Months.ToString)
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Creates the view select query text.
            ''' </summary>
            ''' <param name="databaseType">Type of the database.</param>
            ''' <returns>String.</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oItem As New TollTicketControlNumbers
                    Dim bHasCommas As Boolean
                    Dim oField As DBField
                    Dim eVal As DTO.Table.TollTicketControlNumbers.Status
                    Dim iCount As Integer
                    Dim ret As New StringBuilder(1024)
                    ret.Append([SELECT])
                    For Each oField In ViewFields
                        If bHasCommas Then ret.Append(",")
                        If oField.NameInView = Fields.Status.ToString Then
                            ret.Append("case ")
                            ret.Append(oItem.Fn(TollTicketControlNumbers.Fields.Status))
                            ' iCount counts each member's position in the order Enum.GetValues
                            ' returns them, so the number written for a member is its position,
                            ' not its underlying value.
                            For Each eVal In [Enum].GetValues(GetType(DTO.Table.TollTicketControlNumbers.Status))
                                ret.Append(" when ")
                                ret.Append(iCount.ToString)
                                ret.Append(" then '")
                                ret.Append(eVal.ToString)
                                ret.Append("'")
                                iCount += 1
                            Next eVal
                            ret.Append(" end as ")
                            ' The CASE result is aliased with the view's own column name, which
                            ' keeps the column name the same as what
                            ' BuildFieldAsNameInViewFieldForSqlQuery would produce for the other
                            ' columns.
                            ret.Append(Fn(Fields.Status))
                        Else
                            ret.Append(oField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        bHasCommas = True
                    Next oField
                    ' Reads from the single table with no joins and no filter, so the view has one
                    ' row per control number row.
                    ret.Append(FROM)
                    ret.Append(oItem.TableName)
                    Return ret.ToString
                End Get
            End Property


            ''' <summary>
            ''' With includeViewName set, the name is prefixed with the literal
            ''' "TollTicketControlNumbersStatus.". For example, Fn(Fields.Status, True) gives
            ''' "TollTicketControlNumbersStatus.Status".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields,
                                        Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "TollTicketControlNumbersStatus." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the collection on first access and caches it. Because GetFields also
                    ' assigns m_DbFields, both paths store the same collection.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' The member names are the view's column names and the keys that ViewFieldItem uses.
            ''' Status is the column that the query rewrites into text.
            ''' </summary>
            Public Enum Fields
                GUID
                Control_Number
                Status
                TCOGuid
                Date_Stamp_For_Delete_In_13_Months
            End Enum
        End Class


        Partial Public Class SwitchSyncLogFull
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition
            ''' <summary>
            ''' Builds a new properties object on each call, with Switch as its single action class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim ret = New Meta.DBSchema.MetaSchemaProperties
                ret.ActionClass.Add("Switch")
                Return ret
            End Function

        End Class

    End Class
End Namespace
