' Defines several database views as nested classes of the Schema.View class, covering organization
' paths with billing account and TCO data, ACD member and group lookups, and feature package
' features. A view lists its columns in GetFields, caches them in m_DbFields through the
' ViewFields property, and builds its defining SQL in CreateViewSelectQueryText from that column
' list plus join clauses over the source table definitions. Fn, ViewFieldItem and GetFields all
' key columns by the view's Fields enum member names, so those names must stay in step across the
' three. GetMetaProperties tags the switch-related views with the "Switch" action class.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Corebase

Namespace Schema
Partial Public Class View

#Region "Org Path with Account Info Association"

    Partial Public Class OrganizationPathWithAccountAssoc
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Starts the text with the SELECT clause built from ViewFields, which fills the column
        ''' cache on first use, then appends FROM and the joins. OrgData is the leftmost table and
        ''' joins Level with an INNER JOIN on Organization_Level = LevelNumber, so an organization
        ''' whose level number has no Level row is dropped from the view. All later joins are LEFT
        ''' OUTER, so organizations without a billing account or TCO still appear, with nulls in
        ''' Account_Number and Telephone_Control_Officer_Group.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' 1024 is only the starting capacity; the builder grows if the select list and
                ' joins run longer.
                Dim stringBuilderStatement As New System.Text.StringBuilder(1024)

                ' Basic query: Add the Select statement clause to the StringBuililder
                stringBuilderStatement.Append(CreateSelectClause(ViewFields, databaseType))
                ' Add the From and joins to the query
                stringBuilderStatement.Append(FROM)

                ' The ViewSchema instance supplies the table definitions whose TableName and Fn
                ' values name the tables and columns in the joins.
                Dim sourceTables As New ViewSchema()
                ' The join helper receives the builder that already holds "SELECT ... FROM", so
                ' the join text it writes follows the FROM keyword in the returned string.
                Dim ojoin As New Root.DAOCore.DAOSqlJoin(stringBuilderStatement)
                ' This first join puts OrgData and Level at the head of the FROM list; every later
                ' join references OrgData, Assoc or OrgTCOAssoc, so this call must come first.
                ojoin.AddInnerJoin(sourceTables.OrgData.TableName, sourceTables.OrgData.Fn(OrgData.Fields.Organization_Level), sourceTables.Level.TableName, sourceTables.Level.Fn(OrgLevel.Fields.LevelNumber))
                ' The billing account chain takes two hops, OrgData to the association table and
                ' then to BillingAccount. An organization with two account associations yields two
                ' view rows, one per Account_Number.
                ojoin.AddLeftOuterJoin(sourceTables.OrgData.TableName, sourceTables.OrgData.Fn(OrgData.Fields.GUID), sourceTables.Assoc.TableName, sourceTables.Assoc.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID))
                ' This join starts from the association table rather than from OrgData, so an
                ' organization with no association row also gets a null account, because its Assoc
                ' columns are already null.
                ojoin.AddLeftOuterJoin(sourceTables.Assoc.TableName, sourceTables.Assoc.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID), sourceTables.BillingAccount.TableName, sourceTables.BillingAccount.Fn(BillingAccount.Fields.GUID))
                ' The TCO chain joins from OrgData independently of the account chain, so the row
                ' counts multiply: an organization with 2 account associations and 3 TCO
                ' associations yields 2 × 3 = 6 rows.
                ojoin.AddLeftOuterJoin(sourceTables.OrgData.TableName, sourceTables.OrgData.Fn(OrgData.Fields.GUID), sourceTables.OrgTCOAssoc.TableName, sourceTables.OrgTCOAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID))
                ojoin.AddLeftOuterJoin(sourceTables.OrgTCOAssoc.TableName, sourceTables.OrgTCOAssoc.Fn(OrgTCOAssoc.Fields.TCOGUID), sourceTables.TCO.TableName, sourceTables.TCO.Fn(TCOMain.Fields.GUID))

                Return stringBuilderStatement.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Returns the view column name, which is the enum member name, optionally qualified by the
        ''' view name; for example, Fn(Fields.Code, True) gives
        ''' "OrganizationPathWithAccountAssoc.Code".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As OrganizationPathWithAccountAssoc.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "OrganizationPathWithAccountAssoc." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ' This version using the enumeration and a SMALL 'OPTIMIZED' private DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Lazy cache: the first access builds the collection through GetFields, and later
                ' accesses return that same instance, so changes a caller makes to it are seen by
                ' all later users of this object.
                If m_DbFields Is Nothing Then
                    ' This implementation SHOULD check the database object for the correct
                    ' view layout, and recreate the view if needed.  For the moment, it
                    ' does not.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ' Helpful dataobject substitute with Intellisense for the ViewField collection
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Filling the cache through ViewFields keeps a single construction path. The
                ' lookup key is the enum member name, which matches the name GetFields passed when
                ' adding the column.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' One property answers both the table-or-view name of IClsDataDefinition and the view name
        ''' of IClsDatabaseView, so both report the same shared name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String _
 Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list by taking each source column's DBField from its table definition
        ''' and registering it under this view's own enum name. The order of Add calls is the order
        ''' the columns are enumerated when CreateSelectClause builds the select list.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sourceTables As New ViewSchema()
            Dim dbfc As New DBFieldCollection
            ' GUID, name, path, abbreviation and code all come from OrgData, the table every row
            ' is anchored on, so these columns are never null because of the outer joins.
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.GUID), OrganizationPathWithAccountAssoc.Fields.GUID.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Organization_Name), OrganizationPathWithAccountAssoc.Fields.Organization_Name.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Organization_Path), OrganizationPathWithAccountAssoc.Fields.Organization_Path.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Abbreviation), OrganizationPathWithAccountAssoc.Fields.Abbreviation.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Code), OrganizationPathWithAccountAssoc.Fields.Code.ToString)
            ' Account_Number and Telephone_Control_Officer_Group come from tables reached only by
            ' LEFT OUTER JOIN, so they can be null in the view.
            dbfc.Add(sourceTables.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), OrganizationPathWithAccountAssoc.Fields.Account_Number.ToString)
            dbfc.Add(sourceTables.TCO.DBFieldItem(TCOMain.Fields.Telephone_Control_Officer_Group), OrganizationPathWithAccountAssoc.Fields.Telephone_Control_Officer_Group.ToString)
            ' The Level table's LevelName is exposed under the view name Organization_Level. The
            ' view column therefore holds the level's name, while the join matches on the numeric
            ' Organization_Level in OrgData.
            dbfc.Add(sourceTables.Level.DBFieldItem(OrgLevel.Fields.LevelName), OrganizationPathWithAccountAssoc.Fields.Organization_Level.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Sort_Position), OrganizationPathWithAccountAssoc.Fields.Sort_Position.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Org_Misc_1), OrganizationPathWithAccountAssoc.Fields.Org_Misc_1.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Org_Misc_2), OrganizationPathWithAccountAssoc.Fields.Org_Misc_2.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Org_Misc_3), OrganizationPathWithAccountAssoc.Fields.Org_Misc_3.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Org_Misc_4), OrganizationPathWithAccountAssoc.Fields.Org_Misc_4.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Org_Misc_5), OrganizationPathWithAccountAssoc.Fields.Org_Misc_5.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Billing_Rollup), OrganizationPathWithAccountAssoc.Fields.Billing_Rollup.ToString)
            dbfc.Add(sourceTables.OrgData.DBFieldItem(OrgData.Fields.Inactive), OrganizationPathWithAccountAssoc.Fields.Inactive.ToString)
            Return dbfc
        End Function

    End Class

