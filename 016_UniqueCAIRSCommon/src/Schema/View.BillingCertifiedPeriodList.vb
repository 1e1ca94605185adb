' Defines a grouped view over billing cycle plans that counts, per group, the billed history rows
' with a certification and those without one. GetFields builds the columns: the cycle plan GUID,
' the billed history fiscal year, the month and day of each plan's from and to dates, and the two
' counts, the last six as SQL expressions. CreateViewSelectQueryText joins billed history to its
' cycle plan and optionally to its certification association. It keeps only plans whose
' Account_Type is 1 and ends with a GROUP BY built from the same field list, which ViewFields
' caches in m_DbFields.
Option Strict On
Option Explicit On

Imports System.Text
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities


Namespace Schema


    Partial Public Class View

        ''' <summary>
        ''' this class represent a view which contains both certified and uncertified 
        ''' bills. This was created for billing reports (bill status by ...)
        ''' </summary>
        Partial Public Class BillingCertifiedPeriodList
            Implements IClsDatabaseView
            Implements IClsDataDefinition






            Public Sub New()

            End Sub
            ''' <summary>
            ''' Returns a new set of three action classes: billing account, assignment account and
            ''' certified bills.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim myProps As Meta.DBSchema.MetaSchemaProperties = New Meta.DBSchema.MetaSchemaProperties

                myProps.ActionClass.Add(DataClassType.BillingAccountClassName)
                myProps.ActionClass.Add(DataClassType.AssignmentAccountClassName)
                myProps.ActionClass.Add(DataClassType.BillingCertifiedBills)
                Return myProps

            End Function


            ''' <summary>
            ''' The month and day expressions get the Max aggregate type, while the two counts
            ''' already hold their aggregate in the SQL and get None.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim myCyclePlan As New BillingCyclePlan
                Dim myBillHistory As New BilledHistory
                Dim myBillHistoryAssoc As New BilledHistoryCertifyAssoc
                Dim myFlds As New DBFieldCollection

                With myFlds
                    ' The source column names here are the enum names themselves, GUID on the
                    ' cycle plan table and Fiscal_Year on billed history.
                    .Add(New DBField(myCyclePlan.TableName, Fields.GUID.ToString, True, GetType(Guid)))
                    .Add(New DBField(myBillHistory.TableName, Fields.Fiscal_Year.ToString, True, GetType(String)))
                    AddExpressionDBFld(Fields.From_Month, "MONTH(" + myCyclePlan.Fn(BillingCyclePlan.Fields.From_Date, True) + ")", GetType(Integer), myFlds, DBField.SqlAggregateType.Max)
                    AddExpressionDBFld(Fields.From_Day, "DAY(" + myCyclePlan.Fn(BillingCyclePlan.Fields.From_Date, True) + ")", GetType(Integer), myFlds, DBField.SqlAggregateType.Max)
                    AddExpressionDBFld(Fields.To_Month, "MONTH(" + myCyclePlan.Fn(BillingCyclePlan.Fields.To_Date, True) + ")", GetType(Integer), myFlds, DBField.SqlAggregateType.Max)
                    AddExpressionDBFld(Fields.To_Day, "DAY(" + myCyclePlan.Fn(BillingCyclePlan.Fields.To_Date, True) + ")", GetType(Integer), myFlds, DBField.SqlAggregateType.Max)
                    ' COUNT of a column counts only non-NULL values; because the association is
                    ' left joined, a bill with no certification row adds nothing here.
                    AddExpressionDBFld(Fields.Total_Certified_Bills, "COUNT(" + myBillHistoryAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID, True) + ")", GetType(Integer), myFlds, DBField.SqlAggregateType.None)
                    ' Uncertified is all joined rows minus certified ones: a group of 5 bills, 3
                    ' with a certification row, gives COUNT(*) 5, certified 3 and uncertified 2. A
                    ' bill with two certification rows is joined twice and adds 2 to both COUNT(*)
                    ' and the certified count.
                    AddExpressionDBFld(Fields.Total_Uncertified_Bills, "(COUNT(*) - COUNT(" + myBillHistoryAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID, True) + "))", GetType(Integer), myFlds, DBField.SqlAggregateType.None)
                End With

                Return myFlds
            End Function ' getFields


            ''' <summary>
            ''' Wraps an SQL expression as a view column with no table, aliased by the enum name and
            ''' carrying the given aggregate type; IncludeTableNameWhenBuildingTextForDbView is
            ''' switched off because the field belongs to no table.
            ''' </summary>
            Private Sub AddExpressionDBFld(ByVal fld As Fields, ByVal sqlExpression As String, ByVal dataType As Type, ByRef myFields As DBFieldCollection, Optional ByVal p_sqlAggregateType As DBField.SqlAggregateType = DBField.SqlAggregateType.None)
                Dim exprFld As New DBField(String.Empty, sqlExpression, fld.ToString, dataType, Nothing, p_sqlAggregateType)

                exprFld.IncludeTableNameWhenBuildingTextForDbView = False
                myFields.Add(exprFld)
            End Sub

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim myCyclePlan As New BillingCyclePlan
                    Dim myBillHistory As New BilledHistory
                    Dim myBillHistoryAssoc As New BilledHistoryCertifyAssoc

                    Dim sb As New StringBuilder(1024)

                    With sb
                        .Append(CreateSelectClause(ViewFields, databaseType))


                        .Append([FROM])
                        ' The inner join drops billed history rows without a matching cycle plan;
                        ' the left join below keeps bills that have no certification row, giving
                        ' them a NULL BillCertifyGUID.
                        .Append(SQLInnerJoin(myBillHistory.TableName, myBillHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID), _
                                             myCyclePlan.TableName, myCyclePlan.Fn(BillingCyclePlan.Fields.GUID), True))

                        .Append(SQLLeftOuterJoin(myBillHistory.TableName, myBillHistory.Fn(BilledHistory.Fields.GUID), _
                                                 myBillHistoryAssoc.TableName, myBillHistoryAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID)))

                        .Append([WHERE])
                        .Append(SQLExpr(myCyclePlan.Fn(BillingCyclePlan.Fields.Account_Type), "=", CByte(1), GetType(Byte)))

                        ' GROUP BY is built from the same ViewFields list as the SELECT clause.
                        .Append(CreateGroupByClause(ViewFields, databaseType))


                    End With ' sb

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName the fixed prefix 'BillingCertifiedPeriodList.' is added, so
            ''' Fn(Fields.To_Day, True) gives 'BillingCertifiedPeriodList.To_Day', otherwise just
            ''' 'To_Day'.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.BillingCertifiedPeriodList.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    If includeViewName Then
                        Return "BillingCertifiedPeriodList." & whichField.ToString
                    End If

                    Return whichField.ToString
                End Get
            End Property


            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            Default Public ReadOnly Property ViewFieldItem(ByVal whichField As View.BillingCertifiedPeriodList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


            ''' <summary>
            ''' Member names are the column aliases and the keys ViewFieldItem looks up, so renaming
            ''' one renames the view column.
            ''' </summary>
            Public Enum Fields
                GUID
                Fiscal_Year
                From_Month
                From_Day
                To_Month
                To_Day
                Total_Certified_Bills
                Total_Uncertified_Bills
            End Enum
        End Class

    End Class
End Namespace
