' Describes two billed-assignment drop views: the unofficial one exposes a field lookup and its
' view name, and BilledAssnGeneralDrop stacks the official and unofficial views into one result
' with a union query. BilledAssnGeneralDrop also defines its column set from billing account,
' association, organisation and component subscriber schemas, caching it in m_DbFields on first
' use. It reports the same two views as its dependents, so they are known to be needed before the
' combined view can exist.
Imports System.Text
Namespace Schema

    Partial Public Class View

        Partial Public Class BilledAssnGeneralDropUnofficial
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            ''' <summary>
            ''' Looks a field up by the enum member's name, so the keys stored in the field
            ''' collection must match the Fields names exactly.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledAssnGeneralDropUnofficial.Fields) As Utilities.DBField
                Get
                    ' Fills the cached collection on first access; later calls reuse the same
                    ' instance.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

        Partial Public Class BilledAssnGeneralDrop
            Implements IClsDatabaseView, Utilities.IClsDataDefinition, IClsDependentViews

            Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
                metaProperties.ActionClass.Add("BillingAccount")
                metaProperties.ActionClass.Add("BilledAssignmentAccount")
                Return metaProperties
            End Function

            ''' <summary>
            ''' Produces a select of every column from the official view, aliased to its own name,
            ''' then UNIONALL, then the same for the unofficial view; the union needs both views to
            ''' expose the same number of columns in compatible order.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sb As New StringBuilder(1500)
                    Dim schOfficial As New BilledAssnGeneralDropOfficial
                    Dim schUnofficial As New BilledAssnGeneralDropUnofficial

                    sb.Append("SELECT * FROM " & schOfficial.ViewName & [AS] & schOfficial.ViewName)
                    sb.Append(UNIONALL)
                    sb.Append("SELECT * FROM " & schUnofficial.ViewName & [AS] & schUnofficial.ViewName)

                    Return sb.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Gives the bare column name with no view prefix, e.g. Fields.Official gives
            ''' "Official".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As BilledAssnGeneralDrop.Fields) As String
                Get
                    Return whichField.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Builds the column list, keyed by the Fields names, by taking each source column from
            ''' its owning schema and storing it under the view's name for it. m_DbFields is set
            ''' here as well as returned.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection

                Dim schCompSubView As New ComponentSubscriberView
                Dim schBillAccountSubscriberAssoc As New BillingAccountSubscriberAssoc
                Dim schBillAccountSiteAssoc As New BillingAccountSiteAssoc
                Dim schBillAccountOrgAssoc As New BillingAccountOrgAssoc
                Dim schBillAcct As New BillingAccount
                Dim schOrgData As New OrgData
                m_DbFields = New Utilities.DBFieldCollection

                'begin adding dbfields to our collection
                m_DbFields.Add(schBillAcct.DBFieldItem(BillingAccount.Fields.GUID), Fields.BillingAccountGUID.ToString)
                m_DbFields.Add(schBillAccountSiteAssoc(BillingAccountSiteAssoc.Fields.SiteGUID), Fields.SiteGUID.ToString)
                m_DbFields.Add(schBillAccountOrgAssoc(BillingAccountOrgAssoc.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                m_DbFields.Add(schBillAccountSubscriberAssoc(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                m_DbFields.Add(schBillAcct.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                ' Built by hand because the component subscriber view supplies only a view name
                ' and a column name; Full_Name is exposed as Subscriber_Name and typed String.
                m_DbFields.Add(New Utilities.DBField(schCompSubView.ViewName, schCompSubView.Fn(ComponentSubscriberView.Fields.Full_Name), Fields.Subscriber_Name.ToString, GetType(String)))
                m_DbFields.Add(schOrgData(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
                m_DbFields.Add(schBillAcct.DBFieldItem(BillingAccount.Fields.Allow_Call_Charges), Fields.Allow_Call_Charges.ToString)
                m_DbFields.Add(schBillAcct.DBFieldItem(BillingAccount.Fields.Allow_One_Time_Charges), Fields.Allow_One_Time_Charges.ToString)
                m_DbFields.Add(schBillAcct.DBFieldItem(BillingAccount.Fields.Allow_Recurring_Charges), Fields.Allow_Recurring_Charges.ToString)
                ' The billing account's Account_Type column is exposed under the name Official.
                m_DbFields.Add(schBillAcct.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Official.ToString)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Builds the collection once per instance through GetFields; every later read returns
            ''' that same collection.
            ''' </summary>
            ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledAssnGeneralDrop.Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#Region "IClsDependentViews"

            ''' <summary>
            ''' Returns a new list with new official and unofficial view instances each call,
            ''' matching the two views the union query reads.
            ''' </summary>
            Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim list As New List(Of IClsDatabaseView)
                list.Add(New BilledAssnGeneralDropOfficial)
                list.Add(New BilledAssnGeneralDropUnofficial)
                Return list
            End Function

#End Region
        End Class
    End Class
End Namespace
