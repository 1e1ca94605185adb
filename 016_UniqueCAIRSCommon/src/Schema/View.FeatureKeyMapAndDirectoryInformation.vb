' Defines the column lists for several database views over the switch-feature, set, directory-line
' and number-plan tables, and for four of them the SQL SELECT text as well. Each class builds a
' DBFieldCollection on first access to ViewFields, caches it in m_DbFields, and exposes the same
' collection through both DataFields and ViewFields. Each CreateViewSelectQueryText walks
' ViewFields to write the select list. It then appends FROM, JOIN and WHERE clauses assembled from
' the shared keyword constants, and from table names and qualified column names obtained through
' each table class's TableName and Fn(..., True). The order of ViewFields is the order of the
' SELECT columns, so changing GetFields changes the shape of the view.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Meta
Imports Unique.Cairs.APIBase
Namespace Schema
Partial Public Class View
#Region "FkmFeatureManufacturer View"
    Partial Public Class FkmFeatureManufacturer
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each member's ToString is passed to DBField as the view-side column name in GetFields,
        ''' so renaming a member renames the column the view exposes.
        ''' </summary>
        Public Enum Fields
            Switch_Type
            Feature_GUID
            Manufacturer_Feature_Name
            Category
            Feature_Name
            GUID
            ManufacturerName
            Feature_Category
            FeatureParameterPrefix
        End Enum

        ''' <summary>
        ''' Builds the alias map from source columns to view columns. Most come from
        ''' SwitchFeatureCode, and Feature_Name comes from SwitchFeature, so any query over these
        ''' fields must join both tables. The collection is stored in m_DbFields as well as
        ''' returned, so ViewFields keeps this same instance.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Switch_Type.ToString, Fields.Switch_Type.ToString, GetType(Short)))
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Feature_GUID.ToString, Fields.Feature_GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("SwitchFeature", SwitchFeature.Fields.Feature_Name.ToString, Fields.Feature_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.GUID.ToString, Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Manufacturer_Feature_Name.ToString, Fields.Manufacturer_Feature_Name.ToString, GetType(String)))
            ' The view column Category is filled from SwitchFeatureCode's Feature_Category column
            ' and typed as Byte.
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Feature_Category.ToString, Fields.Category.ToString, GetType(Byte)))
            ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.FeatureParameterPrefix.ToString, GetType(String)))
            Return m_DbFields
        End Function


        ''' <summary>
        ''' The collection is built lazily by GetFields on the first read and reused afterwards. One
        ''' property serves both the IClsDataDefinition.DataFields and IClsDatabaseView.ViewFields
        ''' contracts, so both see the same collection.
        ''' </summary>
        ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Instance access to the shared view name, so code holding an instance and code using the
        ''' shared member get the same string.
        ''' </summary>
        ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class
#End Region
    Partial Public Class ConfiguredSetFeatureButtons
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Tags the view with the "Switch" action class. A new MetaSchemaProperties is created on
        ''' every call, so one caller adding entries does not affect another caller's result.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function

        ''' <summary>
        ''' Creates the view sql text for the database type specified
        ''' </summary>
        ''' <param name="databaseType">db Type to create view for.</param>
        ''' <returns>Sql Query definition</returns>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Starts from the complete ConfiguredSetButtonDetails query and only appends a
                ' filter. The appended text opens with the WHERE constant, so the base query must
                ' not already end in a WHERE clause, or the combined SQL would hold two.
                Dim ctrl As New View.ConfiguredSetButtonDetails
                Dim strSql As String
                strSql = ctrl.CreateViewSelectQueryText(databaseType)
                ' Keeps rows whose set has a feature key map and whose button is linked to no
                ' number-plan listing, call pickup group or intercom group. The column names are
                ' unqualified, so each must be unambiguous across the tables joined by the base
                ' query.
                strSql &= WHERE & SetMain.Fields.FeatureKeyMapGUID.ToString & " IS NOT NULL"
                strSql &= [AND] & DirectoryLine.Fields.NumberPlanListingGUID.ToString & " IS NULL"
                strSql &= [AND] & CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString & " IS NULL"
                strSql &= [AND] & IntercomGroupMember.Fields.IntercomGroupGUID.ToString & " IS NULL"
                Return strSql
            End Get
        End Property


        ''' <summary>
        ''' The column list is whatever ConfiguredSetButtonDetails.ViewFields returns, so these
        ''' columns line up with the SELECT list of the base query reused above.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            Dim ctrl As New View.ConfiguredSetButtonDetails
            m_DbFields = ctrl.ViewFields
            Return m_DbFields
        End Function


        ''' <summary>
        ''' Filled once from GetFields and then reused. It backs both interface members, like the
        ''' other views here.
        ''' </summary>
        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the shared view name, so instance and shared callers agree.
        ''' </summary>
        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

