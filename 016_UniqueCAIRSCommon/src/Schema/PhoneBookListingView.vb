' Describes several read-only database views for the phone book and operator directories, each as
' a field collection plus the SELECT text that can create that view in the database. Each view's
' GetFields assembles a DBFieldCollection from the field objects of its underlying table classes
' and renames joined columns through enum member names. ViewFields caches that collection in
' m_DbFields on first use. CreateViewSelectQueryText turns the cached fields into a select clause,
' appends View.FROM, then chains joins from the base table to each lookup table. Fn and
' FnAdditional return column names built from enum member names, and the ViewFieldItem properties
' look fields up by those same names, so the keys passed to Add in GetFields must stay equal to
' them.
Option Explicit On
Option Strict On
Option Infer Off

#Region "Imports"
Imports Unique.Meta

#End Region
Namespace Schema
Partial Public Class View

    Partial Public Class PhoneBookListingView
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition


#Region "Declarations"
        ''' <summary>
        ''' Lazily built field list for this view; Nothing until ViewFields or a ViewFieldItem
        ''' property first reads it, then reused for the life of the instance.
        ''' </summary>
        Private m_DbFields As Unique.Utilities.DBFieldCollection
#End Region
        ''' <summary>
        ''' Marks the view as belonging to the Organization action class; a new properties object is
        ''' built on each call, so one caller's changes never reach the next call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim rtn As New Meta.DBSchema.MetaSchemaProperties
            rtn.ActionClass.Add("Organization")
            Return rtn
        End Function
#Region "Field Names"
        ''' <summary>
        ''' Builds the view's columns from the listing table's field collection, then appends lookup
        ''' columns from the section, organization, site, building and subscriber tables, each keyed
        ''' by its AdditionalFields member name so ViewFieldItemAdditional and FnAdditional can find
        ''' it.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim PhoneBookListingTable As New PhoneBookListing
            Dim PhoneBookSectionTable As New PhoneBookSection
            Dim orgDataTable As New OrgData
            Dim siteTable As New Site
            Dim buildingTable As New Building
            Dim SubscriberTable As New SubscriberMain
            ' Only the organization table is passed through this utility here; the other lookup
            ' tables are used as constructed.
            Utility.UpdateDbFieldsToReferenceCurrentTable(orgDataTable)

            'Remove these references, to use table naming instead of view.
            PhoneBookListingTable(PhoneBookListing.Fields.PhoneBookSectionGUID).Relationship = Nothing
            PhoneBookListingTable(PhoneBookListing.Fields.OrganizationGUID).Relationship = Nothing

            ' Starts from the listing table's own collection rather than a new one, so the extra
            ' columns are added to the listing columns.
            Dim rtn As Utilities.DBFieldCollection = PhoneBookListingTable.DBFields
            With rtn
                ' The section's Sort_Order and New_Page are renamed Section_Sort_Order and
                ' Section_New_Page in the view, so code must use the AdditionalFields names, not
                ' the PhoneBookSection ones, to read them back.
                .Add(PhoneBookSectionTable(PhoneBookSection.Fields.Phone_Book_Section_Code), AdditionalFields.Phone_Book_Section_Code.ToString())
                .Add(PhoneBookSectionTable(PhoneBookSection.Fields.Phone_Book_Section_Name), AdditionalFields.Phone_Book_Section_Name.ToString())
                .Add(PhoneBookSectionTable(PhoneBookSection.Fields.Sort_Order), AdditionalFields.Section_Sort_Order.ToString())
                .Add(PhoneBookSectionTable(PhoneBookSection.Fields.New_Page), AdditionalFields.Section_New_Page.ToString())
                .Add(orgDataTable(OrgData.Fields.Organization_Name), AdditionalFields.Organization_Name.ToString())
                .Add(orgDataTable(OrgData.Fields.Organization_Path), AdditionalFields.Organization_Path.ToString())
                .Add(siteTable(Site.Fields.Site), AdditionalFields.Site.ToString())
                .Add(siteTable(Site.Fields.Site_Code), AdditionalFields.Site_Code.ToString())
                .Add(buildingTable(Building.Fields.Building_Name), AdditionalFields.Building_Name.ToString())
                ' Subscriber names come from the row joined on SubscriberGUID in
                ' CreateViewSelectQueryText.
                .Add(SubscriberTable(SubscriberMain.Fields.First_Name), AdditionalFields.First_Name.ToString())
                .Add(SubscriberTable(SubscriberMain.Fields.Last_Name), AdditionalFields.Last_Name.ToString())
            End With
            Return rtn

        End Function
