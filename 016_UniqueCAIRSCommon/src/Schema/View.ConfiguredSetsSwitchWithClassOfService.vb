' Defines the ConfiguredSetDeviceProperties view, which returns configured sets joined to the
' directory line on their primary button. GetFields first adds SetMain columns that need special
' handling, mainly relationships constrained by site, switch or both through
' SchemaRelationshipFilter objects that name other columns of this view. It then copies every
' remaining SetMain column. ViewFields caches the result in m_DbFields, and
' CreateViewSelectQueryText selects those fields over joins of SetMain, PrimaryBtnNumberOnConfSet,
' SetButton and DirectoryLine. The Fn properties give column names, which equal enum member names,
' with or without the view prefix.
#Region "Imports"

Imports Unique.Utilities
Imports Unique.Meta

#End Region

Namespace Schema
Partial Public Class View
    Partial Public Class ConfiguredSetDeviceProperties
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        Public Sub New()
        End Sub

#Region "Metadata"

        ''' <summary>
        ''' Tags the view with the "SetManagement" action class, building a new MetaSchemaProperties
        ''' on each call.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim p As New DBSchema.MetaSchemaProperties
            p.ActionClass.Add("SetManagement")
            Return p
        End Function

#End Region

#Region "Methods"

        Private Function GetFields() As DBFieldCollection
            ' m_DbFields is assigned before any field is added because the loop at the end reads
            ' ViewFields. With the field already set, that getter returns this partly built
            ' collection instead of calling GetFields again.
            m_DbFields = New DBFieldCollection
            Dim setMainTable As New SetMain
            Dim dirLineTable As New DirectoryLine
            ' FnPrimaryTable without the prefix returns only the SetMain.Fields member name, so
            ' each explicit column keeps its SetMain name in the view.
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.GUID, False), FnPrimaryTable(SetMain.Fields.GUID, False), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SiteGUID, False), FnPrimaryTable(SetMain.Fields.SiteGUID, False), GetType(Guid), Site.GUIDRelationship(Nothing, False), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            ' The filter names this view's SiteGUID column by its view name, so that name must
            ' stay in step with the SiteGUID field above. It is attached to the switch and
            ' subscriber fields.
            Dim siteFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Equal, New String() {FnPrimaryTable(SetMain.Fields.SiteGUID, False)})
            ' SwitchGUID relates to the SwitchListBySite view rather than a switch table, and it
            ' carries the site filter.
            Dim switchField As New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SwitchGUID, False), FnPrimaryTable(SetMain.Fields.SwitchGUID, False), GetType(Guid), View.SwitchListBySite.GUIDRelationship(Nothing), DBField.SqlAggregateType.None, Nothing, False, siteFilter, Nothing)
            m_DbFields.Add(switchField)
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.OrganizationGUID, False), FnPrimaryTable(SetMain.Fields.OrganizationGUID, False), GetType(Guid), OrgData.GUIDRelationship("Organization"), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SubscriberGUID, False), FnPrimaryTable(SetMain.Fields.SubscriberGUID, False), GetType(Guid), SubscriberMain.GUIDRelationshipSubscriberTable(), DBField.SqlAggregateType.None, Nothing, False, siteFilter, Nothing))
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.TCOGuid, False), FnPrimaryTable(SetMain.Fields.TCOGuid, False), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            ' Added through an overload that takes SetMain's existing DBField plus a view name,
            ' instead of a DBField built from its parts.
            m_DbFields.Add(setMainTable(SetMain.Fields.Primary_Number_Button), FnPrimaryTable(SetMain.Fields.Primary_Number_Button, False), DBField.SqlAggregateType.None, Nothing, Nothing)
            ' switchFilter names the SwitchGUID column and is attached to set template, set type
            ' and feature key map. siteSwitchFilter names both SiteGUID and SwitchGUID and is
            ' attached to primary number and port.
            Dim switchFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Equal, New String() {FnPrimaryTable(SetMain.Fields.SwitchGUID, False)})
            Dim setTemplateField As New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SetTemplateGUID, False), FnPrimaryTable(SetMain.Fields.SetTemplateGUID, False), GetType(Guid), SetTemplate.GUIDRelationShip(), DBField.SqlAggregateType.None, Nothing, False, switchFilter, Nothing)
            m_DbFields.Add(setTemplateField)
            Dim setTypeField As New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SetTypeGUID, False), FnPrimaryTable(SetMain.Fields.SetTypeGUID, False), GetType(Guid), View.SetTypeBySwitchGUID.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, switchFilter, Nothing)
            m_DbFields.Add(setTypeField)
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.Set_Name_In_Switch, False), FnPrimaryTable(SetMain.Fields.Set_Name_In_Switch, False), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            Dim siteSwitchFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Equal, New String() {FnPrimaryTable(SetMain.Fields.SiteGUID, False), FnPrimaryTable(SetMain.Fields.SwitchGUID, False)})
            Dim featureKeyMapField As New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.FeatureKeyMapGUID, False), FnPrimaryTable(SetMain.Fields.FeatureKeyMapGUID, False), GetType(Guid), View.FeatureKeyMapBySwitch.GUIDRelationShip(), DBField.SqlAggregateType.None, Nothing, False, switchFilter, Nothing)
            m_DbFields.Add(featureKeyMapField)
            ' The Primary_Number column is DirectoryLine.NumberPlanListingGUID typed as Guid,
            ' related through DirectoryNumberBySwitchAndSite, so it holds a listing GUID rather
            ' than a number string. Its name comes from AdditionalFields.
            Dim primaryNumberField As New DBField(dirLineTable.TableName, dirLineTable.Fn(DirectoryLine.Fields.NumberPlanListingGUID, False), FnAdditionalFields(AdditionalFields.Primary_Number, False), GetType(Guid), View.DirectoryNumberBySwitchAndSite.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, siteSwitchFilter, Nothing)
            m_DbFields.Add(primaryNumberField)
            Dim portField As New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.PortGUID, False), FnPrimaryTable(SetMain.Fields.PortGUID, False), GetType(Guid), View.PortBySiteAndSwitch.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, siteSwitchFilter, Nothing)
            m_DbFields.Add(portField)
            ' Each SetMain column for which ViewFields.Contains(PermName) is false is copied with
            ' its type, relationship, aggregate, dropdown settings, filter and insert key. For
            ' example, Set_Name_In_Switch is skipped here when its PermName matches the name added
            ' above, while a SetMain column not listed above is appended under its PermName.
            For Each tableField As DBField In setMainTable.DBFields
                If Not ViewFields.Contains(tableField.PermName) Then m_DbFields.Add(New DBField(setMainTable.TableName, tableField.PermName, tableField.PermName, tableField.DataType, tableField.Relationship, tableField.SqlAggregateTypeValue, tableField.DropdownManager, tableField.CustomDropDown, tableField.SchemaRelateFilter, tableField.InsertActionKey))
            Next
            Return m_DbFields
        End Function

#End Region

#Region "Properties"

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New System.Text.StringBuilder(1024)
                ' The select list is built from ViewFields. Every column GetFields adds comes from
                ' SetMain or DirectoryLine, both of which the joins below provide.
                sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                sb.Append(FROM)
                Dim setMainTable As New SetMain
                Dim dirLineTable As New DirectoryLine
                Dim primaryButtonView As New View.PrimaryBtnNumberOnConfSet
                Dim setButtonTable As New SetButton
                ' The inner joins keep only sets that have a PrimaryBtnNumberOnConfSet row, a
                ' matching button and a directory line on that button.
                sb.Append(setMainTable.TableName & INNERJOIN & primaryButtonView.ViewName & [ON])
                sb.Append(setMainTable.Fn(SetMain.Fields.GUID, True) & EQUAL & primaryButtonView.Fn(View.PrimaryBtnNumberOnConfSet.Fields.SetGUID, True))
                ' SetButton is matched on both Button_Number and SetGUID. Without the SetGUID
                ' condition, the number alone would also match same-numbered buttons on other
                ' sets.
                sb.Append(INNERJOIN & setButtonTable.TableName & [ON] & primaryButtonView.Fn(View.PrimaryBtnNumberOnConfSet.Fields.Button_Number, True))
                sb.Append(EQUAL & setButtonTable.Fn(SetButton.Fields.Button_Number, True) & [AND])
                sb.Append(primaryButtonView.Fn(View.PrimaryBtnNumberOnConfSet.Fields.SetGUID, True) & EQUAL & setButtonTable.Fn(SetButton.Fields.SetGUID, True))
                ' DirectoryLine is reached through the primary button and supplies the
                ' Primary_Number column.
                sb.Append(INNERJOIN & dirLineTable.TableName & [ON] & setButtonTable.Fn(SetButton.Fields.GUID, True) & EQUAL)
                sb.Append(dirLineTable.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the SetMain.Fields member name, optionally prefixed with the literal
        ''' "ConfiguredSetDeviceProperties.". For example, FnPrimaryTable(SetMain.Fields.PortGUID,
        ''' True) gives "ConfiguredSetDeviceProperties.PortGUID".
        ''' </summary>
        Public ReadOnly Property FnPrimaryTable(ByVal whichField As SetMain.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "ConfiguredSetDeviceProperties." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Applies the same naming rule to AdditionalFields members, which name columns not taken
        ''' from SetMain, such as Primary_Number.
        ''' </summary>
        Public ReadOnly Property FnAdditionalFields(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "ConfiguredSetDeviceProperties." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built on first read and kept in m_DbFields. GetFields relies on this field being
                ' set early so that its own read of ViewFields does not rebuild the collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItemPrimaryTable(ByVal whichField As SetMain.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' Lookup is by SetMain.Fields member name. This finds the explicit columns and any
                ' copied column whose PermName equals that name.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

#End Region

    End Class
End Class
End Namespace
