' Defines database views over call pickup groups and TDM-to-VoIP projects. Most of the nested
' classes build their column list as a DBFieldCollection and generate the SELECT text that creates
' the view from those columns and a chain of joins. Five of them tag themselves with a "Switch"
' action class through GetMetaProperties. Column lists are built lazily: ViewFields fills
' m_DbFields through GetFields on first read, and CreateViewSelectQueryText and ViewFieldItem both
' read that cache. Fn turns a Fields enum member into the view's column alias, optionally prefixed
' with ViewName, and ViewFieldItem looks columns up by that same enum name.
#Region "Option Statements"

Option Explicit On
Option Strict On

#End Region

#Region "Imports Statements"

Imports Unique.Cairs.APIBase
Imports Unique.CUtil
Imports Unique.CoreBase.Root
Imports System.Text
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Cairs.CairsAPI
Imports Unique.Meta.DBSchema
#End Region

Namespace Schema
Partial Public Class View

#Region "class PortalInventoryDSNPhones"

  Partial Public Class PortalInventoryDSNPhones
    Implements IClsDatabaseView
    Implements IClsDataDefinition

    ''' <summary>
    ''' One property serves both interfaces and returns ViewNameShared, so the data-definition name
    ''' and the view-creation name cannot drift apart.
    ''' </summary>
    Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property
  End Class
  