#End Region

#Region "For option of using view in database."
        ''' <summary>
        ''' Builds the SELECT used when the view exists in the database: the select clause for the
        ''' given database type, View.FROM, then five left outer joins all anchored on the listing
        ''' table. Left outer joins keep a listing row even when its section, site, building,
        ''' organization or subscriber reference finds no match, with those lookup columns then
        ''' null.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim PhoneBookListingTable As New PhoneBookListing
                Dim PhoneBookSectionTable As New PhoneBookSection
                Dim orgDataTable As New OrgData
                Dim siteTable As New Site
                Dim buildingTable As New Building
                Dim SubscriberTable As New SubscriberMain
                Dim rtn As New System.Text.StringBuilder(1024)
                ' The select clause comes from ViewFields, so the same cached collection defines
                ' both the field list and the SQL columns.
                rtn.Append(CreateSelectClause(ViewFields, databaseType))
                rtn.Append(View.FROM)
                ' Only this first join of the chain passes True; the four after it pass False.
                ' Sections are matched on the listing's PhoneBookSectionGUID against the section
                ' GUID.
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(PhoneBookListingTable.TableName, _
                                                      PhoneBookListingTable.Fn(PhoneBookListing.Fields.PhoneBookSectionGUID), _
                                                      PhoneBookSectionTable.TableName, PhoneBookSectionTable.Fn(PhoneBookSection.Fields.GUID), True))
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(PhoneBookListingTable.TableName, _
                             PhoneBookListingTable.Fn(PhoneBookListing.Fields.SiteGUID), _
                             siteTable.TableName, siteTable.Fn(Site.Fields.GUID), False))
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(PhoneBookListingTable.TableName, _
                          PhoneBookListingTable.Fn(PhoneBookListing.Fields.BuildingGUID), _
                          buildingTable.TableName, buildingTable.Fn(Building.Fields.GUID), False))
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(PhoneBookListingTable.TableName, _
                           PhoneBookListingTable.Fn(PhoneBookListing.Fields.OrganizationGUID), _
                           orgDataTable.TableName, orgDataTable.Fn(OrgData.Fields.GUID), False))
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(PhoneBookListingTable.TableName, _
                          PhoneBookListingTable.Fn(PhoneBookListing.Fields.SubscriberGUID), _
                          SubscriberTable.TableName, SubscriberTable.Fn(SubscriberMain.Fields.GUID), False))
                Return rtn.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns a listing field's column name in this view, e.g. OrganizationGUID, or
        ''' PhoneBookListingView.OrganizationGUID when includeViewName is True; the prefix is a
        ''' literal, not read from ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As PhoneBookListing.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("PhoneBookListingView.", whichField.ToString())
                Else
                    Return whichField.ToString()
                End If
            End Get

        End Property

        ''' <summary>
        ''' Same as Fn for the joined columns: FnAdditional(AdditionalFields.Last_Name, True) gives
        ''' PhoneBookListingView.Last_Name, matching the key GetFields gave that column.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal whichField As View.PhoneBookListingView.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("PhoneBookListingView.", whichField.ToString())
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the field collection once through GetFields and returns the same instance
        ''' afterwards; both interfaces expose this one collection.
        ''' </summary>
        ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks a listing column up by its enum member name; the listing columns' keys come from
        ''' the listing table's own collection, not from the Add calls in GetFields.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As PhoneBookListing.Fields) As Utilities.DBField
            Get
                ' Reading ViewFields fills m_DbFields itself, so this assignment only stores the
                ' same reference again.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Looks a joined column up by its AdditionalFields name, the same key GetFields used when
        ''' adding it.
        ''' </summary>
        Public ReadOnly Property ViewFieldItemAdditional(ByVal whichField As View.PhoneBookListingView.AdditionalFields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Both interfaces read the view name through this one property, which returns the shared
        ''' name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region


    End Class

    Partial Public Class PhoneBookListingCompact
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' The compact listing view carries the same Organization action class as the full listing
        ''' view.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim rtn As New Meta.DBSchema.MetaSchemaProperties
            rtn.ActionClass.Add("Organization")
            Return rtn
        End Function
    End Class

    Partial Public Class OperatorDSNList
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition


#Region "Declarations"
        ''' <summary>
        ''' Cached field list for this view, filled on the first read of ViewFields.
        ''' </summary>
        Private m_DbFields As Unique.Utilities.DBFieldCollection
#End Region
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim rtn As New Meta.DBSchema.MetaSchemaProperties
            rtn.ActionClass.Add("Organization")
            Return rtn
        End Function
#Region "Field Names"
        ''' <summary>
        ''' Builds a fresh collection: the DSN record's GUID and its own columns, plus State,
        ''' Country and Region taken from the operator state, country and region lookup tables, each
        ''' keyed by its OperatorDSNList.Fields member name.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim dsnTable As New OperatorDSN
            Dim operRegionTable As New OperatorRegion
            Dim operCountryTable As New OperatorCountry
            Dim operStateTable As New OperatorState
            Dim rtn As New Utilities.DBFieldCollection
            rtn.Add(dsnTable(OperatorDSN.Fields.GUID), Fields.GUID.ToString())
            With dsnTable
                rtn.Add(dsnTable(OperatorDSN.Fields.DSN_Listing), Fields.DSN_Listing.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Keyword), Fields.Keyword.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.City), Fields.City.ToString())
                ' State, Country and Region are the only columns not from the DSN table; their
                ' rows are joined on StateGUID, CountryGUID and RegionGUID in
                ' CreateViewSelectQueryText.
                rtn.Add(operStateTable(OperatorState.Fields.State), Fields.State.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Commercial_Exchange), Fields.Commercial_Exchange.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.DSN_Telephone), Fields.DSN_Telephone.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.DSN_Operator_Number), Fields.DSN_Operator_Number.ToString())
                rtn.Add(operCountryTable(OperatorCountry.Fields.Country), Fields.Country.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Is_4_Wire), Fields.Is_4_Wire.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Publish_Listing), Fields.Publish_Listing.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Protected_Record), Fields.Protected_Record.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Per_Minute_Rate), Fields.Per_Minute_Rate.ToString())
                rtn.Add(operRegionTable(OperatorRegion.Fields.Region), Fields.Region.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Notes), Fields.Notes.ToString())
                rtn.Add(dsnTable(OperatorDSN.Fields.Is_IC), Fields.Is_IC.ToString())
            End With
            Return rtn
        End Function
#End Region


#Region "For option of using view in database."
        ''' <summary>
        ''' Selects the DSN rows with left outer joins to country, state and region, so a DSN entry
        ''' with no match in a lookup still appears with that column null; only the first join
        ''' passes True, and each passes Nothing as its last argument.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim dsnTable As New OperatorDSN
                Dim operRegionTable As New OperatorRegion
                Dim operCountryTable As New OperatorCountry
                Dim operStateTable As New OperatorState
                Dim rtn As New System.Text.StringBuilder(1024)
                rtn.Append(CreateSelectClause(ViewFields, databaseType))
                rtn.Append(View.FROM)
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(dsnTable.TableName, _
                                               dsnTable.Fn(OperatorDSN.Fields.CountryGUID), _
                                               operCountryTable.TableName, _
                                               operCountryTable.Fn(OperatorCountry.Fields.GUID), _
                                               True, Nothing))
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(dsnTable.TableName, _
                                              dsnTable.Fn(OperatorDSN.Fields.StateGUID), _
                                              operStateTable.TableName, _
                                              operStateTable.Fn(OperatorState.Fields.GUID), _
                                              False, Nothing))
                rtn.Append(Utilities.ADOMod.SQLLeftOuterJoin(dsnTable.TableName, _
                                             dsnTable.Fn(OperatorDSN.Fields.RegionGUID), _
                                             operRegionTable.TableName, _
                                             operRegionTable.Fn(OperatorRegion.Fields.GUID), _
                                             False, Nothing))

                Return rtn.ToString
            End Get
        End Property
        ''' <summary>
        ''' Column name of a view field, optionally prefixed: Fields.City with includeViewName True
        ''' gives OperatorDSNList.City.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As OperatorDSNList.Fields, _
                                                            Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("OperatorDSNList.", whichField.ToString())
                Else
                    Return whichField.ToString()
                End If
            End Get

        End Property
        ''' <summary>
        ''' Built once from GetFields and then returned unchanged for every later read.
        ''' </summary>
        ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks a field up by the same enum name GetFields used as its key, building the
        ''' collection first if needed.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As OperatorDSNList.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region


    End Class

    Partial Public Class SitePath
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDatabaseView
#Region "Field Names"
        ''' <summary>
        ''' Returns the shared view name; SiteInfoWithPath uses it as the name of the joined source
        ''' in its select text.
        ''' </summary>
        Public Overloads ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region

    End Class
    Partial Public Class SiteInfoWithPath
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition


#Region "Declarations"
        ''' <summary>
        ''' Cached field list, filled on the first read of ViewFields.
        ''' </summary>
        Private m_DbFields As Unique.Utilities.DBFieldCollection
#End Region

        ''' <summary>
        ''' Tagged with the Site action class, unlike the organization-scoped views above.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim rtn As New Meta.DBSchema.MetaSchemaProperties
            rtn.ActionClass.Add("Site")

            Return rtn
        End Function
#Region "Field Names"
        ''' <summary>
        ''' Returns six columns, five from the site table and Site_Path from the SitePath view,
        ''' keyed by the first six Fields members; SiteGUID through SiteLevel are not added, so they
        ''' are not keys of this collection.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim pathTable As New SitePath
            Dim siteTable As New Site
            ' Only the path view is passed through this utility; the site fields are used as
            ' constructed.
            Utility.UpdateDbFieldsToReferenceCurrentTable(pathTable)

            With siteTable
                Dim rtn As New Utilities.DBFieldCollection
                rtn.Add(siteTable(Site.Fields.GUID), Fields.GUID.ToString())
                ' The site table's Site column is exposed under the name Site_Name.
                rtn.Add(siteTable(Site.Fields.Site), Fields.Site_Name.ToString())
                ' Site_Path is read through SitePath.ViewFieldItem rather than a table indexer, so
                ' the path view's own field object joins this collection.
                rtn.Add(pathTable.ViewFieldItem(SitePath.Fields.Site_Path), Fields.Site_Path.ToString())
                rtn.Add(siteTable(Site.Fields.Site_Level), Fields.Site_Level.ToString())
                rtn.Add(siteTable(Site.Fields.Site_Code), Fields.Site_Code.ToString())
                rtn.Add(siteTable(Site.Fields.ParentGUID), Fields.ParentGUID.ToString())
                Return rtn
            End With

        End Function
#End Region

#Region "For option of using view in database."
        ''' <summary>
        ''' Builds the SELECT text: select clause, View.FROM, then a single inner join from the site
        ''' table to the SitePath view, named by its ViewName rather than a table name. Being an
        ''' inner join, only sites with a matching row in the path view appear, unlike the left
        ''' outer joins of the other views.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim rtn As New System.Text.StringBuilder(1024)
                rtn.Append(CreateSelectClause(ViewFields, databaseType))
                rtn.Append(View.FROM)
                Dim sitePathTable As New SitePath
                Dim siteTable As New Site
                rtn.Append(Utilities.ADOMod.SQLInnerJoin(siteTable.TableName, siteTable.Fn(Site.Fields.GUID), _
                    sitePathTable.ViewName, _
                        siteTable.Fn(Site.Fields.GUID), True))
                Return rtn.ToString
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.Site_Path, True) gives SiteInfoWithPath.Site_Path; with the default False it
        ''' is just Site_Path.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("SiteInfoWithPath.", whichField.ToString())
                Else
                    Return whichField.ToString()
                End If
            End Get

        End Property
        ''' <summary>
        ''' Built once from GetFields and reused on later reads.
        ''' </summary>
        ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks a column up by enum name; only the six names added in GetFields are keys of the
        ''' collection.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Member names double as column keys and view column names, so renaming a member renames
        ''' the view column; the first six are the ones GetFields adds.
        ''' </summary>
        Public Enum Fields
            GUID
            Site_Name
            Site_Path
            Site_Level
            Site_Code
            ParentGUID
            SiteGUID
            SiteName
            SiteCode
            ParentSiteGUID
            SiteLevel
        End Enum
    End Class


End Class
End Namespace
