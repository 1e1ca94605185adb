' Describes a view of subscriber portal access requests that have not yet been approved. The
' view's columns come from GetFields, which is run once and cached in m_DbFields by ViewFields.
' CreateViewSelectQueryText walks those same columns to build the SELECT list, then adds left
' joins from SubscriberMain through the customer code association to BillingCustomerCode and a
' filter on the request and authorization flags. The Fields enum names double as the view's column
' aliases, so Fn and ViewFieldItem work by calling ToString on them.
Option Strict On

Imports Unique.CAIRS.Common.Classes
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class SpAccessRequest
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ' List of Property Groups in which this schema is relevant
        Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Tags the view with the Subscribers and BillingAccount action classes.
            Dim mySchemaProperties As New MetaSchemaProperties
            mySchemaProperties.ActionClass.Add("Subscribers")
            mySchemaProperties.ActionClass.Add("BillingAccount")
            Return mySchemaProperties
        End Function

        'Constructor
        Public Sub New()
        End Sub

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim s As New SubscriberMain
                Dim fld As Unique.Utilities.DBField
                ' Starts False, so the first field gets no leading comma and every later field
                ' gets one; three fields give "SELECT a,b,c".
                Dim isFirstPass As Boolean
                Dim myBuilder As New Text.StringBuilder(1500)


                myBuilder.Append("SELECT ")

                For Each fld In Me.ViewFields
                    If isFirstPass Then
                        myBuilder.Append(",")
                    End If
                    myBuilder.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    isFirstPass = True
                Next

                ' The FROM clause uses a new SubscriberMain instance only to get its table name.
                myBuilder.Append(FROM & s.TableName)

                ' Left joins keep subscribers that have no customer code association; for them
                ' Customer_Code comes back null rather than the row being dropped.
                myBuilder.Append(
                    $" left join {SubscriberMainCustomerCodeAssoc.TblName} on SubscriberMain.{SubscriberMain.Fields.GUID} = {SubscriberMainCustomerCodeAssoc.TblName}.{SubscriberMainCustomerCodeAssoc.Fields.SubscriberMainGUID} ")
                myBuilder.Append(
                    $"left join BillingCustomerCode on {SubscriberMainCustomerCodeAssoc.TblName}.{SubscriberMainCustomerCodeAssoc.Fields.CustomerCodeGUID} = BillingCustomerCode.{BillingCustomerCode.Fields.GUID} ")
                myBuilder.Append("where ")
                ' Only rows with Portal_Request equal to 1 pass, and the parentheses make the
                ' null-or-zero test on Authorized apply as one condition, so both unset and
                ' explicitly unapproved requests appear.
                myBuilder.Append(s.Fn(SubscriberMain.Fields.Portal_Request) & " = 1 and (")
                myBuilder.Append(s.Fn(SubscriberMain.Fields.Authorized) & " is null Or ")
                myBuilder.Append(s.Fn(SubscriberMain.Fields.Authorized) & " = 0 )")

                Return myBuilder.ToString
            End Get
        End Property

        Public Shadows ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ' Creates the set of DBFields that define the view
        Public Shadows ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the field list on first use and then returns the same cached collection
                ' on every later call.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ' Creates the DbFields necessary for this TableView object
        Private Function GetFields() As DBFieldCollection
            Dim s As New SubscriberMain
            Dim siteData As New Site
            Dim org As New OrgData
            Dim customerClass As New BillingCustomerCode

            ' Assigns m_DbFields directly, so a call made outside ViewFields replaces whatever
            ' collection was cached before.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship(Nothing, False)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(Guid), OrgData.GUIDRelationship(Nothing)))

            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.User_Name), Fields.User_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString, GetType(String)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.Authorized), Fields.Authorized.ToString, GetType(Byte)))
            ' Account_Type is added through SubscriberMain's indexer and a separate alias
            ' argument, not through a new DBField like the other columns.
            m_DbFields.Add(s(SubscriberMain.Fields.Account_Type), Fields.Account_Type.ToString)
            ' The alias is Date_Added even though the source column enum member is DateAdded.
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.DateAdded), Fields.Date_Added.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.Is_Portal_Administrator), Fields.Is_Portal_Administrator.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.Certificate_User_Name), Fields.Certificate_User_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(s.TableName, s.Fn(SubscriberMain.Fields.Certificate_EDIPI), Fields.Certificate_EDIPI.ToString, GetType(String)))

            ' Customer_Code is the only column from BillingCustomerCode, and it is reachable only
            ' because of the two left joins in the query text.
            m_DbFields.Add(New DBField(customerClass.TableName, customerClass.Fn(BillingCustomerCode.Fields.Customer_Code), Fields.Customer_Code.ToString, GetType(String)))

            Return m_DbFields

        End Function

        Public Shadows ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                ' The lookup relies on each alias passed in GetFields being the matching enum
                ' member's ToString.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Public Enum Fields
            GUID
            SiteGUID
            OrganizationGUID
            User_Name
            First_Name
            Last_Name
            Email_Address
            Authorized
            Account_Type
            Date_Added
            Is_Portal_Administrator
            Certificate_User_Name
            Certificate_EDIPI
            Customer_Code
        End Enum
    End Class
End Class
End Namespace
