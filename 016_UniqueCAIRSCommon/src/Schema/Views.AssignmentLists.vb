' Generates the SQL SELECT text and column metadata for four assignment views, each nested in View
' and each keyed by its own Fields enum. Every view follows the same pattern: Fn turns an enum
' member into its column alias, ViewFields lazily builds and caches a DBFieldCollection in
' m_DbFields, and CreateViewSelectQueryText assembles the SELECT from those fields plus joins.
' AssignmentList picks one item name, type and port per assignment from whichever link column is
' set, using CASE expressions built in its partial sections. AssignmentListByPath reads the
' AssignmentList view by name, so it needs that view to exist. AssignmentListByType correlates
' OUTER APPLY subqueries whose aliases its Directory_Number expression reads back.
Namespace Schema
    Partial Public Class View
        Partial Public Class AssignmentList
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition, IClsDependentViews
#Region "View Description"

            'View - AssignmentList

#End Region
            ''' <summary>
            ''' Each member's name is used verbatim as a column alias through Fn and as the lookup
            ''' key in ViewFieldItem, so renaming a member renames the view column and must stay in
            ''' step with GetFields.
            ''' </summary>
            Public Enum Fields
                GUID
                Item_Number_or_Name
                Item_Type
                Port
                Local_Circuit_ID
            End Enum

            ''' <summary>
            ''' The column order is GUID, then the three CASE columns, then Local_Circuit_ID, all
            ''' selected from Assignment outer-joined to every kind of assigned item, so each
            ''' assignment row appears whether or not any link resolves.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim pathSchema As New QuerySchema
                    Dim createViewInSQLText As New Text.StringBuilder(2400)
                    createViewInSQLText.Append("SELECT ")
                    createViewInSQLText.Append(ViewFieldItem(Fields.GUID).BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    createViewInSQLText.Append(",")
                    createViewInSQLText.Append(ItemNumberOrNameCase)
                    createViewInSQLText.Append(",")
                    createViewInSQLText.Append(ItemTypeCase)
                    createViewInSQLText.Append(",")
                    createViewInSQLText.Append(PortCase)
                    createViewInSQLText.Append(",")
                    ' Local_Circuit_ID comes from Segment, so it is null when the assignment has
                    ' no segment or when the segment's circuit row is missing, because Segment and
                    ' Circuit are joined as one nested pair below.
                    createViewInSQLText.Append(pathSchema.Segment.FnLocalCircuitID(True) & " as " & Fn(Fields.Local_Circuit_ID))
                    ' The 28 arguments fill placeholders {0} to {27} in order, and a count
                    ' mismatch raises FormatException at run time. The nested forms "LEFT OUTER
                    ' JOIN PortDetail INNER JOIN SetMain ON … ON …" and "LEFT OUTER JOIN Segment
                    ' INNER JOIN Circuit ON … ON …" make each inner pair match first, so a SetMain
                    ' without a PortDetail, or a Segment without a Circuit, yields nulls for both
                    ' instead of removing the assignment row.
                    createViewInSQLText.Append(String.Format(" FROM {0} 
                        LEFT OUTER JOIN {1} ON {2} = {3} 
                        LEFT OUTER JOIN {4} ON {5} = {6} 
                        LEFT OUTER JOIN {7} ON {8}  = {9} 
                        LEFT OUTER JOIN {10} ON {11} = {12}
                        LEFT OUTER JOIN {13} ON {14} = {15}
                        LEFT OUTER JOIN {16} 
                        INNER JOIN {17} ON {18} = {19} ON {20} = {21} 
                        LEFT OUTER JOIN {22}  
                        INNER JOIN {23} ON {24} = {25} ON {26} = {27}
                        ",
                                                 pathSchema.Assignment.TableOrViewName,
                                                 pathSchema.CiscoMenuListPrimary.TableOrViewName,
                                                 pathSchema.Assignment.FnCiscoSetGUID(True),
                                                 pathSchema.CiscoMenuListPrimary.FnGUID(True),
                                                 pathSchema.As5300Phone.TableOrViewName,
                                                 pathSchema.Assignment.FnAS5300SetGUID(True), pathSchema.As5300Phone.FnGUID(True),
                                                 pathSchema.PrimaryNumber.TableOrViewName,
                                                 pathSchema.Assignment.FnSetGUID(True), pathSchema.PrimaryNumber.FnGUID(True),
                                                 pathSchema.StandardDirectory.TableOrViewName,
                                                 pathSchema.Assignment.FnStandardDirectoryGUID(True), pathSchema.StandardDirectory.FnGUID(True),
                                                 pathSchema.StandardSetDevice.TableOrViewName,
                                                 pathSchema.Assignment.FnStandardSetGUID(True), pathSchema.StandardSetDevice.FnGUID(True),
                                                 pathSchema.PortDetail.TableOrViewName,
                                                 pathSchema.SetMain.TableOrViewName,
                                                 pathSchema.PortDetail.FnGUID(True), pathSchema.SetMain.FnPortGUID(True),
                                                 pathSchema.PrimaryNumber.FnGUID(True), pathSchema.SetMain.FnGUID(True),
                                                 pathSchema.Segment.TableOrViewName,
                                                 pathSchema.Circuit.TableOrViewName,
                                                 pathSchema.Segment.FnCircuitGUID(True), pathSchema.Circuit.FnGUID(True),
                                                 pathSchema.Assignment.FnSegmentGUID(True), pathSchema.Segment.FnGUID(True)
                                                 )
                                                 )

                    Return createViewInSQLText.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member name unchanged, e.g. Fields.Item_Number_or_Name gives
            ''' "Item_Number_or_Name", which the CASE builders use as aliases and other views use to
            ''' address this view's columns.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' The first call builds the collection through GetFields and stores it in m_DbFields,
            ''' and later calls return that same cached collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Only GUID carries a source table and column; the other four entries have empty table
            ''' and column because their values come from the CASE expressions written directly in
            ''' CreateViewSelectQueryText, so here they supply only alias and type.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim assignmentSchema As New Unique.CAIRS.Common.Schema.Assignment
                m_DbFields = New Utilities.DBFieldCollection
                ' CreateViewSelectQueryText renders this entry through
                ' BuildFieldAsNameInViewFieldForSqlQuery, exposing Assignment's GUID column under
                ' the alias GUID.
                m_DbFields.Add(New Utilities.DBField(assignmentSchema.TableName, assignmentSchema.Fn(Assignment.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Utilities.DBField(String.Empty, String.Empty, Fields.Item_Number_or_Name.ToString, GetType(String)))
                m_DbFields.Add(New Utilities.DBField(String.Empty, String.Empty, Fields.Item_Type.ToString, GetType(String)))
                m_DbFields.Add(New Utilities.DBField(String.Empty, String.Empty, Fields.Port.ToString, GetType(String)))
                m_DbFields.Add(New Utilities.DBField(String.Empty, String.Empty, Fields.Local_Circuit_ID.ToString, GetType(String)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Builds a new list on each call holding fresh PrimaryNumberOnSet and
            ''' CiscoMenuListPrimary instances; CiscoMenuListPrimary is also a join source in
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim dependencyList As New List(Of IClsDatabaseView)
                dependencyList.Add(New PrimaryNumberOnSet)
                dependencyList.Add(New CiscoMenuListPrimary)
                Return dependencyList
            End Function

            ''' <summary>
            ''' Forces the field collection to be built, then looks the entry up by the enum name,
            ''' so the key must equal the alias given in GetFields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' The same name also serves as IClsDataDefinition.TableOrViewName, and
            ''' AssignmentListByPath joins and qualifies columns by this name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

        Partial Public Class AssignmentListByPath
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition
#Region "View Description"

            'View - AssignmentListByPath

#End Region
            ''' <summary>
            ''' PathGUID and AssignmentGUID rename CrossPath.ConnectionPathGUID and AssignmentList's
            ''' GUID; the remaining members reuse AssignmentList's column names.
            ''' </summary>
            Public Enum Fields
                PathGUID
                AssignmentGUID
                Item_Number_or_Name
                Item_Type
                Port
            End Enum
            ''' <summary>
            ''' Returns a new properties object whose only action class is "SetManagement".
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim mProperties As New Meta.DBSchema.MetaSchemaProperties
                mProperties.ActionClass.Add("SetManagement")
                Return mProperties
            End Function
            ''' <summary>
            ''' Columns are written in ViewFields order, followed by two inner joins, CrossPath to
            ''' CrossConnect and CrossConnect to the AssignmentList view, so a path row appears only
            ''' when its cross connect has an assignment that the AssignmentList view returns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

                Get
                    Dim createViewInSQLText As New Text.StringBuilder(1500)

                    'NOTE:  THIS VIEW DOES NOT INCLUDE ANY INCOMING OR OUTGOING CROSSES ON A PATH BECAUSE THERE WAS NO ASSIGNMENT ON THE OTHER END (NOT IN FACE PLATE)! 
                    'SO THE CORRESPONDING VIEW FIELD IS NOW DEPRECIATED

                    createViewInSQLText.Append("SELECT ")

                    ' The flag starts False, so the first column gets no leading comma; after each
                    ' column it is True, so five fields produce four commas.
                    Dim firstColumn As Boolean
                    For Each viewItem As Unique.Utilities.DBField In ViewFields
                        If firstColumn Then createViewInSQLText.Append(",")
                        createViewInSQLText.Append(viewItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        firstColumn = True
                    Next

                    createViewInSQLText.Append(FROM)

                    Dim pathCrossPathSchema As New CrossPath             'PathCrossSchema
                    Dim pathCrossConnectSchema As New CrossConnect  'PathCrossConnectSchema
                    ' Used only for its view name and the GUID column name; the AssignmentList
                    ' view it names must already exist in the database for this view to be
                    ' created.
                    Dim pathAssignmentListSchema As New View.AssignmentList 'PathAssignmentListSchema

                    ' The first call passes True and the second False; the second call's left
                    ' table, CrossConnect, is the one this first call brought into the query.
                    createViewInSQLText.Append(Utilities.ADOMod.SQLInnerJoin(pathCrossPathSchema.TableName, pathCrossPathSchema.Fn(Schema.CrossPath.Fields.CrossConnectGUID), pathCrossConnectSchema.TableName, pathCrossConnectSchema.Fn(Schema.CrossConnect.Fields.GUID), True))
                    createViewInSQLText.Append(Utilities.ADOMod.SQLInnerJoin(pathCrossConnectSchema.TableName, pathCrossConnectSchema.Fn(Schema.CrossConnect.Fields.AssignmentGUID), pathAssignmentListSchema.ViewName, pathAssignmentListSchema.Fn(View.AssignmentList.Fields.GUID), False))

                    'Notice that all inner joins make it so that there is no relationship between pointing to both PNs and IDF or MDF devices
                    Return createViewInSQLText.ToString
                End Get
            End Property


            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Field entries for AssignmentList columns name the view and use AssignmentList.Fn, so
            ''' they depend on AssignmentList keeping its enum names as its column aliases.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim assignmentListSchema As New AssignmentList
                Dim crossPathSchema As New CrossPath
                m_DbFields = New Utilities.DBFieldCollection
                m_DbFields.Add(New Utilities.DBField(crossPathSchema.TableName, crossPathSchema.Fn(Schema.CrossPath.Fields.ConnectionPathGUID), Fields.PathGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Utilities.DBField(assignmentListSchema.ViewName, assignmentListSchema.Fn(Schema.View.AssignmentList.Fields.GUID), Fields.AssignmentGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Utilities.DBField(assignmentListSchema.ViewName, assignmentListSchema.Fn(Schema.View.AssignmentList.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, GetType(String)))
                m_DbFields.Add(New Utilities.DBField(assignmentListSchema.ViewName, assignmentListSchema.Fn(Schema.View.AssignmentList.Fields.Item_Type), Fields.Item_Type.ToString, GetType(String)))
                m_DbFields.Add(New Utilities.DBField(assignmentListSchema.ViewName, assignmentListSchema.Fn(Schema.View.AssignmentList.Fields.Port), Fields.Port.ToString, GetType(String)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Builds the collection on demand and looks up by enum name, the same as in
            ''' AssignmentList.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returned for both ViewName and TableOrViewName.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

#Region "Path Status"
        Partial Public Class AssignmentList
            ''' <summary>
            ''' Status of path is bad, In Use, Reserved or spare
            ''' </summary>
            Friend Shared Function StatusFieldQueryText(ByVal schCross As Schema.CrossConnect, ByVal schPath As Schema.ConnectionPath, ByVal nameOfStatusFieldInView As String) As String

                ' The CASE checks run in a fixed order. A non-working path is 'Bad' even if
                ' assigned. ISNULL turns a null AssignmentGUID into the empty-GUID text, so null
                ' and empty both fail 'In Use'. Then Reserved, else 'Spare'. Example: Working=1,
                ' AssignmentGUID null, Reserved=1 gives 'Reserved'.
                Dim pathStatusQuery As New Text.StringBuilder(1024)
                pathStatusQuery.Append("CASE When ")
                pathStatusQuery.Append("(" & schPath.Fn(ConnectionPath.Fields.Working, True) & "=0)")
                pathStatusQuery.Append(" Then 'Bad' ")
                pathStatusQuery.Append("WHEN ")
                pathStatusQuery.Append("ISNULL(" & schCross.Fn(CrossConnect.Fields.AssignmentGUID, True) & ",'" & Guid.Empty.ToString & "'" & ")<>'" & Guid.Empty.ToString & "'")
                pathStatusQuery.Append(" THEN 'In Use' ")
                pathStatusQuery.Append("WHEN ")
                pathStatusQuery.Append("(" & schPath.Fn(ConnectionPath.Fields.Reserved, True) & "<>0)")
                pathStatusQuery.Append(" THEN 'Reserved' ")
                pathStatusQuery.Append("ELSE 'Spare' ")
                pathStatusQuery.Append("END ")
                ' The alias from the caller is inserted as-is, with no quoting, so it must already
                ' be a valid column name.
                pathStatusQuery.Append("AS " & nameOfStatusFieldInView)


                Return pathStatusQuery.ToString
            End Function
        End Class

        Partial Public Class AssignmentListByPath
            ''' <summary>
            ''' Status of path is bad, In Use, Reserved or spare
            ''' </summary>
            Friend Shared Function StatusFieldQueryText(ByVal schCross As Schema.CrossConnect, ByVal schPath As Schema.ConnectionPath, ByVal nameOfStatusFieldInView As String) As String
                ' Produces the same expression as AssignmentList.StatusFieldQueryText; only the
                ' case of the first WHEN differs, and SQL keywords are case-insensitive.
                Dim pathStatusQuery As New Text.StringBuilder(1024)
                pathStatusQuery.Append("CASE WHEN ")
                pathStatusQuery.Append("(" & schPath.Fn(ConnectionPath.Fields.Working, True) & "=0)")
                pathStatusQuery.Append(" THEN 'Bad' ")
                pathStatusQuery.Append("WHEN ")
                pathStatusQuery.Append("ISNULL(" & schCross.Fn(CrossConnect.Fields.AssignmentGUID, True) & ",'" & Guid.Empty.ToString & "'" & ")<>'" & Guid.Empty.ToString & "'")
                pathStatusQuery.Append(" THEN 'In Use' ")
                pathStatusQuery.Append("WHEN ")
                pathStatusQuery.Append("(" & schPath.Fn(ConnectionPath.Fields.Reserved, True) & "<>0)")
                pathStatusQuery.Append(" THEN 'Reserved' ")
                pathStatusQuery.Append("ELSE 'Spare' ")
                pathStatusQuery.Append("END ")
                pathStatusQuery.Append("AS " & nameOfStatusFieldInView)

                Return pathStatusQuery.ToString
            End Function
        End Class
#End Region

#Region "Querys for Crosses with Assignments"

        Partial Public Class AssignmentList

            ''' <summary>
            ''' Member names become display labels through AssignmentTypeAsString; ItemTypeCase
            ''' emits the labels for Circuit, Set_Device, Cisco_Device and AS5300_Device.
            ''' </summary>
            Public Enum AssignmentType
                Circuit
                Set_Device
                [Module]
                Floating
                Standard_Device
                Cisco_Device
                AS5300_Device
            End Enum

            ''' <summary>
            ''' Replaces every underscore with one space, e.g. Set_Device gives "Set Device" and
            ''' AS5300_Device gives "AS5300 Device"; [Module] gives "Module".
            ''' </summary>
            Public Shared ReadOnly Property AssignmentTypeAsString(ByVal whichType As AssignmentType) As String
                Get
                    Return Replace(whichType.ToString, "_", Space(1))
                End Get
            End Property

            ''' <summary>
            ''' The first matching WHEN wins: segment, then set, then Cisco set, then AS5300 set. So
            ''' an assignment with both SetGUID and AS5300SetGUID shows the PrimaryNumber directory
            ''' number. Each test looks at the Assignment link column, so a set link whose joined
            ''' row is missing yields null rather than falling through to '(Assigned)'.
            ''' </summary>
            Friend Function ItemNumberOrNameCase() As String
                Dim sch As New QuerySchema
                '- This is case for Item Number and Name

                Dim sqlText As String = String.Format("CASE WHEN {0} Is Not NULL THEN {1} 
                    WHEN {2} IS NOT NULL THEN {3} 
                    WHEN {4} IS NOT NULL AND {5}  IS NOT NULL THEN {6} 
                    WHEN {7} IS NOT NULL THEN {8} 
                    ELSE '(Assigned)' 
                    END AS {9}", sch.Assignment.FnSegmentGUID(True), sch.Circuit.FnCircuitName(True),
    sch.Assignment.FnSetGUID(True), sch.PrimaryNumber.FnDirectoryNumber(True),
    sch.Assignment.FnCiscoSetGUID(True), sch.CiscoMenuListPrimary.FnDirectoryNumber(True), sch.CiscoMenuListPrimary.FnDirectoryNumber(True),
    sch.Assignment.FnAS5300SetGUID(True), sch.As5300Phone.FnUserDirectoryNumber(True),
    Me.Fn(Fields.Item_Number_or_Name))
                Return sqlText

            End Function
            ''' <summary>
            ''' Tests the same four link columns in the same order as ItemNumberOrNameCase, but
            ''' without the Cisco directory-number condition. A Cisco assignment with no number can
            ''' therefore show '(Assigned)' as its name and 'Cisco Device' as its type.
            ''' </summary>
            Friend Function ItemTypeCase() As String
                Dim sch As New QuerySchema
                '- This is case for Item Type

                Dim sqlText As String = String.Format("CASE WHEN {0} IS NOT NULL THEN '{1}' 
                    WHEN {2} IS NOT NULL THEN '{3}' 
                    WHEN {4} IS NOT NULL THEN '{5}' 
                    WHEN {6} IS NOT NULL THEN '{7}' 
                    ELSE '(Unknown Type)' 
                    END AS {8}", sch.Assignment.FnSegmentGUID(True), AssignmentTypeAsString(AssignmentType.Circuit),
                  sch.Assignment.FnSetGUID(True), AssignmentTypeAsString(AssignmentType.Set_Device),
                  sch.Assignment.FnCiscoSetGUID(True), AssignmentTypeAsString(AssignmentType.Cisco_Device),
                  sch.Assignment.FnAS5300SetGUID(True), AssignmentTypeAsString(AssignmentType.AS5300_Device),
                  Me.Fn(Fields.Item_Type))



                Return sqlText
            End Function
            ''' <summary>
            ''' Skips segments and has no ELSE, so the port is null for circuit-only or unlinked
            ''' assignments. A set shows its PortDetail port name, a Cisco set its IP address, and
            ''' an AS5300 set its AS5300 port.
            ''' </summary>
            Friend Function PortCase() As String
                Dim sch As New QuerySchema
                '- This is case for Port

                Dim sqlText As String = String.Format("CASE WHEN {0} IS NOT NULL THEN {1} 
                    WHEN {2} IS NOT NULL THEN {3} 
                    WHEN {4} IS NOT NULL THEN {5} 
                    END AS {6}", sch.Assignment.FnSetGUID(True), sch.PortDetail.FnPortName(True),
                  sch.Assignment.FnCiscoSetGUID(True), sch.CiscoMenuListPrimary.FnIPAddress(True),
                  sch.Assignment.FnAS5300SetGUID(True), sch.As5300Phone.FnAS5300Port(True),
                  Me.Fn(AssignmentList.Fields.Port))

                Return sqlText
            End Function
        End Class
#End Region


        Partial Public Class AssignmentListByType
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition
            ''' <summary>
            ''' SetGUID, SegmentGUID, CircuitGUID and PortGUID expose the raw link keys beside the
            ''' display values.
            ''' </summary>
            Public Enum Fields
                GUID
                SetGUID
                SegmentGUID
                CircuitGUID
                Circuit_Name
                Segment_Number
                Directory_Number
                Port_Name
                PortGUID
            End Enum

            ''' <summary>
            ''' Returns a new properties object whose only action class is "SetManagement".
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim mProperties As New Meta.DBSchema.MetaSchemaProperties
                mProperties.ActionClass.Add("SetManagement")
                Return mProperties
            End Function

            ''' <summary>
            ''' After the select clause comes Assignment left-joined to Segment, Circuit, SetMain,
            ''' PortDetail and AS5300Set, and then three OUTER APPLY subqueries. The select clause
            ''' already refers to those subqueries' aliases through DirectoryNumberExpression, so
            ''' the alias names must match.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New QuerySchema()
                    Dim sb As New System.Text.StringBuilder(1500)

                    'SELECT 
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType))

                    ' The method returns sb afterwards, so the FROM, join and apply text written
                    ' through sqlBuilder is expected to land in sb.
                    Dim sqlBuilder As QueryStringBuilder = New QueryStringBuilder(sb)

                    ' Each ON clause refers to a table joined earlier in the chain, e.g.
                    ' PortDetail through SetMain and Circuit through Segment, so the order of
                    ' these calls matters.
                    sqlBuilder.From(sch.Assignment).LeftOuterJoin(sch.Segment, sch.Assignment.Fn(Assignment.Fields.SegmentGUID, True), sch.Segment.Fn(Schema.Segment.Fields.GUID, True)).
                         LeftOuterJoin(sch.Circuit, sch.Segment.Fn(Segment.Fields.CircuitGUID, True), sch.Circuit.Fn(Circuit.Fields.GUID, True)).
                         LeftOuterJoin(sch.SetMain, sch.Assignment.Fn(Assignment.Fields.SetGUID, True), sch.SetMain.Fn(SetMain.Fields.GUID, True)).
                         LeftOuterJoin(sch.PortDetail, sch.SetMain.Fn(SetMain.Fields.PortGUID, True), sch.PortDetail.Fn(PortDetail.Fields.GUID, True)).
                         LeftOuterJoin(sch.AS5300Set, sch.Assignment.Fn(Assignment.Fields.AS5300SetGUID, True), sch.AS5300Set.Fn(AS5300Phone.Fields.GUID, True))
                    '-- call the fn to append the port directory (first or same as primary if primary exists)
                    AppendSetButtonOuterApply(sch, sqlBuilder, True)
                    '-- call the fn to append the any directory (first sort order)
                    AppendSetButtonOuterApply(sch, sqlBuilder, False)
                    ' Runs last, after Assignment is in the FROM clause, because its subquery
                    ' correlates on Assignment.CiscoSetGUID.
                    AppendCiscoButtonOuterApply(sch, sqlBuilder)

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Selects the first set button with a directory line and number-plan listing for the
            ''' outer row's SetMain.GUID, ordered by SetGUID then Button_Number. The flag picks both
            ''' the extra filter and the alias. Under OUTER APPLY, a row with no set or no matching
            ''' button gets null columns.
            ''' </summary>
            Private Sub AppendSetButtonOuterApply(ByVal sch As QuerySchema, ByVal parentBuilder As QueryStringBuilder, limitByPrimaryListing As Boolean)
                Dim outerSql As New QueryStringBuilder

                outerSql.SelectTop(1, sch.Directory.Fn(DirectoryLine.Fields.SetButtonGUID, True), sch.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, True)).
                    From(sch.SetButton).
                    InnerJoin(sch.Directory, sch.SetButton.Fn(SetButton.Fields.GUID, True), sch.Directory.Fn(DirectoryLine.Fields.SetButtonGUID, True)).
                    InnerJoin(sch.NumberPlanListing, sch.Directory.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True), sch.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True)
                ).Where.Expr(sch.SetButton.Fn(Common.Schema.SetButton.Fields.SetGUID, True), "=", sch.SetMain.Fn(SetMain.Fields.GUID, True))
                ' Keeps only directory lines whose PrimaryDirectoryLineListingGUID is null.
                If limitByPrimaryListing Then outerSql.And.NullExpr(sch.Directory.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True), " IS ")

                outerSql.OrderBy(sch.SetButton.Fn(SetButton.Fields.SetGUID, False), sch.SetButton.Fn(SetButton.Fields.Button_Number, True))


                If limitByPrimaryListing Then
                    ' DirectoryNumberExpression reads these two aliases in this order, so the
                    ' filtered result takes precedence over the unfiltered one.
                    parentBuilder.OuterApply(outerSql, sch.ApplyDirectoryPrimaryButton)
                Else
                    parentBuilder.OuterApply(outerSql, sch.ApplySetMainFirstButton)
                End If
            End Sub

            ''' <summary>
            ''' Selects the first button and its Cisco directory number for the Cisco phone matched
            ''' by Assignment.CiscoSetGUID, ordered by phone then Button_Number, under the alias
            ''' ApplyCiscoFirstButton.
            ''' </summary>
            Private Sub AppendCiscoButtonOuterApply(ByVal sch As QuerySchema, ByVal parentBuilder As QueryStringBuilder)
                Dim outerSql As New QueryStringBuilder

                outerSql.SelectTop(1, sch.CiscoButton.Fn(CiscoButton.Fields.GUID, True), sch.CiscoDirectory.Fn(Schema.CiscoDirectory.Fields.Directory_Number, True)).
                    From(sch.CiscoPhone).
                    InnerJoin(sch.CiscoButton, sch.CiscoPhone.Fn(CiscoPhone.Fields.GUID, True), sch.CiscoButton.Fn(Schema.CiscoButton.Fields.CiscoPhoneGUID, True)).
                    InnerJoin(sch.CiscoDirectory, sch.CiscoButton.Fn(CiscoButton.Fields.CiscoDirectoryGUID, True), sch.CiscoDirectory.Fn(CiscoDirectory.Fields.GUID, True)
                ).Where.Expr(sch.CiscoPhone.Fn(CiscoPhone.Fields.GUID, True), "=", sch.Assignment.Fn(Schema.Assignment.Fields.CiscoSetGUID, True))

                outerSql.OrderBy(sch.CiscoButton.Fn(CiscoButton.Fields.CiscoPhoneGUID, False), sch.CiscoButton.Fn(CiscoButton.Fields.Button_Number, True))


                parentBuilder.OuterApply(outerSql, sch.ApplyCiscoFirstButton)
            End Sub

            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Most entries come from the QuerySchema table indexers. Directory_Number has no
            ''' table, and its column slot holds the SQL expression instead.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim sch As New QuerySchema
                m_DbFields = New Utilities.DBFieldCollection

                m_DbFields.Add(sch.Assignment(Assignment.Fields.GUID), Fields.GUID.ToString)
                m_DbFields.Add(sch.Assignment(Assignment.Fields.SetGUID), Fields.SetGUID.ToString)
                m_DbFields.Add(sch.Assignment(Assignment.Fields.SegmentGUID), Fields.SegmentGUID.ToString)

                m_DbFields.Add(sch.Segment(Segment.Fields.CircuitGUID), Fields.CircuitGUID.ToString)
                m_DbFields.Add(sch.Circuit(Circuit.Fields.Circuit_Name), Fields.Circuit_Name.ToString)
                m_DbFields.Add(sch.Segment(Segment.Fields.Segment_Number), Fields.Segment_Number.ToString)

                m_DbFields.Add(New Utilities.DBField(String.Empty, DirectoryNumberExpression(sch), Fields.Directory_Number.ToString, GetType(String)))

                m_DbFields.Add(sch.PortDetail(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString)

                m_DbFields.Add(sch.SetMain(SetMain.Fields.PortGUID), Fields.PortGUID.ToString)

                Return m_DbFields
            End Function
            ''' <summary>
            ''' Nested ISNULLs pick the first non-null value from the primary-listing apply, the
            ''' first-button apply, the AS5300 user number and the Cisco apply. Example: if a set's
            ''' only line has a primary listing GUID, the filtered apply is null and the
            ''' first-button apply supplies the number. Apply columns take unqualified names
            ''' prefixed by the apply alias.
            ''' </summary>
            Private Function DirectoryNumberExpression(ByVal sch As QuerySchema) As String
                Dim fDirectoryNumber As String = sch.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number)

                Dim isNullExpression As String = "ISNULL(" & sch.ApplyDirectoryPrimaryButton & "." & fDirectoryNumber _
                & ", ISNULL(" & sch.ApplySetMainFirstButton & "." & fDirectoryNumber _
                & ", ISNULL(" & sch.AS5300Set.Fn(AS5300Phone.Fields.User_Directory_Number, True) _
                & ", ISNULL(" & sch.ApplyCiscoFirstButton & "." & sch.CiscoDirectory.Fn(Schema.CiscoDirectory.Fields.Directory_Number) _
                & ", null))))"
                Return isNullExpression
            End Function

            ''' <summary>
            ''' Builds the collection on demand and looks up by enum name, the same as in
            ''' AssignmentList.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returned for both ViewName and TableOrViewName.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class SetDeviceByOwner
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Gives the same single "SetManagement" action class as AssignmentListByPath and
            ''' AssignmentListByType.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim mProperties As New Meta.DBSchema.MetaSchemaProperties
                mProperties.ActionClass.Add("SetManagement")
                Return mProperties
            End Function

        End Class
    End Class
End Namespace