#Region "FeatureKeyMapBySwitch View"
    Partial Public Class FeatureKeyMapBySwitch
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The members are both the view's column aliases and the keys used by Fn and
        ''' ViewFieldItem. RelatedSwitchGUID is emitted through a CASE expression rather than copied
        ''' straight from FeatureKeyMap.
        ''' </summary>
        Public Enum Fields
            ''' <summary>FeatureKeyMap.GUID</summary>
            GUID ' = FeatureKeyMap
            ''' <summary>FeatureKeyMap.Feature_Key_Map</summary>
            Feature_Key_Map ' = FeatureKeyMap
            ''' <summary>FeatureKeyMap.Switch_Type</summary>
            Switch_Type ' = FeatureKeyMap
            ''' <summary>FeatureKeyMap.RelatedSwitchGUID AS FeatureKeyMapBySwitch.RelatedSwitchGUID text:ALIAS</summary>
            RelatedSwitchGUID
        End Enum

        ''' <summary>
        ''' Marks this view with the "Switch" action class, on a fresh properties object each call.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function

        ''' <summary>
        ''' Gets the database schema fields
        ''' </summary>        
        Private Function GetFields() As DBFieldCollection
            ' Every column keeps its FeatureKeyMap source and is aliased through the unqualified
            ' Fn. Switch_Type is typed Int32 here, and RelatedSwitchGUID is listed last.
            Dim FKM As New FeatureKeyMap
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(FKM.TableName, FKM.Fn(FeatureKeyMap.Fields.GUID), Fn(Fields.GUID), GetType(Guid)))
            m_DbFields.Add(New DBField(FKM.TableName, FKM.Fn(FeatureKeyMap.Fields.Feature_Key_Map), Fn(Fields.Feature_Key_Map), GetType(String)))
            m_DbFields.Add(New DBField(FKM.TableName, FKM.Fn(FeatureKeyMap.Fields.Switch_Type), Fn(Fields.Switch_Type), GetType(Int32)))
            m_DbFields.Add(New DBField(FKM.TableName, FKM.Fn(FeatureKeyMap.Fields.RelatedSwitchGUID), Fn(Fields.RelatedSwitchGUID), GetType(Guid)))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Creates the view sql text for the database type specified
        ''' </summary>
        ''' <param name="databaseType">db Type to create view for.</param>
        ''' <returns>Sql Query definition</returns>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim fComma As Boolean ' first time try is true, then a comma will be added on each subsequent loop
                Dim strSql As New System.Text.StringBuilder(1500)
                strSql.Append("SELECT ")
                ' Writes each column as "source AS alias" for the target database type, separated
                ' by commas. fComma starts False, so no comma comes before the first column.
                For Each dbField As DBField In ViewFields
                    If dbField.PermName = Fn(Fields.RelatedSwitchGUID) Then
                        'skip this field it will show up twice so we will include it after the CASE statement below
                    Else
                        If fComma Then strSql.Append(",")
                        strSql.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        fComma = True
                    End If
                Next
                Dim FKM As New FeatureKeyMap
                Dim Switch As New Switch
                ' Takes the map's own RelatedSwitchGUID when it is set; otherwise it takes the
                ' GUID of the switch found by Switch_Type. Example: a map with a null
                ' RelatedSwitchGUID and Switch_Type 3, with switches A and B of type 3, gives two
                ' rows whose RelatedSwitchGUID values are A and B.
                strSql.Append(", CASE WHEN " & FKM.Fn(FeatureKeyMap.Fields.RelatedSwitchGUID, True) & " IS NULL" &
                              " THEN " & Switch.Fn(Switch.Fields.GUID, True))
                strSql.Append(" ELSE " & FKM.Fn(FeatureKeyMap.Fields.RelatedSwitchGUID, True) & " END AS " _
                              & Fn(Fields.RelatedSwitchGUID))

                ' A LEFT OUTER JOIN keeps a map even when no switch matches. In that case both
                ' CASE branches read NULL, so RelatedSwitchGUID comes out NULL for that row.
                strSql.Append(FROM & FKM.TableName & " LEFT OUTER JOIN " & Switch.TableName & " ON (")
                ' A switch matches either by explicit relation or by equal Switch_Type. The OR
                ' inside the parenthesised ON lets maps with and without a related switch use one
                ' join.
                strSql.Append(FKM.Fn(FeatureKeyMap.Fields.RelatedSwitchGUID, True) & EQUAL & Switch.Fn(Switch.Fields.GUID, True) & [OR])
                strSql.Append(FKM.Fn(FeatureKeyMap.Fields.Switch_Type, True) & EQUAL & Switch.Fn(Switch.Fields.Switch_Type, True) & ")")
                Return strSql.ToString
            End Get
        End Property


        ''' <summary>
        ''' Gets database schema fields as a string value
        ''' </summary>        
        ''' <param name="whichField">The field to get name of</param>
        ''' <returns>Database field name as string</returns>
        ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' With includeViewName True, the name is prefixed with the literal view name and a
                ' dot, for use in joins against this view. Otherwise it is the bare alias used in
                ' the select list.
                If includeViewName Then
                    Return "FeatureKeyMapBySwitch." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property


        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks up one column by enum name. This works because GetFields registers each DBField
        ''' under Fn(field), which equals whichField.ToString. Reading ViewFields first ensures the
        ''' collection exists.
        ''' </summary>
        ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary> Create a relationship object pointing to the GUID of this table </summary>
        Friend Shared Function GUIDRelationShip() As DBField.SchemaRelationship
            ' Builds a relationship to this view keyed on its GUID column, with Feature_Key_Map as
            ' the only entry in the column array passed alongside it. A throwaway instance is
            ' created only to supply the view object.
            Dim fvd As New FeatureKeyMapBySwitch
            Return New DBField.SchemaRelationship(fvd, View.FeatureKeyMapBySwitch.Fields.GUID.ToString, _
                                                  New String() {View.FeatureKeyMapBySwitch.Fields.Feature_Key_Map.ToString})
        End Function
    End Class
#End Region

#Region "DirectoryInformationView"
    Partial Public Class DirectoryInformationView
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary> Class enumeration containing field names </summary>
        Public Enum Fields
            ''' <summary>DirectoryLine.Job_Description AS Job_Desc text:ALIAS  </summary>
            Job_Desc
            ''' <summary>OrgData.Organization_Name AS Org_Code text:ALIAS  </summary>
            Org_Code
            ''' <summary>Building.Building_Name AS Building text:ALIAS  </summary>
            Building
            ''' <summary>NumberPlanListing.Directory_Number AS Tele_Number text:ALIAS  </summary>
            Tele_Number
            ''' <summary>DirectoryLine.Contact_Phone_Number AS Civ_Telephone text:ALIAS  </summary>
            Civ_Telephone
            ''' <summary>Site.Site</summary>
            Site
            ''' <summary>SwitchLineClassCode.Line_Class_Code AS COS text:ALIAS  </summary>
            COS
            ''' <summary>DirectoryLine.Key_Word</summary>
            Key_Word
        End Enum

        ''' <summary>
        ''' Tags the view with two action classes, "Building" and "SetManagement", in that order.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Building")
            props.ActionClass.Add("SetManagement")
            Return props
        End Function

        ''' <summary>
        ''' Creates the view sql text for the database type specified
        ''' </summary>
        ''' <param name="databaseType">DB Type to create view for</param>
        ''' <returns>DB specific Sql Query definition</returns>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' These instances are used only for their table names and qualified column names
                ' while the SQL is assembled.
                Dim Assignment As New Assignment
                Dim CrossConnect As New CrossConnect
                Dim Building As New Building
                Dim Site As New Site
                Dim DirectoryLine As New DirectoryLine
                Dim DirectoryLineProperties As New DirectoryLineProperties
                Dim OrgData As New OrgData
                Dim SetMain As New SetMain
                Dim PrimaryBtnNumberOnConfSet As New View.PrimaryBtnNumberOnConfSet
                Dim SetButton As New SetButton
                Dim NumberPlanListing As New NumberPlanListing
                Dim SwitchLineClassCode As New SwitchLineClassCode
                Dim fComma As Boolean ' first time try is true, then a comma will be added on each subsequent loop

                Dim strSql As New System.Text.StringBuilder(1500)
                strSql.Append("SELECT ")
                ' Writes the select list from ViewFields in GetFields order, comma separated, with
                ' no comma before the first entry.
                For Each dbField As DBField In ViewFields
                    If fComma Then strSql.Append(",")
                    strSql.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    fComma = True
                Next
                ' The inner-join chain runs NumberPlanListing to DirectoryLine to
                ' DirectoryLineProperties to SetButton to SetMain. A listing appears only if every
                ' link exists.
                strSql.Append(FROM & NumberPlanListing.TableName & INNERJOIN & DirectoryLine.TableName &
                                        [ON] & NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True) & EQUAL &
                                        DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
                strSql.Append(INNERJOIN & DirectoryLineProperties.TableName & [ON] &
                                         DirectoryLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True) &
                                         EQUAL & DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.GUID, True) & INNERJOIN & SetButton.TableName)
                strSql.Append([ON] & DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True) &
                              EQUAL & SetButton.Fn(SetButton.Fields.GUID, True) &
                              INNERJOIN & SetMain.TableName & [ON] &
                              SetButton.Fn(SetButton.Fields.SetGUID, True) & EQUAL)
                ' Joining on both Button_Number and SetGUID keeps only the button whose number
                ' matches the PrimaryBtnNumberOnConfSet row for the same set.
                strSql.Append(SetMain.Fn(SetMain.Fields.GUID, True) & INNERJOIN & PrimaryBtnNumberOnConfSet.ViewName & [ON])
                strSql.Append(SetButton.Fn(SetButton.Fields.Button_Number, True) & EQUAL & _
                              PrimaryBtnNumberOnConfSet.Fn(View.PrimaryBtnNumberOnConfSet.Fields.Button_Number, True))
                strSql.Append([AND] & SetMain.Fn(SetMain.Fields.GUID, True) & EQUAL &
                              PrimaryBtnNumberOnConfSet.Fn(View.PrimaryBtnNumberOnConfSet.Fields.SetGUID, True))
                ' Site and Assignment are inner joins, so a set without a site or without an
                ' assignment drops out. A set with several assignments repeats its row once per
                ' assignment.
                strSql.Append(INNERJOIN & Site.TableName & [ON] &
                              SetMain.Fn(SetMain.Fields.SiteGUID, True) & EQUAL)
                strSql.Append(Site.Fn(Site.Fields.GUID, True) &
                              INNERJOIN & Assignment.TableName & [ON] &
                              SetMain.Fn(SetMain.Fields.GUID, True) & EQUAL)
                ' CrossConnect, Building and OrgData are outer joins, so Building and Org_Code
                ' come out NULL when the assignment has no cross-connect, the cross-connect has no
                ' building, or the set has no organization.
                strSql.Append(Assignment.Fn(Assignment.Fields.SetGUID, True) &
                              " LEFT OUTER JOIN " & CrossConnect.TableName & [ON])
                strSql.Append(Assignment.Fn(Assignment.Fields.GUID, True) & EQUAL &
                                    CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True) _
                                    & " LEFT OUTER JOIN " & Building.TableName & [ON] &
                                    CrossConnect.Fn(CrossConnect.Fields.BuildingGUID, True) & EQUAL &
                                    Building.Fn(Building.Fields.GUID, True) & " LEFT OUTER JOIN ")
                strSql.Append(OrgData.TableName & [ON] & SetMain.Fn(SetMain.Fields.OrganizationGUID, True) & EQUAL &
                              OrgData.Fn(OrgData.Fields.GUID, True) & " LEFT OUTER JOIN " & SwitchLineClassCode.TableName & [ON])
                ' A line class code matches on set name, switch, class of service and class of
                ' restriction together. All four must be equal for a row to pair with a code.
                strSql.Append(SetMain.Fn(SetMain.Fields.Set_Name_In_Switch, True) & EQUAL &
                              SwitchLineClassCode.Fn(SwitchLineClassCode.Fields.Set_Name, True) & [AND] &
                              SetMain.Fn(SetMain.Fields.SwitchGUID, True) & EQUAL &
                              SwitchLineClassCode.Fn(SwitchLineClassCode.Fields.SwitchGUID, True))
                strSql.Append([AND] & DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID, True) & EQUAL &
                                    SwitchLineClassCode.Fn(SwitchLineClassCode.Fields.ClassOfServiceGUID, True) &
                                    [AND] & DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID, True) & EQUAL &
                                    SwitchLineClassCode.Fn(SwitchLineClassCode.Fields.ClassOfRestrictionGUID, True))
                ' Each underscore matches exactly one character, so five-character codes with B or
                ' K in the third position are excluded. For example "12B45" is dropped, while
                ' "12C45" and the four-character "12B4" are kept. Rows with no matching class code
                ' have a NULL Line_Class_Code, and NOT LIKE on NULL is not true, so those rows are
                ' dropped too.
                strSql.Append(" WHERE (" & SwitchLineClassCode.Fn(SwitchLineClassCode.Fields.Line_Class_Code, True) &
                                    " NOT LIKE '__B__') AND (" &
                                    SwitchLineClassCode.Fn(SwitchLineClassCode.Fields.Line_Class_Code, True) &
                                    " NOT LIKE '__K__')")
                Return strSql.ToString
            End Get
        End Property


        ''' <summary>
        ''' Gets database schema fields as a string value
        ''' </summary>        
        ''' <param name="whichField">The field to get name of</param>
        ''' <returns>Database field name as string</returns>
        ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Built once through GetFields and reused for both interface members.
        ''' </summary>
        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Maps source columns to their view aliases. Org_Code carries Organization_Name,
        ''' Tele_Number carries Directory_Number, Civ_Telephone carries Contact_Phone_Number, and
        ''' COS carries Line_Class_Code. The order of the Add calls is the column order of the
        ''' generated SELECT.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim DirectoryLine As New DirectoryLine
            Dim OrgData As New OrgData
            Dim Building As New Building
            Dim NumberPlanListing As New NumberPlanListing
            Dim SwitchLineClassCode As New SwitchLineClassCode
            Dim Site As New Site
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(DirectoryLine.TableName, DirectoryLine.Fn(DirectoryLine.Fields.Job_Description), Fields.Job_Desc.ToString, GetType(String)))
            m_DbFields.Add(New DBField(OrgData.TableName, OrgData.Fn(OrgData.Fields.Organization_Name), Fields.Org_Code.ToString, GetType(String)))
            m_DbFields.Add(New DBField(Building.TableName, Building.Fn(Building.Fields.Building_Name), Fields.Building.ToString, GetType(String)))
            m_DbFields.Add(New DBField(NumberPlanListing.TableName, NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Tele_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DirectoryLine.TableName, DirectoryLine.Fn(DirectoryLine.Fields.Contact_Phone_Number), Fields.Civ_Telephone.ToString, GetType(String)))
            m_DbFields.Add(New DBField(Site.TableName, Site.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String)))
            m_DbFields.Add(New DBField(SwitchLineClassCode.TableName, SwitchLineClassCode.Fn(SwitchLineClassCode.Fields.Line_Class_Code), Fields.COS.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DirectoryLine.TableName, DirectoryLine.Fn(DirectoryLine.Fields.Key_Word), Fields.Key_Word.ToString, GetType(String)))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Finds a column by its enum name, which equals the alias registered in GetFields.
        ''' ViewFields is read first so the collection exists.
        ''' </summary>
        ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
#End Region

#Region "Interface911FormatList"
    Partial Public Class Interface911FormatList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The members are the view's column aliases. The doc comments show that Last_Four and
        ''' Extension fall back to 4 and 3 spaces when the number-plan value is NULL.
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' CrossConnect.Building_Name
            ''' </summary>
            Building_Name
            ''' <summary>
            ''' CrossConnect.Floor
            ''' </summary>
            Floor
            ''' <summary>
            ''' CrossConnect.Room
            ''' </summary>
            Room
            ''' <summary>
            ''' NumberPlanMain.Area_Code
            ''' </summary>
            Area_Code
            ''' <summary>
            ''' NumberPlanMain.Phone_Number_Prefix
            ''' </summary>
            Exchange
            ''' <summary>
            ''' ISNULL(NumberPlanMain.Phone_Number_Suffix, Space(4))
            ''' </summary>
            Last_Four
            ''' <summary>
            ''' ISNULL(NumberPlanMain.Extension, Space(3))
            ''' </summary>
            Extension
            ''' <summary>
            ''' DirectoryLine.Job_Description
            ''' </summary>
            Job_Description
            ''' <summary>
            ''' SubscriberMain.Subscriber_Name
            ''' </summary>
            Subscriber_Name
            ''' <summary>
            ''' SetMain.Set_Name_In_Switch
            ''' </summary>
            Set_Name_In_Switch
            DirectoryLineGUID
            NumberPlanGUID
            NumberPlanListingGUID
            Directory_Number
            Directory_Building_Name
            User_Name
            First_Name
            Last_Name
            Change_Type
        End Enum

        ''' <summary>
        ''' Tags the view with the "SwitchSyncProject" action class, on a fresh properties object
        ''' each call.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties
            props.ActionClass.Add("SwitchSyncProject")
            Return props
        End Function

        ''' <summary>
        ''' Creates the view sql text for the database type specified
        ''' </summary>
        ''' <param name="databaseType">db Type to create view for.</param>
        ''' <returns>Sql Query definition</returns>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' These instances are used only for table names and qualified column names while
                ' the SQL text is built.
                Dim SubscriberMain As New SubscriberMain
                Dim SetButton As New SetButton
                Dim CrossConnect As New CrossConnect
                Dim Building As New Building
                Dim Assignment As New Assignment
                Dim SetMain As New SetMain
                Dim DirectoryLine As New DirectoryLine
                Dim NumberPlanListing As New NumberPlanListing
                Dim NumberPlanMain As New NumberPlanMain
                Dim fComma As Boolean ' first time try is true, then a comma will be added on each subsequent loop
                Dim strSql As New System.Text.StringBuilder(1500)
                strSql.Append("SELECT ")
                For Each dbField As DBField In ViewFields
                    If fComma Then strSql.Append(",")
                    strSql.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    fComma = True
                Next
                ' CrossConnect LEFT JOIN Building forms the left side of a RIGHT OUTER JOIN. Its
                ' ON condition is the last ON appended, CrossConnect.AssignmentGUID =
                ' Assignment.GUID. So every row of the listing, directory-line, number-plan and
                ' set chain is kept, and the cross-connect and building columns are NULL when no
                ' cross-connect exists.
                strSql.Append(FROM)
                strSql.Append(CrossConnect.TableName)
                strSql.Append(" LEFT OUTER JOIN ")
                strSql.Append(Building.TableName)
                strSql.Append([ON])
                strSql.Append(CrossConnect.Fn(CrossConnect.Fields.BuildingGUID, True))
                strSql.Append("=")
                strSql.Append(Building.Fn(Building.Fields.GUID, True))
                strSql.Append(RIGHTOUTERJOIN)
                strSql.Append(NumberPlanListing.TableName)
                strSql.Append(INNERJOIN)
                strSql.Append(DirectoryLine.TableName)
                strSql.Append([ON])
                strSql.Append(NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True))
                strSql.Append("=")
                strSql.Append(DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
                strSql.Append(INNERJOIN)
                strSql.Append(NumberPlanMain.TableName)
                strSql.Append([ON])
                strSql.Append(NumberPlanListing.Fn(NumberPlanListing.Fields.NumberPlanGUID, True))
                strSql.Append("=")
                strSql.Append(NumberPlanMain.Fn(NumberPlanMain.Fields.GUID, True))
                ' Nested-join form: SetMain is inner joined to Assignment and SetButton first. The
                ' ON that follows, DirectoryLine.SetButtonGUID = SetButton.GUID, then ties that
                ' grouped set to the directory-line chain. Moving any ON clause would pair it with
                ' a different join.
                strSql.Append(INNERJOIN)
                strSql.Append(SetMain.TableName)
                strSql.Append(INNERJOIN)
                strSql.Append(Assignment.TableName)
                strSql.Append([ON])
                strSql.Append(SetMain.Fn(SetMain.Fields.GUID, True))
                strSql.Append("=")
                strSql.Append(Assignment.Fn(Assignment.Fields.SetGUID, True))
                strSql.Append(INNERJOIN)
                strSql.Append(SetButton.TableName)
                strSql.Append([ON])
                strSql.Append(SetMain.Fn(SetMain.Fields.GUID, True))
                strSql.Append("=")
                strSql.Append(SetButton.Fn(SetButton.Fields.SetGUID, True))
                strSql.Append([ON])
                strSql.Append(DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                strSql.Append("=")
                strSql.Append(SetButton.Fn(SetButton.Fields.GUID, True))
                ' Subscriber is optional, so Subscriber_Name is NULL for sets without one. The ON
                ' appended after it closes the outer RIGHT OUTER JOIN, not this join.
                strSql.Append(" LEFT OUTER JOIN ")
                strSql.Append(SubscriberMain.TableName)
                strSql.Append([ON])
                strSql.Append(SetMain.Fn(SetMain.Fields.SubscriberGUID, True))
                strSql.Append("=")
                strSql.Append(SubscriberMain.Fn(SubscriberMain.Fields.GUID, True))
                strSql.Append([ON])
                strSql.Append(CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True))
                strSql.Append("=")
                strSql.Append(Assignment.Fn(Assignment.Fields.GUID, True))
                ' Only buttons numbered 0 or 1 are kept. The OR is the whole WHERE clause, so it
                ' needs no parentheses. Because the filter reads SetButton, every row that
                ' survives has a button.
                strSql.Append(WHERE)
                strSql.Append(SetButton.Fn(SetButton.Fields.Button_Number, True))
                strSql.Append(" = 0")
                strSql.Append([OR])
                strSql.Append(SetButton.Fn(SetButton.Fields.Button_Number, True))
                strSql.Append(" = 1")
                Return strSql.ToString
            End Get
        End Property


        ''' <summary>
        ''' Gets database schema fields as a string value
        ''' </summary>        
        ''' <param name="whichField">The field to get name of</param>
        ''' <returns>Database field name as string</returns>
        ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Filled from GetFields on first read and reused for both interface members afterwards.
        ''' </summary>
        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

    End Class
#End Region

End Class

End Namespace