#End Region

#Region "AcdMemberGroupName"

    Partial Public Class AcdMemberGroupName
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Returns new metadata whose ActionClass list holds the single entry "Switch"; a fresh
        ''' object is built on every call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaData As New Meta.DBSchema.MetaSchemaProperties

            metaData.ActionClass.Add("Switch")

            Return metaData
        End Function

        ''' <summary>
        ''' Unlike OrganizationPathWithAccountAssoc, this view builds each DBField directly from a
        ''' table name, the source column, the view column name and a .NET type. Here the member's
        ''' GUID is exposed as a Guid, and the group's Name as a String named ACD_Group_Name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim dbfc As New DBFieldCollection

            Dim amg As New AutomaticCallDistributionMember
            Dim acdg As New AutomaticCallDistributionGroup

            dbfc.Add(New DBField(amg.TableName, amg.Fn(AutomaticCallDistributionMember.Fields.GUID), AcdMemberGroupName.Fields.GUID.ToString, GetType(Guid)))
            dbfc.Add(New DBField(acdg.TableName, acdg.Fn(AutomaticCallDistributionGroup.Fields.Name), AcdMemberGroupName.Fields.ACD_Group_Name.ToString, GetType(String)))

            Return dbfc
        End Function

        ''' <summary>
        ''' Produces the select list followed by "FROM &lt;member table&gt; INNER JOIN &lt;group
        ''' table&gt; ON &lt;member&gt;.AcdGroupGUID = &lt;group&gt;.GUID". A member whose
        ''' AcdGroupGUID matches no group row does not appear in the view.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim stringBuilderStatement As New System.Text.StringBuilder(1024)

                ' Basic query: Add the Select statement clause to the StringBuililder
                stringBuilderStatement.Append(CreateSelectClause(ViewFields, databaseType))
                ' Add the From and joins to the query
                stringBuilderStatement.Append(FROM)

                Dim amg As New AutomaticCallDistributionMember
                Dim acdg As New AutomaticCallDistributionGroup

                ' The ON condition is split across two appends: this one ends with the qualified
                ' left operand, and the next supplies EQUAL and the right operand, so the two
                ' appends must stay in this order.
                stringBuilderStatement.Append(amg.TableName & INNERJOIN & acdg.TableName & [ON] & amg.Fn(AutomaticCallDistributionMember.Fields.AcdGroupGUID, True))
                stringBuilderStatement.Append(EQUAL & acdg.Fn(AutomaticCallDistributionGroup.Fields.GUID, True))

                Return stringBuilderStatement.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as the other views: the unqualified enum name, or "AcdMemberGroupName."
        ''' prefixed when includeViewName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As AcdMemberGroupName.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "AcdMemberGroupName." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ' This version using the enumeration and a SMALL 'OPTIMIZED' private DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    ' This implementation SHOULD check the database object for the correct
                    ' view layout, and recreate the view if needed.  For the moment, it
                    ' does not.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ' Helpful dataobject substitute with Intellisense for the ViewField collection
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String _
 Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Builds a throwaway view instance to anchor a SchemaRelationship that pairs this view's
        ''' GUID column with its ACD_Group_Name column. FeatPkgFeatures.GetFields passes
        ''' relationships of this shape, from FeaturePackages and SwitchFeatureCode, as the last
        ''' DBField argument.
        ''' </summary>
        Public Shared Function GUIDRelationship() As DBField.SchemaRelationship

            Dim acdg As New AcdMemberGroupName

            Return New DBField.SchemaRelationship(acdg, Fields.GUID.ToString, _
            Fields.ACD_Group_Name.ToString)

        End Function

        ''' <summary>
        ''' Member names double as view column names and as the keys used by ViewFieldItem, so
        ''' renaming one means changing GetFields and the relationship strings as well.
        ''' </summary>
        Public Enum Fields
            GUID
            ACD_Group_Name
        End Enum
    End Class

    Partial Public Class AcdMemberGroupNameBySwitch
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaData As New Meta.DBSchema.MetaSchemaProperties

            metaData.ActionClass.Add("Switch")

            Return metaData
        End Function

        ''' <summary>
        ''' Same two columns as AcdMemberGroupName, plus the group's SwitchGUID as a third Guid
        ''' column, all keyed by this class's own Fields names.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim dbfc As New DBFieldCollection

            Dim amg As New AutomaticCallDistributionMember
            Dim acdg As New AutomaticCallDistributionGroup

            dbfc.Add(New DBField(amg.TableName, amg.Fn(AutomaticCallDistributionMember.Fields.GUID), AcdMemberGroupNameBySwitch.Fields.GUID.ToString, GetType(Guid)))
            dbfc.Add(New DBField(acdg.TableName, acdg.Fn(AutomaticCallDistributionGroup.Fields.Name), AcdMemberGroupNameBySwitch.Fields.ACD_Group_Name.ToString, GetType(String)))
            dbfc.Add(New DBField(acdg.TableName, acdg.Fn(AutomaticCallDistributionGroup.Fields.SwitchGUID), AcdMemberGroupNameBySwitch.Fields.SwitchGUID.ToString, GetType(Guid)))
            Return dbfc
        End Function

        ''' <summary>
        ''' The join is identical to AcdMemberGroupName's, members inner-joined to groups on
        ''' AcdGroupGUID; only the select list differs, by the extra SwitchGUID column.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim stringBuilderStatement As New System.Text.StringBuilder(1024)

                ' Basic query: Add the Select statement clause to the StringBuililder
                stringBuilderStatement.Append(CreateSelectClause(ViewFields, databaseType))
                ' Add the From and joins to the query
                stringBuilderStatement.Append(FROM)

                Dim amg As New AutomaticCallDistributionMember
                Dim acdg As New AutomaticCallDistributionGroup

                ' As in AcdMemberGroupName, EQUAL and the right operand follow in the next append
                ' to complete the ON condition.
                stringBuilderStatement.Append(amg.TableName & INNERJOIN & acdg.TableName & [ON] & amg.Fn(AutomaticCallDistributionMember.Fields.AcdGroupGUID, True))
                stringBuilderStatement.Append(EQUAL & acdg.Fn(AutomaticCallDistributionGroup.Fields.GUID, True))

                Return stringBuilderStatement.ToString()
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal whichField As AcdMemberGroupNameBySwitch.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "AcdMemberGroupNameBySwitch." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ' This version using the enumeration and a SMALL 'OPTIMIZED' private DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    ' This implementation SHOULD check the database object for the correct
                    ' view layout, and recreate the view if needed.  For the moment, it
                    ' does not.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ' Helpful dataobject substitute with Intellisense for the ViewField collection
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String _
 Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' The relationship uses only GUID and ACD_Group_Name; SwitchGUID takes no part in it.
        ''' </summary>
        Public Shared Function GUIDRelationship() As DBField.SchemaRelationship

            Dim acdg As New AcdMemberGroupNameBySwitch

            Return New DBField.SchemaRelationship(acdg, Fields.GUID.ToString, _
            Fields.ACD_Group_Name.ToString)

        End Function

        ''' <summary>
        ''' SwitchGUID is the third column name; GetFields adds it last, so it is the last column in
        ''' the select list.
        ''' </summary>
        Public Enum Fields
            GUID
            ACD_Group_Name
            SwitchGUID
        End Enum
    End Class


    Partial Public Class AcdMemberListDetails
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaData As New Meta.DBSchema.MetaSchemaProperties

            metaData.ActionClass.Add("Switch")

            Return metaData
        End Function

        ''' <summary>
        ''' Gathers seven columns from four tables: the member's GUID, AcdGroupGUID, Position and
        ''' Is_Primary; the directory number from the number plan listing; the port name from the
        ''' port detail; and the button number from the set button. DirectoryLine and SetMain
        ''' contribute no columns; they appear only in the joins as bridges.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim dbfc As New DBFieldCollection

            Dim amg As New AutomaticCallDistributionMember
            Dim np As New NumberPlanListing
            Dim pd As New PortDetail
            Dim bd As New SetButton

            dbfc.Add(New DBField(amg.TableName, amg.Fn(AutomaticCallDistributionMember.Fields.GUID), AcdMemberListDetails.Fields.GUID.ToString, GetType(Guid)))
            dbfc.Add(New DBField(amg.TableName, amg.Fn(AutomaticCallDistributionMember.Fields.AcdGroupGUID), AcdMemberListDetails.Fields.AcdGroupGUID.ToString, GetType(Guid)))
            dbfc.Add(New DBField(amg.TableName, amg.Fn(AutomaticCallDistributionMember.Fields.Position), AcdMemberListDetails.Fields.Position.ToString, GetType(Integer)))
            dbfc.Add(New DBField(np.TableName, np.Fn(Unique.CAIRS.Common.Schema.NumberPlanListing.Fields.Directory_Number), AcdMemberListDetails.Fields.Directory_Number.ToString, GetType(String)))
            dbfc.Add(New DBField(pd.TableName, pd.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Port_Name), AcdMemberListDetails.Fields.Port_Name.ToString, GetType(String)))
            dbfc.Add(New DBField(bd.TableName, bd.Fn(Unique.CAIRS.Common.Schema.SetButton.Fields.Button_Number), AcdMemberListDetails.Fields.Button_Number.ToString, GetType(Integer)))
            dbfc.Add(New DBField(amg.TableName, amg.Fn(AutomaticCallDistributionMember.Fields.Is_Primary), AcdMemberListDetails.Fields.Is_Primary.ToString, GetType(Boolean)))

            Return dbfc
        End Function

        ''' <summary>
        ''' Join path: member to DirectoryLine on DirLineGUID, DirectoryLine to NumberPlanListing
        ''' and to SetButton, SetButton to SetMain on SetGUID, and SetMain to PortDetail on
        ''' PortGUID. All joins are INNER except the last, so a member appears only if its directory
        ''' line, number plan entry, button and set all exist, and Port_Name is null when the set
        ''' has no matching port.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim stringBuilderStatement As New System.Text.StringBuilder(1024)

                ' Basic query: Add the Select statement clause to the StringBuililder
                stringBuilderStatement.Append(CreateSelectClause(ViewFields, databaseType))
                ' Add the From and joins to the query
                stringBuilderStatement.Append(FROM)

                Dim amg As New AutomaticCallDistributionMember
                Dim dl As New DirectoryLine
                Dim np As New NumberPlanListing
                Dim sm As New SetMain
                Dim pd As New PortDetail
                Dim bd As New SetButton

                ' The appends below do not line up with whole clauses: several end with a
                ' qualified column or EQUAL and leave the rest of the condition to the next
                ' append, so they cannot be reordered or dropped one at a time.
                stringBuilderStatement.Append(amg.TableName & INNERJOIN & dl.TableName & [ON] & amg.Fn(AutomaticCallDistributionMember.Fields.DirLineGUID, True))
                stringBuilderStatement.Append(EQUAL & dl.Fn(DirectoryLine.Fields.GUID, True) & INNERJOIN & np.TableName)
                stringBuilderStatement.Append([ON] & dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & EQUAL & np.Fn(NumberPlanListing.Fields.GUID, True))
                ' The SetButton join keys on DirectoryLine's SetButtonGUID, not on the member, so
                ' the button belongs to the directory line.
                stringBuilderStatement.Append(INNERJOIN & bd.TableName & [ON] & dl.Fn(DirectoryLine.Fields.SetButtonGUID, True) & EQUAL)
                stringBuilderStatement.Append(bd.Fn(SetButton.Fields.GUID, True) & INNERJOIN & sm.TableName & [ON] & bd.Fn(SetButton.Fields.SetGUID, True))
                ' The outer join is written as a literal " LEFT OUTER JOIN " with its own spaces,
                ' while the other joins use the INNERJOIN constant.
                stringBuilderStatement.Append(EQUAL & sm.Fn(SetMain.Fields.GUID, True) & " LEFT OUTER JOIN " & pd.TableName & [ON] & sm.Fn(SetMain.Fields.PortGUID, True))
                stringBuilderStatement.Append(EQUAL & pd.Fn(PortDetail.Fields.GUID, True))

                Return stringBuilderStatement.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum name, prefixed with "AcdMemberListDetails." when includeViewName is
        ''' True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As AcdMemberListDetails.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "AcdMemberListDetails." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ' This version using the enumeration and a SMALL 'OPTIMIZED' private DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    ' This implementation SHOULD check the database object for the correct
                    ' view layout, and recreate the view if needed.  For the moment, it
                    ' does not.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ' Helpful dataobject substitute with Intellisense for the ViewField collection
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String _
 Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

    Partial Public Class FeatPkgFeatures
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Same metadata as the ACD views: a single "Switch" entry in ActionClass.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaData As New Meta.DBSchema.MetaSchemaProperties

            metaData.ActionClass.Add("Switch")

            Return metaData
        End Function

        ''' <summary>
        ''' The default property lets callers write view(Fields.GUID) to get "GUID". Unlike the
        ''' other views' Fn, it has no option to qualify the name with the view name.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ' Helpful dataobject substitute with Intellisense for the ViewField collection
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Fills the shared cache through ViewFields before the lookup by enum name, as in
                ' the other views.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Builds the select list inline instead of calling CreateSelectClause, then appends "FROM
        ''' FeaturePackageFeatures-table INNER JOIN SwitchFeatureCode-table ON
        ''' &lt;fpf&gt;.FeatureCodeGuid = &lt;sfc&gt;.GUID". A package feature whose code is missing
        ''' from SwitchFeatureCode is excluded.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim fpf As New FeaturePackageFeatures
                Dim sfc As New SwitchFeatureCode

                ' The starting capacity of 1500 differs from the other views' 1024, but the
                ' builder grows as needed either way.
                Dim stringBuilderStatement As New System.Text.StringBuilder(1500)

                stringBuilderStatement.Append("SELECT ")

                ' The flag starts False, the Boolean default, so no comma is written before the
                ' first field. It is set True after each field, so a comma precedes every later
                ' one; five fields give "SELECT f1,f2,f3,f4,f5".
                Dim firstFieldInFieldList As Boolean
                Dim dbf As DBField
                For Each dbf In Me.ViewFields
                    If firstFieldInFieldList Then stringBuilderStatement.Append(",")
                    ' Each DBField renders its own column text for the given database type, so any
                    ' aliasing lives in that method, not here.
                    stringBuilderStatement.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    firstFieldInFieldList = True
                Next

                ' The FROM and join are appended immediately after the last field, so the FROM
                ' constant must carry its own leading space.
                stringBuilderStatement.Append(FROM & fpf.TableName & INNERJOIN & sfc.TableName & [ON])
                stringBuilderStatement.Append(fpf.Fn(FeaturePackageFeatures.Fields.FeatureCodeGuid, True) & EQUAL)
                stringBuilderStatement.Append(sfc.Fn(SwitchFeatureCode.Fields.GUID, True))

                Return stringBuilderStatement.ToString()

            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    ' This implementation SHOULD check the database object for the correct
                    ' view layout, and recreate the view if needed.  For the moment, it
                    ' does not.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Source tables are named by the literal strings "FeaturePackageFeatures" and
        ''' "SwitchFeatureCode" rather than by TableName, so these must match the names
        ''' fpf.TableName and sfc.TableName emit in the join. The columns are: the package-feature
        ''' GUID, FeaturePkgGuid and FeatureCodeGuid (the last two carrying relationships to
        ''' FeaturePackages and SwitchFeatureCode), then Feature_Category and Switch_Type exposed as
        ''' Byte columns named Category and SwitchType.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            ' This writes straight into m_DbFields, so the cache is already filled when ViewFields
            ' assigns the returned value back to the same field.
            m_DbFields = New DBFieldCollection
            'Column 1       
            m_DbFields.Add(New DBField("FeaturePackageFeatures", FeaturePackageFeatures.Fields.GUID.ToString, FeatPkgFeatures.Fields.GUID.ToString, GetType(Guid)))

            'Column 2
            m_DbFields.Add(New DBField("FeaturePackageFeatures", FeaturePackageFeatures.Fields.FeaturePkgGuid.ToString, FeatPkgFeatures.Fields.FeaturePkgGuid.ToString, GetType(Guid), FeaturePackages.GUIDRelationship))

            'Column 3
            m_DbFields.Add(New DBField("FeaturePackageFeatures", FeaturePackageFeatures.Fields.FeatureCodeGuid.ToString, FeatPkgFeatures.Fields.FeatureCodeGuid.ToString, GetType(Guid), SwitchFeatureCode.GUIDRelationship))

            'Column 4
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Feature_Category.ToString, FeatPkgFeatures.Fields.Category.ToString, GetType(Byte)))

            'Column 5
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Switch_Type.ToString, FeatPkgFeatures.Fields.SwitchType.ToString, GetType(Byte)))

            ' Returns the same instance now held in m_DbFields, not a separate copy.
            Return m_DbFields

        End Function

        Public ReadOnly Property ViewName() As String _
 Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

    Partial Public Class SwitchFeatureByType
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Only the metadata member of this view is defined here; it tags the view with the single
        ''' action class "Switch", like the other switch views.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaData As New Meta.DBSchema.MetaSchemaProperties

            metaData.ActionClass.Add("Switch")

            Return metaData
        End Function

    End Class

#End Region

End Class
End Namespace
