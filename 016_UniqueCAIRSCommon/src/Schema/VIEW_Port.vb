Imports Unique.Utilities


Imports Unique.Meta.DBSchema
Imports System.Runtime.CompilerServices

Namespace Schema
    Partial Public Class View
        'Any View which is used to update a table directly must have a broad enough scope so that a unique tables' records in that view represent
        'all of the records in that table. For example, the PortDetailList can be used to update Port records because every port record is
        'represented once in this view, but the PortList cannot because certain fields from the table that you may want to change, such as a 
        'port group pointer, are not represented in it.
        Partial Public Class PassthroughDeviceList
            Implements IClsDatabaseView, IClsDataDefinition 'Interfaces must be implemented for the view to appear in the dictionary and the data dictionary updates. The corresponding fields must come first in this class.

            <Index(PassthroughDevice.Fields.GUID)> Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    ' For example, Fields.GUID gives "GUID", or "PassthroughDeviceList.GUID" when
                    ' includeViewName is True. The prefix must match the view name used when the
                    ' view is created.
                    If includeViewName Then Return "PassthroughDeviceList." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    'The GetFields() function is only executed the first time this class is instantiated while the application is alive. All subsequent calls to the class members use this (shared) list of DB fields.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As PassthroughDeviceList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' The lookup is by the enum member's name. It only finds a field whose view
                    ' name is spelled exactly like the member.
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    'This function creates the text for the create view statement
                    Dim pd As PassthroughDevice = New PassthroughDevice
                    Dim sw As Switch = New Switch
                    Dim s As Site = New Site
                    Dim memoString As New System.Text.StringBuilder(1024)
                    'Add the select clause on the port group record
                    memoString.Append(View.CreateSelectClause(ViewFields, databaseType))
                    memoString.Append(FROM)
                    ' The FROM part joins passthrough devices to sites on SiteGUID. It is an inner
                    ' join, so a device whose SiteGUID matches no site is not in the view.
                    memoString.Append(ADOMod.SQLInnerJoin(pd.TableName, pd.Fn(PassthroughDevice.Fields.SiteGUID), s.TableName, s.Fn(Site.Fields.GUID), True))
                    Return memoString.ToString
                End Get
            End Property
            ''' <summary>
            ''' The name comes from ViewNameShared. Fn's hard-coded prefix must stay equal to it.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class
        <MetaProperties(Context.ForView_Port)>
        Partial Public Class PortAvailable
            Implements IClsDatabaseView, IClsDataDefinition
            ''' <summary>
            ''' Registers "Switch" as the only action class for this view.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim schema As New MetaSchemaProperties
                schema.ActionClass.Add("Switch")
                Return schema
            End Function

            Private Function GetFields() As DBFieldCollection
                ' The view exposes exactly the PortDetail fields, so its column names match the
                ' port table's field names.
                Dim pd As New PortDetail ' This is the class that defines the structure of the Port table
                Return pd.DBFields
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim str As New System.Text.StringBuilder(1024)

                    'Add the select clause on the port group record
                    str.Append(CreateSelectClause(ViewFields, databaseType))
                    str.Append(FROM)
                    Dim pd As New PortDetail
                    Dim sm As SetMain
                    sm = New SetMain
                    ' Together with the IS NULL filter on SetMain.PortGUID, this LEFT OUTER JOIN
                    ' keeps only ports that no SetMain row points to. For example, a port with one
                    ' set or with three sets is excluded either way.
                    str.Append(pd.TableName & " LEFT OUTER JOIN " & sm.TableName & [ON])
                    str.Append(pd.Fn(PortDetail.Fields.GUID, True) & EQUAL & sm.Fn(SetMain.Fields.PortGUID, True))
                    'By filtering the value null for SetMain.PortGUID, result only those set part that are unassigned to a port.
                    str.Append(WHERE & sm.Fn(SetMain.Fields.PortGUID, True) & " IS NULL ")
                    Return str.ToString
                End Get
            End Property
            <Index(PortDetail.Fields.GUID)> Public ReadOnly Property Fn(ByVal whichField As PortDetail.Fields, Optional includeViewName As Boolean = False) As String
                Get
                    ' The qualified form is "PortAvailable.<field>". It is only valid while the
                    ' view keeps that name.
                    If includeViewName Then Return "PortAvailable." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' GetFields runs only while m_DbFields is Nothing. After that, the same
                    ' collection is returned on every call.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As PortDetail.Fields) As DBField
                Get
                    'If we never dimmed the List yet in this session of the app then read the fields
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class
        Partial Public Class PortAssigned
            Implements IClsDatabaseView, IClsDataDefinition
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim schema As New MetaSchemaProperties
                schema.ActionClass.Add("Switch")
                Return schema
            End Function
            ''' <summary>
            ''' The member names are used as column names through ToString. Renaming a member
            ''' therefore renames the column that callers look up.
            ''' </summary>
            Public Enum AdditionalFields 'For fields which normally come from the underlying table (Port), but are being renamed in this view for clarity    
                'This allows the subtotal calculation on a different field
                SwitchGUID
                'This increases consistency with the Set Primary Numbers
                Primary_Number
                Secondary_Number
            End Enum

            ''' <summary>
            ''' Because this is the default property, an instance can be indexed directly. For
            ''' example, pa(AdditionalFields.Primary_Number) returns "Primary_Number".
            ''' </summary>
            Default Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property
            Private Function GetFields() As DBFieldCollection
                Dim pd As New PortDetail ' This is the class that defines the structure of the Port table
                Dim spnos As New PrimaryNumberOnSet
                ' The extra field is added to the collection returned by pd.DBFields, and the same
                ' collection is kept as this view's field list.
                Dim fieldList As DBFieldCollection = pd.DBFields
                ' The view adds the set's Directory_Number under the name Primary_Number. That
                ' name must match AdditionalFields.Primary_Number so that AdditionalViewFieldItem
                ' can find it by name.
                fieldList.Add(New DBField(spnos.ViewName, spnos.Fn(PrimaryNumberOnSet.Fields.Directory_Number), AdditionalFields.Primary_Number.ToString, GetType(String)))
                fieldList.Add(New DBField(New SetMain().TableName, New SetMain().Fn(SetMain.Fields.SwitchGUID), AdditionalFields.SwitchGUID.ToString, GetType(System.Guid)))
                Return fieldList
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    'This function creates the text for the create view statement
                    Dim str As New System.Text.StringBuilder(1024)
                    'Add the select clause on the port group record
                    str.Append(CreateSelectClause(ViewFields, databaseType))
                    str.Append(FROM)
                    Dim pd As New PortDetail
                    Dim sm As New SetMain
                    Dim spno As New PrimaryNumberOnSet 'Used to determine which records are assigned, use the view which gives sites to consider only the same site numbers
                    ' The inner join keeps only ports that some SetMain row points to. It yields
                    ' one row per such SetMain row, so a port used by two sets appears twice.
                    str.Append(ADOMod.SQLInnerJoin(pd.TableName, pd.Fn(PortDetail.Fields.GUID), sm.TableName, sm.Fn(SetMain.Fields.PortGUID), True))
                    ' This is a LEFT OUTER JOIN, so sets without an entry in PrimaryNumberOnSet
                    ' are still listed, with a null Primary_Number. The PrimaryNumberOnSet view
                    ' must exist before this view is created.
                    str.Append(ADOMod.SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.GUID), spno.ViewName, spno.Fn(PrimaryNumberOnSet.Fields.GUID)))
                    Return str.ToString
                End Get
            End Property
            <Index(PortDetail.Fields.GUID)> Public ReadOnly Property Fn(ByVal whichField As PortDetail.Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then Return "PortAssigned." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' GetFields runs only while m_DbFields is Nothing. Any later change to
                    ' GetFields does not affect a collection that has already been built.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As PortDetail.Fields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

        <MetaProperties(Context.ForView_Port)>
        Partial Public Class PortAssignedBySwitchAndSite
            Implements IClsDatabaseView, IClsDataDefinition ' This just simplifies things when we want to use these special classes and functions

            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim schema As New MetaSchemaProperties
                schema.ActionClass.Add("Switch")
                Return schema
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    'This function creates the text for the create view statement

                    'We need the port group field names of the from table to build the first join
                    Dim pd As New PortDetail  'Table from
                    Dim npl As New PortGroupBySiteAndSwitch  'Table to
                    'We need the number plan numbers to build the second join with the numberplanlisting
                    Dim pnp As New SetMain  'Used to determine which records are assigned, use the view which gives sites to consider only the same site numbers
                    Dim firstFieldsExecuted As Boolean
                    Dim pointer As DBField
                    Dim sQuery As New System.Text.StringBuilder(1500)
                    ' DISTINCT turns a port that is linked to several SetMain rows back into a
                    ' single row. This works because no SetMain column is selected.
                    sQuery.Append("SELECT DISTINCT ")
                    For Each pointer In ViewFields
                        ' A comma is written before every field except the first. For example,
                        ' three fields produce "a,b,c" with no leading or trailing comma.
                        If firstFieldsExecuted Then sQuery.Append(",")
                        sQuery.Append(pointer.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        firstFieldsExecuted = True
                    Next
                    ' The port table is the driving table, so every row in the view starts from
                    ' one port.
                    sQuery.Append(FROM & pd.TableName)
                    ' This is an inner join, so a port whose PortGroupGUID has no matching row in
                    ' PortGroupBySiteAndSwitch is left out. That includes ports with a null
                    ' PortGroupGUID. The PortGroupBySiteAndSwitch view must exist before this view
                    ' is created.
                    sQuery.Append(INNERJOIN & npl.ViewName & [ON] & pd.Fn(PortDetail.Fields.PortGroupGUID, True))
                    sQuery.Append(EQUAL & npl.Fn(PortGroupBySiteAndSwitch.Fields.GUID, True))
                    ' The LEFT JOIN combined with the IS NOT NULL filter on the next line keeps
                    ' only ports that have a SetMain row. In effect it acts as an inner join on
                    ' PortGUID.
                    sQuery.Append(" LEFT JOIN " & pnp.TableName & [ON] & pd.Fn(PortDetail.Fields.GUID, True) & EQUAL)
                    sQuery.Append(pnp.Fn(SetMain.Fields.PortGUID, True) & WHERE & pnp.Fn(SetMain.Fields.PortGUID, True))
                    sQuery.Append(" IS NOT NULL")
                    Return sQuery.ToString
                End Get
            End Property
            ''' <summary>
            ''' The lookup is by the name of the NumberPlanListing field. It only succeeds when this
            ''' view has a column with exactly that name.
            ''' </summary>
            <Index(NumberPlanListing.Fields.GUID)> Public ReadOnly Property ViewFieldItem(ByVal whichField As NumberPlanListing.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property Fn(ByVal whichField As View.PortAssignedBySwitchAndSite.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    'The GetFields() function is only executed the first time this class is instantiated while the application is alive. All subsequent calls to the class members use this (shared) list of DB fields.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            Private Function GetFields() As DBFieldCollection
                Dim pd As New PortDetail  'Table from
                Dim npl As New PortGroupBySiteAndSwitch  'Table to
                ' GetFields assigns m_DbFields itself and also returns it. The caller then stores
                ' the same collection again. The order of the Add calls below sets the column
                ' order in the SELECT.
                m_DbFields = New DBFieldCollection
                'IF THE FIELDS OF THIS TABLE ARE CHANGED PLEASE UPDATE VBA_ReportFunctions.GetFieldRecord()
                'LIKEWISE IF A FUNCTION IS EVER ADDED THAT DOES NOT REFER TO A DBField METHOD OF OBTAINING THE INFO, PLEASE UPDATE GetFieldRecord() 
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.PortGroupGUID), Fields.PortGroupGUID.ToString, GetType(Guid), PortGroup.GUIDRelationship))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
                ' Card_Type is stored as a byte. Its display text comes from the dropdown manager
                ' rather than from the column itself.
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Card_Type), Fields.Card_Type.ToString, GetType(Byte), Nothing, DBField.SqlAggregateType.None, PortDetail.DropdownManagerForCardType))
                ' The switch and site come from the port group view, not from the port table. This
                ' is why the inner join to PortGroupBySiteAndSwitch is needed.
                m_DbFields.Add(New DBField(npl.ViewName, npl.Fn(PortGroupBySiteAndSwitch.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid), Switch.GUIDRelationship))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Start_Option), Fields.Start_Option.ToString(), GetType(Byte), Nothing, DBField.SqlAggregateType.None, PortDetail.DropdownManagerForStartOptionType))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Bad), Fields.Bad.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(npl.ViewName, npl.Fn(PortGroupBySiteAndSwitch.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid)))

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            Public Enum Fields
                GUID
                PortGroupGUID
                Port_Name
                Card_Type
                SwitchGUID
                Start_Option
                Bad
                SiteGUID
                Label
                CrossConnectGUID
            End Enum
        End Class

        <MetaProperties(Context.ForView_Port)>
        Partial Public Class PortAvailableBySwitchAndSite
            Implements IClsDatabaseView, IClsDataDefinition ' This just simplifies things when we want to use these special classes and functions
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim schema As New MetaSchemaProperties
                schema.ActionClass.Add("Switch")
                Return schema
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    'This function creates the text for the create view statement
                    Dim pd As New PortDetail  'Table from
                    Dim npl As New PortGroupBySiteAndSwitch  'Table to
                    Dim pnp As New SetMain  'Used to determine which records are assigned, use the view which gives sites to consider only the same site numbers
                    Dim firstFieldsExecuted As Boolean
                    Dim pointer As DBField
                    Dim sQuery As New System.Text.StringBuilder(1500)
                    ' DISTINCT is needed because of the SetMain join. A reusable port linked to
                    ' several sets comes back once per set, and none of the SetMain columns are
                    ' selected. So those rows are identical and collapse into one.
                    sQuery.Append("SELECT DISTINCT ")
                    For Each pointer In ViewFields
                        ' A comma is written before every field except the first, so there is
                        ' never a trailing comma before FROM.
                        If firstFieldsExecuted Then sQuery.Append(",")
                        sQuery.Append(pointer.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        firstFieldsExecuted = True
                    Next
                    sQuery.Append(FROM & pd.TableName)
                    sQuery.Append(INNERJOIN & npl.ViewName & [ON] & pd.Fn(PortDetail.Fields.PortGroupGUID, True))
                    sQuery.Append(EQUAL & npl.Fn(PortGroupBySiteAndSwitch.Fields.GUID, True))
                    ' The LEFT OUTER JOIN keeps ports that have no SetMain row, and gives them a
                    ' null PortGUID on the SetMain side. The WHERE clause depends on that null.
                    sQuery.Append(" LEFT OUTER JOIN " & pnp.TableName & [ON] & pd.Fn(PortDetail.Fields.GUID, True))
                    sQuery.Append(EQUAL & pnp.Fn(SetMain.Fields.PortGUID, True))
                    ' The WHERE clause has only these two conditions joined by OR. A row is kept
                    ' when the port has no SetMain row or when the port's Reusable is 1. For
                    ' example, a port used by a set with Reusable = 0 is left out, but the same
                    ' port with Reusable = 1 is kept.
                    sQuery.Append(WHERE & pnp.Fn(SetMain.Fields.PortGUID, True) & " IS NULL OR ")
                    ' The comparison with 1 assumes Reusable is stored as a number or bit.
                    sQuery.Append(pd.Fn(PortDetail.Fields.Reusable, True) & " = 1")
                    Return sQuery.ToString
                End Get
            End Property
            Public ReadOnly Property Fn(ByVal whichField As View.PortAvailableBySwitchAndSite.Fields, Optional includeViewName As Boolean = False) As String
                Get
                    ' The prefix comes from ViewNameShared, so the qualified name follows the
                    ' view's actual name. Unrsrv relies on this when it qualifies GUID.
                    If includeViewName Then Return ViewNameShared & "." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.PortAvailableBySwitchAndSite.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    'The GetFields() function is only executed the first time this class is instantiated while the application is alive. All subsequent calls to the class members use this (shared) list of DB fields.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            Private Function GetFields() As DBFieldCollection
                Dim pd As New PortDetail  'Table from
                Dim npl As New PortGroupBySiteAndSwitch  'Table to
                ' The order of the Add calls sets the column order of the generated SELECT. Field
                ' names here must match the Fields enum, because lookups go through
                ' Fields.X.ToString.
                m_DbFields = New DBFieldCollection
                'IF THE FIELDS OF THIS TABLE ARE CHANGED PLEASE UPDATE VBA_ReportFunctions.GetFieldRecord()
                'LIKEWISE IF A FUNCTION IS EVER ADDED THAT DOES NOT REFER TO A DBField METHOD OF OBTAINING THE INFO, PLEASE UPDATE GetFieldRecord() 
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.PortGroupGUID), Fields.PortGroupGUID.ToString, GetType(Guid), PortGroup.GUIDRelationship))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Card_Type), Fields.Card_Type.ToString, GetType(Byte), Nothing, DBField.SqlAggregateType.None, PortDetail.DropdownManagerForCardType))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Card_Name), Fields.Card_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(npl.ViewName, npl.Fn(PortGroupBySiteAndSwitch.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid), Switch.GUIDRelationship))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Start_Option), Fields.Start_Option.ToString, GetType(Byte), Nothing, DBField.SqlAggregateType.None, PortDetail.DropdownManagerForStartOptionType))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Bad), Fields.Bad.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(npl.ViewName, npl.Fn(PortGroupBySiteAndSwitch.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(pd.TableName, pd.Fn(PortDetail.Fields.Reserved), Fields.Reserved.ToString, GetType(Boolean)))
                ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.CrossConnectGUID.ToString, GetType(Guid)))
                ' This overload reuses the PortDetail definition of the field and gives it the
                ' name it has in this view.
                m_DbFields.Add(pd(PortDetail.Fields.Multi_Mode_Service_Type), Fields.Multi_Mode_Service_Type.ToString)
                m_DbFields.Add(pd(PortDetail.Fields.Reusable), Fields.Reusable.ToString)
                m_DbFields.Add(pd(PortDetail.Fields.Channel), Fields.Channel.ToString)
                m_DbFields.Add(pd(PortDetail.Fields.Notes), Fields.Notes.ToString)

                Return m_DbFields
            End Function
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class
        'Begin Filter Views
        '-------------------------------------------------------------------------------------------
        'They are stored in a collection of views which contain record of all the possible filters which are applied to the base objects.
        'This makes it easy to retrieve the records which represent the available filters for a given target table. 
        'If these views ever have need to pull records from the base views they would have the same super/base/sub relationship as the underlying views.
        '
        'NOTE - The following four objects always exist in pairs. 
        'When a new simple filter object is created another parallel object is required for sub filtration.
        'PortAvailBySwitchAndSite_Unrsrv  --- PortAvailBySwitchAndSite_UnrsrvForSubFiltering
        'PortAssigned_NotFilters  -- PortAssigned_NotFiltersForSubFiltering
        'These views are marked as not filters so they do not go into the Data dictionary

        'Helper object used as an intermediate to eliminate reserved ports from the initial and subsequent swaps.
        <UndocumentedView()>
        Partial Public Class PortAvailBySwitchAndSite_Unrsrv
            Implements IClsDatabaseView, IClsDataDefinition ' This just simplifies things when we want to use these special classes and functions
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim schema As New MetaSchemaProperties
                schema.ActionClass.Add("Switch")
                Return schema
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    'This function creates the text for the create view statement
                    Dim pavsws As New PortAvailableBySwitchAndSite
                    Dim uri As New UserReservedItems
                    Dim firstFieldsExecuted As Boolean
                    Dim pointer As DBField
                    Dim sQuery As New System.Text.StringBuilder(1500)
                    sQuery.Append("SELECT DISTINCT ")
                    For Each pointer In ViewFields
                        ' A comma is written before every field except the first, so there is
                        ' never a trailing comma before FROM.
                        If firstFieldsExecuted Then sQuery.Append(",")
                        sQuery.Append(pointer.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        firstFieldsExecuted = True
                    Next pointer

                    ' This view selects from PortAvailableBySwitchAndSite, so that view must
                    ' already exist in the database when this statement runs. Renaming its GUID
                    ' column would also break the join condition on the next line.
                    sQuery.Append(FROM & pavsws.ViewName)
                    sQuery.Append(" LEFT OUTER JOIN " & uri.TableName & [ON] & pavsws.Fn(View.PortAvailableBySwitchAndSite.Fields.GUID, True))
                    sQuery.Append(EQUAL & uri.Fn(UserReservedItems.Fields.ItemGUID, True))
                    ' The test is on the reservation row's own GUID, which is null only when the
                    ' LEFT OUTER JOIN found no reservation whose ItemGUID matches the port. So any
                    ' port with at least one UserReservedItems row drops out of this view.
                    sQuery.Append(WHERE & uri.Fn(UserReservedItems.Fields.GUID, True) & " IS NULL")
                    Return sQuery.ToString
                End Get
            End Property
            ''' <summary>
            ''' The lookup is by the name of the NumberPlanListing field. It only succeeds when this
            ''' view has a column with exactly that name.
            ''' </summary>
            <Index(NumberPlanListing.Fields.GUID)> Public ReadOnly Property ViewFieldItem(ByVal whichField As NumberPlanListing.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property Fn(ByVal whichField As View.PortAvailBySwitchAndSite_Unrsrv.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.PortAvailBySwitchAndSite_Unrsrv.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    'The GetFields() function is only executed the first time this class is instantiated while the application is alive. All subsequent calls to the class members use this (shared) list of DB fields.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
        End Class

    End Class

End Namespace
