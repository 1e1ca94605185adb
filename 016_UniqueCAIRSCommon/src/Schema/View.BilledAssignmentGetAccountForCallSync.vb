' Defines a view used for call synchronisation that joins billed assignments to their billing
' account rows. Only assignments of the Number item type whose account row covers call charges or
' all charges are kept. Each row exposes the assignment GUID and number, the billing dates, and
' the account, organisation, site, subscriber and customer code GUIDs, where the site comes from
' the assignment when set and from the account row otherwise. The IUpdateCalls members map that
' interface onto these column names, so callers can update calls without knowing the view's own
' field names.
Imports Unique.Utilities
Namespace Schema
Partial Public Class View

    Partial Public Class BilledAssignmentGetAccountForCallSync
        Implements IClsDatabaseView, Utilities.IClsDataDefinition, IUpdateCalls

        ''' <summary>
        ''' Returns fresh metadata listing BillingAccount then BilledAssignmentAccount as action
        ''' classes.
        ''' </summary>
        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim property1 As New Meta.DBSchema.MetaSchemaProperties
            property1.ActionClass.Add("BillingAccount")
            property1.ActionClass.Add("BilledAssignmentAccount")
            Return property1
        End Function

#Region "GetFields"

        ''' <summary>
        ''' Collects columns from both joined tables, each stored under a Fields name; for example
        ''' Item_Number_or_Name becomes Number and Billing_Start_Date becomes Start_Billing_Date.
        ''' The computed site field sits between OrganizationGUID and SubscriberGUID.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection

            Dim schBillingAssignment As New BilledAssignment
            Dim schAccount As New BilledAssignmentAccounts

            Dim retFields As New Utilities.DBFieldCollection

            retFields.Add(schBillingAssignment(BilledAssignment.Fields.GUID), Fields.GUID.ToString())
            retFields.Add(schBillingAssignment(BilledAssignment.Fields.Item_Number_or_Name), Fields.Number.ToString)
            retFields.Add(schAccount(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Start_Billing_Date.ToString())
            retFields.Add(schAccount(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.End_Billing_Date.ToString())
            retFields.Add(schAccount(BilledAssignmentAccounts.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString())
            retFields.Add(schAccount(BilledAssignmentAccounts.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString())

            ' An empty table name and an expression in place of a column make the site a computed
            ' field typed Guid.
            Dim fieldSite As New Utilities.DBField(String.Empty,
                                                   GetSiteFieldExpression(schBillingAssignment, schAccount),
                                                   Fields.SiteGUID.ToString,
                                                   GetType(Guid))

            ' The expression already qualifies its own columns, so no table prefix is added in
            ' front of it.
            fieldSite.IncludeTableNameWhenBuildingTextForDbView = False

            retFields.Add(fieldSite)
            retFields.Add(schAccount(BilledAssignmentAccounts.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString())
            retFields.Add(schBillingAssignment(BilledAssignment.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString())

            Return retFields

        End Function

        ''' <summary>
        ''' Yields the assignment's SiteGUID when it is not null and the account row's SiteGUID
        ''' otherwise, the same result as COALESCE of the two. Example: assignment site NULL and
        ''' account site X gives X; assignment site Y gives Y whatever the account row holds.
        ''' </summary>
        Private Function GetSiteFieldExpression(schBilledAssignment As BilledAssignment, schAccount As BilledAssignmentAccounts) As String

            Return "CASE WHEN " &
                schBilledAssignment.Fn(BilledAssignment.Fields.SiteGUID, True) &
                " IS NULL THEN " &
                schAccount.Fn(BilledAssignmentAccounts.Fields.SiteGUID, True) &
                " ELSE " &
                schBilledAssignment.Fn(BilledAssignment.Fields.SiteGUID, True) &
                " END"
        End Function
#End Region

        ''' <summary>
        ''' An assignment matched by several qualifying account rows appears once per row, since the
        ''' join pairs each assignment with each of its account rows.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schBilledAssign As New BilledAssignment
                Dim schBilledAccounts As New BilledAssignmentAccounts

                Dim strSQL As New System.Text.StringBuilder(1024)

                strSQL.Append(CreateSelectClause(ViewFields, databaseType, , , False))

                strSQL.Append(FROM)
                ' The join pairs BilledAssignment.GUID with
                ' BilledAssignmentAccounts.BilledAssignmentGUID.
                strSQL.Append(ADOMod.SQLInnerJoin(schBilledAssign.TableName,
                                                  schBilledAssign.Fn(BilledAssignment.Fields.GUID),
                                                  schBilledAccounts.TableName,
                                                  schBilledAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), True))


                strSQL.Append(WHERE)
                ' The item-type enum is converted to Byte and then to its numeric text for the
                ' comparison.
                strSQL.Append(ADOMod.SQLExpr(schBilledAssign.Fn(BilledAssignment.Fields.Item_Type), "=", CType(DTO.Table.BilledAssignment.ItemType.Number, Byte).ToString(), GetType(Byte)))

                strSQL.Append([AND])
                ' The parentheses are needed because AND binds tighter than OR; without them any
                ' All_Charges row would pass whatever its item type.
                strSQL.Append("(")
                Dim strExp As String = ADOMod.SQLExpr(schBilledAccounts.Fn(BilledAssignmentAccounts.Fields.ChargeType), "=", CByte(DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges), GetType(Byte))
                strSQL.Append(strExp)
                strSQL.Append([OR])
                strExp = ADOMod.SQLExpr(schBilledAccounts.Fn(BilledAssignmentAccounts.Fields.ChargeType), "=", CByte(DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges), GetType(Byte))
                strSQL.Append(strExp)
                strSQL.Append(")")

                Return strSQL.ToString

            End Get
        End Property


        ''' <summary>
        ''' With includeViewName the prefix is the fixed text
        ''' "BilledAssignmentGetAccountForCallSync."; e.g. Fields.Number with True gives
        ''' "BilledAssignmentGetAccountForCallSync.Number".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As BilledAssignmentGetAccountForCallSync.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "BilledAssignmentGetAccountForCallSync." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property
        ''' <summary>
        ''' Built once per instance, on first read, through GetFields.
        ''' </summary>
        ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledAssignmentGetAccountForCallSync.Fields) As Utilities.DBField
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

#Region "IUpdateCalls"

        ''' <summary>
        ''' Each IUpdateCalls name accessor forwards to Fn, so includeTableName adds the view-name
        ''' prefix; e.g. FnBACGuid(True) gives
        ''' "BilledAssignmentGetAccountForCallSync.BillingAccountGUID".
        ''' </summary>
        ReadOnly Property FnBACGuid(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnBACGuid
            Get
                Return Fn(BilledAssignmentGetAccountForCallSync.Fields.BillingAccountGUID, includeTableName)
            End Get
        End Property

        ReadOnly Property FnNumber(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnNumber
            Get
                Return Fn(BilledAssignmentGetAccountForCallSync.Fields.Number, includeTableName)
            End Get
        End Property

        ReadOnly Property FnOrganizationGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnOrganizationGUID
            Get
                Return Fn(BilledAssignmentGetAccountForCallSync.Fields.OrganizationGUID, includeTableName)
            End Get
        End Property

        ReadOnly Property FnSiteGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnSiteGUID
            Get
                Return Fn(BilledAssignmentGetAccountForCallSync.Fields.SiteGUID, includeTableName)
            End Get
        End Property

        ReadOnly Property FnSubscriberGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnSubscriberGUID
            Get
                Return Fn(BilledAssignmentGetAccountForCallSync.Fields.SubscriberGUID, includeTableName)
            End Get
        End Property

        ''' <summary>
        ''' Always True, as the view has a BillingAccountGUID column.
        ''' </summary>
        ReadOnly Property HasBACGuid As Boolean Implements IUpdateCalls.HasBACGuid
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Always True, as the view always produces a SiteGUID column from the fallback expression.
        ''' </summary>
        ReadOnly Property HasSiteGuid As Boolean Implements IUpdateCalls.HasSiteGuid
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Declared as a function, unlike the other accessors, but it resolves the name through Fn
        ''' in the same way.
        ''' </summary>
        Public Function FnCustomerCodeGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnCustomerCodeGUID
            Return Fn(BilledAssignmentGetAccountForCallSync.Fields.CustomerCodeGUID, includeTableName)
        End Function

        ''' <summary>
        ''' Always True, as CustomerCodeGUID comes straight from the billed assignment table.
        ''' </summary>
        ReadOnly Property HasCustomerCodeGUID As Boolean Implements IUpdateCalls.HasCustomerCodeGUID
            Get
                Return True
            End Get
        End Property

#End Region

    End Class

End Class
End Namespace
