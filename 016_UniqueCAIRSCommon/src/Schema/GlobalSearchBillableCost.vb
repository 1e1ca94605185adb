' Defines a global-search view with one row per EquipmentServiceMain record, carrying that
' record's columns plus names from six lookup tables. GetFields builds the column list, aliasing
' most columns to a Fields member name through Fn. ViewFields builds that list once and caches it
' in m_DbFields. CreateViewSelectQueryText turns the cached list into the SELECT clause and
' appends the joins, so every table a column in GetFields reads from must be joined there.
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports CommonSchema = Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class View

    Partial Public Class GlobalSearchBillableCost
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Fn uses each member name as a view column alias, and ViewFieldItem uses it as the lookup
        ''' key. Renaming a member therefore renames the column in the generated SQL.
        ''' </summary>
        Enum Fields
            PrimarySearchField_Equipment_Name
            SecondarySearchField_Equipment_Or_Service_Type
            SecondarySearchField_Vendor_Name
            SecondarySearchField_ServiceProvider_Name
            SecondarySearchField_Manufacturer_Name
            SecondarySearchField_Type_of_Service_Name
            SecondarySearchField_Report_Category

            SecondarySearchField_Vendor_Equipment_Name
            SecondarySearchField_Part_Name
            SecondarySearchField_Part_Number
            SecondarySearchField_Description
            SecondarySearchField_Abbreviation
            SecondarySearchField_One_Time_Cost
            SecondarySearchField_Recurring_Cost
            SecondarySearchField_Zero_Cost_Billing_Policy
            SecondarySearchField_Medium_Safety_Stock_Level
            SecondarySearchField_Low_Safety_Stock_Level
            SecondarySearchField_Category
            SecondarySearchField_Notes

            SecondarySearchField_ES_Misc_1
            SecondarySearchField_ES_Misc_2
            SecondarySearchField_ES_Misc_3
            SecondarySearchField_ES_Misc_4
            SecondarySearchField_ES_Misc_5


            ''' <summary>
            ''' Holds the Service or Equipment category key computed by the CASE expression in
            ''' GetFields rather than a stored column.
            ''' </summary>
            SolrCategory

        End Enum

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags this view with the
        ''' "GlobalSearch" action class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mtp As New Meta.DBSchema.MetaSchemaProperties()
            mtp.ActionClass.Add("GlobalSearch")
            Return mtp
        End Function

        Private Function GetFields() As DBFieldCollection
            Dim fieldList As New DBFieldCollection
            Dim es As New EquipmentServiceMain()
            Dim est As New EquipmentServiceType
            Dim v As New Vendor
            Dim sp As New ServiceProvider
            Dim m As New Manufacturer
            Dim tos As New TypeOfService
            Dim trc As New EquipmentReportCategory

            With fieldList
                ' The record GUID and the six foreign-key GUIDs below keep their table column
                ' names. None of them has a Fields member, so ViewFieldItem cannot reach them.
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.GUID))
                ' An Is_Service_Type of 1 gives the Service category key. Any other value,
                ' including 0 and NULL, falls to ELSE and gives Equipment.
                .Add(DBField.CreateStringExpressionDBField(
                     String.Format("CASE {0} WHEN 1 THEN '{1}' ELSE '{2}' END", est.Fn(CommonSchema.EquipmentServiceType.Fields.Is_Service_Type),
                     SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Service),
                        SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Equipment)),
                     Fn(Fields.SolrCategory)))
                ' The joins in CreateViewSelectQueryText match on these key columns. If the type
                ' key matches no row, the row is dropped. If any other key is NULL or unmatched,
                ' that lookup's name column is NULL.
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.VendorGUID))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ServiceProviderGUID))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ManufacturerGUID))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.TypeOfServiceGUID))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ReportCategoryGUID))

                ' The record name is the only primary search column. The other text and cost
                ' columns all take SecondarySearchField_ aliases.
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fn(Fields.PrimarySearchField_Equipment_Name))

                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Vendor_Equipment_Name), Fn(Fields.SecondarySearchField_Vendor_Equipment_Name))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Part_Name), Fn(Fields.SecondarySearchField_Part_Name))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Part_Number), Fn(Fields.SecondarySearchField_Part_Number))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Description), Fn(Fields.SecondarySearchField_Description))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Abbreviation), Fn(Fields.SecondarySearchField_Abbreviation))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.One_Time_Cost), Fn(Fields.SecondarySearchField_One_Time_Cost))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Recurring_Cost), Fn(Fields.SecondarySearchField_Recurring_Cost))
                ' The table-qualified policy column (es.Fn with True) and the
                ' ZeroCostBillingPolicy enum type go to CreateViewFieldFromEnum. The expression
                ' text it returns becomes this aliased column.
                .Add(DBField.CreateStringExpressionDBField(
                     ADOMod.CreateViewFieldFromEnum(String.Empty, es.Fn(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy, True),
                                                    GetType(EquipmentServiceType.ZeroCostBillingPolicy)), Fn(Fields.SecondarySearchField_Zero_Cost_Billing_Policy)))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Medium_Safety_Stock_Level), Fn(Fields.SecondarySearchField_Medium_Safety_Stock_Level))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Low_Safety_Stock_Level), Fn(Fields.SecondarySearchField_Low_Safety_Stock_Level))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Category), Fn(Fields.SecondarySearchField_Category))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.Notes), Fn(Fields.SecondarySearchField_Notes))

                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ES_Misc_1), Fn(Fields.SecondarySearchField_ES_Misc_1))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ES_Misc_2), Fn(Fields.SecondarySearchField_ES_Misc_2))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ES_Misc_3), Fn(Fields.SecondarySearchField_ES_Misc_3))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ES_Misc_4), Fn(Fields.SecondarySearchField_ES_Misc_4))
                .Add(es.DBFieldItem(EquipmentServiceMain.Fields.ES_Misc_5), Fn(Fields.SecondarySearchField_ES_Misc_5))


                ' These six names come from the joined lookup tables. Because of the inner join,
                ' the type name is present on every returned row. The other five can be NULL.
                .Add(est.DBFieldItem(EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fn(Fields.SecondarySearchField_Equipment_Or_Service_Type))
                .Add(v.DBFieldItem(Vendor.Fields.Vendor_Name), Fn(Fields.SecondarySearchField_Vendor_Name))
                .Add(sp.DBFieldItem(ServiceProvider.Fields.ServiceProvider_Name), Fn(Fields.SecondarySearchField_ServiceProvider_Name))
                .Add(m.DBFieldItem(Manufacturer.Fields.Manufacturer_Name), Fn(Fields.SecondarySearchField_Manufacturer_Name))
                .Add(tos.DBFieldItem(TypeOfService.Fields.Type_of_Service_Name), Fn(Fields.SecondarySearchField_Type_of_Service_Name))
                .Add(trc.DBFieldItem(EquipmentReportCategory.Fields.Report_Category), Fn(Fields.SecondarySearchField_Report_Category))

            End With

            Return fieldList
        End Function

        ''' <summary>
        ''' Emits the SELECT from ViewFields, then FROM EquipmentServiceMain with its joins.
        ''' databaseType is used only by CreateSelectClause, so the join text is the same for every
        ''' database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim es As New EquipmentServiceMain()
                Dim est As New EquipmentServiceType
                Dim v As New Vendor
                Dim sp As New ServiceProvider
                Dim m As New Manufacturer
                Dim tos As New TypeOfService
                Dim trc As New EquipmentReportCategory

                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder(1024)
                sb.Append(View.CreateSelectClause(ViewFields, databaseType))
                sb.Append(ADOMod.FROM)
                ' Inner join, so a billable record whose EquipmentServiceTypeGUID finds no
                ' EquipmentServiceType row is left out of the view entirely.
                sb.Append(ADOMod.SQLInnerJoin(es.TableName, es.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), est.TableName, est.Fn(EquipmentServiceType.Fields.GUID), True))
                ' This join and the ones after it are left outer, so a missing vendor, service
                ' provider, manufacturer, type of service or report category never removes a row.
                sb.Append(ADOMod.SQLLeftOuterJoin(es.TableName, es.Fn(EquipmentServiceMain.Fields.VendorGUID), v.TableName, v.Fn(Vendor.Fields.GUID)))
                sb.Append(ADOMod.SQLLeftOuterJoin(es.TableName, es.Fn(EquipmentServiceMain.Fields.ServiceProviderGUID), sp.TableName, sp.Fn(ServiceProvider.Fields.GUID)))
                sb.Append(ADOMod.SQLLeftOuterJoin(es.TableName, es.Fn(EquipmentServiceMain.Fields.ManufacturerGUID), m.TableName, m.Fn(Manufacturer.Fields.GUID)))
                sb.Append(ADOMod.SQLLeftOuterJoin(es.TableName, es.Fn(EquipmentServiceMain.Fields.TypeOfServiceGUID), tos.TableName, tos.Fn(TypeOfService.Fields.GUID)))
                sb.Append(ADOMod.SQLLeftOuterJoin(es.TableName, es.Fn(EquipmentServiceMain.Fields.ReportCategoryGUID), trc.TableName, trc.Fn(EquipmentReportCategory.Fields.GUID)))

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the member name, prefixed with the literal view name when includeViewName is
        ''' set. For example, Fn(Fields.SolrCategory, True) gives
        ''' "GlobalSearchBillableCost.SolrCategory". GetFields uses the unprefixed form as aliases.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("GlobalSearchBillableCost.", whichField.ToString())
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the list on first access and hands back the same cached collection afterwards,
        ''' for both DataFields and ViewFields.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' The key is the member name, which matches the alias given in GetFields.
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Both interface names resolve to ViewNameShared, so they always agree.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

End Class
End Namespace
