' Wraps a billed-history DataTable so that one row at a time can be read and written through typed
' properties. Once the base has the table, AfterTableInitialized looks up each schema field's
' column index and keeps it in an m_pos field. Every property then indexes m_drCurrent by that
' cached number instead of by name. Nullable properties turn DBNull into Nothing and back, money
' is written as two-decimal text, and the non-nullable date getters keep only the date part. All
' properties act on whichever row m_drCurrent holds, which the second constructor can set to the
' first row.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Helpers.Billing

	Public Class History
		Inherits TableHelperBase(Of Schema.BilledHistory)

		''' <summary>
		''' Passes the schema and table to the base unchanged; the column positions used below come
		''' from AfterTableInitialized, not from this constructor.
		''' </summary>
		Public Sub New(p_schBilledHistory As Schema.BilledHistory, dtBilledHistory As DataTable)
			MyBase.New(p_schBilledHistory, dtBilledHistory)
		End Sub

		''' <summary>
		''' With the flag set and ADOMod.IsDataTableWithRows accepting the table, row 0 becomes
		''' current so the properties can be used at once; otherwise the current row is left as the
		''' base set it.
		''' </summary>
		Public Sub New(dtBilledHistory As DataTable, trySetCurrentRecordToFirst As Boolean)
			MyBase.New(dtBilledHistory)
			If trySetCurrentRecordToFirst AndAlso ADOMod.IsDataTableWithRows(dtBilledHistory) Then
				CurrentRow = dtBilledHistory.Rows(0)
			End If
		End Sub

		''' <summary>
		''' Takes a whole DataSet; this class adds nothing here, so which table gets wrapped is
		''' settled by the base.
		''' </summary>
		Public Sub New(dsMain As DataSet)
			MyBase.New(dsMain)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' A property is usable only once its position is set here; an Int32 field left unassigned
		''' stays 0, so a new property without a lookup line below would silently read the first
		''' column.
		''' </summary>
		Protected Overrides Sub AfterTableInitialized()
			' The base constructor calls this, and VB runs field initializers after it, so the positions
			' have none. With no table, no position is set and no property below can be used.
			If m_dtData Is Nothing Then Exit Sub

			'Cache the column positions.
			'These will make reading the fields much faster.
			m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.GUID, False))
			m_posBillingAccountGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False))
			m_posBillFromDate = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Bill_From_Date, False))
			m_posBillToDate = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Bill_To_Date, False))
			' The property names differ from the schema names here: TotalPayment uses the Payment
			' field and TotalAdjustmentCharge uses Adjustment_Charge.
			m_posTotalPayment = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Payment, False))
			m_posNonMissionFundedOneTimeCharge = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge, False))
			m_posNonMissionFundedRecurringCharge = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge, False))
			m_posNonMissionFundedCallCharge = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Non_Mission_Funded_Call_Charge, False))
			m_posTotalAdjustmentCharge = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Adjustment_Charge, False))
			m_posBilledDate = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Billed_Date, False))
			m_posFiscalYear = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Fiscal_Year, False))
			m_posCompletionTime = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Completion_Time, False))
			m_posDueDate = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Due_Date, False))
			m_posDateMailed = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Date_Mailed, False))
			m_posDateEMailed = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Date_EMailed, False))
			m_posDateCopied = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Date_Copied, False))
			m_posLastDeliveryAttemptDate = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Last_Delivery_Attempt_Date, False))
			m_posBillingCyclePlanGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.BillingCyclePlanGUID, False))
			m_posPreviousBalance = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Previous_Balance, False))
			m_posMissionFundedOneTimeCharge = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Mission_Funded_OneTime_Charge, False))
			m_posMissionFundedRecurringCharge = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Mission_Funded_Recurring_Charge, False))
			m_posMissionFundedCallCharge = GetColumnPosition(SchemaRef.Fn(Schema.BilledHistory.Fields.Mission_Funded_Call_Charge, False))

		End Sub

