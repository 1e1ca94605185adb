' Defines a view that summarizes unbilled call records that no billing account assignment covers,
' grouped by extension, site and year-month, with call count and total cost.
' CreateViewSelectQueryText writes the SQL in clause order: select list and call record to site
' join, then a correlated OUTERAPPLY subquery that looks for a matching assignment, then the outer
' filter, then the GROUP BY. The select and group by clauses are both generated from ViewFields,
' so the field list and each field's aggregate type decide which columns are grouped and which are
' summed or counted. The field list is built once and cached in m_DbFields.
Imports System.Text
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class MissingUnbilledCallRecordAccounts
            Implements IClsDatabaseView, IClsDataDefinition


            ''' <summary>
            ''' Registers "ActiveCalls" as the only action class for this view.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaProperties As New DBSchema.MetaSchemaProperties
                MetaProperties.ActionClass.Add("ActiveCalls")
                Return MetaProperties
            End Function

            ''' <summary>
            ''' Each field gets an aggregate type: Group fields form the grouping key, Count on
            ''' Call_Date yields Total_Calls and Sum on Cost yields Total_Cost. Example: three
            ''' qualifying calls for extension 2001 at one site in one year-month costing 1.00, 2.50
            ''' and 0.50 give one row with Total_Calls 3 and Total_Cost 4.00.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim bar = New CallRecord()
                Dim bax = New Site()

                Dim bafs As New DBFieldCollection

                ' In grid visible order
                bafs.Add(bar(CallRecord.Fields.Extension), Fields.Extension.ToString, DBField.SqlAggregateType.Group)
                bafs.Add(bax(Site.Fields.GUID), Fields.SiteGUID.ToString, DBField.SqlAggregateType.Group)
                bafs.Add(bax(Site.Fields.Site), Fields.Site.ToString, DBField.SqlAggregateType.Group)
                bafs.Add(bar(CallRecord.Fields.Call_Date), Fields.Total_Calls.ToString, DBField.SqlAggregateType.Count)
                bafs.Add(bar(CallRecord.Fields.Cost), Fields.Total_Cost.ToString, DBField.SqlAggregateType.Sum)
                bafs.Add(bar(CallRecord.Fields.Year_Month), Fields.Year_Month.ToString, DBField.SqlAggregateType.Group)


                Return bafs

            End Function

            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim SB = New StringBuilder(1024)

                    ' The calls must stay in this order because each appends the next SQL clause
                    ' to the same builder.
                    AddOuterSelectFromClause(SB, databaseType)
                    CreateInnerQuery(SB)
                    AddOuterWhereClause(SB)
                    AddOuterGroupBy(SB, databaseType)

                    Return SB.ToString
                End Get
            End Property

            Private Sub AddOuterSelectFromClause(str As StringBuilder, databaseType As DBField.EnumDBType)
                '***********************************************
                Dim bar = New CallRecord()
                Dim bax = New Site()

                str.Append(CreateSelectClause(ViewFields, databaseType))
                str.Append(FROM)
                ' Left outer join keeps call records even when their SiteGUID has no Site row; the
                ' site columns are then NULL.
                str.Append(ADOMod.SqlLeftOuterJoin(bar.TableName, bar.Fn(CallRecord.Fields.SiteGUID), bax.TableName, bax.Fn(Site.Fields.GUID), True))
            End Sub

            Private Sub AddOuterWhereClause(str As StringBuilder)
                '***********************************************
                ' Get records that do not have billing assignments
                '***********************************************
                Dim bar = New CallRecord()
                ' The apply yields NULL for InnerQuery.GUID only when no assignment matched the
                ' record, so this keeps unassigned calls.
                str.Append(WHERE)
                str.Append("InnerQuery.GUID")
                str.Append(" is NULL AND ")
                ' IsBilled is compared with the text 'False', and a record must also have no
                ' billing run GUID to count as unbilled.
                str.Append(bar.Fn(CallRecord.Fields.IsBilled, True))
                str.Append(" = 'False'")
                str.Append([AND])
                str.Append(ADOMod.SqlExpr(bar.Fn(CallRecord.Fields.BillingRunGUID), " IS ", "NULL"))

            End Sub

            Private Sub AddOuterGroupBy(str As StringBuilder, databaseType As DBField.EnumDBType)
                '***********************************************
                ' make sure all fields are present to define virtual columns
                '***********************************************
                str.Append(CreateGroupByClause(ViewFields, databaseType))
            End Sub


            ''' <summary>
            ''' Returns the enum text, or ViewName and the text joined by a dot when includeViewName
            ''' is True.
            ''' </summary>
            ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ViewName & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The subquery references the outer call record's columns, so it runs per call record;
            ''' the outer where then tests its GUID under the alias mc_innerQueryName.
            ''' </summary>
            Private Sub CreateInnerQuery(str As StringBuilder)

                '***********************************************
                ' Correlated Outer that gets count of matched 
                '       record if matched Assignment and Assignment Account
                '***********************************************
                str.Append(OUTERAPPLY)
                str.Append("(")
                CreateInnerQuery_AddSelectFieldList(str)
                CreateInnerQuery_AddFrom(str)
                CreateInnerQuery_AddWhere(str)
                str.Append(CLOSEPAR)
                str.Append([AS])
                str.Append(mc_innerQueryName)

            End Sub

            Private Sub CreateInnerQuery_AddSelectFieldList(str As StringBuilder)
                Dim bar = New BilledAssignment
                Dim bax = New BilledAssignmentAccounts
                '***********************************************
                str.Append([SELECT])
                ' Only the assignment GUID is selected; the outer query needs nothing but whether
                ' it is NULL.
                str.Append(bar.Fn(BilledAssignment.Fields.GUID, True))
            End Sub

            Private Sub CreateInnerQuery_AddFrom(str As StringBuilder)
                Dim bar = New BilledAssignment
                Dim bax = New BilledAssignmentAccounts
                '***********************************************
                str.Append(FROM)
                ' Inner join, so an assignment counts only when it has at least one account row
                ' with billing dates.
                str.Append(ADOMod.SqlInnerJoin(bar.TableName, bar.Fn(BilledAssignment.Fields.GUID), bax.TableName, bax.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), True))
            End Sub


            Private Sub CreateInnerQuery_AddWhere(str As StringBuilder)
                Dim bar = New BilledAssignment
                Dim crd = New CallRecord
                Dim bax = New BilledAssignmentAccounts

                '***********************************************
                str.Append(WHERE)
                ' An assignment matches when its item number or name equals the call's extension.
                str.Append(ADOMod.SqlCompareFieldExpr(bar.Fn(BilledAssignment.Fields.Item_Number_or_Name, True), _
                                                      crd.Fn(CallRecord.Fields.Extension, True), _
                                                      False, "="))
                str.Append("  AND  ")
                ' The call date must be on or after the account's billing start date.
                str.Append(ADOMod.SqlCompareFieldExpr(crd.Fn(CallRecord.Fields.Date_Called, True), _
                                                      bax.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True), _
                                                      False, ">="))
                str.Append("  AND  ")
                ' The item type is compared against the numeric value of the Billing_Account
                ' member, written as text through CByte and CStr.
                str.Append(ADOMod.SqlCompareFieldExpr(bar.Fn(BilledAssignment.Fields.Item_Type, True), _
                                                      CStr(CByte(DTO.Table.BilledAssignment.ItemType.Billing_Account)), _
                                                      False, "="))
                str.Append("  AND  (")
                str.Append(ADOMod.SqlCompareFieldExpr(crd.Fn(CallRecord.Fields.Date_Called, True), _
                                                      bax.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True), _
                                                      False, "<="))
                str.Append("  OR  ")
                ' A NULL billing end date is treated as open-ended, so any call on or after the
                ' start date matches.
                str.Append(bax.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True) & " IS NULL")
                str.Append(")")

            End Sub

            ''' <summary>
            ''' Built on first use and reused from m_DbFields by the select and group by builders.
            ''' </summary>
            ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Lazily filled cache of the view's fields, set once by ViewFields from GetFields.
            ''' </summary>
            Private m_DbFields As Utilities.DBFieldCollection

            ''' <summary>Alias of the OUTER APPLY query; AddOuterWhereClause names it as InnerQuery.</summary>
            Private Const mc_innerQueryName As String = "InnerQuery"

        End Class

    End Class
End Namespace
