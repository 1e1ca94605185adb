Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class BillReportRecurringByVendor
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Implements IClsDataDefinition.GetMeta
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                ' Lists the same two action classes as the charge-summary views. A new object is
                ' built on each call.
                Dim ClassProperties As New Unique.Meta.DBSchema.MetaSchemaProperties

                ClassProperties.ActionClass.Add("BillingAccount")
                ClassProperties.ActionClass.Add("BillingReportTemplate")
                Return ClassProperties
            End Function

            ''' <summary>
            ''' GetFields creates a DBField collection that is used as the basis for the diefinition fo the view.
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Private Function GetFields() As DBFieldCollection
                ' This view does not derive from BillReportChargeSummaryBase, so it has no
                ' FnCharge or Has members. Callers use Fn with this class's Fields.
                Dim view As New Schema.EquipmentServiceBilledRecurring, h As New DBFieldCollection

                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), BillReportRecurringByVendor.Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                ' Sum totals Recurring_Charge per group. For example, rows of 10, 20 and 30 in one
                ' group give a Total_Recurring_Charge of 60.
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), BillReportRecurringByVendor.Fields.Total_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum)
                ' Max keeps one Vendor_Name per group, the highest if the rows differ. There is no
                ' mission-funded column in this view.
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Vendor_Name), BillReportRecurringByVendor.Fields.Vendor_Name.ToString, DBField.SqlAggregateType.Max)

                Return h
            End Function

            ''' <summary>
            ''' Stride to create query text to use in creating the view.
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Must name the same source, EquipmentServiceBilledRecurring, that GetFields
                    ' reads from.
                    Dim view1 As New Schema.EquipmentServiceBilledRecurring

                    ' Add fields
                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    ' The order is fixed: select clause, FROM, table name, then group-by, both
                    ' clauses built from ViewFields. No WHERE clause is added, so every source row
                    ' is included.
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property


            ''' <summary>
            ''' Each of the fields available in the view are available for use.
            ''' </summary>
            ''' <remarks></remarks>
            Public Enum Fields
                ''' <summary>
                ''' Member names are the column aliases that GetFields registers. Renaming one
                ''' renames the view column and breaks lookups made under the old name.
                ''' </summary>
                BilledHistoryGUID
                Total_Recurring_Charge
                Vendor_Name
            End Enum
            ''' <summary>
            ''' Allows a field in the view to be accessed with, or without, the view name as a prefix.
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <param name="includeViewName"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As BillReportRecurringByVendor.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' The prefix is a literal, so Fn(Fields.Vendor_Name, True) gives
                        ' "BillReportRecurringByVendor.Vendor_Name".
                        Return "BillReportRecurringByVendor" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Built once by GetFields on first read of ViewFields and then reused.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' The set of fields that are available for the view.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' There is no lock, so concurrent first reads can each build a collection.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns a fully defined DBField item for the view.
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BillReportRecurringByVendor.Fields) As DBField
                Get
                    ' Reading ViewFields fills the cache, so the lookup below always has a
                    ' collection.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    ' Finds only columns that GetFields added under the same member text.
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns the name of the view.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class


        Partial Public Class BillReportOneTimeByVendor
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Implements IClsDataDefinition.GetMeta
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                ' Lists the same two action classes as the other views. A new object is built on
                ' each call.
                Dim ClassProperties As New Unique.Meta.DBSchema.MetaSchemaProperties

                ClassProperties.ActionClass.Add("BillingAccount")
                ClassProperties.ActionClass.Add("BillingReportTemplate")
                Return ClassProperties
            End Function

            ''' <summary>
            ''' GetFields creates a DBField collection that is used as the basis for the diefinition fo the view.
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Private Function GetFields() As DBFieldCollection
                ' This view does not derive from BillReportChargeSummaryBase, so it has no
                ' FnCharge or Has members.
                Dim view As New Schema.EquipmentServiceBilledOneTime, h As New DBFieldCollection

                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), BillReportOneTimeByVendor.Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                ' Sum totals One_Time_Charge per group. For example, rows of 15 and 35 give 50.
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), BillReportOneTimeByVendor.Fields.Total_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum)
                ' Max keeps one Vendor_Name per group. There is no mission-funded column here.
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Vendor_Name), BillReportOneTimeByVendor.Fields.Vendor_Name.ToString, DBField.SqlAggregateType.Max)

                Return h
            End Function

            ''' <summary>
            ''' Stride to create query text to use in creating the view.
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Must name the same source that GetFields reads from.
                    Dim view1 As New Schema.EquipmentServiceBilledOneTime

                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property

            ''' <summary>
            ''' Each of the fields available in the view are available for use.
            ''' </summary>
            ''' <remarks></remarks>
            Public Enum Fields
                ''' <summary>
                ''' Member names are the column aliases that GetFields registers.
                ''' </summary>
                BilledHistoryGUID
                Total_One_Time_Charge
                Vendor_Name
            End Enum
            ''' <summary>
            ''' Allows a field in the view to be accessed with, or without, the view name as a prefix.
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <param name="includeViewName"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As BillReportOneTimeByVendor.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' Fn(Fields.Vendor_Name, True) gives
                        ' "BillReportOneTimeByVendor.Vendor_Name". The prefix is a literal and is
                        ' not read from ViewName.
                        Return "BillReportOneTimeByVendor" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' The set of fields that are available for the view.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns a fully defined DBField item for the view.
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BillReportOneTimeByVendor.Fields) As DBField
                Get
                    ' Reading ViewFields fills the cache before the name lookup.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns the name of the view.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class


    End Class
End Namespace
