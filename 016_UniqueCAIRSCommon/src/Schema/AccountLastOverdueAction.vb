Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Text
Namespace Schema
Partial Public Class View

    'Define a view that gives, per billing account, the latest late payment action date 
    'and the late payment action taken at that date
    Partial Public Class AccountLastOverdueAction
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

                Dim t_Hist As New LatePaymentActionHistory
                ' Left unqualified, this name resolves to the aliased inner copy of the table
                ' inside the subquery.
                Dim ascGUID = t_Hist.Fn(LatePaymentActionHistory.Fields.BillingAccountGUID)

                Dim strSql As New System.Text.StringBuilder(1024)

                ' The action GUID has no aggregate, so it is handed to CreateSelectClause
                ' separately and supplied instead by the correlated subquery below.
                Dim ccfield = Me.ViewFieldItem(Fields.LatePaymentActionGUID)
                Dim FieldsAndAggregates As New DBFieldCollection
                FieldsAndAggregates.Add(ccfield)
                strSql.Append(CreateSelectClause(Me.ViewFields, databaseType, FieldsAndAggregates))
                strSql.Append(",")


                ' The subquery picks the action recorded at the group's latest date. If several
                ' actions share that date, TOP 1 with no ORDER BY returns any one of them.
                strSql.Append("(SELECT TOP 1 ")

                strSql.Append(ccfield.PermName)
                strSql.Append(FROM)
                strSql.Append(t_Hist.TableName)
                strSql.Append([AS])
                strSql.Append(t_Hist.TableName)
                ' The _1 alias separates the inner copy of the table from the outer one, so the
                ' table-qualified names below refer to the outer grouped rows.
                strSql.Append("_1 ")
                strSql.Append(WHERE)
                strSql.Append(ADOMod.SQLCompareFieldExpr(ascGUID, t_Hist.Fn(LatePaymentActionHistory.Fields.BillingAccountGUID, True), "", "=", ""))
                strSql.Append([AND])
                ' MAX over the outer table's Action_Date is the group's latest date, and it is
                ' compared with each inner row's date.
                strSql.Append(ADOMod.SQLCompareFieldExpr(t_Hist.Fn(LatePaymentActionHistory.Fields.Action_Date), "MAX(" + t_Hist.Fn(LatePaymentActionHistory.Fields.Action_Date, True) + ")", "", "=", "", False))
                strSql.Append(") AS ")
                strSql.Append(ccfield.NameInView)

                strSql.Append(FROM)
                strSql.Append(t_Hist.TableName)

                ' Grouping is by the fields marked Group, giving one row per billing account. For
                ' example, actions on day 1 and day 5 give one row with day 5 and the GUID of the
                ' day 5 action.
                strSql.Append(CreateGroupByClause(Me.ViewFields, databaseType))



                Return strSql.ToString()
            End Get

        End Property

        ''' <summary>
        ''' Returns the filed name for the given field.  This syntax depends on the data provider and the server. 
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(whichField As Schema.View.AccountLastOverdueAction.Fields, Optional ByVal includeViewName As Boolean = False) As String

            Get
                If includeViewName Then
                    Return "AccountLastOverdueAction." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get

        End Property


        ''' <summary>
        ''' Defines the list of data base fields for denoted view.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetFields() As DBFieldCollection
            'This view pulls from one table only.

            Dim m_hist As New LatePaymentActionHistory
            m_DbFields = New Utilities.DBFieldCollection
            ' BillingAccountGUID is exposed as GUID and is the grouping key. Action_Date is
            ' reduced with MAX.
            m_DbFields.Add(m_hist(LatePaymentActionHistory.Fields.BillingAccountGUID), Fields.GUID.ToString, DBField.SqlAggregateType.Group)
            m_DbFields.Add(m_hist(LatePaymentActionHistory.Fields.LatePaymentActionGUID), Fields.LatePaymentActionGUID.ToString)
            m_DbFields.Add(m_hist(LatePaymentActionHistory.Fields.Action_Date), Fields.Action_Date.ToString, DBField.SqlAggregateType.Max)


            Return m_DbFields

        End Function

        ''' <summary>
        ''' This is a collection of fields as defined by schema INamedDBFields.Fields to proivide speedy designtim access 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountLastOverdueAction.Fields) As Utilities.DBField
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
