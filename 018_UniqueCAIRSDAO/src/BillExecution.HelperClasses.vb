' Helper types for bill generation. BillHistoryRecord totals a bill's charges and payments in
' nullable decimals, then adds Statement and Current Balance columns to its table. Current Balance
' is derived from the statement balance, which is looked up by billing account. BillAccountReader
' exposes typed fields of the current row of an open DbDataReader, and OverlayRecord maps a
' bill-overlay DataRow to typed properties. Its nested helpers place those overlays on a report
' site, section header or decoration through one shared interface. BarCodeHelper draws a barcode
' from star-delimited text onto an Infragistics canvas, and BillDeliverySettings holds bill
' distribution and retention options.
Imports System.Drawing
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Other
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business.Billing
Imports Unique.CAIRS.Core.Business.Billing.Interfaces
Imports Unique.CAIRS.Core.Business.Billing.Report.Config
Imports Unique.CAIRS.Core.Business.Billing.Report.Extensions
Imports Unique.CAIRS.Core.Business.Billing.Report.Type
Imports Unique.CAIRS.DataObjects
Imports Unique.CoreBase
Imports Unique.Utilities

Partial Friend Class BillExecution
    Inherits DAOBase

    Partial Private Class BillHistoryRecord
        Inherits Cairs.Common.Helpers.Billing.History

        Public Property AccountType As Cairs.Common.Schema.BillingAccount.Account_Type
        Public Property FiscalYearRange As Cairs.Common.Helpers.DTOBasic.Billing.IBillingRange
        Public Property LstClosedDates As List(Of BillingRange)

        ''' <summary>
        ''' Each Add method works the same way: a null total means nothing has been added yet, so
        ''' the first call replaces null with the value and later calls add to it. For example,
        ''' AddAdjustmentCharge(5) then AddAdjustmentCharge(-2) leaves 3. A total that was never
        ''' touched stays null, and InitPendingBalanceColumn reads it as 0 through
        ''' GetValueOrDefault.
        ''' </summary>
        Friend Sub AddAdjustmentCharge(ByVal value As Decimal)
            Dim nullableTotalAdjustmentCharge = Me.TotalAdjustmentCharge
            If (Not nullableTotalAdjustmentCharge.HasValue) Then
                Me.TotalAdjustmentCharge = New Decimal?(value)
            Else
                Me.TotalAdjustmentCharge = New Decimal?([Decimal].Add(nullableTotalAdjustmentCharge.Value, value))
            End If
        End Sub

        ''' <summary>
        ''' Add non mission funded call charges
        ''' </summary>
        Friend Sub AddNonMissionFundedCallCharge(ByVal value As Decimal)
            Dim _value = Me.NonMissionFundedCallCharge
            If (Not _value.HasValue) Then
                Me.NonMissionFundedCallCharge = New Decimal?(value)
            Else
                Me.NonMissionFundedCallCharge = New Decimal?([Decimal].Add(_value.Value, value))
            End If
        End Sub

        ''' <summary>
        ''' Accumulates non-mission-funded one-time charges. InitPendingBalanceColumn adds this
        ''' total to the pending balance.
        ''' </summary>
        Friend Sub AddNonMissionFundedOneTimeCharge(ByVal value As Decimal)
            Dim _value = Me.NonMissionFundedOneTimeCharge
            If (Not _value.HasValue) Then
                Me.NonMissionFundedOneTimeCharge = New Decimal?(value)
            Else
                Me.NonMissionFundedOneTimeCharge = New Decimal?([Decimal].Add(_value.Value, value))
            End If
        End Sub

        ''' <summary>
        ''' Payments are added as positive amounts. InitPendingBalanceColumn subtracts the total, so
        ''' callers must not pass them already negated.
        ''' </summary>
        Friend Sub AddPayment(ByVal value As Decimal)
            Dim nullableTotalPayment = Me.TotalPayment
            If (Not nullableTotalPayment.HasValue) Then
                Me.TotalPayment = New Decimal?(value)
            Else
                Me.TotalPayment = New Decimal?([Decimal].Add(nullableTotalPayment.Value, value))
            End If
        End Sub

        ''' <summary>
        ''' Accumulates non-mission-funded recurring charges. InitPendingBalanceColumn adds this
        ''' total to the pending balance.
        ''' </summary>
        Friend Sub AddNonMissionFundedRecurringCharge(ByVal value As Decimal)
            Dim nonMissionFundedRecurringCharge = Me.NonMissionFundedRecurringCharge
            If (Not nonMissionFundedRecurringCharge.HasValue) Then
                Me.NonMissionFundedRecurringCharge = New Decimal?(value)
            Else
                Me.NonMissionFundedRecurringCharge = New Decimal?([Decimal].Add(nonMissionFundedRecurringCharge.Value, value))
            End If
        End Sub

        ''' <summary>
        ''' The mission-funded totals (one-time, recurring and call) are accumulated in the same
        ''' way, but InitPendingBalanceColumn does not read them.
        ''' </summary>
        Friend Sub AddMissionFundedOneTimeCharge(ByVal value As Decimal)
            Dim nullableMissionFundedOneTimeCharge = Me.MissionFundedOneTimeCharge
            If (Not nullableMissionFundedOneTimeCharge.HasValue) Then
                Me.MissionFundedOneTimeCharge = New Decimal?(value)
            Else
                Me.MissionFundedOneTimeCharge = New Decimal?([Decimal].Add(nullableMissionFundedOneTimeCharge.Value, value))
            End If
        End Sub

        Friend Sub AddMissionFundedRecurringCharge(ByVal value As Decimal)
            Dim nullableMissionFundedRecurringCharge = Me.MissionFundedRecurringCharge
            If (Not nullableMissionFundedRecurringCharge.HasValue) Then
                Me.MissionFundedRecurringCharge = New Decimal?(value)
            Else
                Me.MissionFundedRecurringCharge = New Decimal?([Decimal].Add(nullableMissionFundedRecurringCharge.Value, value))
            End If
        End Sub

        Friend Sub AddMissionFundedCallCharge(ByVal value As Decimal)
            Dim nullableMissionFundedCallCharge = Me.MissionFundedCallCharge
            If (Not nullableMissionFundedCallCharge.HasValue) Then
                Me.MissionFundedCallCharge = New Decimal?(value)
            Else
                Me.MissionFundedCallCharge = New Decimal?([Decimal].Add(nullableMissionFundedCallCharge.Value, value))
            End If
        End Sub

        ''' <summary>
        ''' Adds a statement balance column to the record's table and fills it for the current row.
        ''' The value comes from a single-value lookup in the account overdue balance view, keyed by
        ''' this record's BillingAccountGUID against the view's GUID column. It must run before
        ''' GetStatementBalance or InitPendingBalanceColumn.
        ''' </summary>
        Friend Sub InitStatementBalanceColumn(daoClass As DAOBase)
            Dim dbfSTatementBalance = Me.StatementBalanceField
            ' The column has to exist before the assignment at the end of this method, because the
            ' current row can only hold values for columns in its table.
            Schema.Helpers.Utility.GetDataTableFromSchema_AddColumn(Me.Table, dbfSTatementBalance, False, False)
            Dim statementBalance As Decimal = 0
            ' The TableName set in StatementBalanceField decides which view this lookup reads
            ' from.
            Dim accountbalance = daoClass.ExecuteScalarByRecord(dbfSTatementBalance.TableName,
                                                                  dbfSTatementBalance.NameInView,
                                                                  Me.BillingAccountGUID,
                                                                  "GUID",
                                                                  False)
            ' Nothing comes back when the lookup finds no match, and DBNull when the matching
            ' value is null. Both cases keep the balance at 0 instead of failing in CDec.
            If accountbalance IsNot Nothing AndAlso accountbalance IsNot DBNull.Value Then
                statementBalance = CDec(accountbalance)
            End If
            m_drCurrent(dbfSTatementBalance.NameInView) = statementBalance
        End Sub

        ''' <summary>
        ''' Reads the statement balance that InitStatementBalanceColumn stored on the current row.
        ''' </summary>
        Friend Function GetStatementBalance() As Decimal
            Dim dbfSTatementBalance = Me.StatementBalanceField
            ' This guard only checks that the column exists. It turns a call made before
            ' initialization into a clear error instead of a missing-column failure.
            If Not Me.Table.Columns.Contains(dbfSTatementBalance.NameInView) Then
                Throw New ApplicationException(dbfSTatementBalance.NameInView & " not initialized.")
            End If
            Return CDec(m_drCurrent(dbfSTatementBalance.NameInView))
        End Function

        ''' <summary>
        ''' Builds the statement balance field from a fresh AccountOverdueBalance schema on every
        ''' call. It points TableName at the view so the lookup and the column name stay consistent
        ''' between initializing and reading.
        ''' </summary>
        Private Function StatementBalanceField() As DBField
            Dim schAcctBalance As New Schema.View.AccountOverdueBalance
            Dim accountbalance = schAcctBalance.AdditionalViewFieldItem(AccountOverdueBalance.AdditionalFields.Statement_Balance)
            accountbalance.TableName = schAcctBalance.ViewName
            accountbalance.IsRequired = False
            Return accountbalance
        End Function

        ''' <summary>
        ''' Computes the pending balance as: statement balance + non-mission-funded one-time,
        ''' recurring and call charges + adjustments − payments. For example, 100 + 20 + 30 + 5 +
        ''' (−10) − 50 = 95. It throws if InitStatementBalanceColumn has not run first.
        ''' </summary>
        Friend Sub InitPendingBalanceColumn()
            Dim balance = Me.GetStatementBalance()
            balance += Me.NonMissionFundedOneTimeCharge.GetValueOrDefault
            balance += Me.NonMissionFundedRecurringCharge.GetValueOrDefault
            balance += Me.NonMissionFundedCallCharge.GetValueOrDefault
            balance += Me.TotalAdjustmentCharge.GetValueOrDefault
            balance -= Me.TotalPayment.GetValueOrDefault

            ' DataColumnCollection.Add throws on a duplicate column name, so this method can run
            ' only once per table.
            Dim col As New DataColumn("Current_Balance", GetType(Decimal))
            ' The caption replaces underscores with spaces, so it reads "Current Balance".
            col.Caption = Replace(col.ColumnName, "_", Space(1))
            col.AllowDBNull = True
            Me.Table.Columns.Add(col)
            ' Only the current row is written. Other rows in the same table keep null in this
            ' column, which AllowDBNull permits.
            m_drCurrent(col) = balance
        End Sub

    End Class

    ''' <summary>
    ''' A bill history record whose table follows the PortalBalanceCombined view schema. That schema
    ''' is used to turn field enums into the column names of the combined view.
    ''' </summary>
    Private Class BillHistoryWithBalance
        Inherits BillHistoryRecord
        Sub New(dtBillWithBalance As DataTable, schBalance As Schema.View.PortalBalanceCombined)
            MyBase.New(dtBillWithBalance)
            m_schBalance = schBalance
        End Sub
        Private m_schBalance As Schema.View.PortalBalanceCombined
        ''' <summary>
        ''' Shadows the default indexer so that an AdditionalFields value of the combined view
        ''' returns the matching column name.
        ''' </summary>
        Friend Shadows Default ReadOnly Property FnAdditional(ByVal whichField As Schema.View.PortalBalanceCombined.AdditionalFields) As String
            Get
                Return m_schBalance.FnAdditional(whichField)
            End Get
        End Property

        ''' <summary>
        ''' CDec requires a non-null value in the statement balance column of the current row.
        ''' </summary>
        Friend ReadOnly Property Statement_Balance As Decimal
            Get
                Dim fieldname = m_schBalance.FnAdditional(PortalBalanceCombined.AdditionalFields.Statement_Balance)
                Return CDec(m_drCurrent(fieldname))
            End Get
        End Property

        ''' <summary>
        ''' Takes the column name from the BilledHistory Previous_Balance field, but resolves it
        ''' through the combined view schema.
        ''' </summary>
        Friend ReadOnly Property Previous_Balance As Decimal
            Get
                Dim prevBalance As Decimal
                Dim balFld = m_schBalance.Fn(Cairs.Common.Schema.BilledHistory.Fields.Previous_Balance)
                ' A null previous balance returns 0, because assigning Nothing to a Decimal gives
                ' its default. Callers cannot tell a null from a real zero.
                If m_drCurrent.IsNull(balFld) Then
                    prevBalance = Nothing
                Else
                    prevBalance = CDec(m_drCurrent(balFld))
                End If
                Return prevBalance
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Forward-only typed access to billed assignment account rows. Every property reads the
    ''' reader's current row, so the caller must advance the reader with Read and must not use the
    ''' wrapper after the reader closes.
    ''' </summary>
    Private Class BillAccountReader
        Private m_schAsnAccount As Schema.BilledAssignmentAccounts
        Private m_reader As System.Data.Common.DbDataReader

        Private m_posGUID As Integer
        Private m_posBilledAssignmentGUID As Integer
        Private m_posChargeType As Integer
        Private m_posSiteGUID As Integer
        Private m_posSubscriberGUID As Integer
        Private m_posOrganizationGUID As Integer
        Private m_posBillingAccountGUID As Integer
        Private m_posBillingStartDate As Integer
        Private m_posBillingEndDate As Integer
        Sub New(ByVal reader As System.Data.Common.DbDataReader)
            m_reader = reader
            m_schAsnAccount = New Schema.BilledAssignmentAccounts
            ' Column positions are looked up once here, so each property read is a positional
            ' access. GetOrdinal throws if the result set lacks any of these columns.
            m_posGUID = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.GUID))
            m_posBilledAssignmentGUID = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID))
            m_posChargeType = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.ChargeType))
            m_posSiteGUID = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.SiteGUID))
            m_posSubscriberGUID = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGUID))
            m_posOrganizationGUID = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID))
            m_posBillingAccountGUID = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID))
            m_posBillingStartDate = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.billing_start_date))
            m_posBillingEndDate = m_reader.GetOrdinal(m_schAsnAccount.Fn(Schema.BilledAssignmentAccounts.Fields.billing_end_date))

        End Sub

        ''' <summary>
        ''' GetGuid throws on a null value, so the GUID columns read this way must be non-null.
        ''' </summary>
        Friend ReadOnly Property GUID As Guid
            Get
                Return m_reader.GetGuid(m_posGUID)
            End Get
        End Property

        Friend ReadOnly Property BilledAssignmentGUID As Guid
            Get
                Return m_reader.GetGuid(m_posBilledAssignmentGUID)
            End Get
        End Property

        Friend ReadOnly Property ChargeType As DTO.Table.BilledAssignmentAccounts.ChargeType
            Get
                ' Charge type is stored as a byte and cast to the ChargeType enum. GetByte throws
                ' if the column holds another numeric type.
                Return CType(m_reader.GetByte(m_posChargeType), DTO.Table.BilledAssignmentAccounts.ChargeType)
            End Get
        End Property

        Friend ReadOnly Property SiteGUID As Guid
            Get
                Return m_reader.GetGuid(m_posSiteGUID)
            End Get
        End Property

        ''' <summary>
        ''' Returned as Object so that a null subscriber arrives as DBNull instead of throwing.
        ''' </summary>
        Friend ReadOnly Property SubscriberGUID() As Object
            Get
                Return m_reader.GetValue(m_posSubscriberGUID)
            End Get
        End Property

        Friend ReadOnly Property OrganizationGUID() As Object
            Get
                Return m_reader.GetValue(m_posOrganizationGUID)
            End Get
        End Property

        ''' <summary>
        ''' Checks for null first so that a null organization gives the Guid default value instead
        ''' of a cast error.
        ''' </summary>
        Friend ReadOnly Property OrgGuidValue() As Guid
            Get
                If m_reader.IsDBNull(m_posOrganizationGUID) Then Return Nothing
                Dim value As Object = OrganizationGUID()
                Return CType(value, Guid)
            End Get
        End Property

        Friend ReadOnly Property BillingAccountGUID As Guid
            Get
                Return m_reader.GetGuid(m_posBillingAccountGUID)
            End Get
        End Property


        Friend ReadOnly Property Billing_Start_Date As Date
            Get
                ' The time part is dropped, so comparisons with the start date work on whole days.
                Return m_reader.GetDateTime(m_posBillingStartDate).Date
            End Get
        End Property

        ''' <summary>
        ''' A null end date returns an empty Nullable, so a caller can tell an open-ended assignment
        ''' from one with an end date.
        ''' </summary>
        Friend ReadOnly Property Billing_End_Date As Nullable(Of Date)
            Get
                If m_reader.IsDBNull(m_posBillingEndDate) Then
                    Return Nothing
                Else
                    Return m_reader.GetDateTime(m_posBillingEndDate).Date

                End If
            End Get
        End Property

        ''' <summary>
        ''' All_Charges turns on all three Include flags, while One_Time_Charges, Recurring_Charges
        ''' and Call_Charges each turn on only their own flag. Any other charge type turns on none.
        ''' </summary>
        Friend ReadOnly Property IncludeOneTimeCharges As Boolean
            Get
                Select Case ChargeType
                    Case DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges, DTO.Table.BilledAssignmentAccounts.ChargeType.One_Time_Charges
                        Return True
                    Case Else
                        Return False

                End Select
            End Get
        End Property

        Friend ReadOnly Property IncludeRecurringCharges As Boolean
            Get
                Select Case ChargeType
                    Case DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges, DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property

        Friend ReadOnly Property IncludeCallCharges As Boolean
            Get
                Select Case ChargeType
                    Case DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges, DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This is used for adding infragistics objects onto the report
    ''' </summary>
    Friend Class OverlayRecord

        ''' <summary>
        ''' The overlay row that every property reads and writes directly. Changes go straight into
        ''' the DataRow and are not cached.
        ''' </summary>
        Dim m_drBillOverlay As DataRow
        Dim m_schOverlay As Schema.BillOverlay
        Private m_accountStatus As Schema.BillingAccount.Status

        ''' <summary>
        ''' With no schema passed, a new BillOverlay schema supplies the column names.
        ''' </summary>
        Sub New(ByVal drBillOverlay As DataRow)
            Me.New(drBillOverlay, New Schema.BillOverlay)
        End Sub

        Sub New(ByVal drBillOverlay As DataRow, ByVal schOverlay As Schema.BillOverlay)
            m_drBillOverlay = drBillOverlay
            m_schOverlay = schOverlay
        End Sub

        ''' <summary>
        ''' Not sure if we need to set it but the get is used for saving a new overlay
        ''' </summary>
        Public Property GUID() As Guid
            Get
                Return CType(m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.GUID)), Guid)
            End Get
            Set(ByVal Value As Guid)
                m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.GUID)) = Value
            End Set
        End Property

        Public Property ElementType() As Schema.BillOverlay.ElementType
            Get
                ' The element type is read through a Short cast before conversion to the enum, so
                ' the stored column value must fit in a Short.
                Return CType(m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.image_type)), Short)
            End Get
            Set(ByVal value As Schema.BillOverlay.ElementType)
                m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.image_type)) = value
            End Set
        End Property

        Public Property PageRange() As Schema.BillOverlay.PageRange
            Get
                ' The page range is read through a Byte cast before conversion to the enum.
                Return CType(m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.page_range)), Byte)
            End Get
            Set(ByVal Value As Schema.BillOverlay.PageRange)
                m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.page_range)) = Value
            End Set
        End Property

        ''' <summary>
        ''' LeftPosition and TopPosition are the coordinates the overlay helpers pass to AddCanvas
        ''' and AddText. CSng fails on a null value, so these columns must be filled.
        ''' </summary>
        Public Property LeftPosition() As Single
            Get
                Return CSng(m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.Left_Position)))
            End Get
            Set(ByVal Value As Single)
                m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.Left_Position)) = Value
            End Set
        End Property

        Public Property TopPosition() As Single
            Get
                Return CSng(m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.Top_Position)))
            End Get
            Set(ByVal Value As Single)
                m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.Top_Position)) = Value
            End Set
        End Property

        ''' <summary>
        ''' The nullable overlay properties (line length, line thickness, font size and font style)
        ''' map null to DBNull on write and DBNull to Nothing on read. A value cleared through the
        ''' property therefore reads back as Nothing.
        ''' </summary>
        Public Property LineLength() As Single?
            Get
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.line_length)
                If m_drBillOverlay.IsNull(additional) Then
                    Return Nothing
                Else
                    Dim value = CSng(m_drBillOverlay(additional))
                    Return value
                End If
            End Get
            Set(ByVal Value As Single?)
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.line_length)
                If Value.HasValue Then
                    m_drBillOverlay(additional) = Value
                Else
                    m_drBillOverlay(additional) = DBNull.Value
                End If
            End Set

        End Property

        ''' <summary>
        ''' Returned as the raw column value, so the caller must handle DBNull and convert the
        ''' binary data itself.
        ''' </summary>
        Public ReadOnly Property ImageBinary() As Object
            Get
                Return m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.Image_Binary_Data))
            End Get
        End Property

        Public Property LineThickness() As Single?
            Get
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.Line_Thickness)
                If m_drBillOverlay.IsNull(additional) Then
                    Return Nothing
                Else
                    Dim value = CSng(m_drBillOverlay(additional))
                    Return value
                End If
            End Get
            Set(ByVal Value As Single?)
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.Line_Thickness)
                If Value.HasValue Then
                    m_drBillOverlay(additional) = Value
                Else
                    m_drBillOverlay(additional) = DBNull.Value
                End If
            End Set
        End Property

        Public Property Text() As String
            Get
                Return m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.text)).ToString
            End Get
            Set(ByVal value As String)
                m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.text)) = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike Text, a null font name returns Nothing, so callers can tell when no font was
        ''' stored.
        ''' </summary>
        Public Property FontName() As String
            Get
                If IsDBNull(m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.font_name))) Then
                    Return Nothing
                Else
                    Return m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.font_name)).ToString
                End If
            End Get
            Set(ByVal value As String)
                m_drBillOverlay(m_schOverlay.Fn(Schema.BillOverlay.Fields.font_name)) = value
            End Set
        End Property

        Public Property FontSize() As Single?
            Get
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.font_size)
                If m_drBillOverlay.IsNull(additional) Then
                    Return Nothing
                Else
                    Return CSng(m_drBillOverlay(additional))
                End If
            End Get
            Set(ByVal Value As Single?)
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.font_size)
                If Value.HasValue Then
                    m_drBillOverlay(additional) = Value
                Else
                    m_drBillOverlay(additional) = DBNull.Value
                End If
            End Set

        End Property

        ''' <summary>
        ''' The stored number is cast straight to System.Drawing.FontStyle, so combined flag values
        ''' come back as the same flags.
        ''' </summary>
        Public Property FontStyle() As System.Drawing.FontStyle?
            Get
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.font_style)
                If m_drBillOverlay.IsNull(additional) Then
                    Return Nothing
                Else
                    Return CType(m_drBillOverlay(additional), System.Drawing.FontStyle)
                End If
            End Get
            Set(ByVal Value As System.Drawing.FontStyle?)
                Dim additional As String = m_schOverlay.Fn(Schema.BillOverlay.Fields.font_style)
                If Value.HasValue Then
                    m_drBillOverlay(additional) = Value
                Else
                    m_drBillOverlay(additional) = DBNull.Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Lets overlay drawing code add a canvas or text element at the record's position without
        ''' knowing which report part it targets. Each subclass forwards to one Infragistics
        ''' container.
        ''' </summary>
        Friend MustInherit Class OverlayHelperBase
            Friend MustOverride Function AddCanvas(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.ICanvas
            Friend MustOverride Function AddText(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.Text.IText
        End Class

        ''' <summary>
        ''' Places overlays on a report site at the record's left and top position.
        ''' </summary>
        Friend Class SiteOverlayHelper
            Inherits OverlayHelperBase
            Private m_mySite As Infragistics.Documents.Report.ISite

            Sub New(mySite As Infragistics.Documents.Report.ISite)
                m_mySite = mySite

            End Sub
            Friend Overrides Function AddCanvas(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.ICanvas
                Return m_mySite.AddCanvas(helpOverlay.LeftPosition, helpOverlay.TopPosition)
            End Function
            Friend Overrides Function AddText(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.Text.IText
                Return m_mySite.AddText(helpOverlay.LeftPosition, helpOverlay.TopPosition)
            End Function

        End Class
        ''' <summary>
        ''' Places overlays in a section header, so they repeat with that header.
        ''' </summary>
        Friend Class HeaderOverlayHelper
            Inherits OverlayHelperBase
            Private m_myHeader As Infragistics.Documents.Report.Section.ISectionHeader

            Sub New(myHeader As Infragistics.Documents.Report.Section.ISectionHeader)
                m_myHeader = myHeader

            End Sub
            Friend Overrides Function AddCanvas(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.ICanvas
                Return m_myHeader.AddCanvas(helpOverlay.LeftPosition, helpOverlay.TopPosition)
            End Function
            Friend Overrides Function AddText(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.Text.IText
                Return m_myHeader.AddText(helpOverlay.LeftPosition, helpOverlay.TopPosition)
            End Function

        End Class
        ''' <summary>
        ''' Places overlays on a section decoration at the record's position.
        ''' </summary>
        Friend Class DecorationOverlayHelper
            Inherits OverlayHelperBase
            Private m_myDecoration As Infragistics.Documents.Report.Section.IDecoration

            Sub New(myDecoration As Infragistics.Documents.Report.Section.IDecoration)
                m_myDecoration = myDecoration

            End Sub
            Friend Overrides Function AddCanvas(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.ICanvas
                Return m_myDecoration.AddCanvas(helpOverlay.LeftPosition, helpOverlay.TopPosition)
            End Function
            Friend Overrides Function AddText(ByVal helpOverlay As OverlayRecord) As Infragistics.Documents.Report.Text.IText
                Return m_myDecoration.AddText(helpOverlay.LeftPosition, helpOverlay.TopPosition)
            End Function

        End Class

    End Class

    Private Class BarCodeHelper

        'Dimension variables
        Private alphabet39 As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%*"
        ''' <summary>
        ''' Each entry lines up by index with the character at the same position in alphabet39.
        ''' RenderBarCode finds an entry through IndexOf and draws '1' as a wide element and '0' as
        ''' a narrow one.
        ''' </summary>
        Private coded39Char() As String = {"000110100", "100100001", "001100001", "101100000", "000110001", "100110000", "001110000", "000100101", "100100100", "001100100", "100001001", "001001001", "101001000", "000011001", _
           "100011000", "001011000", "000001101", "100001100", "001001100", "000011100", "100000011", "001000011", "101000010", "000010011", "100010010", "001010010", "000000111", "100000110", "001000110", "000010110", _
           "110000001", "011000001", "111000000", "010010001", "110010000", "011010000", "010000101", "110000100", "011000100", "010101000", "010100010", "010001010", "000101010", "010010100"}

        ''' <summary>
        ''' Alignment choices stored through VertAlign.
        ''' </summary>
        Enum AlignType
            Left
            Center
            Right
        End Enum

        ''' <summary>
        ''' Small=1, Medium=2 and Large=3 multiply each element's width. For example, Medium draws
        ''' narrow elements 2 wide and wide elements CInt(3*2)=6 wide.
        ''' </summary>
        Enum BarCodeWeight
            Small = 1
            Medium
            Large
        End Enum

        Private m_align As AlignType = AlignType.Center
        Private m_barCode As String = String.Empty
        Private m_leftMargin As Integer = 10
        Private m_topMargin As Integer = 10
        ''' <summary>
        ''' Vertical bar height setting, exposed through BarCodeHeight.
        ''' </summary>
        Private m_height As Integer = 50 'height of vertical bars
        Private m_showFooter As Boolean
        Private m_weight As BarCodeWeight = BarCodeWeight.Small
        ''' <summary>
        ''' Header font setting. The footer font is the one measured while rendering.
        ''' </summary>
        Private m_headerFont As Font = New Font("Courier", 18)
        Private m_footerFont As Font = New Font("Courier", 8)

        Public Property VertAlign() As AlignType
            Get
                Return m_align
            End Get

            Set(ByVal value As AlignType)
                m_align = value
            End Set
        End Property

        Public Property BarCode() As String

            Get
                Return m_barCode
            End Get

            Set(ByVal value As String)
                ' Upper-casing on assignment lets lowercase input pass the alphabet check in
                ' RenderBarCode. Reading the property back returns the upper-cased text.
                m_barCode = value.ToUpper
            End Set
        End Property

        Public Property BarCodeHeight() As Integer

            Get
                Return m_height
            End Get

            Set(ByVal value As Integer)
                m_height = value
            End Set
        End Property

        Public Property LeftMargin() As Integer

            Get
                Return m_leftMargin
            End Get

            Set(ByVal value As Integer)
                m_leftMargin = value
            End Set
        End Property

        Public Property TopMargin() As Integer

            Get
                Return m_topMargin
            End Get

            Set(ByVal value As Integer)
                m_topMargin = value
            End Set
        End Property

        Public Property ShowFooter() As Boolean

            Get
                Return m_showFooter
            End Get

            Set(ByVal value As Boolean)
                m_showFooter = value
            End Set
        End Property

        Public Property Weight() As BarCodeWeight

            Get
                Return m_weight
            End Get

            Set(ByVal value As BarCodeWeight)
                m_weight = value
            End Set
        End Property

        Public Property HeaderFont() As Font

            Get
                Return m_headerFont
            End Get

            Set(ByVal Value As Font)
                m_headerFont = Value
            End Set
        End Property

        Public Property FooterFont() As Font

            Get
                Return m_footerFont
            End Get

            Set(ByVal Value As Font)
                m_footerFont = Value
            End Set
        End Property
        ''' <summary>
        ''' Parse and render the barcode
        ''' </summary>
        ''' <param name="myCanvas">Canvas the barcode is drawn on</param>
        Public Sub RenderBarCode(ByVal myCanvas As Infragistics.Documents.Report.ICanvas)

            'Render the bar code
            Dim NarrowSpace As String
            ' The text with its star start and stop characters, from which the element pattern is
            ' built.
            Dim strTemp As String
            'For StarStop character
            Dim codeLength As Integer

            'narrow space; normal space
            NarrowSpace = "0"

            ' Add the star-stop character.
            strTemp = "*" & m_barCode & "*"
            ' Counts both star delimiters. For example, barcode "A" becomes "*A*" with a length of
            ' 3.
            codeLength = strTemp.Length
            ' Sets the canvas pen before any drawing. The brush is switched later for each bar and
            ' space.
            myCanvas.Pen = New Infragistics.Documents.Graphics.Pen(System.Drawing.Pens.Black)

            Dim BitPattern As String
            Dim ListLength As Integer
            Dim RawWidth As Integer
            Dim WideBarAdditionalPixels As Double
            Dim TotalX As Integer
            Dim BarWidth As Integer
            Dim TotalY As Integer
            Dim szFooterSize As System.Drawing.SizeF
            Dim BarCodeG As System.Drawing.Graphics
            Dim Startpos As Integer
            Dim FinishPos As Integer
            'Check for illegal character
            For pos As Integer = 0 To m_barCode.Length - 1

                ' A star inside the text would be read as a start or stop character, so it is
                ' rejected along with any character outside the alphabet. The method then draws an
                ' error message instead of a barcode and stops.
                If alphabet39.IndexOf(m_barCode(pos)) = -1 OrElse m_barCode(pos) = "*"c Then
                    myCanvas.Brush = Infragistics.Documents.Graphics.Brushes.Black
                    myCanvas.DrawString("INVALID BAR CODE TEXT")
                    Exit Sub
                End If
            Next

            'Replace narrow characters with narrow space and bar and wide characters with wide space and bar
            BitPattern = ""

            ' Joins each character's nine-element pattern with one narrow gap element. "*A*" gives
            ' 3×9 + 2 = 29 elements. Every character therefore starts at an index that is a
            ' multiple of 10.
            For i As Integer = 0 To codeLength - 1

                If i > 0 Then
                    BitPattern += NarrowSpace
                End If

                'get the bit pattern for each character from a list - no parsing necessary
                BitPattern += coded39Char(alphabet39.IndexOf(strTemp.Chars(i)))
            Next

            ' Get the list length
            ListLength = BitPattern.Length

            ' Initialize whitespace
            RawWidth = 0

            ' A wide element is drawn three times the narrow width before the weight multiplier is
            ' applied.
            WideBarAdditionalPixels = 3

            'Calculate all pixels for whitespace
            If m_align <> AlignType.Left Then
                For pos As Integer = 0 To ListLength - 1

                    If BitPattern(pos) = "1"c Then
                        RawWidth += CInt(WideBarAdditionalPixels * m_weight)
                    Else
                        RawWidth += CInt(m_weight)
                    End If
                Next
            End If

            TotalX = 0
            BarWidth = 0
            TotalY = 0

            'we threw in a graphics object so we could measureString
            BarCodeG = myCanvas.CreateGraphics()
            ' The graphics object is disposed in Finally so it is released even if MeasureString
            ' throws.
            Try
                szFooterSize = BarCodeG.MeasureString(m_barCode, m_footerFont)
            Finally
                BarCodeG.Dispose()
            End Try

            'Set the start
            Startpos = 0
            FinishPos = 0

            'Start left and finishing left are barcode start and end
            TotalX = m_leftMargin
            Startpos = m_leftMargin
            FinishPos = m_leftMargin
            TotalY = m_topMargin

            'Render the result
            For pos As Integer = 0 To ListLength - 1

                ' The element width comes from the pattern digit scaled by the weight. For
                ' example, with Small weight a '1' gives 3 and a '0' gives 1.
                If BitPattern(pos) = "1"c Then
                    BarWidth = CInt(WideBarAdditionalPixels * m_weight)
                Else
                    BarWidth = CInt(m_weight)

                End If

                ' Even positions are bars and odd positions are spaces. This works because each
                ' character has nine elements plus one gap, so every character begins with a black
                ' bar.
                If pos Mod 2 = 0 Then
                    myCanvas.Brush = Infragistics.Documents.Graphics.Brushes.Black
                Else
                    myCanvas.Brush = Infragistics.Documents.Graphics.Brushes.White
                End If

                myCanvas.FillRectangle(CSng(TotalX), CSng(TotalY), CSng(BarWidth), 15)
                TotalX += BarWidth

            Next

            'Show the footer if needed
            TotalY += m_height

            ' When ShowFooter is set, the barcode text without its star delimiters is drawn in
            ' black at the canvas's current text position.
            If m_showFooter Then
                myCanvas.Brush = Infragistics.Documents.Graphics.Brushes.Black

                myCanvas.DrawString(m_barCode)
            End If

        End Sub
    End Class

    Partial Private Class BillDeliverySettings

        ''' <summary>
        ''' Delivery switches for writing bills to a folder, a printer or email. The folder path
        ''' applies to folder delivery.
        ''' </summary>
        Private m_distributeBillsToFolder As Boolean
        Private m_distributeBillsToPrinter As Boolean
        Private m_distributeBillsToEmail As Boolean
        Private m_billDistributionFolderPath As String
        ''' <summary>
        ''' Retention periods in months, kept separately for official and unofficial bill files.
        ''' </summary>
        Private m_monthsToKeepOfficialBillFiles As Int32
        Private m_monthsToKeepUnOfficialBillFiles As Int32
        ''' <summary>
        ''' Report configuration entries, kept alongside the standard billing report template.
        ''' </summary>
        Private m_lstReportConfiguration As List(Of Main)


        Private m_standardBillingReportConfiguration As Cairs.Common.Helpers.Billing.ReportTemplate

    End Class

End Class