#Region "Strongly Typed Properties for Current Row"

		'Shadow Properties...One for each column
		Private m_posGUID As Int32
		''' <summary>GUID</summary>
		Public Property Guid() As Guid
			Get
				Return m_drCurrent.Item(m_posGUID)   'If your db doesn't allow for dbnulls, just let it throw and get added when encountered
			End Get
			Set(ByVal Value As Guid)
				m_drCurrent.Item(m_posGUID) = Value
			End Set
		End Property

		Private m_posBillingAccountGUID As Int32
		''' <summary>Billing Account GUID</summary>
		Public Property BillingAccountGUID() As Guid
			Get
				' Option Strict is off, so the Object is converted to Guid implicitly; unlike
				' BillingCyclePlanGUID, no DBNull check maps a missing value to Guid.Empty.
				Return m_drCurrent.Item(m_posBillingAccountGUID)   'If your db doesn't allow for dbnulls, just let it throw and get added when encountered
			End Get
			Set(ByVal Value As Guid)
				m_drCurrent.Item(m_posBillingAccountGUID) = Value
			End Set
		End Property

		Private m_posBillFromDate As Int32
		Public Property BillFromDate() As DateTime
			Get
				' CDate then .Date drops the time of day: a stored 3:45 PM value reads back at
				' 00:00 of the same day. The setter stores whatever time it is given, so a write
				' followed by a read can differ.
				Return CDate(m_drCurrent.Item(m_posBillFromDate)).Date   'If your db doesn't allow for dbnulls, just let it throw and get added when encountered
			End Get
			Set(ByVal Value As DateTime)
				m_drCurrent.Item(m_posBillFromDate) = Value
			End Set
		End Property

		Private m_posBillToDate As Int32
		Public Property BillToDate() As DateTime
			Get
				' Trimmed to the date part in the same way as BillFromDate.
				Return CDate(m_drCurrent.Item(m_posBillToDate)).Date   'If your db doesn't allow for dbnulls, just let it throw and get added when encountered
			End Get
			Set(ByVal Value As DateTime)
				m_drCurrent.Item(m_posBillToDate) = Value
			End Set
		End Property

		Private m_posTotalPayment As Int32
		''' <summary>PAYMENT</summary>
		Public Property TotalPayment() As Decimal?
			Get
				' IsNull is checked first because CDec cannot convert DBNull; a null column comes
				' back as Nothing.
				If m_drCurrent.IsNull(m_posTotalPayment) Then
					Return Nothing
				Else
					' CDec converts numeric text as well as numbers, so the string the setter
					' writes still reads back as a Decimal.
					Return CDec(m_drCurrent.Item(m_posTotalPayment))
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					' Writes text, not a Decimal: Format with "f2" gives two decimal places in the
					' current culture's number format, e.g. 7 becomes "7.00" and 3.1 becomes
					' "3.10", and values with more places are rounded to two.
					m_drCurrent.Item(m_posTotalPayment) = Format(Value.Value, "f2")
				Else
					' Nothing clears the column to DBNull, which the getter maps back to Nothing.
					m_drCurrent.Item(m_posTotalPayment) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posNonMissionFundedOneTimeCharge As Int32
		''' <summary>Non_Mission_Funded_OneTime_Charge</summary>
		Public Property NonMissionFundedOneTimeCharge() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posNonMissionFundedOneTimeCharge) Then
					Return Nothing
				Else
					Return CDec(m_drCurrent.Item(m_posNonMissionFundedOneTimeCharge))
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					' Stored as two-decimal text like TotalPayment, so 12.5 is written as "12.50".
					m_drCurrent.Item(m_posNonMissionFundedOneTimeCharge) = Format(Value.Value, "f2")
				Else
					m_drCurrent.Item(m_posNonMissionFundedOneTimeCharge) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posNonMissionFundedRecurringCharge As Int32
		''' <summary>Non_Mission_Funded_Recurring_Charge</summary>
		Public Property NonMissionFundedRecurringCharge() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posNonMissionFundedRecurringCharge) Then
					Return Nothing
				Else
					Return CDec(m_drCurrent.Item(m_posNonMissionFundedRecurringCharge))
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					' Same two-place text write; a value with three decimals, such as 1.005, is
					' rounded before it reaches the row.
					m_drCurrent.Item(m_posNonMissionFundedRecurringCharge) = Format(Value.Value, "f2")
				Else
					m_drCurrent.Item(m_posNonMissionFundedRecurringCharge) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posNonMissionFundedCallCharge As Int32
		''' <summary>Non_Mission_Funded_Call_Charge</summary>
		Public Property NonMissionFundedCallCharge() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posNonMissionFundedCallCharge) Then
					Return Nothing
				Else
					Return CDec(m_drCurrent.Item(m_posNonMissionFundedCallCharge))
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					' Same two-place text write as the other charges; Nothing becomes DBNull
					' below.
					m_drCurrent.Item(m_posNonMissionFundedCallCharge) = Format(Value.Value, "f2")
				Else
					m_drCurrent.Item(m_posNonMissionFundedCallCharge) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posTotalAdjustmentCharge As Int32
		''' <summary>Adjustment Charge</summary>
		Public Property TotalAdjustmentCharge() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posTotalAdjustmentCharge) Then
					Return Nothing
				Else
					' DirectCast does not convert like the CDec used by most charge getters: the
					' column must already hold a boxed Decimal, or this throws
					' InvalidCastException.
					Return DirectCast(m_drCurrent.Item(m_posTotalAdjustmentCharge), Decimal)
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					m_drCurrent.Item(m_posTotalAdjustmentCharge) = Format(Value.Value, "f2")
				Else
					m_drCurrent.Item(m_posTotalAdjustmentCharge) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posBilledDate As Int32
		''' <summary>BILLED_DATE</summary>
		Public Property BilledDate() As DateTime
			Get
				' Returns only the date part, as BillFromDate does.
				Return CDate(m_drCurrent.Item(m_posBilledDate)).Date   'If your db doesn't allow for dbnulls, just let it throw and get added when encountered
			End Get
			Set(ByVal Value As DateTime)
				m_drCurrent.Item(m_posBilledDate) = Value
			End Set
		End Property

		Private m_posFiscalYear As Int32
		''' <summary>FISCAL_YEAR</summary>
		Public Property FiscalYear() As String
			Get
				' ToString accepts any stored type and DBNull alike, so a null column does not
				' throw here, unlike the date getters.
				Return m_drCurrent.Item(m_posFiscalYear).ToString()
			End Get
			Set(ByVal Value As String)
				m_drCurrent.Item(m_posFiscalYear) = Value
			End Set
		End Property

		Private m_posCompletionTime As Int32
		''' <summary>Completion Time</summary>
		Public Property CompletionTime() As DateTime?
			Get
				If m_drCurrent.IsNull(m_posCompletionTime) Then
					Return Nothing
				Else
					' Keeps the time of day, unlike the non-nullable date getters; DirectCast
					' requires the column to hold a DateTime.
					Return DirectCast(m_drCurrent.Item(m_posCompletionTime), DateTime)
				End If
			End Get
			Set(ByVal Value As DateTime?)
				If Value.HasValue Then
					' Value is boxed from the Nullable, and a Nullable with a value boxes as its
					' plain DateTime, so the row receives a DateTime.
					m_drCurrent.Item(m_posCompletionTime) = Value
				Else
					m_drCurrent.Item(m_posCompletionTime) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posDueDate As Int32
		''' <summary>Due Date</summary>
		Public Property DueDate() As DateTime
			Get
				' Date part only, like BilledDate.
				Return CDate(m_drCurrent.Item(m_posDueDate)).Date   'If your db doesn't allow for dbnulls, just let it throw and get added when encountered
			End Get
			Set(ByVal Value As DateTime)
				m_drCurrent.Item(m_posDueDate) = Value
			End Set
		End Property

		Private m_posDateMailed As Int32
		''' <summary>Date Mailed</summary>
		Public Property DateMailed() As DateTime?
			Get
				If m_drCurrent.IsNull(m_posDateMailed) Then
					Return Nothing
				Else
					' CType to DateTime? unboxes the stored DateTime with its time of day kept;
					' the IsNull test above keeps DBNull out of the cast.
					Return CType(m_drCurrent.Item(m_posDateMailed), DateTime?)
				End If
			End Get
			Set(ByVal value As DateTime?)
				If (value.HasValue) Then
					m_drCurrent.Item(m_posDateMailed) = value
				Else
					m_drCurrent.Item(m_posDateMailed) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posDateEMailed As Int32
		''' <summary>Date Emailed</summary>
		Public Property DateEMailed() As DateTime?
			Get
				If m_drCurrent.IsNull(m_posDateEMailed) Then
					Return Nothing
				Else
					' Same null handling as DateMailed: DBNull reads as Nothing and Nothing writes
					' DBNull.
					Return CType(m_drCurrent.Item(m_posDateEMailed), DateTime?)
				End If
			End Get
			Set(ByVal value As DateTime?)
				If (value.HasValue) Then
					m_drCurrent.Item(m_posDateEMailed) = value
				Else
					m_drCurrent.Item(m_posDateEMailed) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posDateCopied As Int32
		''' <summary>Date Copied</summary>
		Public Property DateCopied() As DateTime?
			Get
				If m_drCurrent.IsNull(m_posDateCopied) Then
					Return Nothing
				Else
					' Follows the DateMailed pattern, time of day included.
					Return CType(m_drCurrent.Item(m_posDateCopied), DateTime?)
				End If
			End Get
			Set(ByVal value As DateTime?)
				If (value.HasValue) Then
					m_drCurrent.Item(m_posDateCopied) = value
				Else
					m_drCurrent.Item(m_posDateCopied) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posLastDeliveryAttemptDate As Int32
		''' <summary>Copy Last Delivery Attempt</summary>
		Public Property LastDeliveryAttemptDate() As DateTime?
			Get
				If m_drCurrent.IsNull(m_posLastDeliveryAttemptDate) Then
					Return Nothing
				Else
					' Also the DateMailed pattern; a cleared attempt date is stored as DBNull, not
					' as a default DateTime.
					Return CType(m_drCurrent.Item(m_posLastDeliveryAttemptDate), DateTime?)
				End If
			End Get
			Set(ByVal value As DateTime?)
				If (value.HasValue) Then
					m_drCurrent.Item(m_posLastDeliveryAttemptDate) = value
				Else
					m_drCurrent.Item(m_posLastDeliveryAttemptDate) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posBillingCyclePlanGUID As Int32
		''' <summary>Billing Cycle Plan GUID</summary>
		Public Property BillingCyclePlanGUID() As Guid
			Get
				' A null column reads as Guid.Empty and the setter turns Guid.Empty back into
				' DBNull, so the two round-trip and this property never stores an empty Guid in
				' the row.
				If m_drCurrent.IsNull(m_posBillingCyclePlanGUID) Then
					Return Guid.Empty
				Else
					Return DirectCast(m_drCurrent.Item(m_posBillingCyclePlanGUID), Guid)
				End If
			End Get
			Set(ByVal value As Guid)
				If (value = Guid.Empty) Then
					m_drCurrent.Item(m_posBillingCyclePlanGUID) = DBNull.Value
				Else
					m_drCurrent.Item(m_posBillingCyclePlanGUID) = value
				End If
			End Set
		End Property

		Private m_posPreviousBalance As Int32
		''' <summary>Previous Balance</summary>
		Public Property PreviousBalance() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posPreviousBalance) Then
					Return Nothing
				Else
					' Like TotalAdjustmentCharge, DirectCast needs a boxed Decimal in the column;
					' other types throw instead of being converted.
					Return DirectCast(m_drCurrent.Item(m_posPreviousBalance), Decimal)
				End If
			End Get
			Set(ByVal value As Decimal?)
				If value.HasValue Then
					' Written as two-decimal text, e.g. 250 becomes "250.00".
					m_drCurrent.Item(m_posPreviousBalance) = Format(value.Value, "f2")
				Else
					m_drCurrent.Item(m_posPreviousBalance) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posMissionFundedOneTimeCharge As Int32
		''' <summary>Mission_Funded_OneTime_Charge</summary>
		Public Property MissionFundedOneTimeCharge() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posMissionFundedOneTimeCharge) Then
					Return Nothing
				Else
					' The mission-funded charges mirror the non-mission ones: CDec on read,
					' two-place text on write.
					Return CDec(m_drCurrent.Item(m_posMissionFundedOneTimeCharge))
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					m_drCurrent.Item(m_posMissionFundedOneTimeCharge) = Format(Value.Value, "f2")
				Else
					m_drCurrent.Item(m_posMissionFundedOneTimeCharge) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posMissionFundedRecurringCharge As Int32
		''' <summary>Mission_Funded_Recurring_Charge</summary>
		Public Property MissionFundedRecurringCharge() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posMissionFundedRecurringCharge) Then
					Return Nothing
				Else
					Return CDec(m_drCurrent.Item(m_posMissionFundedRecurringCharge))
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					m_drCurrent.Item(m_posMissionFundedRecurringCharge) = Format(Value.Value, "f2")
				Else
					m_drCurrent.Item(m_posMissionFundedRecurringCharge) = DBNull.Value
				End If
			End Set
		End Property

		Private m_posMissionFundedCallCharge As Int32
		''' <summary>Mission_Funded_Call_Charge</summary>
		Public Property MissionFundedCallCharge() As Decimal?
			Get
				If m_drCurrent.IsNull(m_posMissionFundedCallCharge) Then
					Return Nothing
				Else
					Return CDec(m_drCurrent.Item(m_posMissionFundedCallCharge))
				End If
			End Get
			Set(ByVal Value As Decimal?)
				If Value.HasValue Then
					' Nothing clears this charge to DBNull as well.
					m_drCurrent.Item(m_posMissionFundedCallCharge) = Format(Value.Value, "f2")
				Else
					m_drCurrent.Item(m_posMissionFundedCallCharge) = DBNull.Value
				End If
			End Set
		End Property


#End Region

	End Class

End Namespace
