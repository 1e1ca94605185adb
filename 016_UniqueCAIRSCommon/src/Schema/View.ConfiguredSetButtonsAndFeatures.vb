' Defines database views over the set, set button, directory line and switch feature tables. Each
' view is a class that supplies a field list and the SELECT text used to create the view in the
' database. ViewFields builds the field collection once through GetFields and caches it in
' m_DbFields. CreateViewSelectQueryText then walks that cached list, so the SQL column order
' always follows the order GetFields produced. In the two button views, GUID columns from several
' tables are renamed with their table name as a prefix so they can sit side by side in one view,
' and the Fn helper properties return those view column names.
Imports Unique.Meta.DBSchema
Imports System.Text
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.Meta

Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' this is a way of creating a view without having to fully define everything about it. 
    ''' <para>we build the views here and then use the methods to persiste them into the db</para>
    ''' </summary>
    ''' <remarks></remarks>
    Class ConfiguredSetDeviceProperties
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each member is looked up by its ToString name, so every name must match a field key
        ''' exactly. Gbe_Prohibited_Feature_Key and Gbe_Prohibited_FeatureKey are separate entries,
        ''' and renaming either one breaks its lookup.
        ''' </summary>
        Public Enum AdditionalFields
            SwitchName
            SyncState
            Stu_Bri_Name
            Stu_Bri_GUID
            SetTemplateName
            SwitchGUID
            PortGUID
            Stu_Name
            ServiceLevelGUID
            T1InterfaceGroupGUID
            QueueGUID
            OutgoingNationalTollGUID
            OutgoingInternationalTollGUID
            Gbe_Prohibited_Feature_Key
            Gbe_Prohibited_FeatureKey
            Gbe_Prohibited_FeatureKey_Name
            Gbe_Prohibited_Feature_Key_Common_Name
            Primary_Number
        End Enum

        ''' <summary>
        ''' Looks a field up by the enum member's name. If m_DbFields has not been loaded yet, it is
        ''' filled from ViewFields first, so a caller never needs to touch ViewFields beforehand.
        ''' </summary>
        Public ReadOnly Property ViewFieldItemAdditionalFields(ByVal whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' One property serves as the name for both interfaces, so the data definition and the
        ''' database view always agree on the object name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

    ''' <summary>
    ''' View of set buttons joined to their directory line, line properties, call pickup group
    ''' membership and intercom group membership. Unlike ConfiguredSetButtons, it does not join
    ''' SetMain, so it carries no set-level columns.
    ''' </summary>
    Class ConfiguredSetButtonProperties
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags it with the SetManagement
        ''' action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim classProps As MetaSchemaProperties = New MetaSchemaProperties()
            classProps.ActionClass.Add("SetManagement")
            Return classProps
        End Function

        ''' <summary>
        ''' Stores the new collection in m_DbFields while it fills it, as well as returning it, so
        ''' the cache already points at this collection when ViewFields assigns the result.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            Dim setButtonTable As New SetButton
            Dim directoryLineTable As New DirectoryLine
            Dim directoryLinePropertiesTable As New DirectoryLineProperties
            Dim callPickupGroupTable As New CallPickUpGroupMember
            Dim intercomGroupTable As New IntercomGroupMember
            Dim tableFieldCollectionList As New List(Of DBFieldCollection)

            ' The order these tables are added is the column order of the view, because the SELECT
            ' list is generated by iterating this collection.
            tableFieldCollectionList.Add(setButtonTable.DBFields)
            tableFieldCollectionList.Add(directoryLineTable.DBFields)
            tableFieldCollectionList.Add(directoryLinePropertiesTable.DBFields)
            tableFieldCollectionList.Add(callPickupGroupTable.DBFields)
            tableFieldCollectionList.Add(intercomGroupTable.DBFields)

            For tableIterator As Integer = 0 To tableFieldCollectionList.Count - 1
                For columnIterator As Integer = 0 To tableFieldCollectionList.Item(tableIterator).Count - 1
                    ' Skips any column, from any of the five tables, whose PermName equals
                    ' DirectoryLine's SetButtonGUID name. The join already ties that value to the
                    ' set button's own GUID, so the column would only add a duplicate name.
                    If tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName = directoryLineTable.Fn(DirectoryLine.Fields.SetButtonGUID) Then Continue For
                    ' Each table has a column named GUID, and five columns with the same view name
                    ' would collide. This branch sets NameInView to TableName & PermName, so a
                    ' table named SetButton yields SetButtonGUID, which is the name FnSetButton
                    ' returns. The change is made on the DBField owned by the local table
                    ' instance.
                    If tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName = "GUID" Then
                        tableFieldCollectionList.Item(tableIterator).Item(columnIterator).NameInView = tableFieldCollectionList.Item(tableIterator).Item(columnIterator).TableName & tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName
                        m_DbFields.Add(tableFieldCollectionList.Item(tableIterator).Item(columnIterator))
                    Else
                        ' Every other column keeps whatever NameInView its table definition gave
                        ' it.
                        m_DbFields.Add(tableFieldCollectionList.Item(tableIterator).Item(columnIterator))
                    End If
                Next
            Next
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the CREATE VIEW body: a SELECT over ViewFields, then the join chain rooted at
        ''' SetButton. Each call creates fresh table objects for table and column names, and the
        ''' field list comes from the cache.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim setButtonTable As New SetButton
                Dim directoryLineTable As New DirectoryLine
                Dim directoryLinePropertiesTable As New DirectoryLineProperties
                Dim callPickupGroupTable As New CallPickUpGroupMember
                Dim intercomGroupTable As New IntercomGroupMember

                Dim field As DBField, addedFirst As Boolean

                ' setup our string builder
                Dim sb As New System.Text.StringBuilder(1500)

                sb.Append("SELECT ")
                ' add each field to the select
                For Each field In ViewFields
                    ' addedFirst is False only for the first field, so commas go between items and
                    ' never before the first one.
                    If addedFirst Then sb.Append(",")
                    ' Each field renders itself for the given database type, using its NameInView
                    ' as the output column name.
                    sb.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    addedFirst = True
                Next

                ' add from, the relationship between setbuttons and directory lines
                sb.Append(FROM)
                ' SetButton is the root and every other table is LEFT OUTER JOINed. A button with
                ' no directory line or group membership still appears, with NULLs in those
                ' columns.
                sb.Append(setButtonTable.TableName)
                sb.Append(" LEFT OUTER JOIN ")
                sb.Append(directoryLineTable.TableName)
                sb.Append([ON])
                sb.Append(setButtonTable.Fn(SetButton.Fields.GUID, True))
                sb.Append(EQUAL)
                sb.Append(directoryLineTable.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                sb.Append(" LEFT OUTER JOIN ")
                ' DirectoryLineProperties hangs off DirectoryLine rather than SetButton, so its
                ' columns can only be filled when the button has a directory line.
                sb.Append(directoryLinePropertiesTable.TableName & [ON] & directoryLineTable.Fn(DirectoryLine.Fields.DirLinePropsGUID, True) & EQUAL)
                sb.Append(directoryLinePropertiesTable.Fn(DirectoryLineProperties.Fields.GUID, True) & " LEFT OUTER JOIN " & callPickupGroupTable.TableName)
                ' The call pickup and intercom memberships both join directly on the set button
                ' GUID. A button in several groups produces one row per combination.
                sb.Append([ON] & setButtonTable.Fn(SetButton.Fields.GUID, True) & EQUAL & callPickupGroupTable.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, True))
                sb.Append(" LEFT OUTER JOIN " & intercomGroupTable.TableName & [ON] & setButtonTable.Fn(SetButton.Fields.GUID, True) & EQUAL)
                sb.Append(intercomGroupTable.Fn(IntercomGroupMember.Fields.SetButtonGUID, True))

                Return sb.ToString
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Maps a SetButton field to its column name in this view. GUID becomes SetButtonGUID to
        ''' match the renaming in GetFields, and other fields keep their enum name. For example,
        ''' FnSetButton(SetButton.Fields.GUID, True) returns ViewName &amp; ".SetButtonGUID".
        ''' </summary>
        Public ReadOnly Property FnSetButton(ByVal whichField As SetButton.Fields, Optional ByVal inclueViewName As Boolean = False) As String
            Get
                Dim FieldName As String = whichField.ToString
                If whichField.ToString = "GUID" Then FieldName = "SetButtonGUID"
                If inclueViewName Then Return ViewName & "." & FieldName
                Return FieldName
            End Get
        End Property
        ''' <summary>
        ''' Same mapping for DirectoryLine. Its GUID is exposed as DirectoryLineGUID.
        ''' </summary>
        Public ReadOnly Property FnDirectoryLine(ByVal whichField As DirectoryLine.Fields, Optional ByVal inclueViewName As Boolean = False) As String
            Get
                Dim FieldName As String = whichField.ToString
                If whichField.ToString = "GUID" Then FieldName = "DirectoryLineGUID"
                If inclueViewName Then Return ViewName & "." & FieldName
                Return FieldName
            End Get
        End Property

        ''' <summary>
        ''' Same mapping for DirectoryLineProperties. Its GUID is exposed as
        ''' DirectoryLinePropertiesGUID.
        ''' </summary>
        Public ReadOnly Property FnDirectoryLineProperties(ByVal whichField As DirectoryLineProperties.Fields, Optional ByVal inclueViewName As Boolean = False) As String
            Get
                Dim FieldName As String = whichField.ToString
                If whichField.ToString = "GUID" Then FieldName = "DirectoryLinePropertiesGUID"
                If inclueViewName Then Return ViewName & "." & FieldName
                Return FieldName
            End Get
        End Property
        ''' <summary>
        ''' Builds the GUID name from CallPickUpGroupMember.TblName rather than a literal. It
        ''' matches the view column only while TblName equals the TableName that GetFields prefixed.
        ''' </summary>
        Public ReadOnly Property FnCallPickupGroupMember(ByVal whichField As CallPickUpGroupMember.Fields, Optional ByVal inclueViewName As Boolean = False) As String
            Get
                Dim FieldName As String = whichField.ToString
                If whichField.ToString = "GUID" Then FieldName = CallPickUpGroupMember.TblName & "GUID"
                If inclueViewName Then Return ViewName & "." & FieldName
                Return FieldName
            End Get
        End Property
        ''' <summary>
        ''' Same mapping for IntercomGroupMember. The literal IntercomGroupMemberGUID must stay
        ''' equal to that table's TableName &amp; "GUID" from GetFields.
        ''' </summary>
        Public ReadOnly Property FnIntercomGroupMember(ByVal whichField As IntercomGroupMember.Fields, Optional ByVal inclueViewName As Boolean = False) As String
            Get
                Dim FieldName As String = whichField.ToString
                If whichField.ToString = "GUID" Then FieldName = "IntercomGroupMemberGUID"
                If inclueViewName Then Return ViewName & "." & FieldName
                Return FieldName
            End Get
        End Property

        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' name of the view when created in db
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

    ''' <summary>
    ''' View of set buttons with the owning SetMain row, their directory line data, group
    ''' memberships and ACD group. Its fields carry relationship filters, so lookups on one column
    ''' are narrowed by values already chosen in the same row.
    ''' </summary>
    Class ConfiguredSetButtons
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags it with SetManagement.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim classProps As MetaSchemaProperties = New MetaSchemaProperties()
            classProps.ActionClass.Add("SetManagement")
            Return classProps
        End Function
        ''' <summary>
        ''' Fills a local collection and leaves m_DbFields alone; ViewFields does the caching.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim FieldCollection As New DBFieldCollection()
            Dim setMainTable As New SetMain
            Dim setButtonTable As New SetButton
            Dim directoryLineTable As New DirectoryLine
            Dim directoryLinePropertiesTable As New DirectoryLineProperties
            Dim callPickupGroupTable As New CallPickUpGroupMember
            Dim intercomGroupTable As New IntercomGroupMember
            ' The ACD member table is kept out of the loop below, so only its AcdGroupGUID column
            ' is added further down.
            Dim acdGroupMemberTable As New AutomaticCallDistributionMember

            Dim tableFieldCollectionList As New List(Of DBFieldCollection)
            tableFieldCollectionList.Add(setMainTable.DBFields)
            tableFieldCollectionList.Add(setButtonTable.DBFields)
            tableFieldCollectionList.Add(directoryLineTable.DBFields)
            tableFieldCollectionList.Add(directoryLinePropertiesTable.DBFields)
            tableFieldCollectionList.Add(callPickupGroupTable.DBFields)
            tableFieldCollectionList.Add(intercomGroupTable.DBFields)

            For tableIterator As Integer = 0 To tableFieldCollectionList.Count - 1
                For columnIterator As Integer = 0 To tableFieldCollectionList.Item(tableIterator).Count - 1
                    ' Drops SetMain's PendingScripts column from the view.
                    If tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName = setMainTable.Fn(SetMain.Fields.PendingScripts) Then Continue For
                    If tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName = directoryLineTable.Fn(DirectoryLine.Fields.SetButtonGUID) Then Continue For
                    ' SwitchGUID and PortGUID are dropped only when they come from
                    ' DirectoryLineProperties. SetMain's columns of the same names are kept, and
                    ' the filters below look SetMain's SwitchGUID up by name.
                    If tableFieldCollectionList.Item(tableIterator).Item(columnIterator).TableName = directoryLinePropertiesTable.TableName AndAlso tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName = directoryLinePropertiesTable.Fn(DirectoryLineProperties.Fields.SwitchGUID) Then Continue For
                    If tableFieldCollectionList.Item(tableIterator).Item(columnIterator).TableName = directoryLinePropertiesTable.TableName AndAlso tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName = directoryLinePropertiesTable.Fn(DirectoryLineProperties.Fields.PortGUID) Then Continue For
                    ' GUID columns get TableName & "GUID" as their view name, so the six tables'
                    ' keys stay distinct, as in ConfiguredSetButtonProperties.
                    If tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName = "GUID" Then
                        tableFieldCollectionList.Item(tableIterator).Item(columnIterator).NameInView = tableFieldCollectionList.Item(tableIterator).Item(columnIterator).TableName & tableFieldCollectionList.Item(tableIterator).Item(columnIterator).PermName
                        FieldCollection.Add(tableFieldCollectionList.Item(tableIterator).Item(columnIterator))
                    Else
                        FieldCollection.Add(tableFieldCollectionList.Item(tableIterator).Item(columnIterator))
                    End If
                Next
            Next

            ' Adds the single AcdGroupGUID column, fetched by name from the ACD member table's
            ' fields.
            FieldCollection.Add(acdGroupMemberTable.DBFields(acdGroupMemberTable.Fn(AutomaticCallDistributionMember.Fields.AcdGroupGUID)))

            ' create our relationships
            ' setmain.switchguid is a FK to switch.guid but we want to only show the switches for a site chosen in setmain.siteguid so we add a relationshipfilter
            Dim setMainSwitchFk As New DBField.SchemaRelationshipFilter(Unique.Utilities.DBField.SchemaRelationshipFilter.FilterType.conditiononfieldsinselectedrow, setMainTable.Fn(SetMain.Fields.SiteGUID))
            ' Each Item lookup here finds a column by its Fn name. Every column referenced below
            ' must survive the skip rules in the loop above.
            FieldCollection.Item(setMainTable.Fn(SetMain.Fields.SwitchGUID)).SchemaRelateFilter = setMainSwitchFk

            ' create filters on switch so only show device stuff for switch chosen 
            Dim switchFkFilter As New DBField.SchemaRelationshipFilter(Unique.Utilities.DBField.SchemaRelationshipFilter.FilterType.conditiononfieldsinselectedrow, setMainTable.Fn(SetMain.Fields.SwitchGUID))

            ' Set template, set type and feature key map choices are narrowed to the switch chosen
            ' on the same row.
            FieldCollection.Item(setMainTable.Fn(SetMain.Fields.SetTemplateGUID)).SchemaRelateFilter = switchFkFilter
            FieldCollection.Item(setMainTable.Fn(SetMain.Fields.SetTypeGUID)).SchemaRelateFilter = switchFkFilter
            FieldCollection.Item(setMainTable.Fn(SetMain.Fields.FeatureKeyMapGUID)).SchemaRelateFilter = switchFkFilter

            ' Class of service, class of restriction, pickup group, intercom group and ACD group
            ' lookups use the same switch filter.
            FieldCollection.Item(directoryLinePropertiesTable.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID)).SchemaRelateFilter = switchFkFilter
            FieldCollection.Item(directoryLinePropertiesTable.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID)).SchemaRelateFilter = switchFkFilter
            FieldCollection.Item(callPickupGroupTable.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID)).SchemaRelateFilter = switchFkFilter
            FieldCollection.Item(intercomGroupTable.Fn(IntercomGroupMember.Fields.IntercomGroupGUID)).SchemaRelateFilter = switchFkFilter
            FieldCollection.Item(acdGroupMemberTable.Fn(AutomaticCallDistributionMember.Fields.AcdGroupGUID)).SchemaRelateFilter = switchFkFilter

            ' This filter names both SiteGUID and SwitchGUID, so directory number choices depend
            ' on both values in the selected row.
            Dim directoryLineFkFilter As New DBField.SchemaRelationshipFilter(Unique.Utilities.DBField.SchemaRelationshipFilter.FilterType.conditiononfieldsinselectedrow, setMainTable.Fn(SetMain.Fields.SiteGUID), setMainTable.Fn(SetMain.Fields.SwitchGUID))
            ' Points NumberPlanListingGUID at the DirectoryNumberBySwitchAndSiteCondensed
            ' relationship instead of whatever relationship the DirectoryLine definition gave it.
            FieldCollection.Item(directoryLineTable.Fn(DirectoryLine.Fields.NumberPlanListingGUID)).Relationship = DirectoryNumberBySwitchAndSiteCondensed.GUIDRelationship
            FieldCollection.Item(directoryLineTable.Fn(DirectoryLine.Fields.NumberPlanListingGUID)).SchemaRelateFilter = directoryLineFkFilter

            ' now give the number plan listing guid a relationship to numberplanlisting so it wont look up for just directorynumber
            ' and lastly made directory line number plan listing filter based on switch  AS that could cause a problem if two directory numbers
            ' are assigned to the same device when working offline, but lets try for now


            Return FieldCollection
        End Function


        ''' <summary>
        ''' Builds the SELECT for this view: the cached fields, then SetButton joined to SetMain and
        ''' the optional child tables.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim setMainTable As New SetMain
                Dim setButtonTable As New SetButton
                Dim directoryLineTable As New DirectoryLine
                Dim directoryLinePropertiesTable As New DirectoryLineProperties
                Dim callPickupGroupTable As New CallPickUpGroupMember
                Dim intercomGroupTable As New IntercomGroupMember
                Dim acdGroupMemberTable As New AutomaticCallDistributionMember

                Dim field As DBField, addedFirst As Boolean

                ' setup our string builder
                Dim sb As New System.Text.StringBuilder(1500)

                sb.Append("SELECT ")
                ' add each field to the select
                For Each field In ViewFields
                    If addedFirst Then sb.Append(",")
                    sb.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    addedFirst = True
                Next

                ' add from, the relationship between setmain and setbuttons  
                sb.Append(FROM)
                sb.Append(setButtonTable.TableName)
                ' INNER JOIN to SetMain means a button whose SetGUID matches no set is left out of
                ' the view entirely.
                sb.Append(INNERJOIN)
                sb.Append(setMainTable.TableName)
                sb.Append([ON])
                sb.Append(setButtonTable.Fn(SetButton.Fields.SetGUID, True))
                sb.Append(EQUAL)
                sb.Append(setMainTable.Fn(SetMain.Fields.GUID, True))

                ' direcotory line and directory line properties relationships
                sb.Append(" LEFT OUTER JOIN ")
                sb.Append(directoryLineTable.TableName)
                sb.Append([ON])
                sb.Append(setButtonTable.Fn(SetButton.Fields.GUID, True))
                sb.Append(EQUAL)
                sb.Append(directoryLineTable.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                sb.Append(" LEFT OUTER JOIN ")
                sb.Append(directoryLinePropertiesTable.TableName & [ON] & directoryLineTable.Fn(DirectoryLine.Fields.DirLinePropsGUID, True) & EQUAL)
                sb.Append(directoryLinePropertiesTable.Fn(DirectoryLineProperties.Fields.GUID, True) & " LEFT OUTER JOIN " & callPickupGroupTable.TableName)
                sb.Append([ON] & setButtonTable.Fn(SetButton.Fields.GUID, True) & EQUAL & callPickupGroupTable.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, True))
                sb.Append(" LEFT OUTER JOIN " & intercomGroupTable.TableName & [ON] & setButtonTable.Fn(SetButton.Fields.GUID, True) & EQUAL)
                sb.Append(intercomGroupTable.Fn(IntercomGroupMember.Fields.SetButtonGUID, True))

                ' The ACD member joins on the directory line GUID, not the set button. A button
                ' without a directory line therefore always has NULL for AcdGroupGUID.
                sb.Append(" LEFT OUTER JOIN " & acdGroupMemberTable.TableName & [ON] & directoryLineTable.Fn(DirectoryLine.Fields.GUID, True) & EQUAL)
                sb.Append(acdGroupMemberTable.Fn(AutomaticCallDistributionMember.Fields.DirLineGUID, True))

                Return sb.ToString
            End Get
        End Property
        ''' <summary>
        ''' Built once on first access and then reused, so GetFields and its relationship filters
        ''' run only once per instance.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' name of the view when created in db
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
    ''' <summary>
    ''' this is a way of creating a view without having to fully define everything about it. 
    ''' <para>we build the views here and then use the methods to persiste them into the db</para>
    ''' </summary>
    ''' <remarks></remarks>
    Class ConfiguredSetFeatures
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Member names are used as the view's column names, both in GetFields and in Fn and
        ''' ViewFieldItem.
        ''' </summary>
        Public Enum Fields
            GUID
            SiteGUID
            SwitchGUID
            SwitchFeatureGUID
            Directory_Number
            Port_Name

        End Enum
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags it with SetManagement.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim classProps As MetaSchemaProperties = New MetaSchemaProperties()
            classProps.ActionClass.Add("SetManagement")
            Return classProps
        End Function
        ''' <summary>
        ''' Builds six fields by hand instead of copying table definitions. Each DBField is given a
        ''' source table, a column, an output name from Fields and a type, and SiteGUID and
        ''' SwitchGUID also get Site and Switch relationships.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim setMainTable As New SetMain
            Dim portDetail As New PortDetail
            Dim switchFeatureTable As New SwitchFeature


            ' OK I hate this but here we go
            ' lets create our field list since I need to build up some more complex fields or change some names
            Dim FieldList As New DBFieldCollection

            ' first the primary key fields that we acutally put into the view, we need them all
            FieldList.Add(New DBField(switchFeatureTable.TableName, switchFeatureTable.Fn(SwitchFeature.Fields.GUID), Fields.SwitchFeatureGUID.ToString, GetType(Guid)))
            ' SetMain's GUID is exposed under the plain name GUID, so in this view GUID identifies
            ' the set, not the feature.
            FieldList.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            FieldList.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship))
            FieldList.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid), Switch.GUIDRelationship))
            ' Uses the view itself as the source table, because no single table column supplies
            ' this value. CreateViewSelectQueryText detects the field by its NameInView.
            FieldList.Add(New DBField(ViewName, Fields.Directory_Number.ToString, Fields.Directory_Number.ToString, GetType(String))) ' this will be overwritten with a case when statement in the query
            FieldList.Add(New DBField(portDetail.TableName, portDetail.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))

            Return FieldList
        End Function

        ''' <summary>
        ''' Builds the SELECT for set features. It walks the fields in order but emits a CASE
        ''' expression for Directory_Number, then joins from SwitchFeature out to sets, ports and
        ''' lines.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim setMainTable As New SetMain
                Dim pp As New PortDetail
                Dim sft As New SwitchFeature
                Dim dl As New DirectoryLine
                Dim sb As New SetButton
                Dim pnot As New View.PrimaryNumberOnSet
                Dim npl As New NumberPlanListing
                Dim sbf As New SetButtonFeatures
                Dim field As DBField, addedFirst As Boolean

                ' setup our string builder
                Dim sb2 As New System.Text.StringBuilder(1024)
                ' DISTINCT collapses the repeated rows that the joins can produce for one feature
                ' on one set when no selected column differs.
                sb2.Append("SELECT DISTINCT ")
                ' add each field to the select
                For Each field In ViewFields
                    If addedFirst Then sb2.Append(",")
                    ' This comparison must use the same name GetFields gave the placeholder field;
                    ' otherwise the placeholder would be rendered as a plain column of the view
                    ' itself.
                    If field.NameInView = Fields.Directory_Number.ToString Then
                        ' When the button has no directory line or no number plan listing, the
                        ' number comes from the PrimaryNumberOnSet view matched on the set's GUID.
                        sb2.Append(" CASE WHEN " & dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & " IS NULL THEN (SELECT " & Fields.Directory_Number.ToString)
                        sb2.Append(FROM & pnot.ViewName & WHERE & pnot.Fn(View.PrimaryNumberOnSet.Fields.GUID) & EQUAL & setMainTable.Fn(SetMain.Fields.GUID, True))
                        ' Otherwise the number is read from NumberPlanListing for that listing.
                        ' The unqualified GUID in the WHERE clause resolves to NumberPlanListing,
                        ' the subquery's own table.
                        sb2.Append(") ELSE (SELECT " & Fields.Directory_Number.ToString & FROM & npl.TableName & " WHERE GUID = " & dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID))
                        ' The CASE result is aliased back to Directory_Number, so the output
                        ' column keeps the name the field list expects.
                        sb2.Append(") END AS " & Fields.Directory_Number.ToString)
                    Else
                        sb2.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If
                    addedFirst = True
                Next

                sb2.Append(FROM)
                ' The chain is SwitchFeature, then SetButtonFeatures, SetButton and SetMain, all
                ' INNER JOINs. Only features assigned to a button on an existing set appear.
                sb2.Append(sft.TableName & INNERJOIN & sbf.TableName & [ON] & sft.Fn(SwitchFeature.Fields.GUID, True) & EQUAL)
                sb2.Append(sbf.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID, True) & INNERJOIN & sb.TableName & [ON])
                sb2.Append(sbf.Fn(SetButtonFeatures.Fields.SetButtonGUID, True) & EQUAL & sb.Fn(SetButton.Fields.GUID, True))
                sb2.Append(INNERJOIN & setMainTable.TableName & [ON] & sb.Fn(SetButton.Fields.SetGUID, True) & EQUAL)
                ' PortDetail is LEFT OUTER JOINed, so a set without a port still appears with NULL
                ' Port_Name.
                sb2.Append(setMainTable.Fn(SetMain.Fields.GUID, True) & " LEFT OUTER JOIN " & pp.TableName & [ON] & setMainTable.Fn(SetMain.Fields.PortGUID, True))
                ' DirectoryLine is LEFT OUTER JOINed on the button. A missing line leaves
                ' NumberPlanListingGUID NULL, which sends the CASE to the primary number branch.
                sb2.Append(EQUAL & pp.Fn(PortDetail.Fields.GUID, True) & " LEFT OUTER JOIN " & dl.TableName & [ON])
                sb2.Append(sb.Fn(SetButton.Fields.GUID, True) & EQUAL & dl.Fn(DirectoryLine.Fields.SetButtonGUID, True))



                Return sb2.ToString
            End Get
        End Property

        ''' <summary>
        ''' The prefix is the literal ConfiguredSetFeatures rather than ViewName. A qualified name
        ''' is correct only while the view keeps that name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As ConfiguredSetFeatures.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "ConfiguredSetFeatures" & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' Built once on first access, then served from m_DbFields.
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
        ''' Looks a field up by the enum member's name, which is the output name GetFields gave it.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property


        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' name of the view when created in db
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Field definition for a view over the ConfiguredSetDataSync table. Line and port GUID columns
    ''' are replaced by readable values taken from NumberPlanListing and PortDetail.
    ''' </summary>
    Class ConfiguredSetDataSyncView
        Implements IClsDataDefinition, IClsDatabaseView
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags it with SetManagement.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim classProps As MetaSchemaProperties = New MetaSchemaProperties()
            classProps.ActionClass.Add("SetManagement")
            Return classProps
        End Function
        ''' <summary>
        ''' Copies the data sync table's fields in order and substitutes two kinds of column;
        ''' everything else passes through unchanged.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim dataSyncTable As New ConfiguredSetDataSync
            Dim dirLineTable As New DirectoryLine
            Dim numberPlanListingTable As New NumberPlanListing
            Dim setMainTable As New SetMain
            Dim portDetailTable As New PortDetail
            Dim returnFields As New DBFieldCollection

            For Each aDbField As DBField In dataSyncTable.DBFields
                Dim fieldToAdd As DBField = Nothing
                ' overwrite numberplanlisting.directory_number with a name with _cairs on the end if name is numberplantlisting_cairs
                If aDbField.PermName = dirLineTable.Fn(DirectoryLine.Fields.NumberPlanListingGUID) OrElse aDbField.PermName = dirLineTable.Fn(DirectoryLine.Fields.NumberPlanListingGUID) & "_CAIRS" Then
                    Dim fieldName As String
                    ' Only the two names above reach here, so Contains("_CAIRS") tells the
                    ' suffixed copy apart. The suffix is carried to the output name to keep the
                    ' two columns distinct.
                    If aDbField.PermName.Contains("_CAIRS") Then
                        fieldName = numberPlanListingTable.Fn(NumberPlanListing.Fields.Directory_Number) & "_CAIRS"
                    Else
                        fieldName = numberPlanListingTable.Fn(NumberPlanListing.Fields.Directory_Number)
                    End If
                    ' The new field reads NumberPlanListing's Directory_Number column. For the
                    ' suffixed match, its view name is that column name followed by _CAIRS.
                    fieldToAdd = New DBField(numberPlanListingTable.TableName, numberPlanListingTable.Fn(NumberPlanListing.Fields.Directory_Number), fieldName, GetType(String))
                ElseIf aDbField.PermName = setMainTable.Fn(SetMain.Fields.PortGUID) OrElse aDbField.PermName = setMainTable.Fn(SetMain.Fields.PortGUID) & "_CAIRS" Then
                    Dim fieldName As String
                    If aDbField.PermName.Contains("_CAIRS") Then
                        fieldName = portDetailTable.Fn(PortDetail.Fields.Port_Name) & "_CAIRS"
                    Else
                        fieldName = portDetailTable.Fn(PortDetail.Fields.Port_Name)
                    End If
                    ' For example, a match on PortGUID plus _CAIRS yields a PortDetail field whose
                    ' view name is the Port_Name column name followed by _CAIRS.
                    fieldToAdd = New DBField(portDetailTable.TableName, portDetailTable.Fn(PortDetail.Fields.Port_Name), fieldName, GetType(String))
                Else
                    ' Any other field is added as the same DBField object the data sync table
                    ' returned.
                    fieldToAdd = aDbField
                End If
                returnFields.Add(fieldToAdd)
            Next
            Return returnFields

        End Function
    End Class

End Class
End Namespace
