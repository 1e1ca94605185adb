' Defines three database views that pair each directory number with the site its number plan is
' associated with, by joining a directory-number source view to NumberPlanSiteAssociation on
' NumberPlanGUID. Each class keeps its column list in m_DbFields, built by GetFields, where every
' DBField maps a source table or view column to a name taken from the class's own Fields enum.
' ViewFieldItem and ViewFields fill that cache on first use, and CreateViewSelectQueryText turns
' it into a SELECT list before adding the join. The VoIp variant reads a VoIp source view and adds
' alias and constant NULL columns. The available variant also filters out numbers that have a
' UserReservedItems row.
Option Explicit On

Imports System.Text
Imports Unique.CAIRS
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View

        Partial Public Class DirectoryNumberBySwitchAndSite
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Each DBField is given the source table or view name, the source column, the column's
            ''' name in this view and its .NET type. Columns come from DirectoryNumberBySwitch
            ''' except SiteGUID and SiteDigits, which come from the association table.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim DirNumBySwitch As New View.DirectoryNumberBySwitch
                ' The source view is passed to UpdateDbFieldsToReferenceCurrentTable before its
                ' ViewName and ViewFieldItem are read below.
                Utility.UpdateDbFieldsToReferenceCurrentTable(DirNumBySwitch)
                Dim numPlanSiteAssociation As New NumberPlanSiteAssociation

                ' The cache is replaced with a new collection before it is filled, so m_DbFields
                ' already points at this collection while the Add calls run. The order of the Add
                ' calls is the column order of the view.
                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.GUID.ToString, View.DirectoryNumberBySwitchAndSite.Fields.GUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.NumberPlanGUID.ToString, View.DirectoryNumberBySwitchAndSite.Fields.NumberPlanGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Directory_Number.ToString, View.DirectoryNumberBySwitchAndSite.Fields.Directory_Number.ToString, GetType(System.String)))
                Dim tempField As DBField
                ' Number_Type is stored as a Byte and gets a DropdownManager built from the
                ' NumberPlanListing.NumberType enum. Originating_Type is also a Byte but gets no
                ' dropdown.
                tempField = New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Number_Type.ToString, View.DirectoryNumberBySwitchAndSite.Fields.Number_Type.ToString, GetType(System.Byte))
                tempField.DropdownManager = New DBField.DropdownManagerClass(GetType(NumberPlanListing.NumberType))
                m_DbFields.Add(tempField)

                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Port_Number.ToString, View.DirectoryNumberBySwitchAndSite.Fields.Port_Number.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.SwitchGUID.ToString, View.DirectoryNumberBySwitchAndSite.Fields.SwitchGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.DirectoryLineGUID.ToString, View.DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Originating_Type.ToString, View.DirectoryNumberBySwitchAndSite.Fields.Originating_Type.ToString, GetType(System.Byte)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Status.ToString, View.DirectoryNumberBySwitchAndSite.Fields.Status.ToString, GetType(System.String)))
                ' SiteGUID is taken from the association table, not from the source view. The
                ' select text reaches that table through the NumberPlanGUID join.
                m_DbFields.Add(New DBField(numPlanSiteAssociation.TableName, numPlanSiteAssociation.Fn(NumberPlanSiteAssociation.Fields.SiteGUID), View.DirectoryNumberBySwitchAndSite.Fields.SiteGUID.ToString, GetType(System.Guid)))
                ' Passes the source view's own field definition instead of constructing a new
                ' DBField, with this view's field name as the second argument. Both
                ' Date_Last_Deleted and Months_Before_Reuse therefore keep the type the source
                ' view declares.
                m_DbFields.Add(DirNumBySwitch.ViewFieldItem(View.DirectoryNumberBySwitch.Fields.Date_Last_Deleted), View.DirectoryNumberBySwitchAndSite.Fields.Date_Last_Deleted.ToString)
                m_DbFields.Add(DirNumBySwitch.ViewFieldItem(View.DirectoryNumberBySwitch.Fields.Months_Before_Reuse), View.DirectoryNumberBySwitchAndSite.Fields.Months_Before_Reuse.ToString)
                ' SiteDigits appears only in this class. The VoIp and available variants do not
                ' list it.
                m_DbFields.Add(New DBField(numPlanSiteAssociation.TableName, numPlanSiteAssociation.Fn(NumberPlanSiteAssociation.Fields.SiteDigits), View.DirectoryNumberBySwitchAndSite.Fields.SiteDigits.ToString, GetType(System.String)))

                Return m_DbFields
            End Function
            ''' <summary>
            ''' Looks the field up by the enum member's name. This works because GetFields names
            ''' every field with the same enum's ToString. For example, Fields.SiteGUID finds the
            ''' field that was added under "SiteGUID".
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' On first use the cache is filled through ViewFields, so a lookup never runs
                    ' against an empty m_DbFields.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' One property answers both IClsDataDefinition.TableOrViewName and
            ''' IClsDatabaseView.ViewName, so both interfaces report the same name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Could the thing that binds and combobox to a collection of these
            ''' </summary>
            Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
                ' A temporary instance of this view is the subject of the relationship. The
                ' relationship pairs its GUID field with its Directory_Number field.
                Dim tempView As New View.DirectoryNumberBySwitchAndSite
                Return New DBField.SchemaRelationship(tempView, View.DirectoryNumberBySwitchAndSite.Fields.GUID.ToString, _
                                                                View.DirectoryNumberBySwitchAndSite.Fields.Directory_Number.ToString)
            End Function

        End Class

        Partial Public Class DirectoryNumberBySwitchAndSiteForVoIp
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Returns a new MetaSchemaProperties on each call, holding one ActionClass entry,
            ''' "SetManagement".
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim tempProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
                tempProperties.ActionClass.Add("SetManagement")
                Return tempProperties
            End Function


            ''' <summary>
            ''' Builds "SELECT &lt;fields&gt; FROM &lt;source view&gt; INNER JOIN &lt;association
            ''' table&gt; ON &lt;source&gt;.NumberPlanGUID = &lt;association&gt;.NumberPlanGUID".
            ''' Because the join is inner, numbers whose plan has no site association are left out.
            ''' A plan associated with two sites returns each of its numbers twice, once per
            ''' SiteGUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim DirNumBySwitch As New View.DirectoryNumberBySwitchForVoIp
                    Dim numPlanSiteAssociation As New NumberPlanSiteAssociation
                    Dim tempField As DBField
                    Dim paramAdded As Boolean
                    ' The 1500 is only an initial capacity, and the builder grows if the query is
                    ' longer.
                    Dim strbQuery As New StringBuilder(1500)

                    strbQuery.Append("SELECT ")
                    ' The flag puts a comma before every field except the first, so three fields
                    ' A, B and C give "SELECT A,B,C".
                    paramAdded = False
                    For Each tempField In Me.ViewFields
                        If paramAdded Then strbQuery.Append(",")
                        ' Each field builds its own column expression for the given databaseType.
                        ' Fields with an empty table name produce the NULL columns described in
                        ' GetFields.
                        strbQuery.Append(tempField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        paramAdded = True
                    Next
                    ' FROM, INNERJOIN, [ON] and EQUAL are keyword constants. The left side of the
                    ' ON is qualified by hand with the view name, ".", and Fn. The right side is
                    ' qualified by the association's Fn with True.
                    strbQuery.Append(FROM & DirNumBySwitch.ViewName & INNERJOIN & numPlanSiteAssociation.TableName)
                    strbQuery.Append([ON] & DirNumBySwitch.ViewName & "." & DirNumBySwitch.Fn(View.DirectoryNumberBySwitchForVoip.Fields.NumberPlanGUID) & EQUAL & _
                                            numPlanSiteAssociation.Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID, True))

                    Return strbQuery.ToString

                End Get
            End Property

            ''' <summary>
            ''' Fn(GUID) returns "GUID", and Fn(GUID, True) returns
            ''' "DirectoryNumberBySwitchAndSiteForVoIp.GUID". The prefix is a fixed literal that is
            ''' separate from ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    Dim tempValue As String
                    tempValue = WhichField.ToString
                    If IncludeTableInName Then
                        tempValue = "DirectoryNumberBySwitchAndSiteForVoIp." & tempValue
                    End If
                    Return tempValue
                End Get
            End Property

            ''' <summary>
            ''' The list is built once and then reused. The same collection serves both the
            ''' DataFields and ViewFields interface members.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Follows the same pattern as the non-VoIp list but reads
            ''' DirectoryNumberBySwitchForVoIp. It adds Assigned_Switch, alias columns and NULL
            ''' columns, and it has no SiteDigits.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim DirNumBySwitch As New View.DirectoryNumberBySwitchForVoIp
                Utility.UpdateDbFieldsToReferenceCurrentTable(DirNumBySwitch)
                Dim numPlanSiteAssociation As New NumberPlanSiteAssociation

                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.GUID.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.GUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.NumberPlanGUID.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.NumberPlanGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Directory_Number.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Directory_Number.ToString, GetType(System.String)))
                Dim tempField As DBField
                ' Number_Type again gets a dropdown tied to NumberPlanListing.NumberType, while
                ' Originating_Type stays a plain Byte.
                tempField = New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Number_Type.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Number_Type.ToString, GetType(System.Byte))
                tempField.DropdownManager = New DBField.DropdownManagerClass(GetType(NumberPlanListing.NumberType))
                m_DbFields.Add(tempField)

                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Port_Number.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Port_Number.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.SwitchGUID.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.SwitchGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.DirectoryLineGUID.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Originating_Type.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Originating_Type.ToString, GetType(System.Byte)))
                ' Assigned_Switch is a column that only this VoIp view carries.
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Assigned_Switch.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Assigned_Switch.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Status.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Status.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(numPlanSiteAssociation.TableName, numPlanSiteAssociation.Fn(NumberPlanSiteAssociation.Fields.SiteGUID), View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.SiteGUID.ToString, GetType(System.Guid)))
                ' Date_Last_Deleted and Months_Before_Reuse reuse the VoIp source view's field
                ' definitions, with this view's names as the second argument.
                m_DbFields.Add(DirNumBySwitch.ViewFieldItem(View.DirectoryNumberBySwitchForVoIp.Fields.Date_Last_Deleted), View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Date_Last_Deleted.ToString)
                m_DbFields.Add(DirNumBySwitch.ViewFieldItem(View.DirectoryNumberBySwitchForVoIp.Fields.Months_Before_Reuse), View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Months_Before_Reuse.ToString)
                ' The picker's names for the number and its state (the same source columns).
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Directory_Number.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumber.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Status.ToString, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumberState.ToString, GetType(System.String)))
                ' No source table holds these: an empty table name builds "NULL AS <name>".
                m_DbFields.Add(New DBField(String.Empty, "NULL", View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DeviceName.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.PortDescription.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.SubscriberStatus.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.ServiceProvider.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Community.ToString, GetType(System.String)))

                Return m_DbFields
            End Function
            ''' <summary>
            ''' Directory_Number and DirectoryNumber are separate keys that read the same source
            ''' column. A lookup must therefore use the exact enum member whose name was added.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' A single property satisfies both interfaces' name members.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Could the thing that binds and combobox to a collection of these
            ''' </summary>
            Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
                ' Pairs this VoIp view's GUID with its Directory_Number through a temporary
                ' instance, the same way as the non-VoIp view.
                Dim tempView As New View.DirectoryNumberBySwitchAndSiteForVoIp
                Return New DBField.SchemaRelationship(tempView, View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.GUID.ToString, _
                                                                View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Directory_Number.ToString)
            End Function

        End Class

        ''' <remarks>
        ''' The site foreign key is on the NumberPlanSiteAssociation so that Required Fields
        ''' can work - as in Property Page Site Required field.
        ''' </remarks>
        Partial Public Class DirNumAvailableBySwitchAndSite
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Gives the same single "SetManagement" action class as the VoIp view, in a new object
            ''' on each call.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim tempProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
                tempProperties.ActionClass.Add("SetManagement")
                Return tempProperties
            End Function


            ''' <summary>
            ''' Extends the site join with an anti-join: LEFT OUTER JOIN UserReservedItems ON source
            ''' GUID = ItemGUID, then keeps only rows where the reservation GUID IS NULL. For
            ''' example, number X with a reservation row whose ItemGUID is X gets a non-null GUID
            ''' and is dropped, however many such rows exist. Number Y with no reservation row gets
            ''' NULL reservation columns and is kept.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim DirNumBySwitch As New View.DirectoryNumberBySwitch
                    Dim numPlanSiteAssociation As New NumberPlanSiteAssociation
                    Dim tempField As DBField
                    Dim paramAdded As Boolean
                    ' The UserReservedItems instance supplies only a table name and qualified
                    ' field names for the join and filter. None of its columns enter the SELECT
                    ' list.
                    Dim userReservedItems As New UserReservedItems
                    Dim strbQuery As New StringBuilder(1500)

                    strbQuery.Append("SELECT ")
                    paramAdded = False
                    For Each tempField In Me.ViewFields
                        If paramAdded Then strbQuery.Append(",")
                        strbQuery.Append(tempField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        paramAdded = True
                    Next
                    ' The inner join to the association table comes first, so an unreserved number
                    ' still appears once for each site its plan is associated with.
                    strbQuery.Append(FROM & DirNumBySwitch.ViewName & INNERJOIN & numPlanSiteAssociation.TableName & [ON])
                    strbQuery.Append(DirNumBySwitch.ViewName & "." & DirNumBySwitch.Fn(View.DirectoryNumberBySwitch.Fields.NumberPlanGUID) & EQUAL & _
                                            numPlanSiteAssociation.Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID, True))
                    ' A left outer join keeps every number row, whether or not a reservation
                    ' matches it. The WHERE clause below removes the matched ones.
                    strbQuery.Append(" LEFT OUTER JOIN " & userReservedItems.TableName & [ON])
                    strbQuery.Append(DirNumBySwitch.ViewName & "." & DirNumBySwitch.Fn(View.DirectoryNumberBySwitch.Fields.GUID) & EQUAL & _
                                            userReservedItems.Fn(UserReservedItems.Fields.ItemGUID, True))
                    ' The filter tests the reservation table's own GUID, which is NULL only when
                    ' the left join found no matching row.
                    strbQuery.Append(WHERE & userReservedItems.Fn(UserReservedItems.Fields.GUID, True) & " IS NULL")

                    Return strbQuery.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns only the bare enum name. Unlike the VoIp view's Fn, it has no option to
            ''' prefix a table name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.DirNumAvailableBySwitchAndSite.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property


            ''' <summary>
            ''' Builds the column list on the first call and then returns the cached collection to
            ''' both interface members.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Has the same columns as the non-VoIp site view except SiteDigits. The reservation
            ''' filter lives only in the select text, so this list stays unchanged.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim DirNumBySwitch As New View.DirectoryNumberBySwitch
                Utility.UpdateDbFieldsToReferenceCurrentTable(DirNumBySwitch)
                Dim numPlanSiteAssociation As New NumberPlanSiteAssociation

                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.GUID.ToString, View.DirNumAvailableBySwitchAndSite.Fields.GUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.NumberPlanGUID.ToString, View.DirNumAvailableBySwitchAndSite.Fields.NumberPlanGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Directory_Number.ToString, View.DirNumAvailableBySwitchAndSite.Fields.Directory_Number.ToString, GetType(System.String)))
                Dim tempField As DBField
                ' Number_Type is tied to NumberPlanListing.NumberType through a dropdown, as in
                ' the other two views.
                tempField = New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Number_Type.ToString, View.DirNumAvailableBySwitchAndSite.Fields.Number_Type.ToString, GetType(System.Byte))
                tempField.DropdownManager = New DBField.DropdownManagerClass(GetType(NumberPlanListing.NumberType))
                m_DbFields.Add(tempField)

                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Port_Number.ToString, View.DirNumAvailableBySwitchAndSite.Fields.Port_Number.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.SwitchGUID.ToString, View.DirNumAvailableBySwitchAndSite.Fields.SwitchGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.DirectoryLineGUID.ToString, View.DirNumAvailableBySwitchAndSite.Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Originating_Type.ToString, View.DirNumAvailableBySwitchAndSite.Fields.Originating_Type.ToString, GetType(System.Byte)))
                m_DbFields.Add(New DBField(DirNumBySwitch.ViewName, View.DirectoryNumberBySwitch.Fields.Status.ToString, View.DirNumAvailableBySwitchAndSite.Fields.Status.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(numPlanSiteAssociation.TableName, numPlanSiteAssociation.Fn(NumberPlanSiteAssociation.Fields.SiteGUID), View.DirNumAvailableBySwitchAndSite.Fields.SiteGUID.ToString, GetType(System.Guid)))
                ' Date_Last_Deleted and Months_Before_Reuse reuse DirectoryNumberBySwitch's own
                ' field definitions, renamed through the second argument to this view's enum
                ' names.
                m_DbFields.Add(DirNumBySwitch.ViewFieldItem(View.DirectoryNumberBySwitch.Fields.Date_Last_Deleted), View.DirNumAvailableBySwitchAndSite.Fields.Date_Last_Deleted.ToString)
                m_DbFields.Add(DirNumBySwitch.ViewFieldItem(View.DirectoryNumberBySwitch.Fields.Months_Before_Reuse), View.DirNumAvailableBySwitchAndSite.Fields.Months_Before_Reuse.ToString)

                Return m_DbFields
            End Function

        End Class

    End Class

End Namespace
