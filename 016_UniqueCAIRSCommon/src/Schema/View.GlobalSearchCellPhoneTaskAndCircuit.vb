' Defines three database views that the global search reads, one each for cell phones, general
' tasks and circuits. Each view has a key column, a constant category-key column aliased
' SolrCategory and one PrimarySearchField_ column, and the phone and circuit views add many
' secondary and date columns. In each class, GetFields builds the column list, ViewFields caches
' it in m_DbFields, and CreateViewSelectQueryText puts a select clause built from those columns in
' front of a FROM clause. Column aliases come from the nested Fields enum through Fn, and
' ViewFieldItem finds a column by the same enum member, so the enum, GetFields and the joins must
' change together.
Namespace Schema
Partial Public Class View
    Partial Public Class GlobalSearchCellPhone
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Runs on the first read of ViewFields or ViewFieldItem on an instance and not again on
        ''' that instance. Indexing a schema instance with one of its own Fields members, as in
        ''' c(CellPhoneMain.Fields.GUID), gives the DBField for that table's column. Of the 41
        ''' entries, 34 take an alias from Fields. The other seven keep their own names: GUID,
        ''' SiteGUID, CellPhoneTypeGUID, Vendor, Service_Provider, OrganizationGUID and
        ''' SubscriberGUID.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' These instances are built with the same settings as in CreateViewSelectQueryText, so
            ' the columns listed here name the same tables the FROM clause joins.
            Dim c As New CellPhoneMain With {.DBTableOwnership = 0}
            Dim s As New Site With {.DBTableOwnership = 0}
            Dim o As New CellPhoneType With {.DBTableOwnership = 0}
            Dim org As New OrgData With {.DBTableOwnership = 0}
            Dim subscriber As New SubscriberMain With {.DBTableOwnership = 0}
            Dim v As New Vendor With {.DBTableOwnership = 0}
            ' ServiceProvider contributes only its name column here. The row match on
            ' CellPhoneMain.Service_Provider is made by the last join in
            ' CreateViewSelectQueryText.
            Dim sp As New ServiceProvider With {.DBTableOwnership = 0}

            ' Entries written as {field, name} are added under the second value, which Fn turns
            ' into the Fields member name, so renaming a Fields member renames that view column.
            ' Entries with one value keep the field's own name.
            Dim fc As New Utilities.DBFieldCollection() From {
                 c(CellPhoneMain.Fields.GUID),
                 Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Cell_Phone)}'", Fn(Fields.SolrCategory)),
                 {c(CellPhoneMain.Fields.Telephone_Number), Fn(Fields.PrimarySearchField_Telephone_Number)},
                 c(CellPhoneMain.Fields.SiteGUID),
                 c(CellPhoneMain.Fields.CellPhoneTypeGUID),
                 {c(CellPhoneMain.Fields.Sim_Number), Fn(Fields.SecondarySearchField_Sim_Number)},
                 c(CellPhoneMain.Fields.Vendor),
                 c(CellPhoneMain.Fields.Service_Provider),
                    New Utilities.DBField(String.Empty, Utilities.ADOMod.CreateViewFieldFromEnum(nameInView:=String.Empty, compareField:=c.Fn(CellPhoneMain.Fields.Publishing_Option, True), enumType:=GetType(DirectoryLine.Publish_Options)), Fn(Fields.SecondarySearchField_Publishing_Option), GetType(String)),
                 c(CellPhoneMain.Fields.OrganizationGUID),
                 c(CellPhoneMain.Fields.SubscriberGUID),
                 {c(CellPhoneMain.Fields.Job_Title), Fn(Fields.SecondarySearchField_Job_Title)},
                 {c(CellPhoneMain.Fields.Order_Number), Fn(Fields.SecondarySearchField_Order_Number)},
                 {c(CellPhoneMain.Fields.Purchase_Order_Number), Fn(Fields.SecondarySearchField_Purchase_Order_Number)},
                 {c(CellPhoneMain.Fields.Cell_Misc_1), Fn(Fields.SecondarySearchField_Cell_Misc_1)},
                 {c(CellPhoneMain.Fields.Cell_Misc_2), Fn(Fields.SecondarySearchField_Cell_Misc_2)},
                 {c(CellPhoneMain.Fields.Cell_Misc_3), Fn(Fields.SecondarySearchField_Cell_Misc_3)},
                 {c(CellPhoneMain.Fields.Cell_Misc_4), Fn(Fields.SecondarySearchField_Cell_Misc_4)},
                 {c(CellPhoneMain.Fields.Cell_Misc_5), Fn(Fields.SecondarySearchField_Cell_Misc_5)},
                 {c(CellPhoneMain.Fields.Cell_Misc_6), Fn(Fields.SecondarySearchField_Cell_Misc_6)},
                 {c(CellPhoneMain.Fields.Cell_Misc_7), Fn(Fields.SecondarySearchField_Cell_Misc_7)},
                 {c(CellPhoneMain.Fields.Cell_Misc_8), Fn(Fields.SecondarySearchField_Cell_Misc_8)},
                 {c(CellPhoneMain.Fields.Cell_Misc_9), Fn(Fields.SecondarySearchField_Cell_Misc_9)},
                 {c(CellPhoneMain.Fields.Cell_Misc_10), Fn(Fields.SecondarySearchField_Cell_Misc_10)},
                 {c(CellPhoneMain.Fields.Cell_Misc_11), Fn(Fields.SecondarySearchField_Cell_Misc_11)},
                 {c(CellPhoneMain.Fields.Cell_Misc_12), Fn(Fields.SecondarySearchField_Cell_Misc_12)},
                 {c(CellPhoneMain.Fields.Cell_Misc_13), Fn(Fields.SecondarySearchField_Cell_Misc_13)},
                 {c(CellPhoneMain.Fields.Cell_Misc_14), Fn(Fields.SecondarySearchField_Cell_Misc_14)},
                 {c(CellPhoneMain.Fields.Cell_Misc_15), Fn(Fields.SecondarySearchField_Cell_Misc_15)},
                 {c(CellPhoneMain.Fields.Cell_Date_1), Fn(Fields.DateSearchField_Cell_Date_1)},
                 {c(CellPhoneMain.Fields.Cell_Date_2), Fn(Fields.DateSearchField_Cell_Date_2)},
                 {c(CellPhoneMain.Fields.Cell_Date_3), Fn(Fields.DateSearchField_Cell_Date_3)},
                 {c(CellPhoneMain.Fields.Cell_Date_4), Fn(Fields.DateSearchField_Cell_Date_4)},
                 {c(CellPhoneMain.Fields.Cell_Date_5), Fn(Fields.DateSearchField_Cell_Date_5)},
                 {s(Site.Fields.Site), Fn(Fields.SecondarySearchField_Site)},
                 {org(OrgData.Fields.Organization_Name), Fn(Fields.SecondarySearchField_Organization_Name)},
                 {subscriber(SubscriberMain.Fields.First_Name), Fn(Fields.SecondarySearchField_First_Name)},
                 {subscriber(SubscriberMain.Fields.Last_Name), Fn(Fields.SecondarySearchField_Last_Name)},
                 {o(CellPhoneType.Fields.Cell_Phone_Type), Fn(Fields.SecondarySearchField_Cell_Phone_Type)},
                 {v(Vendor.Fields.Vendor_Name), Fn(Fields.SecondarySearchField_Vendor_Name)},
                 {sp(ServiceProvider.Fields.ServiceProvider_Name), Fn(Fields.SecondarySearchField_ServiceProvider_Name)}
              }

            ' Two entries are computed rather than plain columns. The category key is wrapped in
            ' single quotes, so it becomes a string literal with the same value on every row,
            ' aliased SolrCategory. Publishing_Option is passed through CreateViewFieldFromEnum
            ' with DirectoryLine.Publish_Options, typed String and aliased
            ' SecondarySearchField_Publishing_Option. The True argument to c.Fn asks for the
            ' qualified column name, as the view's own Fn does with its prefix. Example of a plain
            ' aliased entry: Sim_Number appears in the view as SecondarySearchField_Sim_Number.
            Return fc
        End Function

        ''' <summary>
        ''' One property serves both interfaces, so the table-or-view name and the view name are the
        ''' same ViewNameShared constant that is declared next to m_DbFields.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' databaseType is passed only to CreateSelectClause, so the FROM clause and its joins are
        ''' built the same way for every database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' These are fresh instances, separate from the ones GetFields made. Only their
                ' TableName and Fn results are used here, to name the tables and key columns in
                ' the joins.
                Dim c As New CellPhoneMain With {.DBTableOwnership = 0}
                Dim s As New Site With {.DBTableOwnership = 0}
                Dim o As New CellPhoneType With {.DBTableOwnership = 0}
                Dim org As New OrgData() With {.DBTableOwnership = 0}
                Dim subscriber As New SubscriberMain() With {.DBTableOwnership = 0}
                Dim v As New Vendor() With {.DBTableOwnership = 0}
                Dim sp As New ServiceProvider() With {.DBTableOwnership = 0}

                ' 1024 is only the starting capacity. The builder grows if the select clause and
                ' joins are longer.
                Dim sb As New Text.StringBuilder(1024)
                ' The SELECT list comes from ViewFields, so every column in GetFields must belong
                ' to a table the joins below bring in.
                sb.Append(CreateSelectClause(ViewFields, databaseType))
                ' FROM sits between the select clause and the first join. No table name follows it
                ' directly, because the opening join writes CellPhoneMain's name itself.
                sb.Append(FROM)
                ' Only this opening join passes includeFirstTable:=True. Each later join is appended
                ' straight after the text it produces, so keep this call first when adding or
                ' reordering joins.
                With c
                    sb.Append(Utilities.ADOMod.SQLInnerJoin(firstTable:=.TableName, _
                                          firstField:=.Fn(CellPhoneMain.Fields.SiteGUID), _
                                          secondTable:=s.TableName, _
                                          secondField:=s.Fn(Site.Fields.GUID), _
                                          includeFirstTable:=True))
                End With
                ' Both joins so far are inner joins, so a phone with no matching Site row or no
                ' matching CellPhoneType row drops out of the view and out of the search.
                sb.Append(Utilities.ADOMod.SQLInnerJoin(firstTable:=c.TableName, _
                                      firstField:=c.Fn(CellPhoneMain.Fields.CellPhoneTypeGUID), _
                                      secondTable:=o.TableName, _
                                      secondField:=o.Fn(CellPhoneType.Fields.GUID)))

                ' The remaining joins are left outer joins, so a phone with no organization,
                ' subscriber, vendor or provider still appears. The joined name columns are then
                ' null.
                sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(CellPhoneMain.Fields.OrganizationGUID), org.TableName, org.Fn(OrgData.Fields.GUID)))
                ' A left outer join gives one row per matching SubscriberMain row, so the view has
                ' one row per phone only while GUID values in the joined tables are unique. The
                ' same holds for the organization, vendor and provider joins.
                sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(CellPhoneMain.Fields.SubscriberGUID), subscriber.TableName, subscriber.Fn(SubscriberMain.Fields.GUID)))
                ' The Vendor and Service_Provider columns hold keys matched against each table's
                ' GUID. The readable names reach the view only through these joins, as Vendor_Name
                ' and ServiceProvider_Name.
                sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(CellPhoneMain.Fields.Vendor), v.TableName, v.Fn(Vendor.Fields.GUID)))
                ' This is the last join. A new joined table needs its join appended before the
                ' Return, and its columns added in GetFields.
                sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(CellPhoneMain.Fields.Service_Provider), sp.TableName, sp.Fn(ServiceProvider.Fields.GUID)))

                ' No WHERE clause is added, so the view covers every phone that passes the two
                ' inner joins.
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the Fields member name, which is the view column name. Passing True prefixes the
        ''' literal view name, so Fn(Fields.SolrCategory, True) gives
        ''' "GlobalSearchCellPhone.SolrCategory". The prefix is typed here and does not follow
        ''' ViewNameShared.
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Enum ToString yields the member name. For example,
                ' Fields.PrimarySearchField_Telephone_Number gives
                ' "PrimarySearchField_Telephone_Number", which is the alias GetFields gave
                ' Telephone_Number.
                If includeViewName Then
                    Return "GlobalSearchCellPhone." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Built on the first read and cached in m_DbFields, so later reads return the same
        ''' collection instance.
        ''' </summary>
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The cache belongs to the instance, so each new GlobalSearchCellPhone builds its
                ' own collection on its first read.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks the field up by the Fields member name. That name matches the alias GetFields gave
        ''' each renamed column.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                Dim tblField As Utilities.DBField

                ' Going through ViewFields keeps one place that builds the cache.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If

                ' The collection is indexed by name. Fields.SecondarySearchField_Site looks up
                ' "SecondarySearchField_Site", the alias given to Site.Fields.Site. The seven
                ' columns kept under their own names, such as SiteGUID, have no Fields member and
                ' cannot be reached through this property.
                tblField = m_DbFields(whichField.ToString)

                Return tblField
            End Get
        End Property


        ''' <summary>
        ''' Has 34 members, one for each column GetFields adds under an alias, in the same order as
        ''' those entries. Fn and ViewFieldItem work only from the member names and never use the
        ''' numeric values.
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' This is the alias of the quoted constant built from CategoryKey.Cell_Phone, not of a
            ''' table column.
            ''' </summary>
            SolrCategory
            ''' <summary>
            ''' This is the only member with the PrimarySearchField_ prefix in this view.
            ''' </summary>
            PrimarySearchField_Telephone_Number
            SecondarySearchField_Sim_Number
            SecondarySearchField_Publishing_Option
            SecondarySearchField_Job_Title
            SecondarySearchField_Order_Number
            SecondarySearchField_Purchase_Order_Number
            SecondarySearchField_Cell_Misc_1
            SecondarySearchField_Cell_Misc_2
            SecondarySearchField_Cell_Misc_3
            SecondarySearchField_Cell_Misc_4
            SecondarySearchField_Cell_Misc_5
            SecondarySearchField_Cell_Misc_6
            SecondarySearchField_Cell_Misc_7
            SecondarySearchField_Cell_Misc_8
            SecondarySearchField_Cell_Misc_9
            SecondarySearchField_Cell_Misc_10
            SecondarySearchField_Cell_Misc_11
            SecondarySearchField_Cell_Misc_12
            SecondarySearchField_Cell_Misc_13
            SecondarySearchField_Cell_Misc_14
            SecondarySearchField_Cell_Misc_15
            ''' <summary>
            ''' The five date columns take the DateSearchField_ prefix instead of
            ''' SecondarySearchField_.
            ''' </summary>
            DateSearchField_Cell_Date_1
            DateSearchField_Cell_Date_2
            DateSearchField_Cell_Date_3
            DateSearchField_Cell_Date_4
            DateSearchField_Cell_Date_5
            ''' <summary>
            ''' From here on, the aliases name columns of joined tables rather than CellPhoneMain.
            ''' Site and Cell_Phone_Type come through inner joins, and the rest come through left
            ''' outer joins.
            ''' </summary>
            SecondarySearchField_Site
            SecondarySearchField_Organization_Name
            SecondarySearchField_First_Name
            SecondarySearchField_Last_Name
            SecondarySearchField_Cell_Phone_Type
            SecondarySearchField_Vendor_Name
            SecondarySearchField_ServiceProvider_Name
        End Enum
    End Class

    Partial Public Class GlobalSearchGeneralTask
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Tags this view with the "GlobalSearch" action class. That tag is the only meta property
        ''' set here.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' A new MetaSchemaProperties is built on each call, so a caller that adds to the
            ' returned list does not change what later calls return.
            Dim propertyList = New Meta.DBSchema.MetaSchemaProperties

            propertyList.ActionClass.Add("GlobalSearch")

            Return propertyList
        End Function

        ''' <summary>
        ''' This view has no joins. It holds the key, the constant category and the task name only.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Of the three entries, GUID keeps its own name. The other two take the SolrCategory
            ' and PrimarySearchField_Task_Name aliases, and the quoted category literal uses the
            ' General_Task key.
            Dim c As New GeneralTaskMain With {.DBTableOwnership = 0}
            Dim fc As New Utilities.DBFieldCollection() From {
                c(GeneralTaskMain.Fields.GUID),
                Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.General_Task)}'", Fn(Fields.SolrCategory)),
                {c(GeneralTaskMain.Fields.Task_Name), Fn(Fields.PrimarySearchField_Task_Name)}
}
            Return fc
        End Function

        ''' <summary>
        ''' Returns the ViewNameShared constant declared for this class, and serves both the
        ''' table-or-view name and the view name.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' databaseType reaches only CreateSelectClause. The FROM part is nothing but the table
        ''' name.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' A single table follows FROM, so every GeneralTaskMain row appears in the view.
                Dim c As New GeneralTaskMain With {.DBTableOwnership = 0}

                Dim sb As New Text.StringBuilder(1024)
                sb.Append(CreateSelectClause(ViewFields, databaseType))
                sb.Append(FROM)
                With c
                    ' TableName comes from a GeneralTaskMain with the same DBTableOwnership
                    ' setting GetFields used, so the select clause and FROM refer to the table the
                    ' same way.
                    sb.Append(.TableName)
                End With

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as the other views. Passing True gives "GlobalSearchGeneralTask."
        ''' followed by the member name.
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.PrimarySearchField_Task_Name) returns
                ' "PrimarySearchField_Task_Name", the alias under which GetFields places
                ' Task_Name.
                If includeViewName Then
                    Return "GlobalSearchGeneralTask." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' After the first read the collection stays in m_DbFields. ViewFieldItem also fills the
        ''' cache through this property, so GetFields has no other caller.
        ''' </summary>
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                Dim tblField As Utilities.DBField

                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If

                ' Only SolrCategory and PrimarySearchField_Task_Name can be found here. The GUID
                ' column has no Fields member.
                tblField = m_DbFields(whichField.ToString)

                Return tblField
            End Get
        End Property

        ''' <summary>
        ''' Two members, matching the two aliased entries in GetFields.
        ''' </summary>
        Public Enum Fields
            SolrCategory
            PrimarySearchField_Task_Name
        End Enum
    End Class

    Partial Public Class GlobalSearchCircuit
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Same "GlobalSearch" action class as the general task view.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            ' Like the general task view, this builds a new list on each call, with "GlobalSearch"
            ' as its only action class.
            Dim propertyList = New Meta.DBSchema.MetaSchemaProperties

            propertyList.ActionClass.Add("GlobalSearch")

            Return propertyList
        End Function

        ''' <summary>
        ''' Runs on the first read of ViewFields or ViewFieldItem. Of its 39 entries, 33 take an
        ''' alias from Fields. Six keep their own names: GUID, CircuitTypeGUID, SiteGUID,
        ''' OrganizationGUID, SubscriberGUID and TCOGuid.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Built with the same settings as in CreateViewSelectQueryText, so column and join
            ' table names agree.
            Dim c As New Circuit With {.DBTableOwnership = 0}
            Dim t As New CircuitType With {.DBTableOwnership = 0}
            Dim s As New Site With {.DBTableOwnership = 0}
            Dim org As New OrgData With {.DBTableOwnership = 0}
            Dim subscriber As New SubscriberMain With {.DBTableOwnership = 0}
            ' TCOMain supplies only Telephone_Control_Officer_Group, which is reached through
            ' Circuit.TCOGuid in the last left outer join.
            Dim tco As New TCOMain With {.DBTableOwnership = 0}

            ' The foreign keys are kept under their own names next to the joined display columns,
            ' such as Site, Circuit_Type and Telephone_Control_Officer_Group.
            Dim fc As New Utilities.DBFieldCollection() From {
                 c(Circuit.Fields.GUID),
                 Utilities.DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Circuit)}'", Fn(Fields.SolrCategory)),
                 {c(Circuit.Fields.Circuit_Name), Fn(Fields.PrimarySearchField_Circuit_Name)},
                 c(Circuit.Fields.CircuitTypeGUID),
                 c(Circuit.Fields.SiteGUID),
                 c(Circuit.Fields.OrganizationGUID),
                 c(Circuit.Fields.SubscriberGUID),
                 c(Circuit.Fields.TCOGuid),
                 {c(Circuit.Fields.Circuit_Description), Fn(Fields.SecondarySearchField_Circuit_Description)},
                 {c(Circuit.Fields.Default_Needed_Paths), Fn(Fields.SecondarySearchField_Default_Needed_Paths)},
                 {c(Circuit.Fields.Trouble_Restoration_Priority), Fn(Fields.SecondarySearchField_Trouble_Restoration_Priority)},
                 {c(Circuit.Fields.Bandwidth), Fn(Fields.SecondarySearchField_Bandwidth)},
                 {c(Circuit.Fields.Circuit_Misc_1), Fn(Fields.SecondarySearchField_Circuit_Misc_1)},
                 {c(Circuit.Fields.Circuit_Misc_2), Fn(Fields.SecondarySearchField_Circuit_Misc_2)},
                 {c(Circuit.Fields.Circuit_Misc_3), Fn(Fields.SecondarySearchField_Circuit_Misc_3)},
                 {c(Circuit.Fields.Circuit_Misc_4), Fn(Fields.SecondarySearchField_Circuit_Misc_4)},
                 {c(Circuit.Fields.Circuit_Misc_5), Fn(Fields.SecondarySearchField_Circuit_Misc_5)},
                 {c(Circuit.Fields.Circuit_Misc_6), Fn(Fields.SecondarySearchField_Circuit_Misc_6)},
                 {c(Circuit.Fields.Circuit_Misc_7), Fn(Fields.SecondarySearchField_Circuit_Misc_7)},
                 {c(Circuit.Fields.Circuit_Misc_8), Fn(Fields.SecondarySearchField_Circuit_Misc_8)},
                 {c(Circuit.Fields.Circuit_Misc_9), Fn(Fields.SecondarySearchField_Circuit_Misc_9)},
                 {c(Circuit.Fields.Circuit_Misc_10), Fn(Fields.SecondarySearchField_Circuit_Misc_10)},
                 {c(Circuit.Fields.Circuit_Misc_11), Fn(Fields.SecondarySearchField_Circuit_Misc_11)},
                 {c(Circuit.Fields.Circuit_Misc_12), Fn(Fields.SecondarySearchField_Circuit_Misc_12)},
                 {c(Circuit.Fields.Circuit_Misc_13), Fn(Fields.SecondarySearchField_Circuit_Misc_13)},
                 {c(Circuit.Fields.Circuit_Misc_14), Fn(Fields.SecondarySearchField_Circuit_Misc_14)},
                 {c(Circuit.Fields.Circuit_Misc_15), Fn(Fields.SecondarySearchField_Circuit_Misc_15)},
                 {c(Circuit.Fields.Circuit_Misc_16), Fn(Fields.SecondarySearchField_Circuit_Misc_16)},
                 {c(Circuit.Fields.Circuit_Misc_17), Fn(Fields.SecondarySearchField_Circuit_Misc_17)},
                 {c(Circuit.Fields.Circuit_Misc_18), Fn(Fields.SecondarySearchField_Circuit_Misc_18)},
                 {c(Circuit.Fields.Circuit_Misc_19), Fn(Fields.SecondarySearchField_Circuit_Misc_19)},
                 {c(Circuit.Fields.Circuit_Misc_20), Fn(Fields.SecondarySearchField_Circuit_Misc_20)},
                 {c(Circuit.Fields.Notes), Fn(Fields.SecondarySearchField_Notes)},
                 {s(Site.Fields.Site), Fn(Fields.SecondarySearchField_Site)},
                 {t(CircuitType.Fields.Circuit_Type), Fn(Fields.SecondarySearchField_Circuit_Type)},
                 {org(OrgData.Fields.Organization_Name), Fn(Fields.SecondarySearchField_Organization_Name)},
                 {subscriber(SubscriberMain.Fields.First_Name), Fn(Fields.SecondarySearchField_First_Name)},
                 {subscriber(SubscriberMain.Fields.Last_Name), Fn(Fields.SecondarySearchField_Last_Name)},
                 {tco(TCOMain.Fields.Telephone_Control_Officer_Group), Fn(Fields.SecondarySearchField_Telephone_Control_Officer_Group)}
              }

            ' The quoted category literal here uses CategoryKey.Circuit, where the phone and task
            ' views use Cell_Phone and General_Task.
            Return fc
        End Function

        ''' <summary>
        ''' Returns ViewNameShared for both interfaces, as in the other two views.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Same shape as the phone view: a select clause from ViewFields, then FROM, two inner
        ''' joins and left outer joins. databaseType reaches only CreateSelectClause.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Fresh instances, used only for TableName and Fn while naming the join tables and
                ' key columns.
                Dim c As New Circuit With {.DBTableOwnership = 0}
                Dim t As New CircuitType With {.DBTableOwnership = 0}
                Dim s As New Site With {.DBTableOwnership = 0}
                Dim org As New OrgData() With {.DBTableOwnership = 0}
                Dim subscriber As New SubscriberMain() With {.DBTableOwnership = 0}
                Dim tco As New TCOMain() With {.DBTableOwnership = 0}

                Dim sb As New Text.StringBuilder(1024)
                sb.Append(CreateSelectClause(ViewFields, databaseType))
                sb.Append(FROM)
                ' This opening join passes includeFirstTable:=True, and the next join is appended
                ' after it. Circuits need both a matching CircuitType and a matching Site row, or
                ' they drop out of the view.
                sb.Append(Utilities.ADOMod.SQLInnerJoin(firstTable:=c.TableName, _
                                           firstField:=c.Fn(Circuit.Fields.CircuitTypeGUID), _
                                           secondTable:=t.TableName, _
                                           secondField:=t.Fn(CircuitType.Fields.GUID), _
                                           includeFirstTable:=True))
                ' This is appended right after the opening join and passes no includeFirstTable,
                ' because Circuit's name was already written by the call before it.
                sb.Append(Utilities.ADOMod.SQLInnerJoin(firstTable:=c.TableName, _
                                                       firstField:=c.Fn(Circuit.Fields.SiteGUID), _
                                                       secondTable:=s.TableName, _
                                                       secondField:=s.Fn(Site.Fields.GUID)))

                ' Organization, subscriber and control-officer group are optional. A circuit
                ' without them stays in the view, and their columns are null.
                sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(Circuit.Fields.OrganizationGUID), org.TableName, org.Fn(OrgData.Fields.GUID)))
                sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(Circuit.Fields.SubscriberGUID), subscriber.TableName, subscriber.Fn(SubscriberMain.Fields.GUID)))
                ' TCOGuid is matched against TCOMain.GUID. A circuit without a control-officer
                ' group keeps its TCOGuid column, and the group column is null.
                sb.Append(Utilities.ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(Circuit.Fields.TCOGuid), tco.TableName, tco.Fn(TCOMain.Fields.GUID)))

                ' No WHERE clause is added, so the view holds every circuit that has both a
                ' CircuitType match and a Site match.
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Passing True gives "GlobalSearchCircuit." followed by the member name. The prefix is a
        ''' literal.
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.SecondarySearchField_Notes, True) gives
                ' "GlobalSearchCircuit.SecondarySearchField_Notes", and without True it gives just
                ' the member name.
                If includeViewName Then
                    Return "GlobalSearchCircuit." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Lazily built and cached like the other views. The first read runs GetFields, and later
        ''' reads reuse it.
        ''' </summary>
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The cache belongs to the instance, so each new GlobalSearchCircuit runs
                ' GetFields once on its first read.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The key is the Fields member name, which is the alias GetFields assigned to each renamed
        ''' column.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                Dim tblField As Utilities.DBField

                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If

                ' Lookups work for the 33 Fields members. The six columns kept under their own
                ' names are not reachable through this property.
                tblField = m_DbFields(whichField.ToString)

                Return tblField
            End Get
        End Property
        ''' <summary>
        ''' One member per aliased column in GetFields, in the same order as those entries. The
        ''' member names are the view's column names.
        ''' </summary>
        Public Enum Fields
            SolrCategory
            PrimarySearchField_Circuit_Name
            SecondarySearchField_Circuit_Description
            SecondarySearchField_Default_Needed_Paths
            SecondarySearchField_Trouble_Restoration_Priority
            SecondarySearchField_Bandwidth
            SecondarySearchField_Circuit_Misc_1
            SecondarySearchField_Circuit_Misc_2
            SecondarySearchField_Circuit_Misc_3
            SecondarySearchField_Circuit_Misc_4
            SecondarySearchField_Circuit_Misc_5
            SecondarySearchField_Circuit_Misc_6
            SecondarySearchField_Circuit_Misc_7
            SecondarySearchField_Circuit_Misc_8
            SecondarySearchField_Circuit_Misc_9
            SecondarySearchField_Circuit_Misc_10
            SecondarySearchField_Circuit_Misc_11
            SecondarySearchField_Circuit_Misc_12
            SecondarySearchField_Circuit_Misc_13
            SecondarySearchField_Circuit_Misc_14
            SecondarySearchField_Circuit_Misc_15
            ''' <summary>
            ''' Circuits have twenty misc columns, where the phone view has fifteen.
            ''' </summary>
            SecondarySearchField_Circuit_Misc_16
            SecondarySearchField_Circuit_Misc_17
            SecondarySearchField_Circuit_Misc_18
            SecondarySearchField_Circuit_Misc_19
            SecondarySearchField_Circuit_Misc_20
            SecondarySearchField_Notes
            ''' <summary>
            ''' From here on, the aliases name columns of the joined Site, CircuitType, OrgData,
            ''' SubscriberMain and TCOMain tables rather than Circuit.
            ''' </summary>
            SecondarySearchField_Site
            SecondarySearchField_Circuit_Type
            SecondarySearchField_Organization_Name
            SecondarySearchField_First_Name
            SecondarySearchField_Last_Name
            SecondarySearchField_Telephone_Control_Officer_Group
        End Enum
    End Class

    Partial Public Class GlobalSearchSubscriber
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition

    End Class
End Class
End Namespace