#End Region
#Region "class CallPickupGroupWithSiteAndSwitch"

  Partial Public Class CallPickupGroupWithSiteAndSwitch
    Implements IClsDatabaseView
    Implements IClsDataDefinition


    ''' <summary>
    ''' The function name doubles as the return variable, so new meta properties are returned
    ''' with the Switch action class added.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      ' A fresh MetaSchemaProperties is built on every call, so adding to ActionClass here never
      ' piles up repeated "Switch" entries across calls.
      GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
      GetMetaProperties.ActionClass.Add("Switch")
    End Function


    ''' <summary>
    ''' Builds the SELECT by hand: the column list from ViewFields, then SwitchSiteAssociation
    ''' joined to Site, CallPickUpGroup and Switch. Groups join the association on SwitchGUID, so a
    ''' group appears once per site its switch is associated with. For example, a switch linked to
    ''' two sites gives two rows per pickup group, and a group whose switch has no site association
    ''' gives none.
    ''' </summary>
    ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        ' These table objects are used only to supply table names and column names for the join
        ' text.
        Dim callPickupGroup As New CallPickUpGroup
        Dim switchSiteAssoc As New SwitchSiteAssociation
        Dim site As New Site
        Dim switch As New Switch

        ' Despite its name, FirstField starts False and becomes True once a column has been
        ' written, so a comma goes before every column except the first.
        Dim FirstField As Boolean
        Dim vf As DBField

        ' 1500 is only the builder's starting capacity; a longer query still grows it.
        Dim CreateViewQuery = New Text.StringBuilder(1500)

        CreateViewQuery.Append("SELECT ")
        ' Display the Data fields required for the Report.
        For Each vf In ViewFields
          If FirstField = True Then CreateViewQuery.Append(",")
          ' databaseType only shapes each column expression; the join text below is the same for
          ' every database type.
          CreateViewQuery.Append(vf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          FirstField = True
        Next

        CreateViewQuery.Append(FROM)
        CreateViewQuery.Append(switchSiteAssoc.TableName)
        CreateViewQuery.Append(INNERJOIN)
        CreateViewQuery.Append(site.TableName)
        CreateViewQuery.Append([ON])
        CreateViewQuery.Append(switchSiteAssoc.Fn(SwitchSiteAssociation.Fields.SiteGUID, True))
        CreateViewQuery.Append("=")
        CreateViewQuery.Append(site.Fn(Site.Fields.GUID, True))
        ' All three joins are INNER, so a row needs a matching site, switch association and
        ' switch.
        CreateViewQuery.Append(INNERJOIN)
        CreateViewQuery.Append(callPickupGroup.TableName)
        CreateViewQuery.Append([ON])
        ' CallPickUpGroup is linked through the association's SwitchGUID rather than to Site
        ' directly, which is why one group can repeat under several sites.
        CreateViewQuery.Append(switchSiteAssoc.Fn(SwitchSiteAssociation.Fields.SwitchGUID, True))
        CreateViewQuery.Append("=")
        CreateViewQuery.Append(callPickupGroup.Fn(CallPickUpGroup.Fields.SwitchGUID, True))
        CreateViewQuery.Append(INNERJOIN)
        CreateViewQuery.Append(switch.TableName)
        CreateViewQuery.Append([ON])
        CreateViewQuery.Append(callPickupGroup.Fn(CallPickUpGroup.Fields.SwitchGUID, True))
        CreateViewQuery.Append("=")
        CreateViewQuery.Append(switch.Fn(Switch.Fields.GUID, True))

        Return CreateViewQuery.ToString
      End Get
    End Property

    ''' <summary>
    ''' Returns the enum member's name, which GetFields uses as the column's alias in the view; for
    ''' example, Fields.Call_Pickup_Name gives "Call_Pickup_Name".
    ''' </summary>
    Overloads ReadOnly Property Fn(whichField As View.CallPickupGroupWithSiteAndSwitch.Fields) As String
      Get
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' Builds the column list once and caches it in m_DbFields; later reads by the SELECT builder
    ''' and ViewFieldItem reuse that collection.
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
    ''' Each DBField takes the source table, the source column, the alias in the view (the Fields
    ''' enum name) and the .NET type. GetFields also assigns m_DbFields itself, so calling it
    ''' directly replaces any cached list.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection


      Dim callPickUpGroup As New CallPickUpGroup
      Dim switchSiteAssoc As New SwitchSiteAssociation
      Dim site As New Site
      Dim switch As New Switch

      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(callPickUpGroup.TableName, callPickUpGroup.Fn(CallPickUpGroup.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(switch.TableName, switch.Fn(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(callPickUpGroup.TableName, callPickUpGroup.Fn(CallPickUpGroup.Fields.Call_Pickup_Name), Fields.Call_Pickup_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(callPickUpGroup.TableName, callPickUpGroup.Fn(CallPickUpGroup.Fields.Description), Fields.Description.ToString, GetType(String)))
      m_DbFields.Add(New DBField(site.TableName, site.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String)))

      ' SiteGUID is read from Site.GUID and SwitchGUID from the association row. The inner joins
      ' make both equal the row's site and switch keys.
      m_DbFields.Add(New DBField(site.TableName, site.Fn(Site.Fields.GUID), Fields.SiteGUID.ToString, GetType(String)))
      m_DbFields.Add(New DBField(switchSiteAssoc.TableName, switchSiteAssoc.Fn(SwitchSiteAssociation.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))

      Return m_DbFields
    End Function

    ''' <summary>
    ''' The key is the enum member's name, the same string GetFields uses as the view alias. Reading
    ''' ViewFields first fills the cache when it is empty.
    ''' </summary>
    Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields(whichField.ToString)
      End Get
    End Property
    Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property
      ''' <summary>
      ''' The member names are the view's column aliases, so renaming one changes the alias in the
      ''' generated SQL and the key that ViewFieldItem looks up.
      ''' </summary>
      Public Enum Fields
          GUID
          Switch_Name
          Call_Pickup_Name
          Description
          Site
          SiteGUID
          SwitchGUID
      End Enum
  End Class

#End Region
#Region "ConfiguredSetByCallPickupGroup"

  ''' <summary>
  ''' Compares the Call Pick Up Group from the DB to the intended config field of the member
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class ConfiguredSetByCallPickupGroup
    Implements IClsDatabaseView
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
      GetMetaProperties.ActionClass.Add("Switch")
    End Function

    ''' <summary>
    ''' The QuerySchema members are indexed by each source table's Fields enum, and each result is
    ''' added under this view's alias.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

      Dim schema As New QuerySchema
      Dim dbfields As New DBFieldCollection

      dbfields.Add(schema.SetMain(SetMain.Fields.GUID), Fields.GUID.ToString)
      dbfields.Add(schema.NumberPlanListing(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString)
      dbfields.Add(schema.SetButton(SetButton.Fields.Button_Number), Fields.Button_Number.ToString)
      dbfields.Add(schema.PortDetail(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString)
      dbfields.Add(schema.CallPickUpGroup(CallPickUpGroup.Fields.Call_Pickup_Name), Fields.Call_Pickup_Name.ToString)
      ' The group's Description is exposed as Call_Pickup_Description, so here the view alias
      ' differs from the source column name.
      dbfields.Add(schema.CallPickUpGroup(CallPickUpGroup.Fields.Description), Fields.Call_Pickup_Description.ToString)
      dbfields.Add(schema.Member(CallPickUpGroupMember.Fields.CPU_Options), Fields.CPU_Options.ToString)
      dbfields.Add(schema.Site(Site.Fields.Site), Fields.Site.ToString)
      dbfields.Add(schema.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
      ' SwitchGUID is read from SetMain, so it is filled even when the left outer join finds no
      ' Switch row and Switch_Name is null.
      dbfields.AddWithoutRelationship(schema.SetMain(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
      dbfields.AddWithoutRelationship(schema.SetMain(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString)

      Return dbfields

    End Function

    ''' <summary>
    ''' Starts from SetMain and reaches its buttons, directory lines and number plan entries through
    ''' inner joins, so only sets with a button that carries a directory line appear, with at least
    ''' one row per such line. Switch, port and the pickup member and group are left outer joins, so
    ''' a button in no pickup group still appears, with null Call_Pickup_Name and CPU_Options.
    ''' </summary>
    ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim sbSQL As New StringBuilder(1024)
        Dim schema As New QuerySchema
        sbSQL.Append(CreateSelectClause(ViewFields, databaseType))
        sbSQL.Append(FROM)

        ' j is given the same builder that already holds the SELECT and FROM text and is never
        ' read afterwards, so the join calls must follow the FROM append.
        Dim j As New DAOSqlJoin(sbSQL)
        ' Each join's left-hand table is SetMain or a table joined above it; keep that order when
        ' adding or moving joins.
        j.AddInnerJoin(schema.SetMain.TableName, schema.SetMain.Fn(SetMain.Fields.GUID), schema.SetButton.TableName, schema.SetButton.Fn(SetButton.Fields.SetGUID), True)
        j.AddInnerJoin(schema.SetButton.TableName, schema.SetButton.Fn(SetButton.Fields.GUID), schema.DirectoryLine.TableName, schema.DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID))
        j.AddInnerJoin(schema.DirectoryLine.TableName, schema.DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), schema.NumberPlanListing.TableName, schema.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID))

        ' Site is an inner join, so a set whose SiteGUID matches no site drops out of the view.
        j.AddInnerJoin(schema.SetMain.TableName, schema.SetMain.Fn(SetMain.Fields.SiteGUID), schema.Site.TableName, schema.Site.Fn(Site.Fields.GUID))
        j.AddLeftOuterJoin(schema.SetMain.TableName, schema.SetMain.Fn(SetMain.Fields.SwitchGUID), schema.Switch.TableName, schema.Switch.Fn(Switch.Fields.GUID))
        j.AddLeftOuterJoin(schema.SetMain.TableName, schema.SetMain.Fn(SetMain.Fields.PortGUID), schema.PortDetail.TableName, schema.PortDetail.Fn(PortDetail.Fields.GUID))

        ' The member attaches to the button and the group to the member. Both joins are outer, so
        ' a missing membership leaves the group columns null instead of removing the button's row.
        j.AddLeftOuterJoin(schema.SetButton.TableName, schema.SetButton.Fn(SetButton.Fields.GUID), schema.Member.TableName, schema.Member.Fn(CallPickUpGroupMember.Fields.SetButtonGUID))
        j.AddLeftOuterJoin(schema.Member.TableName, schema.Member.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID), schema.CallPickUpGroup.TableName, schema.CallPickUpGroup.Fn(CallPickUpGroup.Fields.GUID))

        Return sbSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' Returns the alias, or with includeViewName the view name, a dot and the alias; for example,
    ''' Fields.Site with True gives ViewName &amp; ".Site".
    ''' </summary>
    Overloads ReadOnly Property Fn(whichField As ConfiguredSetByCallPickupGroup.Fields, Optional includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return ViewName & "." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property

    ''' <summary>
    ''' Same lazy cache as the other views: GetFields runs only while m_DbFields is Nothing.
    ''' </summary>
    Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields(whichField.ToString)
      End Get
    End Property


    Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

      ''' <summary>
      ''' These names are the view's aliases and the keys that ViewFieldItem and Fn use.
      ''' </summary>
      Public Enum Fields
          GUID
          Directory_Number
          Button_Number
          Port_Name
          Call_Pickup_Name
          Call_Pickup_Description
          CPU_Options
          Site
          Switch_Name
          SiteGUID
          SwitchGUID
      End Enum
  End Class
#End Region
#Region "CallPickupGroupMemberDetail"

  Partial Public Class CallPickupGroupMemberDetail
    Implements IClsDatabaseView
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
      GetMetaProperties.ActionClass.Add("Switch")
    End Function


    ''' <summary>
    ''' Uses the same columns as ConfiguredSetByCallPickupGroup, but GUID here is the pickup group's
    ''' key rather than the set's.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

      Dim schema As New QuerySchema
      Dim dbfields As New DBFieldCollection

      dbfields.Add(schema.CallPickUpGroup(CallPickUpGroup.Fields.GUID), Fields.GUID.ToString)
      dbfields.Add(schema.CallPickUpGroup(CallPickUpGroup.Fields.Call_Pickup_Name), Fields.Call_Pickup_Name.ToString)
      dbfields.Add(schema.CallPickUpGroup(CallPickUpGroup.Fields.Description), Fields.Call_Pickup_Description.ToString)
      dbfields.Add(schema.NumberPlanListing(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString)
      dbfields.Add(schema.SetButton(SetButton.Fields.Button_Number), Fields.Button_Number.ToString)
      dbfields.Add(schema.PortDetail(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString)

      dbfields.Add(schema.Member(CallPickUpGroupMember.Fields.CPU_Options), Fields.CPU_Options.ToString)
      dbfields.Add(schema.Site(Site.Fields.Site), Fields.Site.ToString)
      dbfields.Add(schema.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)

      ' SiteGUID comes from the outer-joined SetMain, so it is null for a group without members.
      ' SwitchGUID comes from the group itself, which the inner join ties to an existing switch.
      dbfields.AddWithoutRelationship(schema.SetMain(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
      dbfields.AddWithoutRelationship(schema.CallPickUpGroup(CallPickUpGroup.Fields.SwitchGUID), Fields.SwitchGUID.ToString)

      Return dbfields

    End Function

    ''' <summary>
    ''' Starts from CallPickUpGroup, which is inner-joined only to Switch; everything else is a left
    ''' outer join. Every group whose switch exists therefore appears at least once even with no
    ''' members, and a group with three member buttons gives at least three rows.
    ''' </summary>
    ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim sbSQL As New StringBuilder(1024)
        Dim schema As New QuerySchema
        sbSQL.Append(CreateSelectClause(ViewFields, databaseType))
        sbSQL.Append(FROM)

        Dim j As New DAOSqlJoin(sbSQL)
        ' This is the only inner join in the chain; a group whose SwitchGUID matches no switch is
        ' left out entirely.
        j.AddInnerJoin(schema.CallPickUpGroup.TableName, schema.CallPickUpGroup.Fn(CallPickUpGroup.Fields.SwitchGUID), schema.Switch.TableName, schema.Switch.Fn(Switch.Fields.GUID), True)
        j.AddLeftOuterJoin(schema.CallPickUpGroup.TableName, schema.CallPickUpGroup.Fn(CallPickUpGroup.Fields.GUID), schema.Member.TableName, schema.Member.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID))
        j.AddLeftOuterJoin(schema.Member.TableName, schema.Member.Fn(CallPickUpGroupMember.Fields.SetButtonGUID), schema.SetButton.TableName, schema.SetButton.Fn(SetButton.Fields.GUID))
        j.AddLeftOuterJoin(schema.SetButton.TableName, schema.SetButton.Fn(SetButton.Fields.GUID), schema.DirectoryLine.TableName, schema.DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID))
        j.AddLeftOuterJoin(schema.DirectoryLine.TableName, schema.DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), schema.NumberPlanListing.TableName, schema.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID))
        ' SetMain is reached through the button's SetGUID, and Site and PortDetail only through
        ' SetMain, so all three are null whenever the member, button or set row is missing.
        j.AddLeftOuterJoin(schema.SetButton.TableName, schema.SetButton.Fn(SetButton.Fields.SetGUID), schema.SetMain.TableName, schema.SetMain.Fn(SetMain.Fields.GUID))

        j.AddLeftOuterJoin(schema.SetMain.TableName, schema.SetMain.Fn(SetMain.Fields.SiteGUID), schema.Site.TableName, schema.Site.Fn(Site.Fields.GUID))
        j.AddLeftOuterJoin(schema.SetMain.TableName, schema.SetMain.Fn(SetMain.Fields.PortGUID), schema.PortDetail.TableName, schema.PortDetail.Fn(PortDetail.Fields.GUID))

        Return sbSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' With includeViewName the alias is prefixed with ViewName and a dot; otherwise only the enum
    ''' name is returned.
    ''' </summary>
    Overloads ReadOnly Property Fn(whichField As CallPickupGroupMemberDetail.Fields, Optional includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return ViewName & "." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property

    Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields(whichField.ToString)
      End Get
    End Property


    Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property


      Public Enum Fields
          GUID
          Call_Pickup_Name
          Call_Pickup_Description
          Directory_Number
          Button_Number
          Port_Name
          CPU_Options
          Site
          Switch_Name
          SiteGUID
          SwitchGUID
      End Enum
  End Class
#End Region
#Region "TdmToVoipProjectToSwitch"

  Partial Public Class TdmToVoipProjectToSwitch
    Implements IClsDatabaseView
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
      GetMetaProperties.ActionClass.Add("Switch")
    End Function


    ''' <summary>
    ''' Declared Default, so an instance can be indexed directly; for example,
    ''' view(Fields.Project_Name) gives "Project_Name".
    ''' </summary>
    Default Overloads ReadOnly Property Fn(whichField As Fields) As String
      Get
        Return whichField.ToString
      End Get
    End Property


    ''' <summary>
    ''' The key is the enum name, which matches the view aliases that GetFields assigns.
    ''' </summary>
    Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Joins TDMToVoipProjectMain to TDMToVoipAssociationMain on the project's
    ''' Association_Set_for_New. A JOIN with no qualifier is an inner join, so projects with no
    ''' matching new-association row are left out, and Association_Set_for_Existing plays no part in
    ''' the join.
    ''' </summary>
    ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        ' These instances are used only for their table names and column names in the FROM text.
        Dim schemaPrincipal As New TDMToVoipProjectMain
        Dim schemaSecondary As New TDMToVoipAssociationMain
        Dim sbMainQuery = New Text.StringBuilder(1500)

        'create main query
        sbMainQuery.Append("SELECT ")
        ' The flag turns True after the first column, so every later column is preceded by a
        ' comma.
        Dim firstfield As Boolean = False

        'select for text values
        For Each vf In ViewFields
          If firstfield Then sbMainQuery.Append(",")
          sbMainQuery.Append(vf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          firstfield = True
        Next
        ' Placeholders 0 and 1 are the two table names, and 2 and 3 are the columns compared in
        ' the ON clause.
        sbMainQuery.Append(String.Format(" FROM {0} JOIN {1} on {2} = {3}", {schemaPrincipal.TableName, schemaSecondary.TableName, _
                                                                             schemaPrincipal.Fn(TDMToVoipProjectMain.Fields.Association_Set_for_New, True), _
                                                                             schemaSecondary.Fn(TDMToVoipAssociationMain.Fields.GUID, True)}))
        Return sbMainQuery.ToString
      End Get
    End Property


    Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' The filter pairs the view's From_SwitchGuid and To_SwitchGuid names with the association
    ''' table's columns of the same names and combines them with And. That single filter object is
    ''' then passed to both association-set columns, which relate to TDMToVoipAssociationMain under
    ''' their own aliases.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

      'filter for the from and to switch
      Dim fields As New List(Of DBField.FilterField)
      ' Me.Fn goes through the Default property, so EditFieldName is the plain enum name without
      ' the view prefix.
      fields.Add(New DBField.FilterField With {.EditFieldName = Me.Fn(View.TdmToVoipProjectToSwitch.Fields.From_SwitchGuid), .DropdownFieldName = TDMToVoipAssociationMain.Fields.From_SwitchGuid.ToString})
      fields.Add(New DBField.FilterField With {.EditFieldName = Me.Fn(View.TdmToVoipProjectToSwitch.Fields.To_SwitchGuid), .DropdownFieldName = TDMToVoipAssociationMain.Fields.To_SwitchGuid.ToString})
      Dim filters As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.And, fields)

      m_DbFields = New DBFieldCollection
      ' Source tables are written here as literal strings, unlike the TableName values used for
      ' the join in CreateViewSelectQueryText.
      m_DbFields.Add(New DBField("TDMToVoipProjectMain", TDMToVoipProjectMain.Fields.GUID.ToString, View.TdmToVoipProjectToSwitch.Fields.GUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField("TDMToVoipProjectMain", TDMToVoipProjectMain.Fields.Project_Name.ToString, View.TdmToVoipProjectToSwitch.Fields.Project_Name.ToString, GetType(String)))
      ' Each switch column relates to Switch with its own caption and dropdown type, and
      ' VisibleControlField is set on it; the from side uses TdmSwitchDropdown and the to side
      ' uses VoipSwitchDropdown.
      m_DbFields.Add(New DBField("TDMToVoipAssociationMain", TDMToVoipAssociationMain.Fields.From_SwitchGuid.ToString, View.TdmToVoipProjectToSwitch.Fields.From_SwitchGuid.ToString, GetType(Guid),
                                 Switch.GUIDRelationship("Switch Converting From"), Nothing, New Customization.TdmSwitchDropdown) With {.VisibleControlField = True})
      m_DbFields.Add(New DBField("TDMToVoipAssociationMain", TDMToVoipAssociationMain.Fields.To_SwitchGuid.ToString, View.TdmToVoipProjectToSwitch.Fields.To_SwitchGuid.ToString, GetType(Guid),
                                 Switch.GUIDRelationship("Switch Converting To"), Nothing, New Customization.VoipSwitchDropdown) With {.VisibleControlField = True})

      'association set for new
      m_DbFields.Add(New DBField("TDMToVoipProjectMain", TDMToVoipProjectMain.Fields.Association_Set_for_New.ToString, View.TdmToVoipProjectToSwitch.Fields.Association_Set_For_New.ToString,
                                 GetType(Guid), TDMToVoipAssociationMain.GUIDRelationship(View.TdmToVoipProjectToSwitch.Fields.Association_Set_For_New.ToString), Nothing, p_schemaRelationshipFilter:=filters))
      'association set for existing
      m_DbFields.Add(New DBField("TDMToVoipProjectMain", TDMToVoipProjectMain.Fields.Association_Set_for_Existing.ToString, View.TdmToVoipProjectToSwitch.Fields.Association_Set_For_Existing.ToString,
                                 GetType(Guid), TDMToVoipAssociationMain.GUIDRelationship(View.TdmToVoipProjectToSwitch.Fields.Association_Set_For_Existing.ToString), Nothing, p_schemaRelationshipFilter:=filters))
      Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns ViewNameShared for both interfaces, as the other views do.
    ''' </summary>
    Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

  End Class

#End Region
#Region "TdmToVoipProjectItemsAllData"

  ''' <summary>
  ''' Data for Tdm to Voip project datawindow old style all projects
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class TdmToVoipProjectItemsAllData
    Implements IClsDatabaseView
    Implements IClsDataDefinition

    ''' <summary>
    ''' Returns a new properties object with "Switch" added to ActionClass, built the same way as in
    ''' the other views.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
      GetMetaProperties.ActionClass.Add("Switch")
    End Function

  End Class

#End Region

End Class
End Namespace
