#Region "Imports"

Option Explicit On
Option Infer Off
Option Strict On

Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
#End Region

Namespace Helpers.Billing

  ''' <summary>
  ''' Helper class for the vBillsByDeliveryMethod View
  ''' </summary>
  Public Class BillsByDeliveryMethod : Inherits TableHelperBase(Of View.BillsByDeliveryMethod)

    ''' <summary>
    ''' Initialize a new instance of the <see cref="BillsByDeliveryMethod"/> class.
    ''' </summary>
    ''' <remarks>
    ''' <p>Pass in the DataRow that represents a row in a DataTable. The DataRow can be brand new or from
    ''' a query.</p>
    ''' </remarks>
    Public Sub New(p_drData As DataRow)
      ' The row's own Table is used, so positions are resolved against the table the row belongs
      ' to. A Nothing row throws a NullReferenceException here, before any base constructor runs.
      Me.New(p_drData, p_drData.Table)
    End Sub
    ''' <summary>
    ''' Initialize a new instance of the <see cref="BillsByDeliveryMethod"/> class.
    ''' </summary>
    ''' <remarks>
    ''' <p>Pass in the DataTable that is based on the BillsByDeliveryMethod Schema.</p>
    ''' <p>Use this constructor if you need to create rows from scratch or do a Filter operation.</p>
    ''' </remarks>
    Public Sub New(p_dtData As DataTable)
      MyBase.New(p_dtData)
    End Sub
    ''' <summary>
    ''' Initialize a new instance of the <see cref="BillsByDeliveryMethod"/> class.
    ''' </summary>
    ''' <remarks>
    ''' <p>Pass in the DataTable that is a child of the DataSet based on the BillsByDeliveryMethod Schema.</p>
    ''' <p>Use this constructor if you need to create rows from scratch or do a Filter operation.</p>
    ''' <p>Typically used when working with PageLets and need to use the DataSet for normal operating/passing.</p>
    ''' </remarks>
    Public Sub New(p_ds As DataSet)
      MyBase.New(p_ds)
    End Sub
    ''' <summary>
    ''' Initializes a new instance of the <see cref="BillsByDeliveryMethod"/> class.
    ''' </summary>
    ''' <param name="p_drData">The p_dr data.</param>
    ''' <param name="p_dtData">The p_dt data.</param>
    Public Sub New(p_drData As DataRow, p_dtData As DataTable)
      ' The table constructor runs before CurrentRow is set, so the position map can exist before
      ' the row is wrapped. FieldValueClass keeps the m_pos reference it receives and never picks
      ' up a later one.
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_sch As View.BillsByDeliveryMethod, p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub
    ''' <summary>
    ''' Creates a new instance of the <see cref='BillsByDeliveryMethod'/> class.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new position map replaces the old one each time this runs. Values objects built earlier
    ''' keep the old map.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
    End Sub
    ''' <summary>
    ''' Gets or sets the current row.
    ''' </summary>
    ''' <value>
    ''' The current row.
    ''' </value>
    Public Overrides Property CurrentRow As DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(value As DataRow)
        ' The base row is set first and Values is rebuilt after it. After this setter, Values
        ' wraps the same row as CurrentRow, or is Nothing when CurrentRow is Nothing.
        MyBase.CurrentRow = value
        If value Is Nothing Then
          Me.m_values = Nothing
        Else
          Me.m_values = New FieldValueClass(Me.m_pos, value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Holds values from the table for the current row.
    ''' </summary>
    Public ReadOnly Property Values As FieldValueClass
      Get
        ' Nothing until a current row is set, so callers must check it before reading fields.
        Return Me.m_values
      End Get
    End Property
    Private m_values As FieldValueClass
    Private m_pos As FieldPositionClass
    ''' <summary>
    ''' Gets the row values.
    ''' </summary>
    ''' <param name="p_drData">The p_dr data.</param>
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      ' Wraps any row without touching CurrentRow. The row must have this table's column layout,
      ' because the ordinals cached from this helper's table are reused as they are.
      Return New FieldValueClass(Me.m_pos, p_drData)
    End Function
    ''' <summary>
    ''' Holds all the vBillsByDeliveryMethod view field positions
    ''' </summary>
    Public Class FieldPositionClass : Inherits PositionBase(Of BillsByDeliveryMethod)
#Region " Field Positions "
      ''' <summary>
      ''' Column ordinals are looked up once, when the map is built. Adding, removing or reordering
      ''' columns afterwards leaves them pointing at the wrong columns until a new map is built.
      ''' </summary>
      Private m_posGUID As Integer
      Private m_posBilledHistoryGUID As Integer
      Private m_posAccountNumber As Integer
      Private m_posAccountType As Integer
      Private m_posMailDeliveryPreference As Integer
      Private m_posEMailDeliveryPreference As Integer
      Private m_posBillFromDate As Integer
      Private m_posBillToDate As Integer
      Private m_posDateMailed As Integer
      Private m_posDateEMailed As Integer
      Private m_posDateCopied As Integer
      Private m_posLastDeliveryAttemptDate As Integer
      Private m_posBilledDate As Integer
      Private m_posFiscalYear As Integer
      Private m_posCompletionTime As Integer
      Private m_posDueDate As Integer

      ''' <summary>GUID Field Position - vBillsByDeliveryMethod.GUID</summary>
      Public ReadOnly Property PosGUID As Integer
        Get
          Return m_posGUID
        End Get
      End Property
      ''' <summary>BilledHistoryGUID Field Position - vBillsByDeliveryMethod.BilledHistoryGUID</summary>
      Public ReadOnly Property PosBilledHistoryGUID As Integer
        Get
          Return m_posBilledHistoryGUID
        End Get
      End Property
      ''' <summary>AccountNumber Field Position - vBillsByDeliveryMethod.Account_Number</summary>
      Public ReadOnly Property PosAccountNumber As Integer
        Get
          Return m_posAccountNumber
        End Get
      End Property
      ''' <summary>AccountType Field Position - vBillsByDeliveryMethod.Account_Type</summary>
      Public ReadOnly Property PosAccountType As Integer
        Get
          Return m_posAccountType
        End Get
      End Property
      ''' <summary>MailDeliveryPreference Field Position - vBillsByDeliveryMethod.Mail_Delivery_Preference</summary>
      Public ReadOnly Property PosMailDeliveryPreference As Integer
        Get
          Return m_posMailDeliveryPreference
        End Get
      End Property
      ''' <summary>EMailDeliveryPreference Field Position - vBillsByDeliveryMethod.EMail_Delivery_Preference</summary>
      Public ReadOnly Property PosEMailDeliveryPreference As Integer
        Get
          Return m_posEMailDeliveryPreference
        End Get
      End Property
      ''' <summary>BillFromDate Field Position - vBillsByDeliveryMethod.Bill_From_Date</summary>
      Public ReadOnly Property PosBillFromDate As Integer
        Get
          Return m_posBillFromDate
        End Get
      End Property
      ''' <summary>BillToDate Field Position - vBillsByDeliveryMethod.Bill_To_Date</summary>
      Public ReadOnly Property PosBillToDate As Integer
        Get
          Return m_posBillToDate
        End Get
      End Property
      ''' <summary>DateMailed Field Position - vBillsByDeliveryMethod.Date_Mailed</summary>
      Public ReadOnly Property PosDateMailed As Integer
        Get
          Return m_posDateMailed
        End Get
      End Property
      ''' <summary>DateEMailed Field Position - vBillsByDeliveryMethod.Date_EMailed</summary>
      Public ReadOnly Property PosDateEMailed As Integer
        Get
          Return m_posDateEMailed
        End Get
      End Property
      ''' <summary>DateCopied Field Position - vBillsByDeliveryMethod.Date_Copied</summary>
      Public ReadOnly Property PosDateCopied As Integer
        Get
          Return m_posDateCopied
        End Get
      End Property
      ''' <summary>LastDeliveryAttemptDate Field Position - vBillsByDeliveryMethod.Last_Delivery_Attempt_Date</summary>
      Public ReadOnly Property PosLastDeliveryAttemptDate As Integer
        Get
          Return m_posLastDeliveryAttemptDate
        End Get
      End Property
      ''' <summary>BilledDate Field Position - vBillsByDeliveryMethod.Billed_Date</summary>
      Public ReadOnly Property PosBilledDate As Integer
        Get
          Return m_posBilledDate
        End Get
      End Property
      ''' <summary>FiscalYear Field Position - vBillsByDeliveryMethod.Fiscal_Year</summary>
      Public ReadOnly Property PosFiscalYear As Integer
        Get
          Return m_posFiscalYear
        End Get
      End Property
      ''' <summary>CompletionTime Field Position - vBillsByDeliveryMethod.Completion_Time</summary>
      Public ReadOnly Property PosCompletionTime As Integer
        Get
          Return m_posCompletionTime
        End Get
      End Property
      ''' <summary>DueDate Field Position - vBillsByDeliveryMethod.Due_Date</summary>
      Public ReadOnly Property PosDueDate As Integer
        Get
          Return m_posDueDate
        End Get
      End Property
#End Region
      ''' <summary>
      ''' Initialize a new instance of the <see cref="FieldPositionClass"/> class with the specified p_parent.
      ''' </summary>
      ''' <param name="p_parent">The p_parent.</param>
      Friend Sub New(p_parent As BillsByDeliveryMethod)
        MyBase.New(p_parent)
        Me.SetPositionValues()
      End Sub
      ''' <summary>
      ''' Sets the position values.
      ''' </summary>
      Private Sub SetPositionValues()
        ' With no table, every position stays 0, so any field read through this map would hit the
        ' first column.
        If Me.Parent.Table Is Nothing Then Exit Sub
        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.GUID, False))
        m_posBilledHistoryGUID = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.BilledHistoryGUID, False))
        m_posAccountNumber = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Account_Number, False))
        m_posAccountType = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Account_Type, False))
        m_posMailDeliveryPreference = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Mail_Delivery_Preference, False))
        m_posEMailDeliveryPreference = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.EMail_Delivery_Preference, False))
        m_posBillFromDate = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Bill_From_Date, False))
        m_posBillToDate = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Bill_To_Date, False))
        m_posDateMailed = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Date_Mailed, False))
        m_posDateEMailed = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Date_EMailed, False))
        m_posDateCopied = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Date_Copied, False))
        m_posLastDeliveryAttemptDate = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Last_Delivery_Attempt_Date, False))
        m_posBilledDate = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Billed_Date, False))
        m_posFiscalYear = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Fiscal_Year, False))
        m_posCompletionTime = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Completion_Time, False))
        m_posDueDate = GetColumnPosition(Parent.SchemaRef.Fn(View.BillsByDeliveryMethod.Fields.Due_Date, False))

      End Sub
    End Class

    ''' <summary>
    ''' Payload of data from a single row of the associated schema.
    ''' </summary>
    ''' <remarks>
    ''' <p>Values for the supplied row can be get/set from this object.</p>
    ''' </remarks>
    Public Class FieldValueClass

      ''' <summary>
      ''' Holds a reference to the row. Every getter reads the live DataRow, and every setter writes
      ''' straight into it, with the same RowState effects as any DataRow edit.
      ''' </summary>
      Private m_pos As FieldPositionClass
      Private m_drCurrent As DataRow

      ''' <summary>
      ''' Initialize a new instance of the <see cref="FieldValueClass"/> class with the specified p_pos and p_dr current.
      ''' </summary>
      ''' <param name="p_pos">The p_pos.</param>
      ''' <param name="p_drCurrent">The p_dr current.</param>
      Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
        Me.m_pos = p_pos
        Me.m_drCurrent = p_drCurrent
      End Sub

      ''' <summary>GUID Field for BillsByDeliveryMethod.</summary>
      Public Property GUID As Guid
        Get
          ' Non-nullable fields are read with DirectCast. A DBNull, or a value of another type, in
          ' the column throws InvalidCastException instead of giving a default.
          Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosGUID) = value
        End Set
      End Property
      ''' <summary>BillingAccountGUID Field for BillsByDeliveryMethod.</summary>
      Public ReadOnly Property BillingAccountGUID As Guid
        Get
          ' Returns the same value as GUID. It is read-only, so it changes only when GUID is set.
          Return GUID
        End Get
      End Property
      ''' <summary>BilledHistoryGUID Field for BillsByDeliveryMethod.</summary>
      Public Property BilledHistoryGUID As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBilledHistoryGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosBilledHistoryGUID) = value
        End Set
      End Property
      ''' <summary>AccountNumber Field for BillsByDeliveryMethod.</summary>
      Public Property AccountNumber As String
        Get
          ' CStr throws on DBNull, so a null account number is not turned into an empty string.
          Return CStr(m_drCurrent(m_pos.PosAccountNumber))
        End Get
        Set(value As String)
          m_drCurrent(m_pos.PosAccountNumber) = value
        End Set
      End Property
      ''' <summary>AccountType Field for BillsByDeliveryMethod.</summary>
      Public Property AccountType As BillingAccount.Account_Type
        Get
          ' The column holds a Byte, and the enum is converted from and back to that Byte.
          Return CType(m_drCurrent(m_pos.PosAccountType), BillingAccount.Account_Type)
        End Get
        Set(value As BillingAccount.Account_Type)
          ' CByte throws OverflowException for an enum value outside 0 to 255.
          m_drCurrent(m_pos.PosAccountType) = CByte(value)
        End Set
      End Property
      ''' <summary>MailDeliveryPreference Field for BillsByDeliveryMethod.</summary>
      Public Property MailDeliveryPreference As Unique.DTO.Table.BillingAccount.DeliveryOption
        Get
          Return CType(m_drCurrent(m_pos.PosMailDeliveryPreference), Unique.DTO.Table.BillingAccount.DeliveryOption)
        End Get
        Set(value As Unique.DTO.Table.BillingAccount.DeliveryOption)
          ' Stored as a Byte, like AccountType, so the same 0 to 255 range applies.
          m_drCurrent(m_pos.PosMailDeliveryPreference) = CByte(value)
        End Set
      End Property
      ''' <summary>EMailDeliveryPreference Field for BillsByDeliveryMethod.</summary>
      Public Property EMailDeliveryPreference As Unique.DTO.Table.BillingAccount.DeliveryOption
        Get
          Return CType(m_drCurrent(m_pos.PosEMailDeliveryPreference), Unique.DTO.Table.BillingAccount.DeliveryOption)
        End Get
        Set(value As Unique.DTO.Table.BillingAccount.DeliveryOption)
          m_drCurrent(m_pos.PosEMailDeliveryPreference) = CByte(value)
        End Set
      End Property
      ''' <summary>BillFromDate Field for BillsByDeliveryMethod.</summary>
      Public Property BillFromDate As DateTime
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBillFromDate), DateTime)
        End Get
        Set(value As DateTime)
          m_drCurrent(m_pos.PosBillFromDate) = value
        End Set
      End Property
      ''' <summary>BillToDate Field for BillsByDeliveryMethod.</summary>
      Public Property BillToDate As DateTime
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBillToDate), DateTime)
        End Get
        Set(value As DateTime)
          m_drCurrent(m_pos.PosBillToDate) = value
        End Set
      End Property
      ''' <summary>DateMailed Field for BillsByDeliveryMethod.</summary>
      Public Property DateMailed As Date?
        Get
          ' DBNull maps to Nothing and Nothing maps back to DBNull, so a missing date reads as
          ' Nothing instead of failing the cast.
          If m_drCurrent.IsNull(m_pos.PosDateMailed) Then Return Nothing
          Return DirectCast(m_drCurrent(m_pos.PosDateMailed), DateTime)
        End Get
        Set(value As Date?)
          If value.HasValue = True Then
            m_drCurrent(m_pos.PosDateMailed) = value.Value
          Else
            m_drCurrent(m_pos.PosDateMailed) = DBNull.Value
          End If
        End Set
      End Property
      ''' <summary>DateEMailed Field for BillsByDeliveryMethod.</summary>
      Public Property DateEMailed As Date?
        Get
          If m_drCurrent.IsNull(m_pos.PosDateEMailed) Then Return Nothing
          Return DirectCast(m_drCurrent(m_pos.PosDateEMailed), DateTime)
        End Get
        Set(value As Date?)
          If value.HasValue = True Then
            m_drCurrent(m_pos.PosDateEMailed) = value.Value
          Else
            m_drCurrent(m_pos.PosDateEMailed) = DBNull.Value
          End If
        End Set
      End Property
      ''' <summary>DateCopied Field for BillsByDeliveryMethod.</summary>
      Public Property DateCopied As Date?
        Get
          If m_drCurrent.IsNull(m_pos.PosDateCopied) Then Return Nothing
          Return DirectCast(m_drCurrent(m_pos.PosDateCopied), DateTime)
        End Get
        Set(value As Date?)
          If value.HasValue = True Then
            m_drCurrent(m_pos.PosDateCopied) = value.Value
          Else
            m_drCurrent(m_pos.PosDateCopied) = DBNull.Value
          End If
        End Set
      End Property
      ''' <summary>LastDeliveryAttemptDate Field for BillsByDeliveryMethod.</summary>
      Public Property LastDeliveryAttemptDate As Date?
        Get
          If m_drCurrent.IsNull(m_pos.PosLastDeliveryAttemptDate) Then Return Nothing
          Return DirectCast(m_drCurrent(m_pos.PosLastDeliveryAttemptDate), DateTime)
        End Get
        Set(value As Date?)
          If value.HasValue = True Then
            m_drCurrent(m_pos.PosLastDeliveryAttemptDate) = value.Value
          Else
            m_drCurrent(m_pos.PosLastDeliveryAttemptDate) = DBNull.Value
          End If
        End Set
      End Property
      ''' <summary>BilledDate Field for BillsByDeliveryMethod.</summary>
      Public Property BilledDate As DateTime
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBilledDate), DateTime)
        End Get
        Set(value As DateTime)
          m_drCurrent(m_pos.PosBilledDate) = value
        End Set
      End Property
      ''' <summary>FiscalYear Field for BillsByDeliveryMethod.</summary>
      Public Property FiscalYear As String
        Get
          ' Unlike AccountNumber, this uses DirectCast, so the column must already hold a String.
          ' A numeric value would throw instead of being converted.
          Return DirectCast(m_drCurrent(m_pos.PosFiscalYear), String)
        End Get
        Set(value As String)
          m_drCurrent(m_pos.PosFiscalYear) = value
        End Set
      End Property
      ''' <summary>CompletionTime Field for BillsByDeliveryMethod.</summary>
      Public Property CompletionTime As Date?
        Get
          If m_drCurrent.IsNull(m_pos.PosCompletionTime) Then Return Nothing
          Return DirectCast(m_drCurrent(m_pos.PosCompletionTime), DateTime)
        End Get
        Set(value As Date?)
          If value.HasValue = True Then
            m_drCurrent(m_pos.PosCompletionTime) = value.Value
          Else
            m_drCurrent(m_pos.PosCompletionTime) = DBNull.Value
          End If
        End Set
      End Property
      ''' <summary>DueDate Field for BillsByDeliveryMethod.</summary>
      Public Property DueDate As DateTime
        Get
          Return DirectCast(m_drCurrent(m_pos.PosDueDate), DateTime)
        End Get
        Set(value As DateTime)
          m_drCurrent(m_pos.PosDueDate) = value
        End Set
      End Property
      ''' <summary>
      ''' Delivery Option by Delivery Method
      ''' </summary>
      Public ReadOnly Property DeliveryPreference(ByVal deliveryMethod As BillingAccount.DeliveryMethod) As Unique.DTO.Table.BillingAccount.DeliveryOption
        Get
          ' Chooses which stored preference applies to the given delivery method.
          Select Case deliveryMethod
            Case BillingAccount.DeliveryMethod.Mail_Only
              Return MailDeliveryPreference
            Case BillingAccount.DeliveryMethod.Email_Only
              Return EMailDeliveryPreference
            Case BillingAccount.DeliveryMethod.Copy_Only
              ' Copies ignore both stored preferences and always report Entire_Bill.
              Return Unique.DTO.Table.BillingAccount.DeliveryOption.Entire_Bill
          End Select
          ' Reached for any value not listed above, including numbers cast to the enum that match
          ' no member. For those, ToString shows the raw number.
          Throw New ArgumentException("Missing Enum:  Delivery method value of " & deliveryMethod.ToString & " is not valid.")
        End Get
      End Property
      ''' <summary>
      ''' Delivery Date based on delivery method
      ''' </summary>
      Public ReadOnly Property DateDelivered(ByVal deliveryMethod As BillingAccount.DeliveryMethod) As Date?
        Get
          ' Gives Nothing when the matching date column is null. An unlisted method throws below
          ' instead of giving Nothing.
          Select Case deliveryMethod
            Case BillingAccount.DeliveryMethod.Mail_Only
              Return DateMailed
            Case BillingAccount.DeliveryMethod.Email_Only
              Return DateEMailed
            Case BillingAccount.DeliveryMethod.Copy_Only
              Return DateCopied
          End Select
          Throw New ArgumentException("Missing Enum:  Delivery method value of " & deliveryMethod.ToString & " is not valid.")
        End Get
      End Property

    End Class

  End Class

End Namespace
