' Defines a view that inner-joins the AccountLastOverdueAction view to the LatePaymentActions
' table, so each account's latest overdue action gains its days past due, action, notice, workflow
' and description columns. GetFields builds the column list and ViewFields caches it in
' m_DbFields. CreateViewSelectQueryText reads ViewFields for the select clause and then appends
' the join. Columns taken from AccountLastOverdueAction are first retargeted to that view's own
' column names, so the select reads them from the view and not from its underlying history table.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Text
Namespace Schema
Partial Public Class View

    'Define a view that will join LastOverdueAction and latepaymentaction to give further information on the last overdue action
    'that took place
    Partial Public Class AccountLastOverdueActionDetail
        Implements IClsDatabaseView
        Implements IClsDataDefinition


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props = New MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BilledAssignmentAccount")
            Return props
        End Function

        ''' <summary>
        ''' Returns the sql select query text for creating the view 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim t_Hist As New View.AccountLastOverdueAction 'only action with latest action date'
                Dim t_LPA_Test As New LatePaymentActions
                Dim strSql As New System.Text.StringBuilder

                ' No aggregate list or GROUP BY is passed here, unlike AccountLastOverdueAction;
                ' any grouping is left to that view, and this query only selects and joins.
                strSql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSql.Append(FROM)
                ' The view's LatePaymentActionGUID column is matched to LatePaymentActions.GUID;
                ' because the join is inner, an account whose last action has no matching
                ' LatePaymentActions row is left out of this view.
                strSql.Append(ADOMod.SQLInnerJoin(t_Hist.ViewName, _
                                       t_Hist.Fn(View.AccountLastOverdueAction.Fields.LatePaymentActionGUID), _
                                       t_LPA_Test.TableName, _
                                       t_LPA_Test.Fn(LatePaymentActions.Fields.GUID), _
                                       True, Nothing, False))
                Return strSql.ToString()
            End Get

        End Property


        ''' <summary>
        ''' Returns the filed name for the given field.  This syntax depends on the data provider and the server. 
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(whichField As Schema.View.AccountLastOverdueActionDetail.Fields, Optional ByVal includeViewName As Boolean = False) As String

            Get
                ' The prefix is a fixed literal, not ViewName: Fn(Fields.Action, True) gives
                ' "AccountLastOverdueActionDetail.Action", and Fn(Fields.Action) gives "Action".
                If includeViewName Then
                    Return "AccountLastOverdueActionDetail." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get

        End Property

        Private Function GetFields() As DBFieldCollection
            Dim t_Hist As New View.AccountLastOverdueAction
            Dim t_LPA_Test As New LatePaymentActions

            ' Each field's source column becomes its name in AccountLastOverdueAction, and its
            ' table becomes that view's name. This must happen before the Add calls below, so the
            ' added fields make the select clause read the view's columns, such as its MAX
            ' Action_Date, rather than raw history columns.
            For Each field As Utilities.DBField In t_Hist.ViewFields
                field.PermName = field.NameInView
                field.TableName = t_Hist.ViewName
            Next
            m_DbFields = New Utilities.DBFieldCollection

            ' AccountLastOverdueAction exposes BillingAccountGUID under the name GUID, so this
            ' view's GUID is the billing account's GUID, not a late payment action's.
            m_DbFields.Add(t_Hist.ViewFieldItem(View.AccountLastOverdueAction.Fields.GUID), View.AccountLastOverdueActionDetail.Fields.GUID.ToString)
            ' Columns taken from LatePaymentActions keep their table and column names and are read
            ' from the joined table.
            m_DbFields.Add(t_LPA_Test(LatePaymentActions.Fields.Days_Past_Due), View.AccountLastOverdueActionDetail.Fields.Days_Past_Due.ToString)
            m_DbFields.Add(t_Hist.ViewFieldItem(View.AccountLastOverdueAction.Fields.Action_Date), View.AccountLastOverdueActionDetail.Fields.Action_Date.ToString)
            m_DbFields.Add(t_LPA_Test(LatePaymentActions.Fields.Action), View.AccountLastOverdueActionDetail.Fields.Action.ToString)
            m_DbFields.Add(t_LPA_Test(LatePaymentActions.Fields.NoticeTemplateGUID), View.AccountLastOverdueActionDetail.Fields.NoticeTemplateGUID.ToString)
            m_DbFields.Add(t_LPA_Test(LatePaymentActions.Fields.CommanderNoticeGUID), View.AccountLastOverdueActionDetail.Fields.CommanderNoticeGUID.ToString)
            m_DbFields.Add(t_LPA_Test(LatePaymentActions.Fields.WorkFlowGUID), View.AccountLastOverdueActionDetail.Fields.WorkFlowGUID.ToString)
            m_DbFields.Add(t_LPA_Test(LatePaymentActions.Fields.Description), View.AccountLastOverdueActionDetail.Fields.Description.ToString)

            Return m_DbFields

        End Function

        ''' <summary>
        ''' The column list is built on the first read and then reused from m_DbFields;
        ''' ViewFieldItem and CreateViewSelectQueryText both go through it.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountLastOverdueActionDetail.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

End Class
End Namespace
