' Defines the charge-side source view: imported charges from released billing runs that have no
' matching transfer row. CreateViewSelectQueryText writes the column list over the Charges table.
' It then adds joins to the Run and Transfer tables through daoSql and appends the WHERE filters.
' Fn, ViewFields and ViewFieldItem expose column names and cached field definitions the same way
' SchemaPortalDynamicDetail does.
Option Explicit On
Option Strict On
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Namespace Schema
    Partial Public Class View

        Partial Public Class PortalDynamicChargeDetail : Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Builds the SQL from three tables in qs: Charges rows, their Run matched by
            ''' BillingRunGUID, and Transfer rows matched on the original charge GUID. The 27
            ''' columns follow the order of the SELECTs in SchemaPortalDynamicDetail, which unions
            ''' this view with the call-detail view, so any change to the order must be made in both
            ''' places.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim qs As New View.PortalDynamicChargeDetail.QuerySchema
                    Dim queryStatement As New System.Text.StringBuilder(1024)
                    Dim daoSql As New DAOSqlJoin(queryStatement)

                    ' Most Charges columns are prefixed with the table name via Fn with True. The
                    ' bare Transfer and Run names rely on not colliding with a column of another
                    ' joined table.
                    queryStatement.Append(String.Format("SELECT {0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Item_Number_or_Name, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Call_Type, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Cost, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Charge_Date_and_Time, True)))
                    ' Transfer columns come from the left outer join. Because the WHERE keeps only
                    ' rows without a Transfer match, these values are NULL in every returned row;
                    ' they are listed to keep the column layout aligned with the call side.
                    queryStatement.Append(String.Format("{0},", qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Called_Number)))
                    queryStatement.Append(String.Format("{0},", qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Country)))
                    queryStatement.Append(String.Format("{0},", qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.State)))
                    queryStatement.Append(String.Format("{0},", qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.City)))
                    queryStatement.Append(String.Format("{0},", qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Duration_In_Seconds)))
                    queryStatement.Append(String.Format("{0},", qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Data_Usage_In_KB)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_1, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_2, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_3, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_4, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_5, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_6, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_7, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_8, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_9, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_10, True)))
                    queryStatement.Append(String.Format("{0},", qs.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.CustomerCodeGUID)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Customer_Code)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Name)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.VendorInvoiceGUID, True)))
                    queryStatement.Append(String.Format("{0},", qs.Charges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Date, True)))
                    queryStatement.Append(String.Format("{0}", qs.Run.Fn(BillingPeriodRun.Fields.Release_Date)))
                    ' daoSql was built over queryStatement, so the two join calls must stay
                    ' between this FROM and the WHERE appends. The inner join drops charges whose
                    ' BillingRunGUID has no Run row. The left join keeps every charge, and the IS
                    ' NULL test then keeps only those no transfer points back to. Release_Date IS
                    ' NOT NULL keeps only charges in released runs; a charge in an unreleased run,
                    ' or one with a matching transfer, is excluded.
                    queryStatement.Append(String.Format(" FROM {0} ", qs.Charges.TableName))
                    ' join Charges on Run
                    daoSql.AddInnerJoin(qs.Charges.TableName, qs.Charges.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID), qs.Run.TableName, qs.Run.Fn(BillingPeriodRun.Fields.GUID))
                    ' left join on orig call charge
                    daoSql.AddLeftOuterJoin(qs.Charges.TableName, qs.Charges.Fn(BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID), qs.Transfer.TableName, qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.OriginalChargeGUID))

                    ' where clause
                    ' CHARGES perspective
                    queryStatement.Append(WHERE & qs.Transfer.Fn(BillingPeriodImportedTransfer.Fields.OriginalChargeGUID) & " IS NULL ")
                    ' invoice run has been released
                    queryStatement.Append([AND] & qs.Run.Fn(BillingPeriodRun.Fields.Release_Date) & " IS NOT NULL ")


                    ' The text ends with the trailing space after the last filter; no ordering is
                    ' added.
                    Return queryStatement.ToString
                End Get
            End Property

            ''' <summary>
            ''' Uses the same naming rule as SchemaPortalDynamicDetail.Fn: the enum member text,
            ''' optionally prefixed by ViewName and a dot. Since ViewName returns ViewNameShared,
            ''' both forms agree.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return String.Format("{0}.{1}", ViewName, whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Filled once from GetFields and cached in m_DbFields; later reads return the cached
            ''' collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Ensures the cache exists, then looks the field up by the enum member's name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Serves both the table-or-view name and the view name interfaces, and supplies the
            ''' prefix Fn uses.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class


    End Class

End Namespace
