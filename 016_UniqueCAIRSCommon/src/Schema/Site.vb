' Describes the Site table, where each row has a GUID key and a ParentGUID that points at another
' site and so forms a hierarchy. Site_Level ties a site to SiteLevel.Level_Number, and further
' fields reference a resource manager, a commanding officer and a call pricing group and hold
' billing and switch settings. GetFields builds the field list once and DBFields caches it; Fn,
' SQLJoin and the constraint and index builders resolve names through that cache by the Fields
' enum name. CreateForeignKeyConstraints needs the Site and SiteLevel tables in dsNew but links
' the other related tables only when they are present. The shared helpers RelateToSiteGuid and
' GUIDRelationship let other schema classes point their own fields at Site.GUID.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class Site
    Inherits BaseSharedTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' The archiving info states that Site_Level in a site record is matched against Level_Number
    ''' in the SiteLevel table.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        GetMetaProperties = New MetaSchemaProperties
        GetMetaProperties.AlwaysAllowRead = True 'Used for DropDownManagers etc.
        GetMetaProperties.ActionClass.Add(TblName)
        GetMetaProperties.AdditionalInfoForArchiving = New AdditionalArchiveInfo With {.RelatedTable = SiteLevel.TblName, .FieldnameInRelatedTable = SiteLevel.Fields.Level_Number.ToString, .FieldNameInReferencingRecord = Site.Fields.Site_Level.ToString}
    End Function

#Region "Table Name and Fields"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Each of the nineteen Fields members has a DBField of the same name in GetFields; a new
    ''' member needs a matching DBField there before this property or Fn can resolve it.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Builds the list on first read and reuses it afterwards, so GetFields runs once per instance
    ''' unless it is called directly.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.Site, True) gives TableName &amp; "." &amp; the Site column's PermName; without
    ''' the flag it returns only the PermName.
    ''' </summary>
    Public Shadows ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Adds no spacing or quoting: SQLJoin(Fields.Site_Code, " = ", "'abc'") gives
    ''' "&lt;table&gt;.&lt;PermName&gt; = 'abc'".
    ''' </summary>
    Public Shadows Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Replaces m_DbFields with a new collection on every call. The reference fields carry
    ''' relationship objects taken from their target schema classes, which drive how each GUID is
    ''' resolved.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        ' ParentGUID points back into this same table through GUIDRelationship with the caption
        ' "Parent_Site", which is how one site names its overseeing site.
        m_DbFields.Add(New DBField(TableName, Fields.ParentGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.LeaveAlone, GUIDRelationship("Parent_Site"), , , "Identifies the Overseeing Entity to the selected Site."))
        m_DbFields.Add(New DBField(TableName, Fields.Site_Level.ToString, True, GetType(Byte), 0, DbFieldDefault.LeaveAlone, , , , "Provides the Level Number of the Site relative to other sites."))
        m_DbFields.Add(New DBField(TableName, Fields.Site_Code.ToString, False, GetType(String), 3, DbFieldDefault.LeaveAlone, , , , "Provides the Site Code."))
        m_DbFields.Add(New DBField(TableName, Fields.Site.ToString, True, GetType(String), 50, DbFieldDefault.LeaveAlone, , , , "Provides the Site Name."))
        m_DbFields.Add(New DBField(TableName, Fields.ResourceManagerGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.LeaveAlone, ResourceManagerMain.GUIDRelationship("Resource_Manager"), , , "Identifies the resource manager responsible for the billing of calls or other resources from this site."))
        m_DbFields.Add(New DBField(TableName, Fields.Site_Description.ToString, False, GetType(String), 0, DbFieldDefault.LeaveAlone, , , , "Provides the Site Description."))
        m_DbFields.Add(New DBField(TableName, Fields.CommandingOfficerGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.LeaveAlone, CommandingOfficer.GUIDRelationship, , , "Reference to the commanding officer for this site."))
        m_DbFields.Add(New DBField(TableName, Fields.Hide_Site_In_Portal.ToString, True, GetType(Boolean), 0, DbFieldDefault.MakeFalse, , , , "Hide site in Subscriber Portal?"))
        m_DbFields.Add(New DBField(TableName, Fields.Call_Pricing_Group.ToString, False, GetType(Guid), 0, DbFieldDefault.LeaveAlone, UCE_CallPricingGroup.GUIDRelationship, , , "Pricing Group for call pricing"))
        m_DbFields.Add(New DBField(TableName, Fields.Site_911_Prefix.ToString, False, GetType(String), 10, DbFieldDefault.LeaveAlone, , , , "911 Prefix for Site."))

        '2015-09-02: Added Billing_Interval, Round_First_Period, and Round_to_Next_Period,
        '            related to call record information.
        m_DbFields.Add(New DBField(TableName, Fields.Unit_Value.ToString, True, GetType(Int32), 0, DbFieldDefault.MakeDefault, , , , "Call Currency units, ie. 100 cents to 1 dollar. Default = 100"))
        ' Billing_Interval stores a Byte whose choices come from CallBillingInterval through the
        ' dropdown manager passed last: 0 is one-second billing, 1 six-second and 2 per-minute.
        ' Its default is MakeFalse, the same as the rounding flags, and the description gives that
        ' default as 0.
        m_DbFields.Add(New DBField(TableName, Fields.Billing_Interval.ToString, True, GetType(Byte), 0, DbFieldDefault.MakeFalse, , , , "Bill calls according to the interval selected. Default = 0; 0 = 1 second billing, 1 = 6 second billing, 2 = per minute billing.", , DropdownManagerForBillingInterval))
        m_DbFields.Add(New DBField(TableName, Fields.Round_First_Period.ToString, True, GetType(Boolean), 0, DbFieldDefault.MakeFalse, , , , "Round up first minute of call record for billing. Default = False"))
        m_DbFields.Add(New DBField(TableName, Fields.Round_to_Next_Period.ToString, True, GetType(Boolean), 0, DbFieldDefault.MakeFalse, , , , "Round up to next period of call record for billing. Default = False"))

        '2015-11-04 - EWSD REF -- Adding new fields for inventory part
        m_DbFields.Add(New DBField(TableName, Fields.Rax.ToString, False, GetType(Integer), 0, DbFieldDefault.LeaveAlone, , , , "RAX Switch Value associated to site, (EWSD ONLY)"))

        '2015-11-04 - EWSD REF -- Adding new fields for inventory part
        m_DbFields.Add(New DBField(TableName, Fields.Cxgrp.ToString, False, GetType(String), 20, DbFieldDefault.LeaveAlone, , , , "CXGRP Switch Value associated to site, (EWSD ONLY)"))
        m_DbFields.Add(New DBField(TableName, Fields.Holidayset.ToString, False, GetType(String), 50, DbFieldDefault.LeaveAlone, , , , "Holiday set of the site."))
        m_DbFields.Add(New DBField(TableName, Fields.PhysicalEnvironment_GUID.ToString, False, GetType(Guid), , DbFieldDefault.LeaveAlone, , , , "The physical environment of the site."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns the bare member name for element 0 and appends the number otherwise, so
    ''' FnExtra(ExtraFields.Site, 3) gives "Site3". Because the parameter is a Byte, elements run
    ''' from 0 to 255.
    ''' </summary>
    Public ReadOnly Shadows Property FnExtra(ByVal whichExtraField As ExtraFields, ByVal elementNumber As Byte) As String
        Get
            If elementNumber = 0 Then
                Return whichExtraField.ToString
            Else
                Return whichExtraField.ToString & elementNumber
            End If
        End Get
    End Property

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' The self-link from ParentGUID and the SiteLevel link are always made, so dsNew must contain
    ''' the SiteLevel table; the other links depend on Contains checks.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        RelateToSiteGuid(dsNew, TableName, Fn(Fields.ParentGUID))
        Dim localSchemaClass As New SiteLevel
        ' Passes Rule.None where RelateToSiteGuid places DeleteRule and Rule.Cascade where it
        ' places UpdateRule. Updates to Level_Number are therefore set to cascade into Site_Level,
        ' and deletes get no rule.
        ADOMod.CreateForeignKey(dsNew, TableName, localSchemaClass.TableName, Fn(Fields.Site_Level), localSchemaClass.Fn(SiteLevel.Fields.Level_Number), Rule.None, , Rule.Cascade)
        ' A DataSet without these tables still builds. The commanding officer check uses the
        ' literal table name "CommandingOfficer", not a TblName constant.
        If dsNew.Tables.Contains(ResourceManagerMain.TblName) Then ResourceManagerMain.RelateToResourceManagerGuid(dsNew, TableName, Fn(Fields.ResourceManagerGUID))
        If dsNew.Tables.Contains("CommandingOfficer") Then CommandingOfficer.RelateToGuid(dsNew, TableName, Fn(Fields.CommandingOfficerGUID))
        If dsNew.Tables.Contains("UCE_CallPricingGroup") Then
            ' Passes SetNull for both rule arguments, unlike the other links, which keep the
            ' defaults or use Cascade.
            UCE_CallPricingGroup.RelateToGroupGUID(dsNew, TableName, Fn(Fields.Call_Pricing_Group), Rule.SetNull, Rule.SetNull)
        End If
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The site name is unique as well as the GUID, so no two rows in the DataSet table can
        ' share a Site value.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Site))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The indexes are non-unique because many sites can share one parent, resource manager or
        ' commanding officer.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ParentGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ResourceManagerGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CommandingOfficerGUID))
    End Sub

    ''' <summary>
    ''' Shared helper that makes any table's field a foreign key to Site.GUID; a new Site instance
    ''' supplies the table and column names. Both rules default to None unless the caller passes
    ''' others.
    ''' </summary>
    Friend Overloads Shared Sub RelateToSiteGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
        Dim localSchemaClass As Common.Schema.Site
        localSchemaClass = New Common.Schema.Site
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, localSchemaClass.TableName, p_FieldToRelate, localSchemaClass.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    ''' <summary>
    ''' Builds a relationship keyed on Site.GUID that also carries the Site, Site_Level and
    ''' ParentGUID names. A customCaption of Nothing or "" keeps the default caption, since the VB =
    ''' operator treats Nothing as equal to an empty string.
    ''' </summary>
    Friend Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing, Optional ByVal ignoreSiteLimit As Boolean = False) As DBField.SchemaRelationship
        Dim localSchemaClass As New Common.Schema.Site
        Dim mySchemaRel As New DBField.SchemaRelationship(localSchemaClass, Fields.GUID.ToString, {Fields.Site.ToString, Fields.Site_Level.ToString, Fields.ParentGUID.ToString})
        mySchemaRel.IgnoreSiteLimit = ignoreSiteLimit
        If Not customCaption = String.Empty Then mySchemaRel.CustomTranslatedFieldName = customCaption

        Return mySchemaRel
    End Function
#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Site and the overseeing level for a specified Site.  Provides the Site Description, the Site Code, the Level Number and the Site Registration."
        End Get
    End Property

    ''' <summary>
    ''' Member names double as the DBField keys. The attributes supply caption keys, description
    ''' resources, read-only flags, casing (lower for Site_Code, upper for Site) and metadata
    ''' availability.
    ''' </summary>
    Public Enum Fields
        <SuccinctCaption("GUID")>
        <[ReadOnly](True)>
        [GUID]

        ''' <summary> GUID for Resource Manager Parent </summary>
        <SuccinctCaption("CAP_RM_PARENT")>
        <[ReadOnly](True)>
        <DisplayComponents(UseWinGridDropdownClickToLaunchSchemaClass:="Site", CalculateName:="Get_SiteHierarchyName")>
        <Description(SiteUserSpace.Site_Parent_Site_Description)>
        ParentGUID

        ''' <summary> IB Site level for sites </summary>
        <SuccinctCaption("R_SITELEVEL")>
        <Description(SiteUserSpace.Site_Level_Description)>
        <[ReadOnly](True)>
        Site_Level

        ''' <summary> Site code </summary>
        <SuccinctCaption("C_CODE")>
        <AssociatedCaption("SCODE")>
        <Description(SiteUserSpace.Site_Code_Description)>
        <CharacterCasing(CharacterCasingTypes.Lower)>
        Site_Code

        ''' <summary> Site name </summary>
        <SuccinctCaption("C_SITE")>
        <Description(SiteUserSpace.Site_Site_Description)>
        <CharacterCasing(CharacterCasingTypes.Upper)>
        Site

        ''' <summary> Resource Manager Parent Site GUID </summary>
        <SuccinctCaption("Resource_Manager")>
        <Description(SiteUserSpace.Site_Resource_Manager_Description)>
        <AssociatedCaption("Exchange_Office")>
        <AvailableInMetaData(GetAllDescendants:=True)>
        <[ReadOnly](True)>
        ResourceManagerGUID

        ''' <summary> Site Description </summary>
        <SuccinctCaption("C_FULLNAME")>
        <AssociatedCaption("COMMENTS")>
        <Description(SiteUserSpace.Site_Site_Description_Description)>
        <AvailableInMetaData()>
        <[ReadOnly](True)>
        <Size(150)>
        Site_Description

        ''' <summary> Connection to CommandingOfficer Schema GUID </summary>
        <SuccinctCaption("Commanding_Officer")>
        <Description(SiteUserSpace.Site_Commanding_Officer_Description)>
        <AssociatedCaption("Commanding_Officer")>
        <AvailableInMetaData()>
        <[ReadOnly](True)>
        CommandingOfficerGUID

        ''' <summary> Decides if we should hide the site from view in Subscriber Portal </summary>
        <SuccinctCaption("C_VISSITE")>
        <AssociatedCaption("VSIF")>
        <Description(SiteUserSpace.Site_Hide_Site_In_Portal_Description)>
        <DoNotTranslateIntoSQL(True)>
        Hide_Site_In_Portal

        ''' <summary> Call Pricing Group GUID </summary>
        <SuccinctCaption("UCEPRICEGRP")>
        <Description(SiteUserSpace.Site_Call_Pricing_Group_Description)>
        <AssociatedCaption("Call_Pricing_Group")>
        <AvailableInMetaData()>
        <[ReadOnly](True)>
        Call_Pricing_Group

        ''' <summary> 911 Service Code for locations </summary>
        <SuccinctCaption("C_911")>
        <Description(SiteUserSpace.Site_911_Prefix_Description)>
        Site_911_Prefix

        ''' <summary> Unit Value for Call Currency </summary>
        <SuccinctCaption("I_RBCI")>
        <Description(SiteUserSpace.Site_Unit_Value_Description)>
        <CurrenyFormatMask(True)>
        <AvailableInMetaData(False)>
        <[ReadOnly](True)>
        Unit_Value

        ''' <summary> Billing interval for call record information </summary>
        <SuccinctCaption("C_CRCUR")>
        <Description(SiteUserSpace.Site_Billing_Interval_Description)>
        <AvailableInMetaData()>
        <DoNotTranslateIntoSQL(True)>
        <[ReadOnly](True)>
        Billing_Interval

        ''' <summary> Round up first minute of call record for billing </summary>
        <SuccinctCaption("SITERMIN")>
        <Description(SiteUserSpace.Site_Round_First_Period_Description)>
        <DoNotTranslateIntoSQL(True)>
        <[ReadOnly](True)>
        Round_First_Period

        ''' <summary> Round up to next period of call record for billing </summary>
        <SuccinctCaption("SITERNPER")>
        <Description(SiteUserSpace.Site_Round_Next_Period_Description)>
        <DoNotTranslateIntoSQL(True)>
        <[ReadOnly](True)>
        Round_to_Next_Period

        ''' <summary> RAX switch value associated to site card (EWSD Only!) </summary>
        <SuccinctCaption("Rax_Value")>
        <Description(SiteUserSpace.Site_RaxValue_Description)>
        <AvailableInMetaData()>
        <[ReadOnly](True)>
        Rax

        ''' <summary> CxGrp switch value associated to a site card (EWSD Only!) </summary>
        <SuccinctCaption("Cxgrp_Value")>
        <Description(SiteUserSpace.Site_Cxgrp_Value_Description)>
        <AvailableInMetaData()>
        <[ReadOnly](True)>
        Cxgrp
        ''' <summary> Holiday set of the site, listed with the site by the site lists </summary>
        Holidayset
        ''' <summary> Physical environment of the site (a view of the equipment-by-category report groups by it) </summary>
        PhysicalEnvironment_GUID
    End Enum

    ''' <summary> Extra Fields for Site </summary>
    Public Enum ExtraFields
        ''' <summary>
        ''' Site is the only extra field; FnExtra builds numbered names from it.
        ''' </summary>
        Site
    End Enum

    ''' <summary>
    ''' The dropdown entries come from CallBillingInterval, so the Billing_Interval choices follow
    ''' that enum.
    ''' </summary>
    Public Shared Function DropdownManagerForBillingInterval() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(CallBillingInterval))
    End Function

#Region "Extra schema definitions"
    ''' <summary>
    ''' The values follow declaration order (0, 1, 2) and match the Billing_Interval description;
    ''' reordering or inserting members would change what stored bytes mean.
    ''' </summary>
    Public Enum CallBillingInterval
        EveryOneSecondsBilling
        EverySixSecondsBilling
        EveryMinuteBilling
    End Enum

#End Region
End Class
End Namespace
