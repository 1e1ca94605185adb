' Provides an abstract base for one-time and similar charge summary views, plus one concrete
' subclass. The base supplies the shared Fields names, the Fn name builder, cached ViewFields and
' ViewFieldItem lookups, a literal description column writer and the metadata. Each subclass
' supplies GetFields, the query text, DescriptionText and ViewName. UFOneTimeSummary's GetFields
' groups one-time equipment charges by site, account, fiscal year, organization, service type,
' bill date and invoice, and sums the one-time charge into Charge.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public MustInherit Class UFBaseSummary
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' These names are the column aliases that every subclass's GetFields must use, because
        ''' ViewFieldItem looks columns up by them.
        ''' </summary>
        Enum Fields
            SiteGUID ' indicates it comes from Site table
            Site_Code
            Account_Number
            Fiscal_Year
            OrganizationGUID
            Org_Abbreviation
            Type_Of_Service_ID
            Charge                    '## named Cost in LSS
            Mission_Funded_Cost    '' for transitional summary this field is the Mission_Funded_Cost but for cell/landline this is the Mission_Funded_One_Time_Charge
            Bill_To_Date
            Description
            Invoice_Number
            Funding_Type
        End Enum

        Public ReadOnly Property Fn( _
            whichField As Fields, _
            Optional includeViewName As Boolean = False _
            ) As String
            Get
                If includeViewName Then
                    ' The prefix comes from the overridden ViewName, so it follows the subclass. A
                    ' view named V gives "V.Site_Code".
                    Return ViewName & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' The description for UnofficialBillSummary is provided in CAIRSReportSessionData
        ''' </summary>
        Public Sub AddDescriptionField(str As Text.StringBuilder)
            ' Appends a comma, DescriptionText in single quotes, the AS keyword and the alias
            ' Description. Because the text starts with a comma, at least one column must already
            ' be in the StringBuilder.
            str.Append(",")
            str.Append("'")
            str.Append(DescriptionText)
            str.Append("'")
            str.Append([AS])
            str.Append(Fn(Fields.Description))
        End Sub

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The overridden GetFields runs only on the first read of each instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Subclasses return the column list, aliased with Fields member names so that
        ''' ViewFieldItem can find each column.
        ''' </summary>
        Protected MustOverride Function GetFields() As DBFieldCollection

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties()
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BillingReportTemplate")
            Return props
        End Function

        Public MustOverride ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Public MustOverride ReadOnly Property DescriptionText() As String
        Public MustOverride ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
    End Class

    Public Class UFOneTimeSummary
        Inherits UFBaseSummary

        Protected Overrides Function GetFields() As DBFieldCollection
            Dim schEquip As New EquipmentServiceBilledOneTime
            Dim schBilHistory As New BilledHistory()
            Dim schAcct As New BillingAccount
            Dim schInvoice As New VendorInvoice

            Dim collFields As New DBFieldCollection
            ' Every column here is a grouping key except One_Time_Charge, which is summed into
            ' Charge. Mission_Funded_One_Time_Charge is grouped, not summed, so differing values
            ' split the summary rows.
            collFields.Add(schEquip.DBFieldItem(EquipmentServiceBilledOneTime.Fields.SiteGUID), Fields.SiteGUID.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schEquip.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Site_Code), Fields.Site_Code.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schAcct.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schBilHistory(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schEquip.DBFieldItem(EquipmentServiceBilledOneTime.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schEquip.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Organization_Abbreviation), Fields.Org_Abbreviation.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schEquip.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Type_of_Service_ID), Fields.Type_Of_Service_ID.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schEquip.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.Charge.ToString, DBField.SqlAggregateType.Sum)
            collFields.Add(schBilHistory(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString, DBField.SqlAggregateType.Group_By)
            ' Description has an empty table and expression here. It exists so the collection
            ' holds a String column under that alias, which AddDescriptionField can fill with a
            ' literal.
            collFields.Add(New DBField(String.Empty, String.Empty, Fields.Description.ToString, GetType(String)))
            collFields.Add(schEquip.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Mission_Funded_One_Time_Charge), Fields.Mission_Funded_Cost.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schInvoice.DBFieldItem(VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString, DBField.SqlAggregateType.Group_By)
            ' Funding_Type is taken from the invoice's Miscellaneous_Invoice_Information_3 column
            ' and is also a grouping key.
            collFields.Add(schInvoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_3), Fields.Funding_Type.ToString, DBField.SqlAggregateType.Group_By)
            Return collFields
        End Function

    End Class

End Class
End Namespace
