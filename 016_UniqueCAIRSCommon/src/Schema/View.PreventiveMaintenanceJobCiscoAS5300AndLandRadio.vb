' Defines, for several views nested in the partial View class, the list of output columns and the
' SELECT text used to create each view. Each class builds its DBFieldCollection once through
' ViewFields and keeps it in m_DbFields; CreateViewSelectQueryText then turns those fields into a
' SELECT list, appends FROM and adds the joins. The three preventive maintenance views share one
' shape: an inner join ties a device table to its job association table, and left outer joins
' bring in lookup tables. Fn and ViewFieldItem address columns by the names in each class's Fields
' enum, so those enum names must match the aliases registered when the fields are built.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.IRoot
Imports Unique.Cairs.APIBase.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

  Partial Public Class View

    Partial Public Class RelatedOrdersAndTroubles
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Each call returns a new MetaSchemaProperties holding the "WorkOrder" action class, so a
      ''' caller that changes the result does not affect later callers.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        metaProperties.ActionClass.Add("WorkOrder")
        Return metaProperties
      End Function

      ''' <summary>
      ''' Builds the field collection on first access and returns the same cached instance after
      ''' that, so a change made to the returned collection is seen by every later caller in this
      ''' object.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Builds the SELECT list by hand rather than through CreateSelectClause, then joins the
      ''' last-action view to the completed and active work center views on the order GUID.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim woCompActionView As New WorkOrderCompLastActionView
          Dim woComp As New WorkOrderComplete
          Dim woAct As New WorkOrderActiveWorkCenter

          ' Starts False; despite the name, True means at least one column has already been
          ' written, so a comma must come before the next one.
          Dim firstField As Boolean
          Dim dbf As DBField

          ' 1500 is only the starting capacity; the builder grows if the query is longer.
          Dim builder As New System.Text.StringBuilder(1500)
          builder.Append("SELECT ")
          ' For fields a, b and c the loop yields "SELECT a,b,c": no comma before a, and one
          ' before each later field.
          For Each dbf In ViewFields
            If firstField = True Then
              builder.Append(",")
            End If
            builder.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            firstField = True
          Next

          builder.Append(FROM)

          ' Left outer joins keep every last-action row even when no completed or active work
          ' center row matches; those columns then come back null. The trailing flag is True only
          ' on the first join call.
          builder.Append(SQLLeftOuterJoin(woCompActionView.ViewName, woCompActionView.Fn(WorkOrderCompLastActionView.Fields.OrderGUID), woComp.ViewName, woComp.Fn(WorkOrderComplete.Fields.Guid), True))
          builder.Append(SQLLeftOuterJoin(woCompActionView.ViewName, woCompActionView.Fn(WorkOrderCompLastActionView.Fields.OrderGUID), woAct.ViewName, woAct.Fn(WorkOrderActiveWorkCenter.Fields.OrderGUID), False))

          Return builder.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the bare enum member name with no view prefix.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields) As String
        Get
          Return whichField.ToString
        End Get
      End Property

    End Class

    Partial Public Class PreventiveMaintenanceJobCisco
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Each call returns a new MetaSchemaProperties holding the "WorkOrder" action class.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        metaProperties.ActionClass.Add("WorkOrder")
        Return metaProperties
      End Function

      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' The order of the Add calls sets the column order of the view, and the second argument of
      ''' each call is the alias that Fn and ViewFieldItem look up later.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim schema As New PreventiveMaintenanceJobCisco.QuerySchema

        Dim dbFields As New DBFieldCollection

        ' The view's GUID comes from the association row's CiscoGuid; the inner join matches it to
        ' the phone's GUID, so both hold the same value.
        dbFields.Add(schema.schAssoc(PreventiveMaintenanceJobCiscoAssoc.Fields.CiscoGuid), Fields.GUID.ToString)
        dbFields.Add(schema.schAssoc(PreventiveMaintenanceJobCiscoAssoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString)
        dbFields.Add(schema.schSite(Site.Fields.Site), Fields.Site.ToString)
        dbFields.Add(schema.schOrg(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
        dbFields.Add(schema.schSwitch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.CUCM_Miscellaneous_1), Fields.CUCM_Miscellaneous_1.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.CUCM_Miscellaneous_2), Fields.CUCM_Miscellaneous_2.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.CUCM_Miscellaneous_3), Fields.CUCM_Miscellaneous_3.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.CUCM_Miscellaneous_4), Fields.CUCM_Miscellaneous_4.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.CUCM_Miscellaneous_5), Fields.CUCM_Miscellaneous_5.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.Device_Name), Fields.Device_Name.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.Description), Fields.Description.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.Device_Pool), Fields.Device_Pool.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.MAC_Address), Fields.MAC_Address.ToString)
        ' Model and template names come from their own lookup tables, joined through the phone's
        ' model and template GUIDs, and are exposed under the shorter aliases Phone_Model and
        ' Phone_Template.
        dbFields.Add(schema.schPhoneMod(CiscoPhoneModel.Fields.Phone_Model_Name), Fields.Phone_Model.ToString)
        dbFields.Add(schema.schPhoneTemp(CiscoPhoneTemplate.Fields.Phone_Template_Name), Fields.Phone_Template.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.End_User), Fields.End_User.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.IP_Address), Fields.IP_Address.ToString)
        dbFields.Add(schema.schCisco(CiscoPhone.Fields.Publishing), Fields.Publishing.ToString)

        Return dbFields

      End Function

      ''' <summary>
      ''' Assembles SELECT, FROM and the joins into one builder. A fresh QuerySchema here supplies
      ''' the table names and column names that the joins use.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim schema As New PreventiveMaintenanceJobCisco.QuerySchema

          Dim builder As New System.Text.StringBuilder(1024)

          builder.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
          builder.Append(FROM)
          ' The DAOSqlJoin is constructed over the same builder, so its joins and the two
          ' SQLLeftOuterJoin calls below all end up in the text that is returned.
          Dim join As New DAOSqlJoin(builder)
          ' An inner join keeps only phones that have an association row for a preventive
          ' maintenance job; a phone with no such row is left out of the view. The True flag is
          ' passed only on this first join.
          join.AddInnerJoin(schema.schCisco.TableName, schema.schCisco.Fn(CiscoPhone.Fields.GUID), schema.schAssoc.TableName, schema.schAssoc.Fn(PreventiveMaintenanceJobCiscoAssoc.Fields.CiscoGuid), True)
          ' The site, organization and switch joins are left outer, so a phone with a missing or
          ' unmatched reference still appears, with null lookup columns.
          join.AddLeftOuterJoin(schema.schCisco.TableName, schema.schCisco.Fn(CiscoPhone.Fields.SiteGUID), schema.schSite.TableName, schema.schSite.Fn(Site.Fields.GUID))
          join.AddLeftOuterJoin(schema.schCisco.TableName, schema.schCisco.Fn(CiscoPhone.Fields.OrganizationGUID), schema.schOrg.TableName, schema.schOrg.Fn(OrgData.Fields.GUID))
          join.AddLeftOuterJoin(schema.schCisco.TableName, schema.schCisco.Fn(CiscoPhone.Fields.SwitchGUID), schema.schSwitch.TableName, schema.schSwitch.Fn(Switch.Fields.GUID))

          ' These two joins go through SQLLeftOuterJoin, not the join object, and pass False
          ' because they follow earlier joins.
          builder.Append(SQLLeftOuterJoin(schema.schCisco.TableName, schema.schCisco.Fn(CiscoPhone.Fields.PhoneModelGUID), schema.schPhoneMod.TableName, schema.schPhoneMod.Fn(CiscoPhoneModel.Fields.GUID), False))
          builder.Append(SQLLeftOuterJoin(schema.schCisco.TableName, schema.schCisco.Fn(CiscoPhone.Fields.PhoneTemplateGUID), schema.schPhoneTemp.TableName, schema.schPhoneTemp.Fn(CiscoPhoneTemplate.Fields.GUID), False))

          Return builder.ToString
        End Get
      End Property

      ''' <summary>
      ''' Serves as both the table-or-view name and the view name, returning ViewNameShared.
      ''' </summary>
      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Fn(Fields.Site, True) gives "PreventiveMaintenanceJobCisco.Site" and Fn(Fields.Site) gives
      ''' "Site". The prefix is a fixed literal, not the value of ViewName.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "PreventiveMaintenanceJobCisco." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Looks a field up by the enum member's name. This works only because GetFields registered
      ''' each field under Fields.X.ToString. Going through ViewFields makes sure the collection is
      ''' built first.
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
        ''' The member names serve as the view's column aliases, so renaming a member changes the
        ''' column name that GetFields, Fn and ViewFieldItem use.
        ''' </summary>
        Public Enum Fields
            GUID
            PreventiveMaintenanceJobGUID
            Site
            Organization_Name
            Switch_Name
            CUCM_Miscellaneous_1
            CUCM_Miscellaneous_2
            CUCM_Miscellaneous_3
            CUCM_Miscellaneous_4
            CUCM_Miscellaneous_5
            Device_Name
            Description
            Device_Pool
            MAC_Address
            Phone_Model
            Phone_Template
            End_User
            IP_Address
            Publishing
        End Enum
    End Class

    Partial Public Class PreventiveMaintenanceJobAS5300
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Each call returns a new MetaSchemaProperties holding the "WorkOrder" action class.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        metaProperties.ActionClass.Add("WorkOrder")
        Return metaProperties
      End Function

      ''' <summary>
      ''' Builds the field collection once, from GetFields, and then returns the cached instance.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Same pattern as the Cisco view: the order of the Add calls sets the column order, and each
      ''' alias is the matching Fields member name.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim schema As New PreventiveMaintenanceJobAS5300.QuerySchema

        Dim dbFields As New DBFieldCollection

        ' The GUID column is the association's AS5300Guid, which equals the phone's GUID through
        ' the inner join.
        dbFields.Add(schema.schAssoc(PreventiveMaintenanceJobAS5300Assoc.Fields.AS5300Guid), Fields.GUID.ToString)
        dbFields.Add(schema.schAssoc(PreventiveMaintenanceJobAS5300Assoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString)
        dbFields.Add(schema.schSite(Site.Fields.Site), Fields.Site.ToString)
        dbFields.Add(schema.schOrg(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
        dbFields.Add(schema.schSwitch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
        ' The directory number comes from the number plan listing, reached through the phone's
        ' NumberPlanListingGuid left outer join.
        dbFields.Add(schema.schNum(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.Domain), Fields.Domain.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.Type), Fields.Type.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.User_Directory_Number), Fields.User_Directory_Number.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.First_Name), Fields.First_Name.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.Last_Name), Fields.Last_Name.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.EMail_Address), Fields.EMail_Address.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.AS5300_Port), Fields.AS5300_Port.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.AS5300_Call_Pickup_Group), Fields.AS5300_Call_Pickup_Group.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.AS5300_Misc_1), Fields.AS5300_Misc_1.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.AS5300_Misc_2), Fields.AS5300_Misc_2.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.AS5300_Misc_3), Fields.AS5300_Misc_3.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.AS5300_Misc_4), Fields.AS5300_Misc_4.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.AS5300_Misc_5), Fields.AS5300_Misc_5.ToString)
        dbFields.Add(schema.schAS5300(AS5300Phone.Fields.Publishing), Fields.Publishing.ToString)

        Return dbFields

      End Function

      ''' <summary>
      ''' Joins the AS5300 phone to its association row with an inner join, then adds site,
      ''' organization, switch and number plan lookups as left outer joins, all through the join
      ''' object.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim schema As New PreventiveMaintenanceJobAS5300.QuerySchema

          Dim builder As New System.Text.StringBuilder(1024)

          builder.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
          builder.Append(FROM)
          Dim join As New DAOSqlJoin(builder)
          ' Only AS5300 phones linked to a preventive maintenance job survive this inner join;
          ' True is passed on this first join only.
          join.AddInnerJoin(schema.schAS5300.TableName, schema.schAS5300.Fn(AS5300Phone.Fields.GUID), schema.schAssoc.TableName, schema.schAssoc.Fn(PreventiveMaintenanceJobAS5300Assoc.Fields.AS5300Guid), True)
          join.AddLeftOuterJoin(schema.schAS5300.TableName, schema.schAS5300.Fn(AS5300Phone.Fields.SiteGUID), schema.schSite.TableName, schema.schSite.Fn(Site.Fields.GUID))
          join.AddLeftOuterJoin(schema.schAS5300.TableName, schema.schAS5300.Fn(AS5300Phone.Fields.OrganizationGUID), schema.schOrg.TableName, schema.schOrg.Fn(OrgData.Fields.GUID))
          join.AddLeftOuterJoin(schema.schAS5300.TableName, schema.schAS5300.Fn(AS5300Phone.Fields.SwitchGUID), schema.schSwitch.TableName, schema.schSwitch.Fn(Switch.Fields.GUID))
          ' Left outer, so a phone with no number plan listing is kept and its Directory_Number is
          ' null.
          join.AddLeftOuterJoin(schema.schAS5300.TableName, schema.schAS5300.Fn(AS5300Phone.Fields.NumberPlanListingGuid), schema.schNum.TableName, schema.schNum.Fn(NumberPlanListing.Fields.GUID))

          Return builder.ToString
        End Get
      End Property

      ''' <summary>
      ''' Serves as both the table-or-view name and the view name, returning ViewNameShared.
      ''' </summary>
      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Fn(Fields.Domain, True) gives "PreventiveMaintenanceJobAS5300.Domain"; with no flag it
      ''' gives "Domain".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "PreventiveMaintenanceJobAS5300." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Relies on the aliases from GetFields matching the enum names; ViewFields builds the
      ''' collection if needed.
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
        ''' The member names double as the view's column aliases and as the lookup keys for
        ''' ViewFieldItem.
        ''' </summary>
        Public Enum Fields
            GUID
            PreventiveMaintenanceJobGUID
            Site
            Organization_Name
            Switch_Name
            Directory_Number
            Domain
            Type
            User_Directory_Number
            First_Name
            Last_Name
            EMail_Address
            AS5300_Port
            AS5300_Call_Pickup_Group
            AS5300_Misc_1
            AS5300_Misc_2
            AS5300_Misc_3
            AS5300_Misc_4
            AS5300_Misc_5
            Publishing
        End Enum
    End Class

    Partial Public Class PreventiveMaintenanceJobLandRadio
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Unlike the other two device views, this one joins organization, radio type and building,
      ''' with no site or switch lookup. Only the association join is inner, so radios with no job
      ''' link are left out.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim schema As New QuerySchema

          Dim query As New Text.StringBuilder(1024)
          ' Also passes through ViewFields, so the cached collection is built here if no earlier
          ' call did so.
          query.Append(CreateSelectClause(Me.ViewFields, databaseType))
          query.Append(FROM)

          Dim join As New DAOSqlJoin(query)
          ' Joins each land radio to its association row on LandRadioGuid; True is passed only on
          ' this first join.
          join.AddInnerJoin(schema.schRadio.TableName, schema.schRadio.Fn(LandRadio.Fields.GUID), schema.schAssoc.TableName, schema.schAssoc.Fn(PreventiveMaintenanceJobLandRadioAssoc.Fields.LandRadioGuid), True)
          join.AddLeftOuterJoin(schema.schRadio.TableName, schema.schRadio.Fn(LandRadio.Fields.OrganizationGUID), schema.schOrg.TableName, schema.schOrg.Fn(OrgData.Fields.GUID))
          ' The radio type and building lookups are left outer, so a radio missing either one
          ' still appears, with null columns.
          join.AddLeftOuterJoin(schema.schRadio.TableName, schema.schRadio.Fn(LandRadio.Fields.RadioTypeGUID), schema.schType.TableName, schema.schType.Fn(LandRadioType.Fields.GUID))
          join.AddLeftOuterJoin(schema.schRadio.TableName, schema.schRadio.Fn(LandRadio.Fields.BuildingGUID), schema.schBuild.TableName, schema.schBuild.Fn(Building.Fields.GUID))

          Return query.ToString
        End Get
      End Property

      ''' <summary>
      ''' Fn(Fields.X, True) returns "PreventiveMaintenanceJobLandRadio." followed by the member
      ''' name; without the flag it returns just the name.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "PreventiveMaintenanceJobLandRadio." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Builds the fields through GetFields on first access and returns the cached m_DbFields
      ''' after that.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Looks a field up by the enum member's name, so each alias registered for this view must
      ''' match a Fields member name.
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
      ''' Serves as both the table-or-view name and the view name, returning ViewNameShared.
      ''' </summary>
      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

  End Class

End Namespace
