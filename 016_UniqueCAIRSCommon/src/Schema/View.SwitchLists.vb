' Defines database views over switch records: each nested class gives a view name, an ordered
' field collection and the SELECT text used to create that view. SwitchList joins the switch table
' to its software load. SwitchListBySite wraps a SwitchList and a SwitchSiteAssociation through
' its ViewSiteAssociation base. SwitchListBySiteName selects from that site view, left-joins the
' site table for the site name, and renders manufacturer and switch type from enums.
' SwitchConnectionList lists the connection table with no join. Field collections are built on the
' first read of ViewFields and cached per instance; SELECT generation walks them, so SQL column
' order follows the order in which fields are added.
Imports System.Text

Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class View

#Region "Switch View #1.  SwitchList"
    ''' <summary>
    ''' Switch List view is only for add/update of Switch records
    ''' It is maintained for backwards compatibility
    ''' </summary>
    Partial Public Class SwitchList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Member names double as view column names: GetFields passes each Fields member's ToString
        ''' as the name in view, and ViewFieldItem looks fields up by that same string, so renaming
        ''' a member renames the view column.
        ''' </summary>
        Public Enum Fields
            GUID
            Switch_Name
            Cache_Behavior_for_API
            Software_Load
            Manufacturer
            Switch_Type
            Use_Routing
            SoftwareLoadGUID
            DSN_Trunk_Route
            Commercial_Trunk_Route
            Message_Trunk_Route
            Install_Date
            API_Query_Result_Limit
        End Enum

        ''' <summary>
        ''' Shared, so other code can name the view without an instance; ViewName returns the same
        ''' value.
        ''' </summary>
        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "SwitchView"
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Builds "SELECT a,b,... FROM &lt;switch table&gt; INNER JOIN &lt;software load table&gt;
        ''' ON &lt;switch SoftwareLoadGUID&gt;=&lt;software load GUID&gt;". Because the join is
        ''' inner, a switch whose SoftwareLoadGUID matches no software load row is absent from the
        ''' view.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sqlBuffer As New System.Text.StringBuilder(1500)
                Dim clsSwitch As New Switch
                Dim clsSoftwareLoad As New SwitchSoftwareLoad

                sqlBuffer.Append("SELECT ")

                ' Despite its name, this flag turns True once the first field is written, so a
                ' comma goes before every field except the first.
                Dim bFirstField As Boolean
                Dim field As DBField
                ' Reading ViewFields here also builds the cache if it is still empty; column order
                ' is the order GetFields adds fields.
                For Each field In Me.ViewFields
                    If bFirstField Then sqlBuffer.Append(",")
                    sqlBuffer.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    bFirstField = True
                Next
                sqlBuffer.Append(FROM)
                sqlBuffer.Append(clsSwitch.TableName)
                ' Each row pairs a switch with its software load, which supplies the Software_Load
                ' column.
                sqlBuffer.Append(INNERJOIN)
                sqlBuffer.Append(clsSoftwareLoad.TableName)
                sqlBuffer.Append([ON])
                sqlBuffer.Append(clsSwitch.Fn(Switch.Fields.SoftwareLoadGUID))
                sqlBuffer.Append("=")
                sqlBuffer.Append(clsSoftwareLoad.Fn(SwitchSoftwareLoad.Fields.GUID, True))
                Return sqlBuffer.ToString

            End Get
        End Property
        ''' <summary>
        ''' Returns the member name, which is the view column name set in GetFields; for example,
        ''' Fields.Install_Date gives "Install_Date".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of ViewFields and reused by ViewFieldItem and the SELECT
        ''' builder.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Each entry maps a source column (table name plus column from Switch or
        ''' SwitchSoftwareLoad) to a view column name and a .NET type. Only Software_Load comes from
        ''' the software load table. The method sets m_DbFields itself as well as returning it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim clsSoftwareLoad As New SwitchSoftwareLoad
            Dim clsSwitch As New Switch
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString, GetType(System.String)))
            ' Unlike the other entries, this one takes the switch table's own field definition
            ' through its default indexer and adds it under the view name, so its type and
            ' settings come from Switch rather than being stated here.
            m_DbFields.Add(clsSwitch(Switch.Fields.Cache_Behavior_for_API), Fields.Cache_Behavior_for_API.ToString)
            m_DbFields.Add(New DBField(clsSoftwareLoad.TableName, clsSoftwareLoad.Fn(SwitchSoftwareLoad.Fields.Software_Load), Fields.Software_Load.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.Manufacturer), Fields.Manufacturer.ToString, GetType(System.Int32)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.Switch_Type), Fields.Switch_Type.ToString, GetType(System.Int32)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.Use_Routing), Fields.Use_Routing.ToString, GetType(System.Boolean)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.SoftwareLoadGUID), Fields.SoftwareLoadGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.DSN_Trunk_Route), Fields.DSN_Trunk_Route.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.Commercial_Trunk_Route), Fields.Commercial_Trunk_Route.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.Message_Trunk_Route), Fields.Message_Trunk_Route.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.Install_Date), Fields.Install_Date.ToString, GetType(DateTime)))
            m_DbFields.Add(New DBField(clsSwitch.TableName, clsSwitch.Fn(Switch.Fields.API_Query_Result_Limit), Fields.API_Query_Result_Limit.ToString, GetType(System.Int32)))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' For example, ViewFieldItem(Fields.Manufacturer) looks up "Manufacturer" and returns the
        ''' Int32 field added in GetFields. The IsNothing check makes sure the cache exists before
        ''' indexing.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
    End Class
