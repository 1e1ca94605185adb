' Builds the global-search view over sets: a list of view columns and the SQL SELECT text that
' produces them, plus a meta-properties hook for the cell-phone search view. GetFields builds the
' column list, ViewFields caches it per instance, and CreateViewSelectQueryText puts the cached
' list into the SELECT clause before adding joins, two OUTER APPLY subqueries and a filter on the
' set's lowest-numbered button. The aliased columns take their names from Fn, so the field list,
' the apply column aliases and ViewFieldItem lookups all rely on the same enum member names.
Imports System.Text
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.GlobalSearch
Imports Unique.Meta

Namespace Schema

    Partial Public Class View

#Region "View Implementations"

#Region " Global Search "
        Partial Public Class GlobalSearchSet
            Implements IClsDatabaseView, IClsDataDefinition

#Region " Schema Definition "
            ''' <summary>
            ''' View name returned by ViewName and used by Fn as the prefix when a column name is
            ''' qualified, for example "GlobalSearchSet.GUID".
            ''' </summary>
            Public Const ViewNameShared As String = "GlobalSearchSet"
            ' Aliases of the two OUTER APPLY tables of the query text: the directory numbers of the
            ' set's multiple appearances and its button features; GetFields reads their columns.
            Private Const BtnApns As String = "BtnApns"
            Private Const BtnFts As String = "BtnFts"
            ''' <summary>
            ''' Member names are the view's column names, because Fn returns whichField.ToString.
            ''' Renaming a member renames the SQL column and changes the key ViewFieldItem looks up.
            ''' Column order in the view follows the Add calls in GetFields, not this enum.
            ''' </summary>
            Public Enum Fields

                GUID
                SolrCategory

                PrimarySearchField_Directory_Number


                SecondarySearchField_Port_Name
                SecondarySearchField_Set_Name_In_Switch
                SecondarySearchField_PortDescription
                SecondarySearchField_Job_Description
                SecondarySearchField_Contact_Phone_Number
                SecondarySearchField_Key_Word
                SecondarySearchField_Public_Display_Name
                SecondarySearchField_Alt_Number
                SecondarySearchField_Office_Symbol
                SecondarySearchField_Private_Display_Name
                SecondarySearchField_Long_Display_Name
                SecondarySearchField_Personnel

                SecondarySearchField_Trouble_Restoration_Priority
                SecondarySearchField_Set_Misc_1
                SecondarySearchField_Set_Misc_2
                SecondarySearchField_Set_Misc_3
                SecondarySearchField_Set_Misc_4
                SecondarySearchField_Set_Misc_5
                SecondarySearchField_Set_Misc_6
                SecondarySearchField_Set_Misc_7
                SecondarySearchField_Set_Misc_8
                SecondarySearchField_Set_Misc_9
                SecondarySearchField_Set_Misc_10
                SecondarySearchField_Set_Misc_11
                SecondarySearchField_Set_Misc_12
                SecondarySearchField_Set_Misc_13
                SecondarySearchField_Set_Misc_14
                SecondarySearchField_Set_Misc_15
                SecondarySearchField_Set_Misc_16
                SecondarySearchField_Set_Misc_17
                SecondarySearchField_Set_Misc_18
                SecondarySearchField_Set_Misc_19
                SecondarySearchField_Set_Misc_20
                SecondarySearchField_Directory_Misc_1
                SecondarySearchField_Directory_Misc_2
                SecondarySearchField_Directory_Misc_3
                SecondarySearchField_Directory_Misc_4
                SecondarySearchField_Directory_Misc_5
                SecondarySearchField_Directory_Misc_6
                SecondarySearchField_Directory_Misc_7
                SecondarySearchField_Directory_Misc_8
                SecondarySearchField_Directory_Misc_9
                SecondarySearchField_Directory_Misc_10
                SecondarySearchField_Site
                SecondarySearchField_Switch_Name
                SecondarySearchField_Organization_Name
                SecondarySearchField_First_Name
                SecondarySearchField_Last_Name
                SecondarySearchField_Telephone_Control_Officer_Group
                SecondarySearchField_Template_Name
                SecondarySearchField_Set_Type_Name
                SecondarySearchField_Feature_Key_Map

                SecondarySearchField_Multiple_Appearance_Directory_Numbers
                SecondarySearchField_Button_Features

            End Enum

#End Region

#Region " Implementation "

            ''' <summary>
            ''' Builds the column list in SELECT order. Each source table object is created only to
            ''' read its field definitions and column names. SetMain's GUID and foreign-key GUIDs
            ''' keep their own names, while every search column is given an enum name through Fn.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim sm As New SetMain
                Dim sb As New SetButton
                Dim dl As New DirectoryLine
                Dim npl As New NumberPlanListing
                Dim pd As New PortDetail
                Dim s As New Site
                Dim sw As New Switch
                Dim od As New OrgData
                Dim subm As New SubscriberMain
                Dim tco As New TCOMain
                Dim stemp As New SetTemplate
                Dim st As New SetType
                Dim fkm As New FeatureKeyMap

                Dim retFields As New DBFieldCollection
                With retFields
                    .Add(sm(SetMain.Fields.GUID))
                    ' The category key is wrapped in single quotes so the SELECT emits it as a SQL
                    ' string literal, and every row gets the same Solr category value.
                    .Add(DBField.CreateStringExpressionDBField(String.Format("'{0}'", SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Set_Device)), Fn(Fields.SolrCategory)))
                    .Add(sm(SetMain.Fields.SiteGUID)) 'this should only be used for populating the global search only, not used in the sets advanced search
                    .Add(sm(SetMain.Fields.SwitchGUID))
                    .Add(sm(SetMain.Fields.OrganizationGUID))
                    .Add(sm(SetMain.Fields.SubscriberGUID))
                    .Add(sm(SetMain.Fields.TCOGuid))
                    .Add(sm(SetMain.Fields.SetTemplateGUID))
                    .Add(sm(SetMain.Fields.SetTypeGUID))
                    .Add(sm(SetMain.Fields.FeatureKeyMapGUID))

                    ' The directory number comes through the inner-joined NumberPlanListing. The
                    ' final WHERE keeps only the set's lowest-numbered button, so this number
                    ' comes from that button.
                    .Add(npl(NumberPlanListing.Fields.Directory_Number), Fn(Fields.PrimarySearchField_Directory_Number))

                    .Add(pd(PortDetail.Fields.Port_Name), Fn(Fields.SecondarySearchField_Port_Name))
                    .Add(sm(SetMain.Fields.Set_Name_In_Switch), Fn(Fields.SecondarySearchField_Set_Name_In_Switch))
                    .Add(sm(SetMain.Fields.PortDescription), Fn(Fields.SecondarySearchField_PortDescription))
                    .Add(dl(DirectoryLine.Fields.Job_Description), Fn(Fields.SecondarySearchField_Job_Description))
                    .Add(dl(DirectoryLine.Fields.Contact_Phone_Number), Fn(Fields.SecondarySearchField_Contact_Phone_Number))
                    .Add(dl(DirectoryLine.Fields.Key_Word), Fn(Fields.SecondarySearchField_Key_Word))
                    .Add(dl(DirectoryLine.Fields.Public_Display_Name), Fn(Fields.SecondarySearchField_Public_Display_Name))
                    .Add(dl(DirectoryLine.Fields.Alt_Number), Fn(Fields.SecondarySearchField_Alt_Number))
                    .Add(dl(DirectoryLine.Fields.Office_Symbol), Fn(Fields.SecondarySearchField_Office_Symbol))
                    .Add(dl(DirectoryLine.Fields.Private_Display_Name), Fn(Fields.SecondarySearchField_Private_Display_Name))
                    .Add(dl(DirectoryLine.Fields.Long_Display_Name), Fn(Fields.SecondarySearchField_Long_Display_Name))
                    .Add(dl(DirectoryLine.Fields.Personnel), Fn(Fields.SecondarySearchField_Personnel))
                    .Add(sm(SetMain.Fields.Trouble_Restoration_Priority), Fn(Fields.SecondarySearchField_Trouble_Restoration_Priority))
                    .Add(sm(SetMain.Fields.Set_Misc_1), Fn(Fields.SecondarySearchField_Set_Misc_1))
                    .Add(sm(SetMain.Fields.Set_Misc_2), Fn(Fields.SecondarySearchField_Set_Misc_2))
                    .Add(sm(SetMain.Fields.Set_Misc_3), Fn(Fields.SecondarySearchField_Set_Misc_3))
                    .Add(sm(SetMain.Fields.Set_Misc_4), Fn(Fields.SecondarySearchField_Set_Misc_4))
                    .Add(sm(SetMain.Fields.Set_Misc_5), Fn(Fields.SecondarySearchField_Set_Misc_5))
                    .Add(sm(SetMain.Fields.Set_Misc_6), Fn(Fields.SecondarySearchField_Set_Misc_6))
                    .Add(sm(SetMain.Fields.Set_Misc_7), Fn(Fields.SecondarySearchField_Set_Misc_7))
                    .Add(sm(SetMain.Fields.Set_Misc_8), Fn(Fields.SecondarySearchField_Set_Misc_8))
                    .Add(sm(SetMain.Fields.Set_Misc_9), Fn(Fields.SecondarySearchField_Set_Misc_9))
                    .Add(sm(SetMain.Fields.Set_Misc_10), Fn(Fields.SecondarySearchField_Set_Misc_10))
                    .Add(sm(SetMain.Fields.Set_Misc_11), Fn(Fields.SecondarySearchField_Set_Misc_11))
                    .Add(sm(SetMain.Fields.Set_Misc_12), Fn(Fields.SecondarySearchField_Set_Misc_12))
                    .Add(sm(SetMain.Fields.Set_Misc_13), Fn(Fields.SecondarySearchField_Set_Misc_13))
                    .Add(sm(SetMain.Fields.Set_Misc_14), Fn(Fields.SecondarySearchField_Set_Misc_14))
                    .Add(sm(SetMain.Fields.Set_Misc_15), Fn(Fields.SecondarySearchField_Set_Misc_15))
                    .Add(sm(SetMain.Fields.Set_Misc_16), Fn(Fields.SecondarySearchField_Set_Misc_16))
                    .Add(sm(SetMain.Fields.Set_Misc_17), Fn(Fields.SecondarySearchField_Set_Misc_17))
                    .Add(sm(SetMain.Fields.Set_Misc_18), Fn(Fields.SecondarySearchField_Set_Misc_18))
                    .Add(sm(SetMain.Fields.Set_Misc_19), Fn(Fields.SecondarySearchField_Set_Misc_19))
                    .Add(sm(SetMain.Fields.Set_Misc_20), Fn(Fields.SecondarySearchField_Set_Misc_20))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_1), Fn(Fields.SecondarySearchField_Directory_Misc_1))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_2), Fn(Fields.SecondarySearchField_Directory_Misc_2))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_3), Fn(Fields.SecondarySearchField_Directory_Misc_3))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_4), Fn(Fields.SecondarySearchField_Directory_Misc_4))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_5), Fn(Fields.SecondarySearchField_Directory_Misc_5))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_6), Fn(Fields.SecondarySearchField_Directory_Misc_6))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_7), Fn(Fields.SecondarySearchField_Directory_Misc_7))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_8), Fn(Fields.SecondarySearchField_Directory_Misc_8))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_9), Fn(Fields.SecondarySearchField_Directory_Misc_9))
                    .Add(dl(DirectoryLine.Fields.Directory_Misc_10), Fn(Fields.SecondarySearchField_Directory_Misc_10))
                    .Add(s(Site.Fields.Site), Fn(Fields.SecondarySearchField_Site))
                    .Add(sw(Switch.Fields.Switch_Name), Fn(Fields.SecondarySearchField_Switch_Name))
                    .Add(od(OrgData.Fields.Organization_Name), Fn(Fields.SecondarySearchField_Organization_Name))
                    .Add(subm(SubscriberMain.Fields.First_Name), Fn(Fields.SecondarySearchField_First_Name))
                    .Add(subm(SubscriberMain.Fields.Last_Name), Fn(Fields.SecondarySearchField_Last_Name))
                    .Add(tco(TCOMain.Fields.Telephone_Control_Officer_Group), Fn(Fields.SecondarySearchField_Telephone_Control_Officer_Group))
                    .Add(stemp(SetTemplate.Fields.Template_Name), Fn(Fields.SecondarySearchField_Template_Name))
                    .Add(st(SetType.Fields.Set_Type_Name), Fn(Fields.SecondarySearchField_Set_Type_Name))
                    .Add(fkm(FeatureKeyMap.Fields.Feature_Key_Map), Fn(Fields.SecondarySearchField_Feature_Key_Map))
                    ' These two columns have no base table. The first argument is the OUTER APPLY
                    ' alias whose single output column has the same enum name, which
                    ' CreateViewSelectQueryText gives it with "AS".
                    .Add(New DBField(BtnApns, Fn(Fields.SecondarySearchField_Multiple_Appearance_Directory_Numbers),
                                     Fn(Fields.SecondarySearchField_Multiple_Appearance_Directory_Numbers), GetType(String)))
                    .Add(New DBField(BtnFts, Fn(Fields.SecondarySearchField_Button_Features),
                                     Fn(Fields.SecondarySearchField_Button_Features), GetType(String)))
                End With

                Return retFields
            End Function

            ''' <summary>
            ''' Assembles the full SELECT for the given database type. The column list comes from
            ''' ViewFields, so a column added in GetFields must also be reachable through a join or
            ''' apply built here. The rest uses SQL Server constructs: OUTER APPLY, FOR XML PATH and
            ''' CHAR.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim sm As New SetMain
                    Dim sb As New SetButton
                    Dim dl As New DirectoryLine
                    Dim npl As New NumberPlanListing
                    Dim pd As New PortDetail
                    Dim s As New Site
                    Dim sw As New Switch
                    Dim od As New OrgData
                    Dim subm As New SubscriberMain
                    Dim tco As New TCOMain
                    Dim stemp As New SetTemplate
                    Dim st As New SetType
                    Dim fkm As New FeatureKeyMap
                    Dim sbf As New SetButtonFeatures
                    Dim swf As New SwitchFeature
                    Dim sfc As New SwitchFeatureCode

                    ' The 1024 is only an initial capacity; StringBuilder grows as the text is
                    ' appended.
                    Dim sbQuery As New StringBuilder(1024)
                    sbQuery.Append(CreateSelectClause(ViewFields, databaseType))

                    ' Inner joins from SetMain to button, directory line, number plan listing and
                    ' site drop any set that lacks one of them. The left outer joins that follow
                    ' keep the set and give NULL for a missing port, switch, organization,
                    ' subscriber, TCO, template, type or feature key map.
                    sbQuery.Append(FROM)
                    sbQuery.Append(SQLInnerJoin(sm.TableName, sm.Fn(SetMain.Fields.GUID), sb.TableName, sb.Fn(SetButton.Fields.SetGUID), True))
                    sbQuery.Append(SQLInnerJoin(sb.TableName, sb.Fn(SetButton.Fields.GUID), dl.TableName, dl.Fn(DirectoryLine.Fields.SetButtonGUID)))
                    sbQuery.Append(SQLInnerJoin(dl.TableName, dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID), npl.TableName, npl.Fn(NumberPlanListing.Fields.GUID)))
                    sbQuery.Append(SQLInnerJoin(sm.TableName, sm.Fn(SetMain.Fields.SiteGUID), s.TableName, s.Fn(Site.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.PortGUID), pd.TableName, pd.Fn(PortDetail.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.SwitchGUID), sw.TableName, sw.Fn(Switch.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.OrganizationGUID), od.TableName, od.Fn(OrgData.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.SubscriberGUID), subm.TableName, subm.Fn(SubscriberMain.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.TCOGuid), tco.TableName, tco.Fn(TCOMain.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.SetTemplateGUID), stemp.TableName, stemp.Fn(SetTemplate.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.SetTypeGUID), st.TableName, st.Fn(SetType.Fields.GUID)))
                    sbQuery.Append(SQLLeftOuterJoin(sm.TableName, sm.Fn(SetMain.Fields.FeatureKeyMapGUID), fkm.TableName, fkm.Fn(FeatureKeyMap.Fields.GUID)))
                    'outer apply to get the mas apn directory numbers
                    sbQuery.Append(" OUTER APPLY (SELECT REPLACE((SELECT ")
                    sbQuery.Append(npl.Fn(NumberPlanListing.Fields.Directory_Number))
                    sbQuery.Append(" AS 'data()' FROM ")
                    sbQuery.Append(sb.TableName)
                    sbQuery.Append([AS])
                    sbQuery.Append("SB")
                    sbQuery.Append(SQLInnerJoin("SB", sb.Fn(SetButton.Fields.GUID), dl.TableName, dl.Fn(DirectoryLine.Fields.SetButtonGUID), False, "DL"))
                    sbQuery.Append(SQLInnerJoin("DL", dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID), npl.TableName, npl.Fn(NumberPlanListing.Fields.GUID), False, "NPL"))
                    sbQuery.Append(WHERE)
                    sbQuery.Append("SB.")
                    sbQuery.Append(sb.Fn(SetButton.Fields.SetGUID))
                    sbQuery.Append("=")
                    sbQuery.Append(sm.Fn(SetMain.Fields.GUID, True))
                    sbQuery.Append([AND])
                    sbQuery.Append("SB.")
                    sbQuery.Append(sb.Fn(SetButton.Fields.Button_Number))
                    ' Only buttons numbered above the outer row's button are collected. For a set
                    ' with buttons 1, 2 and 3, the outer row is button 1, so the numbers on
                    ' buttons 2 and 3 are listed here.
                    sbQuery.Append(" > ")
                    sbQuery.Append(sb.Fn(SetButton.Fields.Button_Number, True))
                    ' With the 'data()' alias, FOR XML PATH('') joins the values into one string
                    ' separated by spaces. XML encoding turns a carriage return into &#x0D;, and
                    ' REPLACE turns it back into CHAR(13). With no matching rows the result is
                    ' NULL, and OUTER APPLY still keeps the set's row.
                    sbQuery.Append(" FOR XML PATH ('')), '&#x0D;',CHAR(13)) AS ")
                    sbQuery.Append(Fn(Fields.SecondarySearchField_Multiple_Appearance_Directory_Numbers))
                    sbQuery.Append(")")
                    sbQuery.Append([AS])
                    sbQuery.Append(BtnApns)
                    'outer apply to get the features for the starting button
                    sbQuery.Append(" OUTER APPLY (SELECT REPLACE((SELECT DISTINCT ")
                    sbQuery.Append(sfc.Fn(SwitchFeatureCode.Fields.Manufacturer_Feature_Name))
                    sbQuery.Append(" + ' ' + ")
                    sbQuery.Append(swf.Fn(SwitchFeature.Fields.Feature_Name))
                    sbQuery.Append(" AS 'data()' FROM ")
                    sbQuery.Append(sb.TableName)
                    sbQuery.Append([AS])
                    sbQuery.Append("SB")
                    sbQuery.Append(SQLLeftOuterJoin("SB", sb.Fn(SetButton.Fields.GUID), sbf.TableName, sbf.Fn(SetButtonFeatures.Fields.SetButtonGUID), False, "SBF"))
                    sbQuery.Append(SQLLeftOuterJoin("SBF", sbf.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID), swf.TableName, swf.Fn(SwitchFeature.Fields.GUID), False, "SF"))
                    sbQuery.Append(SQLLeftOuterJoin("SF", swf.Fn(SwitchFeature.Fields.GUID), sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Feature_GUID), False, "SFC"))
                    sbQuery.Append(WHERE)
                    sbQuery.Append("SB.")
                    sbQuery.Append(sb.Fn(SetButton.Fields.SetGUID))
                    sbQuery.Append("=")
                    sbQuery.Append(sm.Fn(SetMain.Fields.GUID, True))
                    sbQuery.Append([AND])
                    sbQuery.Append("SB.")
                    sbQuery.Append(sb.Fn(SetButton.Fields.Button_Number))
                    ' Equality, not ">" as in the first apply: features are taken from the
                    ' starting button only, while directory numbers come from the other buttons.
                    sbQuery.Append("=")
                    sbQuery.Append(sb.Fn(SetButton.Fields.Button_Number, True))
                    sbQuery.Append(" FOR XML PATH ('')), '&#x0D;',CHAR(13)) AS ")
                    sbQuery.Append(Fn(Fields.SecondarySearchField_Button_Features))
                    sbQuery.Append(")")
                    sbQuery.Append([AS])
                    sbQuery.Append(BtnFts)
                    'where
                    sbQuery.Append(WHERE)
                    'strip it down to 1 record per set
                    sbQuery.Append(sb.Fn(SetButton.Fields.Button_Number, True))
                    ' MIN over all buttons of the outer set. For buttons 4, 7 and 9, only joined
                    ' rows of button 4 pass. Rows for buttons 7 and 9 are dropped; their directory
                    ' numbers still appear through BtnApns.
                    sbQuery.Append(" = (SELECT MIN(")
                    sbQuery.Append(sb.Fn(SetButton.Fields.Button_Number))
                    sbQuery.Append(") FROM ")
                    sbQuery.Append(sb.TableName)
                    sbQuery.Append(WHERE)
                    sbQuery.Append(sb.Fn(SetButton.Fields.SetGUID))
                    sbQuery.Append("=")
                    sbQuery.Append(sm.Fn(SetMain.Fields.GUID, True))
                    sbQuery.Append(")")

                    ' Each call rebuilds the text from scratch, and nothing in this method is
                    ' cached.
                    Return sbQuery.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the fully-qualified name of the specified field.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields,
                                        Optional includeViewName As Boolean = False) As String
                Get
                    ' Qualified form for use outside the view, e.g. Fn(Fields.SolrCategory, True)
                    ' gives "GlobalSearchSet.SolrCategory". The plain form is the bare column
                    ' alias used inside GetFields and the query text.
                    If includeViewName Then
                        Return String.Concat(ViewNameShared, ".", whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Cache of GetFields' result, shared by ViewFields and ViewFieldItem. It is per
            ''' instance, so each new GlobalSearchSet builds its own list on first use.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Returns a DBFieldsCollection that contains ONLY the fields that make up this view.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Lazy build on first access. Later calls return the same collection object,
                    ' so changes a caller makes to it are seen by later callers on this instance.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns the default characteristics of a specific field in this view.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    ' Going through ViewFields fills the cache if no earlier call has done so.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    ' Looks up by the enum member's name, which matches the names given via Fn in
                    ' GetFields. Fields.GUID is added under SetMain's own column name, so its
                    ' lookup depends on that name.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interface members return the same constant that Fn uses for qualification, so
            ''' the view name and qualified column names stay consistent.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region

        End Class
#End Region

#Region " Global Search Phone"
        Public Class GlobalSearchCellPhone
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Each call returns a new properties object whose ActionClass list holds the single
            ''' entry "GlobalSearch".
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim retProps As New DBSchema.MetaSchemaProperties
                retProps.ActionClass.Add("GlobalSearch")
                Return retProps
            End Function
        End Class
#End Region

#End Region ' View Implementations
    End Class

End Namespace
