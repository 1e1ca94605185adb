' Describes several circuit database views as nested classes of the partial View class, giving
' each view's column list and the SQL that selects it. Each view's GetFields builds a
' DBFieldCollection from table fields supplied by a schema helper, mostly renaming each column to
' the name of a member of the view's own enum. ViewFields caches that collection in m_DbFields on
' first use. CreateViewSelectQueryText passes the same collection to CreateSelectClause, appends
' FROM, and then has DAOSqlJoin (and, for the account view, OuterApplySubQuery) write the joins
' into the same StringBuilder. Any column added in GetFields therefore needs its source table
' joined in CreateViewSelectQueryText.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports System.Text


Namespace Schema
    Partial Public Class View

        Partial Public Class CircuitOnlyDetailList
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            ''' <summary>
            ''' Builds the column name from the enum member's name, so renaming a Fields member
            ''' renames the view column. For example, Fn(Fields.Site) gives "Site" and
            ''' Fn(Fields.Site, True) gives "CircuitOnlyDetailList.Site".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CircuitOnlyDetailList." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Each Add pairs a source field from the ViewSchema helper with the view column name
            ''' that Fn returns. The view's column names are therefore exactly the Fields member
            ''' names, and ViewFieldItem depends on that when it looks columns up by
            ''' whichField.ToString.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim schemaHelper As New ViewSchema
                Dim dbFields As New DBFieldCollection
                'other fields for Rich Report
                'need to add the fields of the circuit.
                'if you add a circuit field to the view list, make sure to update the CircuitReports() MenuItem in CircuitTasks.vb
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.GUID), Me.Fn(Fields.GUID))
                ' GUID and Circuit_Name come from the Circuit table, which
                ' CreateViewSelectQueryText uses as the base of every join.
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Name), Me.Fn(Fields.Circuit_Name))
                ' This column and the next three are read from the CircuitType, Site and OrgPath
                ' tables. They only resolve because CreateViewSelectQueryText left-joins those
                ' tables, so removing a join would leave these columns pointing at a table that is
                ' not in the FROM clause.
                dbFields.Add(schemaHelper.CircuitType(CircuitType.Fields.Circuit_Type), Me.Fn(Fields.Circuit_Type))
                dbFields.Add(schemaHelper.Site(Site.Fields.Site), Me.Fn(Fields.Site))
                dbFields.Add(schemaHelper.OrgPath(OrgData.Fields.Organization_Name), Me.Fn(Fields.Organization_Name))
                dbFields.Add(schemaHelper.OrgPath(OrgData.Fields.Organization_Path), Me.Fn(Fields.Organization_Path))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Description), Me.Fn(Fields.Circuit_Description))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Default_Needed_Paths), Me.Fn(Fields.Default_Needed_Paths))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Trouble_Restoration_Priority), Me.Fn(Fields.Trouble_Restoration_Priority))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Bandwidth), Me.Fn(Fields.Bandwidth))
                ' The forty Misc columns map one to one onto Circuit.Fields members with the same
                ' names, so each must exist in both enums for the pair to compile.
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_1), Me.Fn(Fields.Circuit_Misc_1))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_2), Me.Fn(Fields.Circuit_Misc_2))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_3), Me.Fn(Fields.Circuit_Misc_3))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_4), Me.Fn(Fields.Circuit_Misc_4))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_5), Me.Fn(Fields.Circuit_Misc_5))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_6), Me.Fn(Fields.Circuit_Misc_6))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_7), Me.Fn(Fields.Circuit_Misc_7))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_8), Me.Fn(Fields.Circuit_Misc_8))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_9), Me.Fn(Fields.Circuit_Misc_9))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_10), Me.Fn(Fields.Circuit_Misc_10))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_11), Me.Fn(Fields.Circuit_Misc_11))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_12), Me.Fn(Fields.Circuit_Misc_12))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_13), Me.Fn(Fields.Circuit_Misc_13))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_14), Me.Fn(Fields.Circuit_Misc_14))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_15), Me.Fn(Fields.Circuit_Misc_15))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_16), Me.Fn(Fields.Circuit_Misc_16))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_17), Me.Fn(Fields.Circuit_Misc_17))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_18), Me.Fn(Fields.Circuit_Misc_18))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_19), Me.Fn(Fields.Circuit_Misc_19))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_20), Me.Fn(Fields.Circuit_Misc_20))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_21), Me.Fn(Fields.Circuit_Misc_21))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_22), Me.Fn(Fields.Circuit_Misc_22))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_23), Me.Fn(Fields.Circuit_Misc_23))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_24), Me.Fn(Fields.Circuit_Misc_24))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_25), Me.Fn(Fields.Circuit_Misc_25))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_26), Me.Fn(Fields.Circuit_Misc_26))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_27), Me.Fn(Fields.Circuit_Misc_27))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_28), Me.Fn(Fields.Circuit_Misc_28))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_29), Me.Fn(Fields.Circuit_Misc_29))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_30), Me.Fn(Fields.Circuit_Misc_30))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_31), Me.Fn(Fields.Circuit_Misc_31))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_32), Me.Fn(Fields.Circuit_Misc_32))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_33), Me.Fn(Fields.Circuit_Misc_33))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_34), Me.Fn(Fields.Circuit_Misc_34))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_35), Me.Fn(Fields.Circuit_Misc_35))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_36), Me.Fn(Fields.Circuit_Misc_36))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_37), Me.Fn(Fields.Circuit_Misc_37))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_38), Me.Fn(Fields.Circuit_Misc_38))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_39), Me.Fn(Fields.Circuit_Misc_39))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Misc_40), Me.Fn(Fields.Circuit_Misc_40))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Notes), Me.Fn(Fields.Notes))
                ' The two key columns go through AddWithoutRelationship instead of Add, but they
                ' still end up in the returned collection under the names from Fields.
                dbFields.AddWithoutRelationship(schemaHelper.Circuit(Circuit.Fields.SiteGUID), Me.Fn(Fields.SiteGUID))
                dbFields.AddWithoutRelationship(schemaHelper.Circuit(Circuit.Fields.OrganizationGUID), Me.Fn(Fields.OrganizationGUID))
                Return dbFields
            End Function

            ''' <summary>
            ''' Builds the view text in this order: the select list from ViewFields, then FROM, then
            ''' three left outer joins from Circuit to CircuitType, Site and OrgPath. Because the
            ''' joins are outer, a circuit with no matching type, site or organization still returns
            ''' a row, with nulls in those columns. Only the first join call passes True.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' 1024 is only the builder's starting capacity; it grows if the query text is
                    ' longer.
                    Dim sb As New StringBuilder(1024)
                    ' Calling ViewFields here fills the cache if needed, so the select list always
                    ' matches what ViewFieldItem and DataFields return.
                    sb.Append(CreateSelectClause(ViewFields, databaseType))
                    sb.Append(FROM)
                    Dim schemaHelper As New ViewSchema
                    Dim daoJoin As New DAOSqlJoin(sb)
                    daoJoin.AddLeftOuterJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.CircuitTypeGUID), schemaHelper.CircuitType.TableName, schemaHelper.CircuitType.Fn(CircuitType.Fields.GUID), True)
                    'get the site
                    daoJoin.AddLeftOuterJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.SiteGUID), schemaHelper.Site.TableName, schemaHelper.Site.Fn(Site.Fields.GUID))
                    'Add OrgData
                    daoJoin.AddLeftOuterJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.OrganizationGUID), schemaHelper.OrgPath.TableName, schemaHelper.OrgPath.Fn(OrgData.Fields.GUID))


                    Return sb.ToString
                End Get
            End Property


            ''' <summary>
            ''' Empty until the first ViewFields call; after that it holds one collection for the
            ''' life of this instance.
            ''' </summary>
            Private m_DbFields As DBFieldCollection = Nothing
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Lazy build: GetFields runs once, and every later call returns the same
                    ' collection instance, so changes a caller makes to it persist.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Goes through ViewFields when the cache is empty, so calling this first still
                    ' builds the columns. The lookup key is the enum name, which matches the name
                    ' GetFields gave the column through Fn.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Serves both TableOrViewName and ViewName from ViewNameShared, so instance and shared
            ''' callers see the same view name.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names are the view's column names and follow the order of the Add calls in
            ''' GetFields. A new member needs a matching Add there, or ViewFieldItem will have no
            ''' column under its name.
            ''' </summary>
            Public Enum Fields
                GUID
                Circuit_Name
                Circuit_Type
                Site
                Organization_Name
                Organization_Path
                Circuit_Description
                Default_Needed_Paths
                Trouble_Restoration_Priority
                Bandwidth
                Circuit_Misc_1
                Circuit_Misc_2
                Circuit_Misc_3
                Circuit_Misc_4
                Circuit_Misc_5
                Circuit_Misc_6
                Circuit_Misc_7
                Circuit_Misc_8
                Circuit_Misc_9
                Circuit_Misc_10
                Circuit_Misc_11
                Circuit_Misc_12
                Circuit_Misc_13
                Circuit_Misc_14
                Circuit_Misc_15
                Circuit_Misc_16
                Circuit_Misc_17
                Circuit_Misc_18
                Circuit_Misc_19
                Circuit_Misc_20
                Circuit_Misc_21
                Circuit_Misc_22
                Circuit_Misc_23
                Circuit_Misc_24
                Circuit_Misc_25
                Circuit_Misc_26
                Circuit_Misc_27
                Circuit_Misc_28
                Circuit_Misc_29
                Circuit_Misc_30
                Circuit_Misc_31
                Circuit_Misc_32
                Circuit_Misc_33
                Circuit_Misc_34
                Circuit_Misc_35
                Circuit_Misc_36
                Circuit_Misc_37
                Circuit_Misc_38
                Circuit_Misc_39
                Circuit_Misc_40
                Notes
                SiteGUID
                OrganizationGUID
            End Enum
        End Class

        Partial Public Class CircuitByActiveAccount
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            ''' <summary>
            ''' Nothing is built here; the columns are created lazily by ViewFields.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Returns a new MetaSchemaProperties on every call, with "Circuit" in ActionClass, so
            ''' changes to the result do not affect later calls.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaProps As New MetaSchemaProperties
                metaProps.ActionClass.Add("Circuit")
                Return metaProps
            End Function

            ''' <summary>
            ''' provides the ability to specify CircuitByActiveAccount view fields
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.CircuitByActiveAccount.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Same naming rule as the other overload: the member name alone, or prefixed
                    ' with "CircuitByActiveAccount." when includeViewName is True.
                    If includeViewName Then
                        Return "CircuitByActiveAccount." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lets callers name a column by its Circuit.Fields member. The result is that member's
            ''' name, with the same optional view-name prefix.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Circuit.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CircuitByActiveAccount." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the columns in stages: four circuit, type and site columns; then four account
            ''' columns from each of two OuterApplySubQuery instances; then
            ''' TransferMissingFieldsToCollection with the Circuit table's DBFields. Guid,
            ''' Circuit_Name and Circuit_Type are added without a view column name, while Site is
            ''' named through AdditionalFields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim schemaHelper As New CircuitViewSchemaHelper
                Dim dbFields As New DBFieldCollection
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Guid))
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Circuit_Name))
                dbFields.Add(schemaHelper.CircuitType(CircuitType.Fields.Circuit_Type))
                dbFields.Add(schemaHelper.Site(Site.Fields.Site), AdditionalFields.Site.ToString)

                ' The False instance supplies the one-time-charge columns.
                ' CreateViewSelectQueryText builds its first OUTER APPLY with the same False
                ' argument, and these columns rely on that pairing.
                Dim acctSubQueryOneTimeCharges As New OuterApplySubQuery(False)
                ' Both subquery instances expose the same four fields, so the suffixes keep the
                ' view names distinct. For example, Account_Number becomes
                ' Account_Number_for_One_Time_Charges here and
                ' Account_Number_for_Recurring_Charges from the True instance.
                dbFields.Add(acctSubQueryOneTimeCharges(OuterApplySubQuery.Fields.Account_Number), Me.Fn(AdditionalFields.Account_Number_for_One_Time_Charges))
                dbFields.Add(acctSubQueryOneTimeCharges(OuterApplySubQuery.Fields.Organization_Name), Me.Fn(AdditionalFields.Organization_for_One_Time_Charges))
                dbFields.Add(acctSubQueryOneTimeCharges(OuterApplySubQuery.Fields.Billing_Start_Date), Me.Fn(AdditionalFields.Billing_Start_Date_for_One_Time_Charges))
                dbFields.Add(acctSubQueryOneTimeCharges(OuterApplySubQuery.Fields.Billing_End_Date), Me.Fn(AdditionalFields.Billing_End_Date_for_One_Time_Charges))

                ' The True instance supplies the recurring-charge columns and matches subQuery2 in
                ' CreateViewSelectQueryText.
                Dim acctSubQueryRCTC As New OuterApplySubQuery(True)
                dbFields.Add(acctSubQueryRCTC(OuterApplySubQuery.Fields.Account_Number), Me.Fn(AdditionalFields.Account_Number_for_Recurring_Charges))
                dbFields.Add(acctSubQueryRCTC(OuterApplySubQuery.Fields.Organization_Name), Me.Fn(AdditionalFields.Organization_for_Recurring_Charges))
                dbFields.Add(acctSubQueryRCTC(OuterApplySubQuery.Fields.Billing_Start_Date), Me.Fn(AdditionalFields.Billing_Start_Date_for_Recurring_Charges))
                dbFields.Add(acctSubQueryRCTC(OuterApplySubQuery.Fields.Billing_End_Date), Me.Fn(AdditionalFields.Billing_End_Date_for_Recurring_Charges))


                ' Runs after all the explicit adds, so the columns named above are already in
                ' dbFields when the Circuit table's DBFields are passed in.
                Utility.TransferMissingFieldsToCollection(dbFields, schemaHelper.Circuit.DBFields)


                Return dbFields
            End Function

            ''' <summary>
            ''' The two joins from Circuit to Site and CircuitType are inner joins, so a circuit
            ''' without a matching site or circuit type is left out of this view. The two OUTER
            ''' APPLY subqueries are written into the same builder after the joins.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sb As New StringBuilder(1024)
                    Dim schemaHelper As New CircuitViewSchemaHelper
                    Dim daoJoin As New DAOSqlJoin(sb)
                    sb.Append(CreateSelectClause(ViewFields, databaseType))
                    sb.Append(FROM)

                    ' Only this first join call passes True, matching the pattern of the other
                    ' views.
                    daoJoin.AddInnerJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.SiteGUID), schemaHelper.Site.TableName, schemaHelper.Site.Fn(Site.Fields.GUID), True)
                    daoJoin.AddInnerJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.CircuitTypeGUID), schemaHelper.CircuitType.TableName, schemaHelper.CircuitType.Fn(CircuitType.Fields.GUID))

                    ''need the active account number (this is now a product requirement - 10/16/14)
                    ''need to get the active account from various tables.
                    Dim subQuery As New OuterApplySubQuery(False)
                    ' The False and True arguments must stay paired with the one-time and
                    ' recurring column sets that GetFields added from instances built with the
                    ' same arguments. OUTER APPLY keeps the circuit row even when the subquery
                    ' finds no account, so those columns can be null.
                    subQuery.AddOuterApplyQuery(schemaHelper, sb, databaseType)

                    Dim subQuery2 As New OuterApplySubQuery(True)
                    ' Writes its OUTER APPLY after the first one.
                    subQuery2.AddOuterApplyQuery(schemaHelper, sb, databaseType)

                    Return sb.ToString
                End Get
            End Property


            ''' <summary>
            ''' Per-instance cache of GetFields, filled on the first ViewFields call.
            ''' </summary>
            Private m_DbFields As DBFieldCollection = Nothing
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the columns once, and later calls return the same collection.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As AdditionalFields) As Utilities.DBField
                Get
                    ' Fills the cache through ViewFields if needed, then looks up by the
                    ' AdditionalFields name. That matches the names GetFields gave these columns
                    ' through Fn and AdditionalFields.Site.ToString.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Same view name for instance callers and for ViewNameShared.
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Only the columns that GetFields renames. ViewFieldItem takes this enum, so it can
            ''' look up these nine names.
            ''' </summary>
            Public Enum AdditionalFields
                Site
                Account_Number_for_One_Time_Charges
                Organization_for_One_Time_Charges
                Billing_Start_Date_for_One_Time_Charges
                Billing_End_Date_for_One_Time_Charges
                Account_Number_for_Recurring_Charges
                Organization_for_Recurring_Charges
                Billing_Start_Date_for_Recurring_Charges
                Billing_End_Date_for_Recurring_Charges
            End Enum
        End Class

        Partial Public Class CircuitByLocation
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            ''' <summary>
            ''' Nothing is built here; the columns are created lazily by ViewFields.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Returns a new MetaSchemaProperties on every call, with "Circuit" as its ActionClass.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaProps As New MetaSchemaProperties
                metaProps.ActionClass.Add("Circuit")
                Return metaProps
            End Function

            ''' <summary>
            ''' provides the ability to specify CircuitByLocation view fields
            ''' </summary>
            Public Function Fn(ByVal whichField As Circuit.Fields) As String
                ' Returns only the member name. Unlike the other views, neither Fn overload here
                ' can prefix the view name.
                Return whichField.ToString
            End Function

            Public Function Fn(ByVal whichField As View.CircuitByLocation.AdditionalFields) As String
                ' These names match the column names GetFields assigns through
                ' AdditionalFields.*.ToString.
                Return whichField.ToString
            End Function

            ''' <summary>
            ''' Every joined column is renamed to its AdditionalFields member; for example,
            ''' CrossJack's Jack becomes the view column "Jack". Then
            ''' TransferMissingFieldsToCollection is called first with the Circuit table's DBFields
            ''' and then with the Segment table's. Each column's source table must be joined in
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim schemaHelper As New CircuitViewSchemaHelper
                Dim dbFields As New DBFieldCollection
                dbFields.Add(schemaHelper.Circuit(Circuit.Fields.Guid))
                dbFields.Add(schemaHelper.CircuitType(CircuitType.Fields.Circuit_Type), AdditionalFields.Circuit_Type.ToString)
                dbFields.Add(schemaHelper.Site(Site.Fields.Site), AdditionalFields.Site.ToString)
                dbFields.Add(schemaHelper.OrgData(OrgData.Fields.Organization_Name), AdditionalFields.Organization_Name.ToString)
                dbFields.Add(schemaHelper.Building(Building.Fields.Building_Name), AdditionalFields.Building_Name.ToString)
                dbFields.Add(schemaHelper.Building(Building.Fields.Directory_Building_Name), AdditionalFields.Directory_Building_Name.ToString)
                ' Floor, Room and the three Connectivity_Misc columns come from the CrossMain
                ' helper, and Jack comes from CrossJack. These columns only have values when the
                ' chain of joins from Segment through Assignment to CrossMain finds rows.
                dbFields.Add(schemaHelper.CrossMain(CrossConnect.Fields.Floor), AdditionalFields.Floor.ToString)
                dbFields.Add(schemaHelper.CrossMain(CrossConnect.Fields.Room), AdditionalFields.Room.ToString)
                dbFields.Add(schemaHelper.CrossJack(CrossJack.Fields.Jack), AdditionalFields.Jack.ToString)
                dbFields.Add(schemaHelper.CrossMain(CrossConnect.Fields.Connectivity_Misc_1), AdditionalFields.Connectivity_Misc_1.ToString)
                dbFields.Add(schemaHelper.CrossMain(CrossConnect.Fields.Connectivity_Misc_2), AdditionalFields.Connectivity_Misc_2.ToString)
                dbFields.Add(schemaHelper.CrossMain(CrossConnect.Fields.Connectivity_Misc_3), AdditionalFields.Connectivity_Misc_3.ToString)


                ' Circuit fields are passed before Segment fields.
                Utility.TransferMissingFieldsToCollection(dbFields, schemaHelper.Circuit.DBFields)
                Utility.TransferMissingFieldsToCollection(dbFields, schemaHelper.Segment.DBFields)


                Return dbFields
            End Function

            Private Function DBFieldNewTable(ByVal fld As DBField, ByVal newTableName As String, ByVal newFieldName As String) As DBField
                ' Keeps fld's PermName and DataType but puts the field under newTableName and
                ' newFieldName, without changing fld itself.
                Return New DBField(newTableName, fld.PermName, newFieldName, fld.DataType)
            End Function

            ''' <summary>
            ''' Joins from Circuit: inner joins to Site and CircuitType, so circuits missing either
            ''' are excluded, then left joins out to the location tables. A circuit matches many
            ''' Segment rows by CircuitGUID, so rows multiply. For example, 2 segments, each with 1
            ''' assignment with 3 cross-connects and 1 jack apiece, give 6 rows. A circuit with no
            ''' segments still gives 1 row, with nulls in the location columns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sb As New StringBuilder(1024)
                    sb.Append(CreateSelectClause(ViewFields, databaseType))
                    sb.Append(FROM)

                    Dim schemaHelper As New CircuitViewSchemaHelper
                    Dim daoJoin As New DAOSqlJoin(sb)
                    ' Only this first join passes True.
                    daoJoin.AddInnerJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.SiteGUID), schemaHelper.Site.TableName, schemaHelper.Site.Fn(Site.Fields.GUID), True)
                    daoJoin.AddInnerJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.CircuitTypeGUID), schemaHelper.CircuitType.TableName, schemaHelper.CircuitType.Fn(CircuitType.Fields.GUID))
                    daoJoin.AddLeftOuterJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.OrganizationGUID), schemaHelper.OrgData.TableName, schemaHelper.OrgData.Fn(OrgData.Fields.GUID))

                    ' Each left join's first table was brought in by an earlier call: Segment
                    ' before Assignment, and Assignment before CrossMain. Moving a join above the
                    ' one that introduces its table would reference a table not yet in the FROM
                    ' clause.
                    daoJoin.AddLeftOuterJoin(schemaHelper.Circuit.TableName, schemaHelper.Circuit.Fn(Circuit.Fields.GUID), schemaHelper.Segment.TableName, schemaHelper.Segment.Fn(Segment.Fields.CircuitGUID))
                    daoJoin.AddLeftOuterJoin(schemaHelper.Segment.TableName, schemaHelper.Segment.Fn(Segment.Fields.GUID), schemaHelper.Assign.TableName, schemaHelper.Assign.Fn(Assignment.Fields.SegmentGUID))

                    daoJoin.AddLeftOuterJoin(schemaHelper.Assign.TableName, schemaHelper.Assign.Fn(Assignment.Fields.GUID), schemaHelper.CrossMain.TableName, schemaHelper.CrossMain.Fn(CrossConnect.Fields.AssignmentGUID))
                    ' Building and CrossJack both hang off CrossMain, so they must follow the
                    ' CrossMain join. Their order relative to each other does not matter to the
                    ' join chain.
                    daoJoin.AddLeftOuterJoin(schemaHelper.CrossMain.TableName, schemaHelper.CrossMain.Fn(CrossConnect.Fields.BuildingGUID), schemaHelper.Building.TableName, schemaHelper.Building.Fn(Building.Fields.GUID))
                    daoJoin.AddLeftOuterJoin(schemaHelper.CrossMain.TableName, schemaHelper.CrossMain.Fn(CrossConnect.Fields.GUID), schemaHelper.CrossJack.TableName, schemaHelper.CrossJack.Fn(CrossJack.Fields.CrossConnectGUID))

                    Return sb.ToString
                End Get
            End Property


            ''' <summary>
            ''' Per-instance cache of GetFields. This view has no ViewFieldItem, so columns are read
            ''' through ViewFields.
            ''' </summary>
            Private m_DbFields As DBFieldCollection = Nothing
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the columns once, and later calls return the same collection.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Same view name for instance callers and for ViewNameShared.
                    Return ViewNameShared
                End Get
            End Property

        End Class


        Partial Public Class CircuitConnectivity
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            ''' <summary>
            ''' Has no state of its own to set up.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Like the other circuit views, returns a new MetaSchemaProperties on every call, with
            ''' "Circuit" as the ActionClass.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaProps As New MetaSchemaProperties
                metaProps.ActionClass.Add("Circuit")
                Return metaProps
            End Function

        End Class

    End Class
End Namespace