#End Region


#Region "Switch View #3.  SwitchListBySite"
    Partial Public Class SwitchListBySite
        Inherits ViewSiteAssociation
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each call returns a new property set naming "Switch" as its action class; the other view
        ''' classes here do the same.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim properties As New MetaSchemaProperties
            properties.ActionClass.Add(NameOf(Switch))
            Return properties
        End Function
        ''' <summary>
        ''' Fn and ViewFieldItem in this class take SwitchList.Fields, not these members.
        ''' </summary>
        Public Enum Fields
            XXX
            SwitchGUID
            MetroAreaGUID
        End Enum

        ''' <summary>
        ''' Hands a new SwitchList as the view to extend and a new SwitchSiteAssociation as the
        ''' association table to the base class, whose ViewFields and SELECT text this class returns
        ''' unchanged.
        ''' </summary>
        Public Sub New()
            MyBase.New(New SwitchList, New SwitchSiteAssociation)
        End Sub

        ''' <summary>
        ''' Gives the base class the association table's SiteGUID field. SwitchListBySiteName later
        ''' joins on the site GUID that this view exposes through FnAdditional.
        ''' </summary>
        Protected Overrides ReadOnly Property SiteDBField As DBField
            Get
                Return (New SwitchSiteAssociation())(SwitchSiteAssociation.Fields.SiteGUID)
            End Get
        End Property

        ''' <summary>
        ''' Returns the base query unchanged; this declaration is what binds
        ''' IClsDatabaseView.CreateViewSelectQueryText to it.
        ''' </summary>
        Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Return MyBase.CreateViewSelectQueryText(databaseType)
            End Get
        End Property
        ''' <summary>
        ''' Returns the PermName of the matching field in this view's collection, and prefixes it
        ''' with the view name and a dot when IncludeTableInName is True. SwitchListBySiteName uses
        ''' the unqualified form for its source column names.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchList.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sResult As String

                sResult = ViewFieldItem(WhichField).PermName
                If IncludeTableInName Then sResult = ViewName & "." & sResult
                Return sResult
            End Get
        End Property

        ''' <summary>
        ''' Binds both interface name members to ViewNameShared.
        ''' </summary>
        Public Overrides ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Returns the base collection unchanged and binds it to both interface field members.
        ''' </summary>
        Public Overrides ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                Return MyBase.ViewFields
            End Get
        End Property

        ''' <summary>
        ''' Looks up fields by SwitchList.Fields name, so it depends on the base collection holding
        ''' fields named as in SwitchList.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As SwitchList.Fields) As DBField
            Get
                Return Me.ViewFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Generates a GUID Relationship(LINK) using the Name Field value as the Alias.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            ' The relationship links on the GUID column of a new SwitchListBySite and uses
            ' Switch_Name as the alias shown. Because VB's <> treats Nothing as equal to an empty
            ' string, passing Nothing or "" both keep the default translated field name.
            Dim _SchemaRelationship As DBField.SchemaRelationship = New DBField.SchemaRelationship(New SwitchListBySite, SwitchList.Fields.GUID.ToString, New String() {SwitchList.Fields.Switch_Name.ToString})
            'optional parameter for overriding default value ex: Commercial_Trunk_Route -> Commercial_Trunk_Route_Name
            If (p_customFieldName <> String.Empty) Then _SchemaRelationship.CustomTranslatedFieldName = p_customFieldName
            Return _SchemaRelationship
        End Function

    End Class
