' Defines the BillingValidation view's column list, metadata and SELECT text. GetFields maps each
' Fields member to a column of a QuerySchema and adds the subscriber's name last. ViewFields
' builds that list once and caches it in m_DbFields. CreateViewSelectQueryText turns the list into
' a select clause, then appends FROM and a left outer join from the aggregate table to
' SubscriberMain.
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' View members of BillingValidation (View.BillingQuerySchemas.vb holds its remarks and QuerySchema): the
    ''' billing period aggregate rows with their validation state and the subscriber's name,
    ''' columns as Unique.DTO.View.BillingValidation.
    ''' </summary>
    Partial Public Class BillingValidation
        Implements IClsDataDefinition

        ''' <summary>
        ''' Shared, so every instance reports the same name; Fn also uses it to qualify column
        ''' names.
        ''' </summary>
        Public Shared ReadOnly Property ViewNameShared As String = "BillingValidation"
        ''' <summary>
        ''' Stays Nothing until ViewFields is first read, and is filled once per instance after
        ''' that.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public Enum Fields
            VendorInvoiceGUID
            CustomerCodeGUID
            SubscriberGUID
            Customer_Code
            Invoice_Number
            Total_Amount
            Validated
            Validated_Date
            Subscriber_Name
        End Enum

        ''' <summary>
        ''' Returns a new object on each call, with BillingPeriodAggregate as its only action class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
            metaProperties.ActionClass.Add("BillingPeriodAggregate")
            Return metaProperties
        End Function

        ''' <summary>
        ''' Each Add pairs a source column with the alias from the matching Fields member. This
        ''' keeps the enum text and the view's column names in step; the order follows the enum.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim q As New QuerySchema
            Dim retFields As New DBFieldCollection
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.VendorInvoiceGUID), Fields.VendorInvoiceGUID.ToString)
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.Customer_Code), Fields.Customer_Code.ToString)
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.Total_Amount), Fields.Total_Amount.ToString)
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.Validated), Fields.Validated.ToString)
            retFields.Add(q.schBilling(BillingPeriodAggregate.Fields.Validated_Date), Fields.Validated_Date.ToString)
            ' SubscriberName_DbField takes only the alias, unlike the column-plus-alias calls
            ' above.
            retFields.Add(q.schSubscriber.SubscriberName_DbField(Fields.Subscriber_Name.ToString))
            Return retFields
        End Function

        ''' <summary>
        ''' databaseType reaches only CreateSelectClause; the FROM and join text do not vary with
        ''' it.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim queryText As New System.Text.StringBuilder(1024)
                ' Reading ViewFields here fills m_DbFields if it is still Nothing.
                queryText.Append(CreateSelectClause(ViewFields, databaseType))
                queryText.Append(FROM)
                Dim q As New QuerySchema
                ' Outer join, so an aggregate row with no subscriber is kept, with no name.
                Dim join As New DAOSqlJoin(queryText)
                ' The aggregate table is on the left and SubscriberMain on the right, matched on
                ' SubscriberGUID = GUID. The join text is written into queryText.
                join.AddLeftOuterJoin(q.schBilling.TableName, q.schBilling.Fn(BillingPeriodAggregate.Fields.SubscriberGUID), q.schSubscriber.TableName, q.schSubscriber.Fn(SubscriberMain.Fields.GUID), True)
                Return queryText.ToString
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.Invoice_Number, True) gives "BillingValidation.Invoice_Number".
        ''' </summary>
        ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                ' Without includeViewName the bare member name comes back: Fn(Fields.Validated)
                ' gives "Validated".
                If includeViewName Then Return ViewNameShared & "." & whichField.ToString
                Return whichField.ToString
            End Get
        End Property

        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The first read builds the collection, and later reads return that same instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Both interfaces' name properties are served from the one shared constant.
        ''' </summary>
        ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
End Class
End Namespace
