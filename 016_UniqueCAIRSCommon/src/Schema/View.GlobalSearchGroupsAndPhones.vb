' Defines the database views behind the global search, one class per searchable category: TCO
' groups, resource manager groups, supervising managers, Cisco phones and AS5300 directory
' entries. In each class, GetFields lists the view's columns under aliases taken from its Fields
' enum, and CreateViewSelectQueryText turns that list into a SELECT clause and adds the FROM, JOIN
' and OUTER APPLY text those columns read from. ViewFields builds the column list on first use and
' caches it in m_DbFields, and ViewFieldItem and the select text both use that cached collection.
' Every row also carries a constant category key column. AccountByTCOAndSubscriber only supplies
' its action classes here.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class GlobalSearchTCOGroup
            Implements IClsDatabaseView
            Implements IClsDataDefinition
            ' Alias of the OUTER APPLY table that joins the subscribers into one string; GetFields
            ' reads SecondarySearchField_ConsolidatedSubscribers from it.
            Private Const SubscriberDenormalized As String = "SubscriberDenormalized"
            ''' <summary>
            ''' Builds the TCO group view's columns: the group GUID, a constant category, the group
            ''' name as the primary search field, the job title, and one string built from all of
            ''' the group's subscribers. Each alias comes from Fn, so ViewFieldItem can find a
            ''' column by its enum name.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim tco As New TCOMain
                Dim subs As New TCOSubscribers
                Dim subMain As New SubscriberMain
                Dim returnValue As New Unique.Utilities.DBFieldCollection
                With returnValue
                    .Add(tco(TCOMain.Fields.GUID))
                    ' The category key is wrapped in single quotes so the SQL reads it as a string
                    ' literal, and every row of the view gets the same value under the
                    ' SolrCategory alias.
                    .Add(Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Telephone_Control_Officer_Group)}'", Fn(Fields.SolrCategory)))
                    .Add(tco(TCOMain.Fields.Telephone_Control_Officer_Group), Fn(Fields.PrimarySearchField_Telephone_Control_Officer_Group), DBField.SqlAggregateType.None, Nothing, Nothing)
                    .Add(tco(TCOMain.Fields.Job_Title), Fn(Fields.SecondarySearchField_Job_Title), DBField.SqlAggregateType.None, Nothing, Nothing)
                    ' Reads a computed column from the OUTER APPLY alias rather than from a real
                    ' table. Both the alias and the column name must match the text
                    ' CreateViewSelectQueryText writes, or the view will reference a column that
                    ' does not exist.
                    .Add(New DBField(SubscriberDenormalized, Fn(Fields.SecondarySearchField_ConsolidatedSubscribers), Fn(Fields.SecondarySearchField_ConsolidatedSubscribers), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                End With
                Return returnValue
            End Function
            ''' <summary>
            ''' Writes the SELECT list from ViewFields, then the TCO table, then a correlated OUTER
            ''' APPLY that joins every subscriber of the current group into one string. The result
            ''' has the shape SELECT … FROM tco OUTER APPLY (SELECT (SELECT … FOR XML PATH(''))
            ''' alias) SubscriberDenormalized.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim tco As New TCOMain
                    Dim subs As New TCOSubscribers
                    Dim subMain As New SubscriberMain
                    Dim sql As New System.Text.StringBuilder(1024)
                    ' The select list comes from the cached ViewFields. Any column added in
                    ' GetFields must therefore have a source in the FROM or APPLY text built
                    ' below.
                    sql.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sql.Append(FROM)
                    sql.Append(tco.TableName)
                    ' OUTER APPLY keeps every TCO row. A group with no subscribers still appears,
                    ' and its consolidated column is NULL, because FOR XML over zero rows returns
                    ' NULL.
                    sql.Append(OUTERAPPLY)
                    sql.Append("( SELECT (SELECT ")
                    Dim isFirst As Boolean = True
                    'loop through each of the fields here
                    For Each fld As String In {subMain.Fn(SubscriberMain.Fields.First_Name), subMain.Fn(SubscriberMain.Fields.Middle_Name), subMain.Fn(SubscriberMain.Fields.Last_Name), subMain.Fn(SubscriberMain.Fields.Email_Address), subMain.Fn(SubscriberMain.Fields.Contact_Phone_Number)}
                        ' Puts a separator between fields but not before the first one, so the
                        ' five subscriber fields are joined by four " + ' ' + " pieces.
                        If Not isFirst Then
                            sql.Append(" + ' ' + ")
                        Else
                            isFirst = False
                        End If
                        ' Each column falls back to an empty string. In SQL Server, + with a NULL
                        ' normally gives NULL, so one missing middle name would otherwise blank
                        ' out that subscriber's whole entry.
                        sql.Append(Utility.ReplaceFieldWithISNULL(fld, "''"))
                    Next
                    ' The trailing space separates one subscriber's text from the next once FOR
                    ' XML PATH joins the rows. For example, "Ann B Lee a@x 555 " and "Bo  Ng b@y
                    ' 777 " become one string, and a NULL middle name leaves a double space.
                    sql.Append(" + ' '")
                    sql.Append(FROM)
                    ' The inner join limits the subquery to subscribers that have a row in the TCO
                    ' subscriber link table.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(subMain.TableName, subMain.Fn(SubscriberMain.Fields.GUID), subs.TableName, subs.Fn(TCOSubscribers.Fields.SubscriberGUID), True, Nothing, False))
                    ' Correlates the subquery to the outer TCO row by comparing the link table's
                    ' TCO GUID with the group GUID. Both sides are fully qualified because the
                    ' outer and inner queries are in the same scope.
                    sql.Append(WHERE)
                    sql.Append(subs.Fn(TCOSubscribers.Fields.TCOGUID, True))
                    sql.Append("=")
                    sql.Append(tco.Fn(TCOMain.Fields.GUID, True))
                    ' FOR XML PATH('') with an unnamed column joins the subquery's rows into one
                    ' string with no element tags.
                    sql.Append(" FOR XML PATH ('')) ")
                    ' This column name and the alias appended just below are the two names
                    ' GetFields reads back through the SubscriberDenormalized field.
                    sql.Append(Fn(Fields.SecondarySearchField_ConsolidatedSubscribers))
                    sql.Append(CLOSEPAR)
                    sql.Append(SubscriberDenormalized)

                    Return sql.ToString
                End Get
            End Property
            ''' <param name="includeViewName">Fully qualified name is used in the view to specify literally which field is being retrieved.</param>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Returns the enum member's name, for example
                    ' "PrimarySearchField_Telephone_Control_Officer_Group". With includeViewName
                    ' set, it returns
                    ' "GlobalSearchTCOGroup.PrimarySearchField_Telephone_Control_Officer_Group".
                    If includeViewName Then
                        Fn = "GlobalSearchTCOGroup." & whichField.ToString
                    Else
                        Fn = CStr(whichField.ToString)
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Cache of the column list. It stays Nothing until ViewFields or ViewFieldItem first
            ''' reads it, and after that the same collection is returned every time.
            ''' </summary>
            Private m_DbFields As Utilities.DBFieldCollection
            ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' GetFields runs only once per instance. Later callers share the cached
                    ' collection, so changes made to it stay visible.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Goes through ViewFields so an empty cache is filled exactly as it would be
                    ' on any other first access.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    ' The lookup key is the enum member's name. It matches only columns that
                    ' GetFields added under a Fn alias.
                    Return Me.m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Both the data-definition name and the view name resolve to ViewNameShared.
            ''' </summary>
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Each member's name is used as a column alias in the view. Renaming a member renames
            ''' the view column.
            ''' </summary>
            Public Enum Fields
                SolrCategory
                PrimarySearchField_Telephone_Control_Officer_Group
                SecondarySearchField_Job_Title
                SecondarySearchField_ConsolidatedSubscribers
            End Enum
        End Class
        Partial Public Class GlobalSearchRMGroup
            Implements IClsDatabaseView
            Implements IClsDataDefinition
            ' Alias of the OUTER APPLY table that joins the subscribers into one string; GetFields
            ' reads SecondarySearchField_ConsolidatedSubscribers from it.
            Private Const SubscriberDenormalized As String = "SubscriberDenormalized"
            ''' <summary>
            ''' Returns a new properties object on every call, with "GlobalSearch" as its only
            ''' action class.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
                properties.ActionClass.Add("GlobalSearch")
                Return properties
            End Function

            ''' <summary>
            ''' Same layout as the TCO group view, but it reads from the resource manager table and
            ''' its subscriber link table. The primary search field is the resource manager name.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim rm As New ResourceManagerMain
                Dim subs As New RMSubscribers
                Dim subMain As New SubscriberMain
                Dim returnValue As New Unique.Utilities.DBFieldCollection
                With returnValue
                    .Add(rm(ResourceManagerMain.Fields.GUID))
                    ' Constant category literal for resource manager groups, repeated on every
                    ' row.
                    .Add(Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Resource_Manager_Group)}'", Fn(Fields.SolrCategory)))
                    .Add(rm(ResourceManagerMain.Fields.Resource_Manager), Fn(Fields.PrimarySearchField_Resource_Manager), DBField.SqlAggregateType.None, Nothing, Nothing)
                    .Add(rm(ResourceManagerMain.Fields.Job_Title), Fn(Fields.SecondarySearchField_Job_Title), DBField.SqlAggregateType.None, Nothing, Nothing)
                    ' Points at the computed column of the OUTER APPLY below. The alias and column
                    ' name must match the generated SQL text.
                    .Add(New DBField(SubscriberDenormalized, Fn(Fields.SecondarySearchField_ConsolidatedSubscribers), Fn(Fields.SecondarySearchField_ConsolidatedSubscribers), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                End With
                Return returnValue
            End Function
            ''' <summary>
            ''' Builds the resource manager query the same way as the TCO query: a select list, the
            ''' resource manager table, and a correlated OUTER APPLY that joins each linked
            ''' subscriber's name, email and phone into one space-separated string.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim rm As New ResourceManagerMain
                    Dim subs As New RMSubscribers
                    Dim subMain As New SubscriberMain
                    Dim sql As New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sql.Append(FROM)
                    sql.Append(rm.TableName)
                    ' OUTER APPLY keeps resource managers that have no subscribers, and their
                    ' consolidated column is NULL.
                    sql.Append(OUTERAPPLY)
                    sql.Append("( SELECT (SELECT ")
                    Dim isFirst As Boolean = True
                    'loop through each of the fields here
                    For Each fld As String In {subMain.Fn(SubscriberMain.Fields.First_Name), subMain.Fn(SubscriberMain.Fields.Middle_Name), subMain.Fn(SubscriberMain.Fields.Last_Name), subMain.Fn(SubscriberMain.Fields.Email_Address), subMain.Fn(SubscriberMain.Fields.Contact_Phone_Number)}
                        If Not isFirst Then
                            sql.Append(" + ' ' + ")
                        Else
                            isFirst = False
                        End If
                        ' Each column falls back to an empty string, so a NULL field does not turn
                        ' the whole concatenation into NULL.
                        sql.Append(Utility.ReplaceFieldWithISNULL(fld, "''"))
                    Next
                    sql.Append(" + ' '")
                    sql.Append(FROM)
                    ' Only subscribers with a matching row in the resource manager subscriber link
                    ' table are included.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(subMain.TableName, subMain.Fn(SubscriberMain.Fields.GUID), subs.TableName, subs.Fn(RMSubscribers.Fields.SubscriberGUID), True, Nothing, False))
                    sql.Append(WHERE)
                    ' Ties the subquery to the current outer row by matching the link table's
                    ' RMGuid to the resource manager GUID.
                    sql.Append(subs.Fn(RMSubscribers.Fields.RMGuid, True))
                    sql.Append("=")
                    sql.Append(rm.Fn(ResourceManagerMain.Fields.GUID, True))
                    sql.Append(" FOR XML PATH ('')) ")
                    sql.Append(Fn(Fields.SecondarySearchField_ConsolidatedSubscribers))
                    sql.Append(CLOSEPAR)
                    sql.Append(SubscriberDenormalized)

                    Return sql.ToString
                End Get
            End Property
            ''' <param name="includeViewName">Fully qualified name is used in the view to specify literally which field is being retrieved.</param>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Produces the bare member name, or "GlobalSearchRMGroup." plus the name when
                    ' the qualified form is asked for.
                    If includeViewName Then
                        Fn = "GlobalSearchRMGroup." & whichField.ToString
                    Else
                        Fn = CStr(whichField.ToString)
                    End If
                End Get
            End Property
            Private m_DbFields As Utilities.DBFieldCollection
            ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the column list once and caches it for later ViewFields and
                    ' ViewFieldItem calls.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Fills the cache through ViewFields when needed, then looks up the column by
                    ' the enum member's name.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names become the view's column aliases.
            ''' </summary>
            Public Enum Fields
                SolrCategory
                PrimarySearchField_Resource_Manager
                SecondarySearchField_Job_Title
                SecondarySearchField_ConsolidatedSubscribers
            End Enum
        End Class

        Partial Public Class GlobalSearchSupervisingManager

            Implements IClsDatabaseView
            Implements IClsDataDefinition
            ''' <summary>
            ''' Each call returns a new properties object with the single action class
            ''' "GlobalSearch".
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
                properties.ActionClass.Add("GlobalSearch")
                Return properties
            End Function

            ''' <summary>
            ''' Combines the supervising manager row with the subscriber it references. The manager
            ''' name is the primary search field, and the subscriber's last, first and middle names
            ''' are secondary fields. SiteGUID and SubscriberGUID are added without a Fn alias.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim sup As New SupervisingManager
                Dim subMain As New SubscriberMain
                Dim returnValue As New Unique.Utilities.DBFieldCollection
                With returnValue
                    .Add(sup(SupervisingManager.Fields.GUID))
                    .Add(Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Supervising_Manager)}'", Fn(Fields.SolrCategory)))
                    ' Comes from the left-joined subscriber table, so it is NULL for a manager
                    ' whose SubscriberGUID has no matching subscriber.
                    .Add(subMain(SubscriberMain.Fields.SiteGUID))
                    .Add(sup(SupervisingManager.Fields.SubscriberGUID))
                    .Add(sup(SupervisingManager.Fields.Supervising_Manager_Name), Fn(Fields.PrimarySearchField_Supervising_Manager_Name), DBField.SqlAggregateType.None, Nothing, Nothing)
                    .Add(subMain(SubscriberMain.Fields.Last_Name), Fn(Fields.SecondarySearchField_Last_Name), DBField.SqlAggregateType.None, Nothing, Nothing)
                    .Add(subMain(SubscriberMain.Fields.First_Name), Fn(Fields.SecondarySearchField_First_Name), DBField.SqlAggregateType.None, Nothing, Nothing)
                    .Add(subMain(SubscriberMain.Fields.Middle_Name), Fn(Fields.SecondarySearchField_Middle_Name), DBField.SqlAggregateType.None, Nothing, Nothing)
                End With
                Return returnValue
            End Function
            ''' <summary>
            ''' A plain join view with no APPLY. The select list from ViewFields is followed by the
            ''' supervising manager table left outer joined to the subscriber table.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sup As New SupervisingManager
                    Dim subMain As New SubscriberMain
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)
                    ' The left outer join keeps every supervising manager. A manager without a
                    ' matching subscriber still appears, and its subscriber columns are NULL.
                    sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(sup.TableName, sup.Fn(SupervisingManager.Fields.SubscriberGUID), subMain.TableName, subMain.Fn(SubscriberMain.Fields.GUID), True, Nothing))
                    Return sb.ToString
                End Get
            End Property
            ''' <param name="includeViewName">Fully qualified name is used in the view to specify literally which field is being retrieved.</param>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' Qualified form prefixes "GlobalSearchSupervisingManager." to the member
                        ' name.
                        Fn = "GlobalSearchSupervisingManager." & whichField.ToString
                    Else
                        Fn = CStr(whichField.ToString)
                    End If
                End Get
            End Property
            Private m_DbFields As Utilities.DBFieldCollection
            ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The column list is built once and reused from m_DbFields.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Fills the cache through ViewFields if needed, then looks up the column by
                    ' enum member name.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names are the column aliases used by GetFields.
            ''' </summary>
            Public Enum Fields
                SolrCategory
                PrimarySearchField_Supervising_Manager_Name
                SecondarySearchField_Last_Name
                SecondarySearchField_First_Name
                SecondarySearchField_Middle_Name
            End Enum
        End Class

        Partial Public Class GlobalSearchCisco
            Implements IClsDatabaseView
            Implements IClsDataDefinition
            ' Alias of the OUTER APPLY table that joins the phone's directory numbers; GetFields
            ' reads SecondarySearchField_Directory_Numbers from it.
            Private Const DirNos As String = "DirNos"


            ''' <summary>
            ''' Returns a new properties object on each call, listing "GlobalSearch" as the action
            ''' class.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
                properties.ActionClass.Add("GlobalSearch")
                Return properties
            End Function

            ''' <summary>
            ''' Lists one row per Cisco phone. The MAC address is the primary search field. The
            ''' secondary fields are the switch name, the model and template names, the end user,
            ''' and the phone's directory numbers, which are joined into one string by the OUTER
            ''' APPLY aliased DirNos.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection

                Dim cp As New CiscoPhone
                Dim sw As New Switch
                Dim np As New CiscoButton
                Dim cd As New CiscoDirectory
                Dim pt As New CiscoPhoneTemplate
                Dim pm As New CiscoPhoneModel


                Dim returnValue As New Utilities.DBFieldCollection
                ' Aliased with the enum name directly, which gives the same text Fn returns
                ' without the view prefix.
                returnValue.Add(cp(CiscoPhone.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Cisco)}'", Fn(Fields.SolrCategory)))
                returnValue.AddWithoutRelationship(cp(CiscoPhone.Fields.SwitchGUID), Fields.SwitchGUID.ToString, DBField.SqlAggregateType.None, Nothing)
                returnValue.Add(sw(Switch.Fields.Switch_Name), Fields.SecondarySearchField_Switch_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(cp(CiscoPhone.Fields.MAC_Address), Fields.PrimarySearchField_MAC_Address.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(pm(CiscoPhoneModel.Fields.Phone_Model_Name), Fields.SecondarySearchField_Phone_Model.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(pt(CiscoPhoneTemplate.Fields.Phone_Template_Name), Fields.SecondarySearchField_Phone_Template.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(cp(CiscoPhone.Fields.End_User), Fields.SecondarySearchField_End_User.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                ' Reads the computed directory numbers column from the DirNos apply. Its name must
                ' match the alias written near the end of CreateViewSelectQueryText.
                returnValue.Add(New DBField(DirNos, Fn(Fields.SecondarySearchField_Directory_Numbers), Fn(Fields.SecondarySearchField_Directory_Numbers), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                Return returnValue
            End Function
            ''' <summary>
            ''' Joins phones to their switch, model and template, then appends a correlated OUTER
            ''' APPLY that gathers every directory number on the phone's buttons into one string
            ''' column.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim cp As New CiscoPhone
                    Dim sw As New Switch
                    Dim np As New CiscoButton
                    Dim cd As New CiscoDirectory
                    Dim pt As New CiscoPhoneTemplate
                    Dim pm As New CiscoPhoneModel

                    Dim sql As New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sql.Append(FROM)
                    ' The inner join to the switch drops any phone whose SwitchGUID has no
                    ' matching switch row.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(cp.TableName, cp.Fn(CiscoPhone.Fields.SwitchGUID), sw.TableName, sw.Fn(Switch.Fields.GUID), True, Nothing, False))
                    ' Model and template are left outer joins, so phones with no model or template
                    ' still appear, with NULL in those columns.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(cp.TableName, cp.Fn(CiscoPhone.Fields.PhoneModelGUID), pm.TableName, pm.Fn(CiscoPhoneModel.Fields.GUID), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(cp.TableName, cp.Fn(CiscoPhone.Fields.PhoneTemplateGUID), pt.TableName, pt.Fn(CiscoPhoneTemplate.Fields.GUID), False, Nothing))
                    ' The outer SELECT wraps the FOR XML subquery in REPLACE. The APPLY therefore
                    ' returns exactly one row per phone, and the column is NULL when the phone has
                    ' no buttons.
                    sql.Append(" OUTER APPLY (SELECT REPLACE((SELECT ")
                    sql.Append(cd.Fn(CiscoDirectory.Fields.Directory_Number))
                    ' The column name 'data()' makes FOR XML PATH output bare values separated by
                    ' spaces instead of tagged elements. For example, numbers 1001 and 1002 become
                    ' "1001 1002".
                    sql.Append(" AS 'data()' FROM ")
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(np.TableName, np.Fn(CiscoButton.Fields.CiscoDirectoryGUID), cd.TableName, cd.Fn(CiscoDirectory.Fields.GUID), True, Nothing))
                    sql.Append(WHERE)
                    ' Correlates the button rows to the outer phone by comparing the button's
                    ' CiscoPhoneGUID with the phone GUID. Both names are qualified.
                    sql.Append(np.Fn(CiscoButton.Fields.CiscoPhoneGUID, True))
                    sql.Append("=")
                    sql.Append(cp.Fn(CiscoPhone.Fields.GUID, True))
                    ' FOR XML writes a carriage return as the entity &#x0D;, and the REPLACE turns
                    ' it back into CHAR(13) in the result.
                    sql.Append(" FOR XML PATH ('')), '&#x0D;',CHAR(13)) AS ")
                    sql.Append(Fn(Fields.SecondarySearchField_Directory_Numbers))
                    ' Closes the APPLY's derived table and names it DirNos, the table GetFields
                    ' reads the directory numbers column from.
                    sql.Append(") AS ")
                    sql.Append(DirNos)

                    Return sql.ToString
                End Get
            End Property
            ''' <param name="includeViewName">Fully qualified name is used in the view to specify literally which field is being retrieved.</param>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' Qualified form prefixes "GlobalSearchCisco." to the member name.
                        Fn = "GlobalSearchCisco." & whichField.ToString
                    Else
                        Fn = CStr(whichField.ToString)
                    End If
                End Get
            End Property
            Private m_DbFields As Utilities.DBFieldCollection
            ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The column list is built on first access and then reused.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Fills the cache through ViewFields if needed, then looks up the column by
                    ' enum member name.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names become the view's column aliases.
            ''' </summary>
            Public Enum Fields
                GUID
                SolrCategory
                SwitchGUID
                SecondarySearchField_Switch_Name
                PrimarySearchField_MAC_Address
                SecondarySearchField_Phone_Model
                SecondarySearchField_Phone_Template
                SecondarySearchField_End_User
                SecondarySearchField_Directory_Numbers
            End Enum
        End Class

        Partial Public Class GlobalSearchAS5300
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Each call returns a new properties object with "GlobalSearch" as the only action
            ''' class.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
                properties.ActionClass.Add("GlobalSearch")
                Return properties
            End Function

            ''' <summary>
            ''' Takes the AS5300 directory entry and switch schema objects from one ViewSchema
            ''' instance. The user directory number is the primary search field, and the switch
            ''' name, the entry's name and email, domain and type are secondary fields.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim schema As New ViewSchema
                Dim returnValue As New Utilities.DBFieldCollection
                returnValue.Add(schema.Directory(AS5300Phone.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.AS5300)}'", Fn(Fields.SolrCategory)))
                returnValue.Add(schema.Directory(AS5300Phone.Fields.SwitchGUID), Fields.SwitchGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(schema.Switch(Switch.Fields.Switch_Name), Fields.SecondarySearchField_Switch_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(schema.Directory(AS5300Phone.Fields.User_Directory_Number), Fields.PrimarySearchField_User_Directory_Number.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(schema.Directory(AS5300Phone.Fields.First_Name), Fields.SecondarySearchField_First_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(schema.Directory(AS5300Phone.Fields.Last_Name), Fields.SecondarySearchField_Last_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.Add(schema.Directory(AS5300Phone.Fields.EMail_Address), Fields.SecondarySearchField_EMail_Address.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
                returnValue.AddWithoutRelationship(schema.Directory(AS5300Phone.Fields.Domain), Fields.SecondarySearchField_Domain.ToString, DBField.SqlAggregateType.None, Nothing)
                returnValue.AddWithoutRelationship(schema.Directory(AS5300Phone.Fields.Type), Fields.SecondarySearchField_Type.ToString, DBField.SqlAggregateType.None, Nothing)
                Return returnValue
            End Function
            ''' <summary>
            ''' Builds the select list, then the directory-to-switch inner join, so only directory
            ''' entries whose SwitchGUID matches a switch row appear.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sql As New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sql.Append(FROM)
                    Dim schema As New ViewSchema
                    ' The join helper is given the same StringBuilder, so the inner join it adds
                    ' lands directly after FROM in the text returned below.
                    Dim tmpJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(sql)
                    tmpJoin.AddInnerJoin(schema.Directory.TableName, schema.Directory.Fn(AS5300Phone.Fields.SwitchGUID), schema.Switch.TableName, schema.Switch.Fn(Switch.Fields.GUID), True, Nothing, False)

                    Return sql.ToString
                End Get
            End Property
            ''' <param name="includeViewName">Fully qualified name is used in the view to specify literally which field is being retrieved.</param>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' Qualified form prefixes "GlobalSearchAS5300." to the member name.
                        Fn = "GlobalSearchAS5300." & whichField.ToString
                    Else
                        Fn = CStr(whichField.ToString)
                    End If
                End Get
            End Property
            Private m_DbFields As Utilities.DBFieldCollection
            ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The column list is built once per instance and cached in m_DbFields.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Fills the cache through ViewFields if needed, then looks up the column by
                    ' enum member name.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return Me.m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names become the view's column aliases.
            ''' </summary>
            Public Enum Fields
                GUID
                SolrCategory
                SwitchGUID
                SecondarySearchField_Switch_Name
                PrimarySearchField_User_Directory_Number
                SecondarySearchField_First_Name
                SecondarySearchField_Last_Name
                SecondarySearchField_EMail_Address
                SecondarySearchField_Domain
                SecondarySearchField_Type
            End Enum
        End Class
        Partial Public Class AccountByTCOAndSubscriber
            Inherits BaseAccountConsolidation
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Returns a new properties object listing two action classes, "BillingAccount" and
            ''' then "Subscribers".
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
                properties.ActionClass.Add("BillingAccount")
                properties.ActionClass.Add("Subscribers")
                Return properties
            End Function

        End Class
    End Class
End Namespace