#End Region 'SwitchList ViewSiteAssociation
#Region "Switch View #3a. SwitchListBySiteName"
    ''' <summary>
    ''' Adds the site name to SwitchListBySite by selecting from that view and left-joining the site
    ''' table. Manufacturer and switch type become text columns built from enums.
    ''' </summary>
    Public Class SwitchListBySiteName
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim properties As New MetaSchemaProperties
            properties.ActionClass.Add(NameOf(Switch))
            Return properties
        End Function

        ''' <summary>
        ''' Do not change the first 5 list items without updating the SanitizeSizeTable procedure in DbForm Base code
        ''' And make sure you update the ListAction that calls each proc
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' SiteGUID and Site come first here and in GetFields, so the site columns lead the
            ''' switch columns in the view.
            ''' </summary>
            [SiteGUID]
            Site
            GUID
            Switch_Name
            Cache_Behavior_for_API
            Software_Load
            Manufacturer
            Switch_Type
            Use_Routing
            SoftwareLoadGUID
            DSN_Trunk_Route
            Commercial_Trunk_Route
            Message_Trunk_Route
            Install_Date
            API_Query_Result_Limit
        End Enum
        ''' <summary>
        ''' Shared, so the view can be named without an instance; ViewName returns the same value.
        ''' </summary>
        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "SwitchSiteNameView"
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Produces "SELECT &lt;fields except Manufacturer and Switch_Type&gt;,&lt;Manufacturer
        ''' from enum&gt;,&lt;Switch_Type from enum&gt; FROM &lt;SwitchListBySite view&gt; LEFT
        ''' OUTER JOIN &lt;site table&gt; ON &lt;view SiteGUID&gt;=&lt;site GUID&gt;". The outer
        ''' join keeps rows of the site view that match no site, with Site then null.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sqlBuffer As New System.Text.StringBuilder(1500)
                Dim clsExistingSwitchView As New SwitchListBySite
                Dim clsSite As New Site

                sqlBuffer.Append("SELECT ")

                Dim bFirstField As Boolean
                Dim field As DBField
                For Each field In Me.ViewFields
                    ' The names compared come from SwitchList.Fields but equal this class's
                    ' members of the same name. The two fields are left out here and appended
                    ' after the loop, so they come last in the SQL rather than at their place in
                    ' the collection.
                    If field.NameInView.Equals(SwitchList.Fields.Switch_Type.ToString) Or field.NameInView.Equals(SwitchList.Fields.Manufacturer.ToString) Then
                        'skip, currently handled below
                    Else
                        If bFirstField Then sqlBuffer.Append(",")
                        sqlBuffer.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        bFirstField = True
                    End If
                Next

                ' This leading comma needs at least one field written by the loop. That holds
                ' because GetFields adds thirteen other fields.
                sqlBuffer.Append(",")
                ' Writes the Manufacturer column from the SwitchManufacturer enum type, using the
                ' same name as source and alias and passing "(unknown)" as the fallback text.
                ADOMod.CreateViewFieldFromEnum(sqlBuffer, SwitchList.Fields.Manufacturer.ToString, SwitchList.Fields.Manufacturer.ToString, GetType(DTO.Table.Switch.SwitchManufacturer), "(unknown)")
                sqlBuffer.Append(",")
                ' Same treatment for Switch_Type, using the SwitchType enum and the same
                ' "(unknown)" fallback.
                ADOMod.CreateViewFieldFromEnum(sqlBuffer, SwitchList.Fields.Switch_Type.ToString, SwitchList.Fields.Switch_Type.ToString, GetType(DTO.Table.Switch.SwitchType), "(unknown)")

                sqlBuffer.Append(FROM)
                ' Selects from the SwitchListBySite view by name, so that view must already exist
                ' in the database before this one is created.
                sqlBuffer.Append(clsExistingSwitchView.ViewName)
                sqlBuffer.Append(" LEFT OUTER JOIN ")
                sqlBuffer.Append(clsSite.TableName)
                sqlBuffer.Append([ON])
                ' The join column is the site view's additional SiteGUID field, not a SwitchList
                ' field.
                sqlBuffer.Append(clsExistingSwitchView.FnAdditional(ViewSiteAssociation.AdditionalFields.SiteGUID))
                sqlBuffer.Append("=")
                sqlBuffer.Append(clsSite.Fn(Site.Fields.GUID, True))
                Return sqlBuffer.ToString

            End Get
        End Property
        ''' <summary>
        ''' Returns the member name, which equals the view column name given in GetFields.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As SwitchListBySiteName.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of ViewFields and reused by ViewFieldItem and the SELECT
        ''' builder.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Every switch column is read from the SwitchListBySite view under its PermName through
        ''' Fn. Site comes from the site table, and SiteGUID comes from the site view's additional
        ''' field.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim clsExistingSwitchView As New SwitchListBySite
            Dim clsSite As New Site
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.FnAdditional(ViewSiteAssociation.AdditionalFields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(clsSite.TableName, clsSite.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Switch_Name), Fields.Switch_Name.ToString, GetType(String)))
            ' Cache_Behavior_for_API is typed Byte here and carries an enum dropdown manager for
            ' CacheBehavior, whereas SwitchList reuses the switch table's own definition.
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Cache_Behavior_for_API), Fields.Cache_Behavior_for_API.ToString, GetType(Byte), , , New DBField.EnumDropdownManagerClass(Of DTO.Table.Switch.CacheBehavior)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Software_Load), Fields.Software_Load.ToString, GetType(String)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Manufacturer), Fields.Manufacturer.ToString, GetType(Int32)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Switch_Type), Fields.Switch_Type.ToString, GetType(Int32)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Use_Routing), Fields.Use_Routing.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.SoftwareLoadGUID), Fields.SoftwareLoadGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.DSN_Trunk_Route), Fields.DSN_Trunk_Route.ToString, GetType(String)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Commercial_Trunk_Route), Fields.Commercial_Trunk_Route.ToString, GetType(String)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Message_Trunk_Route), Fields.Message_Trunk_Route.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.Install_Date), Fields.Install_Date.ToString, GetType(DateTime)))
            m_DbFields.Add(New DBField(clsExistingSwitchView.ViewName, clsExistingSwitchView.Fn(SwitchList.Fields.API_Query_Result_Limit), Fields.API_Query_Result_Limit.ToString, GetType(Int32)))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' For example, ViewFieldItem(Fields.Site) looks up "Site" and returns the String field
        ''' taken from the site table. The IsNothing check builds the cache first.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As SwitchListBySiteName.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
    End Class
#End Region  'END: SwitchSiteNameView



#Region "Switch View #4. SwitchConnectionList"
    ''' <summary>
    ''' Becuase SwitchConnection is simply an adjacency table there is no need to flatten additional fields
    ''' </summary>
    Public Class SwitchConnectionList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each call returns a new property set naming "Switch" as its action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim properties As New MetaSchemaProperties
            properties.ActionClass.Add(NameOf(Switch))
            Return properties
        End Function
        Public Enum Fields
            SwitchGUID
            ConnectionKeyGUID
            Switch_Computer_Name
            Connection_Type
            User_Name
            IP_Address
            IP_Port
        End Enum
        ''' <summary>
        ''' Shared, so the view can be named without an instance.
        ''' </summary>
        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "SwitchConnectionView"
            End Get
        End Property
        ''' <summary>
        ''' Produces "SELECT &lt;fields&gt; FROM &lt;SwitchConnection table&gt;", with columns in
        ''' the order of ViewFields.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' There is no join here; every SwitchConnection row is listed, and its switch GUID
                ' stays a raw key.
                Dim clsSwitchConnectionTable As New SwitchConnection
                Dim sqlBuffer As New System.Text.StringBuilder(1500)

                sqlBuffer.Append("SELECT ")

                ' Turns True once the first field is written, so a comma goes before every field
                ' after it.
                Dim bFirstField As Boolean
                Dim field As DBField
                For Each field In Me.ViewFields
                    If bFirstField Then sqlBuffer.Append(",")
                    sqlBuffer.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    bFirstField = True
                Next
                sqlBuffer.Append(FROM)
                sqlBuffer.Append(clsSwitchConnectionTable.TableName)

                Return sqlBuffer.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns the member name; for example, Fields.IP_Port gives "IP_Port".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Builds the collection on the first read and returns the cached instance after that.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
    End Class
#End Region 'SwitchConnectionList

End Class
End Namespace
