' Gives typed, per-column access to the rows of three DataTables (billing accounts, cell phones
' and circuits), with one helper class for each, all built on TableHelperBase. Each helper creates
' a FieldPositionClass in its AfterTableInitialized override, which looks up every column's
' ordinal once through the table's schema object. FieldValueClass then reads and writes one
' DataRow by those ordinals, converting DBNull to the default Guid, an empty string, False or
' Nothing as each column requires. Setting CurrentRow rebuilds the Values wrapper for the new row,
' and GetRowValues wraps any other row with the same positions. Positions must be resolved before
' any row is wrapped, because each wrapper keeps the position object that exists at the moment it
' is made.
Imports System.ComponentModel
Imports Unique.Utilities
Imports Unique.CAIRS.Common.QueryFieldName
Imports Unique.CUtil

Namespace Helpers.Table

#Region " Helper classes "

#Region " Billing "
    Namespace Billing
        ''' <summary>
        ''' Helper for the Account Table.
        ''' </summary>
        Partial Public Class Account
            Inherits TableHelperBase(Of Schema.BillingAccount)
            ''' <summary>
            ''' Column ordinals for the billing account table, created only by AfterTableInitialized
            ''' and passed to every FieldValueClass this helper builds; Nothing until that hook has
            ''' run.
            ''' </summary>
            Private m_pos As FieldPositionClass
            ''' <summary>
            ''' Wrapper for CurrentRow only; replaced on each CurrentRow assignment and Nothing
            ''' while no row is current.
            ''' </summary>
            Private m_values As FieldValueClass

            ''' <summary>
            ''' Creates a new instance and associates a data table.
            ''' </summary>
            ''' <param name="p_drData">A data row to associate.</param>
            Public Sub New(ByVal p_drData As DataRow)
                ' The row's Table is read as an argument before any constructor body runs, so a
                ' Nothing row throws NullReferenceException here; otherwise table setup happens
                ' first and the row becomes current second, through the two-argument constructor.
                Me.New(p_drData, p_drData.Table)
            End Sub
            ''' <summary>
            ''' Hands the table to the base; no current row is set, so Values stays Nothing until
            ''' CurrentRow is assigned.
            ''' </summary>
            Public Sub New(ByVal p_dtData As DataTable)
                MyBase.New(p_dtData)
            End Sub
            ''' <summary>
            ''' Same as the table constructor, but the base works out the table from the DataSet;
            ''' positions still come from the AfterTableInitialized override.
            ''' </summary>
            Public Sub New(ByVal p_ds As DataSet)
                MyBase.New(p_ds)
            End Sub
            Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
                ' Table setup runs first so that m_pos can be in place before the row is wrapped
                ' on the next line.
                Me.New(p_dtData)
                ' Goes through this class's CurrentRow override, which stores the base row and
                ' then builds m_values; a Nothing row leaves Values as Nothing.
                Me.CurrentRow = p_drData
            End Sub
            ''' <summary>
            ''' Creates a new instance explicitly with a schema object.
            ''' </summary>
            ''' <param name="p_sch">A schema object.</param>
            ''' <param name="p_dtData">A data table to associate.</param>
            Public Sub New(ByVal p_sch As Schema.BillingAccount, ByVal p_dtData As DataTable)
                ' Lets the caller supply the schema object instead of the base choosing it; column
                ' positions are still resolved later by the AfterTableInitialized override.
                MyBase.New(p_sch, p_dtData)
            End Sub

            ''' <summary>
            ''' Only the base's parameterless constructor runs, so there is no table, position
            ''' object or current row until they are set elsewhere; a wrapper made before then
            ''' carries a Nothing position object and throws on first field access.
            ''' </summary>
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Sets the position values.
            ''' </summary>
            Protected Overrides Sub AfterTableInitialized()
                ' Builds the ordinals once per table initialization; wrappers created after this
                ' use the new object, while wrappers made earlier keep the one they were given.
                m_pos = New FieldPositionClass(Me)
            End Sub
            ''' <summary>
            ''' Overrides the default implementation to refresh the field values of the current row.
            ''' </summary>
            ''' <value>The current data row</value>
            Public Overrides Property CurrentRow() As DataRow
                Get
                    ' Returns whatever the base holds; m_values is kept in step with it only by
                    ' the setter below.
                    Return MyBase.CurrentRow
                End Get
                Set(ByVal value As DataRow)
                    ' The base row is stored first so that CurrentRow and Values refer to the same
                    ' row once the setter returns.
                    MyBase.CurrentRow = value
                    ' Clearing m_values means callers must check Values for Nothing whenever no
                    ' row is current.
                    If value Is Nothing Then
                        m_values = Nothing
                    Else
                        ' Each assignment creates a fresh wrapper bound to m_pos as it is now;
                        ' wrappers that callers already hold keep pointing at the previous row.
                        m_values = New FieldValueClass(m_pos, value)
                    End If
                End Set
            End Property

            ''' <summary>
            ''' The field values of the current row.
            ''' </summary>
            Public ReadOnly Property Values() As FieldValueClass
                Get
                    ' No null check and no caching: every field read through the returned wrapper
                    ' goes straight to the DataRow.
                    Return m_values
                End Get
            End Property

            ''' <summary>
            ''' Gets the field values of the given row.
            ''' </summary>
            ''' <param name="p_drData">A data row.</param>
            Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
                ' Leaves CurrentRow and Values untouched. The row need not belong to this helper's
                ' table, but cells are addressed by this table's ordinals, so with a row whose
                ' columns are ordered differently GUID could land on a string column and throw
                ' InvalidCastException.
                Return New FieldValueClass(m_pos, p_drData)
            End Function

            ''' <summary>
            ''' Gets the field values of all rows in the table.
            ''' </summary>
            Public Function GetAllRowValues() As List(Of FieldValueClass)
                Dim lstValues As New List(Of FieldValueClass)
                ' Walks Table.Rows in order, one wrapper per row, all sharing m_pos; an empty
                ' table gives an empty list. Rows in the Deleted state are included too, and
                ' reading a field of such a row throws DeletedRowInaccessibleException.
                For Each drRow As DataRow In Me.Table.Rows
                    lstValues.Add(GetRowValues(drRow))
                Next
                Return lstValues
            End Function

            ''' <summary>
            ''' Holds the position constants.
            ''' </summary>
            Partial Public Class FieldPositionClass
                Inherits PositionBase(Of Account)
                ''' <summary>
                ''' One ordinal per mapped column; each stays at the Integer default 0 if
                ''' SetPositionValues returns early because the parent has no table.
                ''' </summary>
                Private m_posAccountNumber As Integer
                Private m_posAccountType As Integer
                Private m_posBillingAddressGUID As Integer
                Private m_posCallCharges As Integer
                Private m_posCategoryGUID As Integer
                Private m_posCreatedDate As Integer
                Private m_posEMailDeliveryPreference As Integer
                Private m_posExcludeFromFinancialSummary As Integer
                Private m_posGUID As Integer
                Private m_posMailDeliveryPreference As Integer
                Private m_posMissionFunded As Integer
                Private m_posOneTimeCharges As Integer
                Private m_posRecurringCharges As Integer
                Private m_posUserMiscellaneous1 As Integer
                Private m_posUserMiscellaneous2 As Integer

                Friend Sub New(ByVal p_parent As Account)
                    ' The base constructor must run before SetPositionValues, which reads
                    ' Me.Parent for both the table and its schema.
                    MyBase.New(p_parent)
                    ' ** Set constant values. **
                    SetPositionValues()
                End Sub

                ''' <summary>
                ''' Defines the position values.
                ''' </summary>
                Private Sub SetPositionValues()
                    ' With no table there are no columns to look up, so every position keeps the
                    ' value 0 and every wrapper property would address the first column.
                    If Me.Parent.Table Is Nothing Then Return
                    ' ** Get the positions from the underlying data schema object. **
                    Me.m_posGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.GUID, False))
                    ' Each ordinal comes from GetColumnPosition on the schema's entry for that
                    ' field, so positions follow the table's real column order rather than fixed
                    ' numbers.
                    Me.m_posAccountNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Account_Number, False))
                    Me.m_posBillingAddressGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.BillingAddressGUID, False))
                    Me.m_posCategoryGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.CategoryGUID, False))
                    ' Allow_Call_Charges, Allow_One_Time_Charges and Allow_Recurring_Charges feed
                    ' PosCallCharges, PosOneTimeCharges and PosRecurringCharges; when tracing a
                    ' column, search by the schema field name, because the property names differ.
                    Me.m_posCallCharges = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Allow_Call_Charges, False))
                    Me.m_posOneTimeCharges = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Allow_One_Time_Charges, False))
                    Me.m_posRecurringCharges = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Allow_Recurring_Charges, False))
                    Me.m_posAccountType = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Account_Type, False))
                    Me.m_posMissionFunded = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Mission_Funded, False))
                    Me.m_posMailDeliveryPreference = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Mail_Delivery_Preference, False))
                    Me.m_posEMailDeliveryPreference = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.EMail_Delivery_Preference, False))
                    ' Acct_Misc_01 and Acct_Misc_02 back the UserMiscellaneous1 and
                    ' UserMiscellaneous2 properties.
                    Me.m_posUserMiscellaneous1 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Acct_Misc_01, False))
                    Me.m_posUserMiscellaneous2 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Acct_Misc_02, False))
                    Me.m_posExcludeFromFinancialSummary = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Exclude_From_Financial_Summary, False))
                    Me.m_posCreatedDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BillingAccount.Fields.Created_Date, False))
                End Sub

                ''' <summary>
                ''' Read-only ordinal accessors; FieldValueClass indexes the row with them on every
                ''' get and set, so there is no second copy of the positions.
                ''' </summary>
                Public ReadOnly Property PosGUID() As Integer
                    Get
                        Return Me.m_posGUID
                    End Get
                End Property
                Public ReadOnly Property PosAccountNumber() As Integer
                    Get
                        Return Me.m_posAccountNumber
                    End Get
                End Property
                Public ReadOnly Property PosBillingAddressGUID() As Integer
                    Get
                        Return Me.m_posBillingAddressGUID
                    End Get
                End Property
                Public ReadOnly Property PosCategoryGUID() As Integer
                    Get
                        Return Me.m_posCategoryGUID
                    End Get
                End Property
                Public ReadOnly Property PosCallCharges() As Integer
                    Get
                        Return Me.m_posCallCharges
                    End Get
                End Property
                Public ReadOnly Property PosOneTimeCharges() As Integer
                    Get
                        Return Me.m_posOneTimeCharges
                    End Get
                End Property
                Public ReadOnly Property PosRecurringCharges() As Integer
                    Get
                        Return Me.m_posRecurringCharges
                    End Get
                End Property
                Public ReadOnly Property PosAccountType() As Integer
                    Get
                        Return Me.m_posAccountType
                    End Get
                End Property
                Public ReadOnly Property PosMissionFunded() As Integer
                    Get
                        Return Me.m_posMissionFunded
                    End Get
                End Property
                Public ReadOnly Property PosMailDeliveryPreference() As Integer
                    Get
                        Return Me.m_posMailDeliveryPreference
                    End Get
                End Property
                Public ReadOnly Property PosEMailDeliveryPreference() As Integer
                    Get
                        Return Me.m_posEMailDeliveryPreference
                    End Get
                End Property
                Public ReadOnly Property PosUserMiscellaneous1() As Integer
                    Get
                        Return Me.m_posUserMiscellaneous1
                    End Get
                End Property
                Public ReadOnly Property PosUserMiscellaneous2() As Integer
                    Get
                        Return Me.m_posUserMiscellaneous2
                    End Get
                End Property
                Public ReadOnly Property PosExcludeFromFinancialSummary() As Integer
                    Get
                        Return Me.m_posExcludeFromFinancialSummary
                    End Get
                End Property
                Public ReadOnly Property PosCreatedDate() As Integer
                    Get
                        Return Me.m_posCreatedDate
                    End Get
                End Property
            End Class

            Partial Public Class FieldValueClass
                ''' <summary>
                ''' Only a reference to the row is kept, so every getter and setter below works
                ''' directly on this DataRow.
                ''' </summary>
                Private m_drCurrent As DataRow
                ''' <summary>
                ''' The owning helper's position object; ordinals are looked up through it on every
                ''' access, never copied.
                ''' </summary>
                Private m_pos As FieldPositionClass
                ''' <summary>
                ''' Friend, so only code in this assembly creates wrappers; a Nothing row is
                ''' accepted here but makes the first property access throw NullReferenceException.
                ''' </summary>
                Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                    Me.m_pos = p_pos
                    Me.m_drCurrent = p_drCurrent
                End Sub
                Public Property GUID() As Guid
                    Get
                        ' No DBNull check: a null GUID cell makes CType throw
                        ' InvalidCastException, so this column must always be filled.
                        Return CType(Me.m_drCurrent(Me.m_pos.PosGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        Me.m_drCurrent(Me.m_pos.PosGUID) = value
                    End Set
                End Property
                Public Property AccountNumber() As String
                    Get
                        ' DirectCast requires the cell to hold a String; DBNull throws
                        ' InvalidCastException, unlike UserMiscellaneous1, which reads DBNull as
                        ' an empty string.
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosAccountNumber), String)
                    End Get
                    Set(ByVal value As String)
                        Me.m_drCurrent(Me.m_pos.PosAccountNumber) = value
                    End Set
                End Property
                Public Property BillingAddressGUID() As Guid
                    Get
                        ' DBNull reads as Nothing, the default Guid, so callers test against
                        ' Nothing rather than checking for DBNull themselves.
                        If Me.m_drCurrent.IsNull(m_pos.PosBillingAddressGUID) Then Return Nothing
                        Return CType(Me.m_drCurrent(Me.m_pos.PosBillingAddressGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        ' For a Guid, comparing with Nothing compares with the default Guid, and
                        ' that value is written as DBNull; so a DBNull cell read by the getter and
                        ' written back by the setter stays DBNull.
                        If value = Nothing Then
                            Me.m_drCurrent(Me.m_pos.PosBillingAddressGUID) = DBNull.Value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosBillingAddressGUID) = value
                        End If
                    End Set
                End Property
                Public Property CategoryGUID() As Guid
                    Get
                        ' Same mapping as BillingAddressGUID: DBNull in and out as the default
                        ' Guid.
                        If Me.m_drCurrent.IsNull(m_pos.PosCategoryGUID) Then Return Nothing
                        Return CType(Me.m_drCurrent(Me.m_pos.PosCategoryGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        If value = Nothing Then
                            Me.m_drCurrent(Me.m_pos.PosCategoryGUID) = DBNull.Value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosCategoryGUID) = value
                        End If
                    End Set
                End Property
                Public Property CallCharges() As Boolean
                    Get
                        ' Non-nullable flag: a DBNull cell throws InvalidCastException here, and
                        ' the same holds for OneTimeCharges, RecurringCharges and MissionFunded.
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosCallCharges), Boolean)
                    End Get
                    Set(ByVal value As Boolean)
                        Me.m_drCurrent(Me.m_pos.PosCallCharges) = value
                    End Set
                End Property
                Public Property OneTimeCharges() As Boolean
                    Get
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosOneTimeCharges), Boolean)
                    End Get
                    Set(ByVal value As Boolean)
                        Me.m_drCurrent(Me.m_pos.PosOneTimeCharges) = value
                    End Set
                End Property
                Public Property RecurringCharges() As Boolean
                    Get
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosRecurringCharges), Boolean)
                    End Get
                    Set(ByVal value As Boolean)
                        Me.m_drCurrent(Me.m_pos.PosRecurringCharges) = value
                    End Set
                End Property
                Public Property AccountType() As Schema.BillingAccount.Account_Type
                    Get
                        ' The cell goes through a Byte conversion and is then cast to the enum;
                        ' for example a stored 2 becomes the member whose value is 2, a number
                        ' outside 0 to 255 throws OverflowException and DBNull throws
                        ' InvalidCastException.
                        Return CType(CType(Me.m_drCurrent(Me.m_pos.PosAccountType), Byte), Schema.BillingAccount.Account_Type)
                    End Get
                    Set(ByVal value As Schema.BillingAccount.Account_Type)
                        ' CByte narrows the enum to the Byte form the getter expects; an enum
                        ' value outside 0 to 255 throws OverflowException.
                        Me.m_drCurrent(Me.m_pos.PosAccountType) = CByte(value)
                    End Set
                End Property
                Public Property MissionFunded() As Boolean
                    Get
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosMissionFunded), Boolean)
                    End Get
                    Set(ByVal value As Boolean)
                        Me.m_drCurrent(Me.m_pos.PosMissionFunded) = value
                    End Set
                End Property
                Public Property MailDeliveryPreference() As Unique.DTO.Table.BillingAccount.DeliveryOption
                    Get
                        ' Same Byte-then-enum read as AccountType, using the delivery option enum.
                        Return CType(CType(Me.m_drCurrent(Me.m_pos.PosMailDeliveryPreference), Byte), Unique.DTO.Table.BillingAccount.DeliveryOption)
                    End Get
                    Set(ByVal value As Unique.DTO.Table.BillingAccount.DeliveryOption)
                        Me.m_drCurrent(Me.m_pos.PosMailDeliveryPreference) = value
                    End Set
                End Property
                Public Property EMailDeliveryPreference() As Unique.DTO.Table.BillingAccount.DeliveryOption
                    Get
                        Return CType(CType(Me.m_drCurrent(Me.m_pos.PosEMailDeliveryPreference), Byte), Unique.DTO.Table.BillingAccount.DeliveryOption)
                    End Get
                    Set(ByVal value As Unique.DTO.Table.BillingAccount.DeliveryOption)
                        ' Written through CByte, so reading it back goes through the getter's Byte
                        ' conversion.
                        Me.m_drCurrent(Me.m_pos.PosEMailDeliveryPreference) = CByte(value)
                    End Set
                End Property
                Public Property UserMiscellaneous1() As String
                    Get
                        ' DBNull reads as String.Empty; any other content is turned into text by
                        ' ToString.
                        If Me.m_drCurrent.IsNull(m_pos.PosUserMiscellaneous1) Then Return String.Empty
                        Return Me.m_drCurrent(Me.m_pos.PosUserMiscellaneous1).ToString
                    End Get
                    Set(ByVal value As String)
                        ' In Visual Basic, a Nothing string equals String.Empty in this
                        ' comparison, so both Nothing and an empty string are written as DBNull
                        ' and the getter returns an empty string for either.
                        If value <> String.Empty Then
                            Me.m_drCurrent(Me.m_pos.PosUserMiscellaneous1) = value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosUserMiscellaneous1) = DBNull.Value
                        End If
                    End Set
                End Property
                Public Property UserMiscellaneous2() As String
                    Get
                        ' Same empty-string and DBNull mapping as UserMiscellaneous1.
                        If Me.m_drCurrent.IsNull(m_pos.PosUserMiscellaneous2) Then Return String.Empty
                        Return Me.m_drCurrent(Me.m_pos.PosUserMiscellaneous2).ToString
                    End Get
                    Set(ByVal value As String)
                        If value <> String.Empty Then
                            Me.m_drCurrent(Me.m_pos.PosUserMiscellaneous2) = value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosUserMiscellaneous2) = DBNull.Value
                        End If
                    End Set
                End Property
                Public Property ExcludeFromFinancialSummary() As Boolean
                    Get
                        ' DBNull reads as False, while the setter always writes a Boolean, so this
                        ' property never writes DBNull itself.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosExcludeFromFinancialSummary) Then Return False
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosExcludeFromFinancialSummary), Boolean)
                    End Get
                    Set(ByVal value As Boolean)
                        Me.m_drCurrent(Me.m_pos.PosExcludeFromFinancialSummary) = value
                    End Set
                End Property
                Public Property CreatedDate() As DateTime?
                    Get
                        ' DBNull maps to a DateTime? with no value and back, so, unlike the Guid
                        ' columns, no DateTime value is turned into DBNull; each one is stored as
                        ' is.
                        If Me.m_drCurrent.IsNull(m_pos.PosCreatedDate) Then Return Nothing
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosCreatedDate), DateTime)
                    End Get
                    Set(ByVal value As DateTime?)
                        If value.HasValue Then
                            Me.m_drCurrent(Me.m_pos.PosCreatedDate) = value.Value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosCreatedDate) = DBNull.Value
                        End If
                    End Set
                End Property
            End Class
        End Class

    End Namespace
#End Region

#Region " CellPhone "
    Namespace CellPhone
        ''' <summary>
        ''' Helper for the CellPhoneMain Table.
        ''' </summary>
        Partial Public Class Main
            Inherits TableHelperBase(Of Schema.CellPhoneMain)
            ''' <summary>
            ''' Ordinals for the cell phone table, created only in AfterTableInitialized and shared
            ''' by every wrapper this helper hands out.
            ''' </summary>
            Private m_pos As FieldPositionClass
            ''' <summary>
            ''' Wrapper of the current row; Nothing whenever CurrentRow is Nothing.
            ''' </summary>
            Private m_values As FieldValueClass

            ''' <summary>
            ''' Creates a new instance and associates a data table.
            ''' </summary>
            ''' <param name="p_drData">A data row to associate.</param>
            Public Sub New(ByVal p_drData As DataRow)
                ' The row's Table is read before any constructor body runs, so a Nothing row
                ' throws here; otherwise the table is set up first and the row becomes current
                ' second.
                Me.New(p_drData, p_drData.Table)
            End Sub
            Public Sub New(ByVal p_dtData As DataTable)
                MyBase.New(p_dtData)
            End Sub
            Public Sub New(ByVal p_ds As DataSet)
                MyBase.New(p_ds)
            End Sub
            Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
                ' Table setup first, so the position object exists before the row is wrapped.
                Me.New(p_dtData)
                ' Goes through the CurrentRow override, which also builds m_values.
                Me.CurrentRow = p_drData
            End Sub
            ''' <summary>
            ''' Creates a new instance explicitly with a schema object.
            ''' </summary>
            ''' <param name="p_sch">A schema object.</param>
            ''' <param name="p_dtData">A data table to associate.</param>
            Public Sub New(ByVal p_sch As Schema.CellPhoneMain, ByVal p_dtData As DataTable)
                ' Explicit schema for the base; ordinals are still resolved by the
                ' AfterTableInitialized override.
                MyBase.New(p_sch, p_dtData)
            End Sub

            ''' <summary>
            ''' Only the base's parameterless constructor runs; positions wait until
            ''' AfterTableInitialized runs.
            ''' </summary>
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Sets the position values.
            ''' </summary>
            Protected Overrides Sub AfterTableInitialized()
                ' A new position object per table initialization; wrappers already handed out keep
                ' the old one.
                m_pos = New FieldPositionClass(Me)
            End Sub
            ''' <summary>
            ''' Overrides the default implementation to refresh the field values of the current row.
            ''' </summary>
            ''' <value>The current data row</value>
            Public Overrides Property CurrentRow() As DataRow
                Get
                    Return MyBase.CurrentRow
                End Get
                Set(ByVal value As DataRow)
                    ' Base first, then the wrapper, so CurrentRow and Values agree; Nothing clears
                    ' Values.
                    MyBase.CurrentRow = value
                    If value Is Nothing Then
                        m_values = Nothing
                    Else
                        ' A fresh wrapper per assignment, bound to this row and to m_pos as it is
                        ' now.
                        m_values = New FieldValueClass(m_pos, value)
                    End If
                End Set
            End Property

            ''' <summary>
            ''' The field values of the current row.
            ''' </summary>
            Public ReadOnly Property Values() As FieldValueClass
                Get
                    Return m_values
                End Get
            End Property

            ''' <summary>
            ''' Gets the field values of the given row.
            ''' </summary>
            ''' <param name="p_drData">A data row.</param>
            Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
                ' Wraps any row by this table's ordinals without changing CurrentRow; the row's
                ' columns must follow the same order.
                Return New FieldValueClass(m_pos, p_drData)
            End Function

            ''' <summary>
            ''' Gets the field values of all rows in the table.
            ''' </summary>
            Public Function GetAllRowValues() As List(Of FieldValueClass)
                Dim lstValues As New List(Of FieldValueClass)
                ' One wrapper per row of Table.Rows, in table order; an empty table yields an
                ' empty list, and a Deleted row throws only when one of its fields is read.
                For Each drRow As DataRow In Me.Table.Rows
                    lstValues.Add(GetRowValues(drRow))
                Next
                Return lstValues
            End Function

            ''' <summary>
            ''' Holds the position constants.
            ''' </summary>
            Partial Public Class FieldPositionClass
                Inherits PositionBase(Of Main)
                ''' <summary>
                ''' Ordinals stay at 0 unless SetPositionValues finds a table.
                ''' </summary>
                Private m_posCellPhoneTypeGUID As Integer
                Private m_posGUID As Integer
                Private m_posJobTitle As Integer
                Private m_posOrderNumber As Integer
                Private m_posOrganizationGUID As Integer
                Private m_posPINNumber As Integer
                Private m_posPublishingOption As Integer
                Private m_posPurchaseOrderNumber As Integer
                Private m_posServiceProvider As Integer
                Private m_posSimNumber As Integer
                Private m_posSiteGUID As Integer
                Private m_posSubscriberGUID As Integer
                Private m_posTelephoneNumber As Integer
                Private m_posVendor As Integer

                Friend Sub New(ByVal p_parent As Main)
                    ' The base constructor runs before SetPositionValues, which relies on
                    ' Me.Parent.
                    MyBase.New(p_parent)
                    ' ** Set constant values. **
                    SetPositionValues()
                End Sub

                ''' <summary>
                ''' Defines the position values.
                ''' </summary>
                Private Sub SetPositionValues()
                    ' No table means no lookups, leaving every position at 0.
                    If Me.Parent.Table Is Nothing Then Return
                    ' ** Get the positions from the underlying data schema object. **
                    Me.m_posGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.GUID, False))
                    ' Like GUID above, each ordinal is looked up from the schema's field entry,
                    ' not hard-coded.
                    Me.m_posTelephoneNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Telephone_Number, False))
                    Me.m_posSiteGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.SiteGUID, False))
                    Me.m_posCellPhoneTypeGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.CellPhoneTypeGUID, False))
                    Me.m_posSimNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Sim_Number, False))
                    Me.m_posPINNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.PIN_Number, False))
                    Me.m_posVendor = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Vendor, False))
                    ' Vendor and Service_Provider are read later as Guid values, not text.
                    Me.m_posServiceProvider = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Service_Provider, False))
                    ' The value of this column is typed by the Publish_Options enum of
                    ' Schema.DirectoryLine, not by an enum of Schema.CellPhoneMain.
                    Me.m_posPublishingOption = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Publishing_Option, False))
                    Me.m_posOrganizationGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.OrganizationGUID, False))
                    Me.m_posSubscriberGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.SubscriberGUID, False))
                    Me.m_posJobTitle = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Job_Title, False))
                    Me.m_posOrderNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Order_Number, False))
                    Me.m_posPurchaseOrderNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.CellPhoneMain.Fields.Purchase_Order_Number, False))
                End Sub

                ''' <summary>
                ''' Read-only accessors used by FieldValueClass on every get and set.
                ''' </summary>
                Public ReadOnly Property PosGUID() As Integer
                    Get
                        Return Me.m_posGUID
                    End Get
                End Property
                Public ReadOnly Property PosTelephoneNumber() As Integer
                    Get
                        Return Me.m_posTelephoneNumber
                    End Get
                End Property
                Public ReadOnly Property PosSiteGUID() As Integer
                    Get
                        Return Me.m_posSiteGUID
                    End Get
                End Property
                Public ReadOnly Property PosCellPhoneTypeGUID() As Integer
                    Get
                        Return Me.m_posCellPhoneTypeGUID
                    End Get
                End Property
                Public ReadOnly Property PosSimNumber() As Integer
                    Get
                        Return Me.m_posSimNumber
                    End Get
                End Property
                Public ReadOnly Property PosPINNumber() As Integer
                    Get
                        Return Me.m_posPINNumber
                    End Get
                End Property
                Public ReadOnly Property PosVendor() As Integer
                    Get
                        Return Me.m_posVendor
                    End Get
                End Property
                Public ReadOnly Property PosServiceProvider() As Integer
                    Get
                        Return Me.m_posServiceProvider
                    End Get
                End Property
                Public ReadOnly Property PosPublishingOption() As Integer
                    Get
                        Return Me.m_posPublishingOption
                    End Get
                End Property
                Public ReadOnly Property PosOrganizationGUID() As Integer
                    Get
                        Return Me.m_posOrganizationGUID
                    End Get
                End Property
                Public ReadOnly Property PosSubscriberGUID() As Integer
                    Get
                        Return Me.m_posSubscriberGUID
                    End Get
                End Property
                Public ReadOnly Property PosJobTitle() As Integer
                    Get
                        Return Me.m_posJobTitle
                    End Get
                End Property
                Public ReadOnly Property PosOrderNumber() As Integer
                    Get
                        Return Me.m_posOrderNumber
                    End Get
                End Property
                Public ReadOnly Property PosPurchaseOrderNumber() As Integer
                    Get
                        Return Me.m_posPurchaseOrderNumber
                    End Get
                End Property
            End Class

            Partial Public Class FieldValueClass
                ''' <summary>
                ''' Referenced row; all property reads and writes act on it directly.
                ''' </summary>
                Private m_drCurrent As DataRow
                Private m_pos As FieldPositionClass
                ''' <summary>
                ''' Friend constructor; a Nothing row fails only on the first property access.
                ''' </summary>
                Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                    Me.m_pos = p_pos
                    Me.m_drCurrent = p_drCurrent
                End Sub
                Public Property GUID() As Guid
                    Get
                        ' GUID, TelephoneNumber, SiteGUID and CellPhoneTypeGUID have no DBNull
                        ' handling, so a null cell in any of them throws InvalidCastException on
                        ' read.
                        Return CType(Me.m_drCurrent(Me.m_pos.PosGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        Me.m_drCurrent(Me.m_pos.PosGUID) = value
                    End Set
                End Property
                Public Property TelephoneNumber() As String
                    Get
                        ' DirectCast requires the cell to hold a String; DBNull throws.
                        Return DirectCast(Me.m_drCurrent(Me.m_pos.PosTelephoneNumber), String)
                    End Get
                    Set(ByVal value As String)
                        Me.m_drCurrent(Me.m_pos.PosTelephoneNumber) = value
                    End Set
                End Property
                Public Property SiteGUID() As Guid
                    Get
                        Return CType(Me.m_drCurrent(Me.m_pos.PosSiteGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        ' SiteGUID writes the default Guid as a value, whereas Vendor and the
                        ' other optional Guid columns below write it as DBNull.
                        Me.m_drCurrent(Me.m_pos.PosSiteGUID) = value
                    End Set
                End Property
                Public Property CellPhoneTypeGUID() As Guid
                    Get
                        Return CType(Me.m_drCurrent(Me.m_pos.PosCellPhoneTypeGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        Me.m_drCurrent(Me.m_pos.PosCellPhoneTypeGUID) = value
                    End Set
                End Property
                Public Property SimNumber() As String
                    Get
                        ' DBNull reads as String.Empty; anything else is converted with ToString.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosSimNumber) Then Return String.Empty
                        Return Me.m_drCurrent(Me.m_pos.PosSimNumber).ToString
                    End Get
                    Set(ByVal value As String)
                        ' Nothing and an empty string compare equal here, so both are stored as
                        ' DBNull.
                        If value <> String.Empty Then
                            Me.m_drCurrent(Me.m_pos.PosSimNumber) = value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosSimNumber) = DBNull.Value
                        End If
                    End Set
                End Property
                Public Property PINNumber() As String
                    Get
                        ' Same empty-string and DBNull mapping as SimNumber.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosPINNumber) Then Return String.Empty
                        Return Me.m_drCurrent(Me.m_pos.PosPINNumber).ToString
                    End Get
                    Set(ByVal value As String)
                        If value <> String.Empty Then
                            Me.m_drCurrent(Me.m_pos.PosPINNumber) = value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosPINNumber) = DBNull.Value
                        End If
                    End Set
                End Property
                Public Property Vendor() As Guid
                    Get
                        ' Vendor holds a Guid: DBNull reads as the default Guid, and the setter
                        ' writes that value back as DBNull.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosVendor) Then Return Nothing
                        Return CType(Me.m_drCurrent(Me.m_pos.PosVendor), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        If value = Nothing Then
                            Me.m_drCurrent(Me.m_pos.PosVendor) = DBNull.Value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosVendor) = value
                        End If
                    End Set
                End Property
                Public Property ServiceProvider() As Guid
                    Get
                        ' Same Guid and DBNull mapping as Vendor.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosServiceProvider) Then Return Nothing
                        Return CType(Me.m_drCurrent(Me.m_pos.PosServiceProvider), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        If value = Nothing Then
                            Me.m_drCurrent(Me.m_pos.PosServiceProvider) = DBNull.Value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosServiceProvider) = value
                        End If
                    End Set
                End Property
                Public Property PublishingOption() As Schema.DirectoryLine.Publish_Options
                    Get
                        ' Byte conversion then enum cast; DBNull throws InvalidCastException and a
                        ' number outside 0 to 255 throws OverflowException.
                        Return CType(CType(Me.m_drCurrent(Me.m_pos.PosPublishingOption), Byte), Schema.DirectoryLine.Publish_Options)
                    End Get
                    Set(ByVal value As Schema.DirectoryLine.Publish_Options)
                        ' CByte stores the enum as a Byte; values above 255 overflow.
                        Me.m_drCurrent(Me.m_pos.PosPublishingOption) = CByte(value)
                    End Set
                End Property
                Public Property OrganizationGUID() As Guid
                    Get
                        ' Default Guid and DBNull are treated as the same empty value in both
                        ' directions.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosOrganizationGUID) Then Return Nothing
                        Return CType(Me.m_drCurrent(Me.m_pos.PosOrganizationGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        If value = Nothing Then
                            Me.m_drCurrent(Me.m_pos.PosOrganizationGUID) = DBNull.Value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosOrganizationGUID) = value
                        End If
                    End Set
                End Property
                Public Property SubscriberGUID() As Guid
                    Get
                        ' Same mapping as OrganizationGUID.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosSubscriberGUID) Then Return Nothing
                        Return CType(Me.m_drCurrent(Me.m_pos.PosSubscriberGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        If value = Nothing Then
                            Me.m_drCurrent(Me.m_pos.PosSubscriberGUID) = DBNull.Value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosSubscriberGUID) = value
                        End If
                    End Set
                End Property
                Public Property JobTitle() As String
                    Get
                        ' DBNull reads as an empty string; the setter turns Nothing or an empty
                        ' string back into DBNull.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosJobTitle) Then Return String.Empty
                        Return Me.m_drCurrent(Me.m_pos.PosJobTitle).ToString
                    End Get
                    Set(ByVal value As String)
                        If value <> String.Empty Then
                            Me.m_drCurrent(Me.m_pos.PosJobTitle) = value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosJobTitle) = DBNull.Value
                        End If
                    End Set
                End Property
                Public Property OrderNumber() As String
                    Get
                        ' Same text mapping as JobTitle.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosOrderNumber) Then Return String.Empty
                        Return Me.m_drCurrent(Me.m_pos.PosOrderNumber).ToString
                    End Get
                    Set(ByVal value As String)
                        If value <> String.Empty Then
                            Me.m_drCurrent(Me.m_pos.PosOrderNumber) = value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosOrderNumber) = DBNull.Value
                        End If
                    End Set
                End Property
                Public Property PurchaseOrderNumber() As String
                    Get
                        ' Same text mapping as JobTitle.
                        If Me.m_drCurrent.IsNull(Me.m_pos.PosPurchaseOrderNumber) Then Return String.Empty
                        Return Me.m_drCurrent(Me.m_pos.PosPurchaseOrderNumber).ToString
                    End Get
                    Set(ByVal value As String)
                        If value <> String.Empty Then
                            Me.m_drCurrent(Me.m_pos.PosPurchaseOrderNumber) = value
                        Else
                            Me.m_drCurrent(Me.m_pos.PosPurchaseOrderNumber) = DBNull.Value
                        End If
                    End Set
                End Property
            End Class
        End Class

    End Namespace
#End Region

#Region " Circuit "
    Namespace Circuit
        ''' <summary>
        ''' Helper for the Circuit Table.
        ''' </summary>
        Partial Public Class Main
            Inherits TableHelperBase(Of Schema.Circuit)
            ''' <summary>
            ''' Ordinals for the circuit table, set only in AfterTableInitialized.
            ''' </summary>
            Private m_pos As FieldPositionClass
            ''' <summary>
            ''' Current-row wrapper; Nothing when no row is current.
            ''' </summary>
            Private m_values As FieldValueClass

            ''' <summary>
            ''' Creates a new instance and associates a data table.
            ''' </summary>
            ''' <param name="p_drData">A data row to associate.</param>
            Public Sub New(ByVal p_drData As DataRow)
                ' A Nothing row throws when its Table is read; otherwise the table is set up
                ' before the row is made current.
                Me.New(p_drData, p_drData.Table)
            End Sub
            Public Sub New(ByVal p_dtData As DataTable)
                MyBase.New(p_dtData)
            End Sub
            Public Sub New(ByVal p_ds As DataSet)
                MyBase.New(p_ds)
            End Sub
            Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
                ' Table first, so m_pos can exist before CurrentRow wraps the row.
                Me.New(p_dtData)
                ' Goes through the override below, which builds m_values.
                Me.CurrentRow = p_drData
            End Sub
            ''' <summary>
            ''' Creates a new instance explicitly with a schema object.
            ''' </summary>
            ''' <param name="p_sch">A schema object.</param>
            ''' <param name="p_dtData">A data table to associate.</param>
            Public Sub New(ByVal p_sch As Schema.Circuit, ByVal p_dtData As DataTable)
                ' Explicit schema for the base; positions come from the hook.
                MyBase.New(p_sch, p_dtData)
            End Sub

            ''' <summary>
            ''' Base parameterless constructor only; no table or positions yet.
            ''' </summary>
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Sets the position values.
            ''' </summary>
            Protected Overrides Sub AfterTableInitialized()
                ' Resolves the circuit ordinals once per table initialization.
                m_pos = New FieldPositionClass(Me)
            End Sub
            ''' <summary>
            ''' Overrides the default implementation to refresh the field values of the current row.
            ''' </summary>
            ''' <value>The current data row</value>
            Public Overrides Property CurrentRow() As DataRow
                Get
                    Return MyBase.CurrentRow
                End Get
                Set(ByVal value As DataRow)
                    ' Base row first, then the wrapper, or Nothing when the row is Nothing.
                    MyBase.CurrentRow = value
                    If value Is Nothing Then
                        m_values = Nothing
                    Else
                        m_values = New FieldValueClass(m_pos, value)
                    End If
                End Set
            End Property

            ''' <summary>
            ''' The field values of the current row.
            ''' </summary>
            Public ReadOnly Property Values() As FieldValueClass
                Get
                    ' Returned as is; Nothing while no row is current.
                    Return m_values
                End Get
            End Property

            ''' <summary>
            ''' Gets the field values of the given row.
            ''' </summary>
            ''' <param name="p_drData">A data row.</param>
            Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
                ' Wraps any row by the circuit ordinals and leaves CurrentRow unchanged.
                Return New FieldValueClass(m_pos, p_drData)
            End Function

            ''' <summary>
            ''' Holds the position constants.
            ''' </summary>
            Partial Public Class FieldPositionClass
                Inherits PositionBase(Of Main)
                ''' <summary>
                ''' GUID is the only column mapped here, so it is the only field FieldValueClass can
                ''' reach.
                ''' </summary>
                Private m_posGUID As Integer

                Friend Sub New(ByVal p_parent As Main)
                    ' The base runs before SetPositionValues, which reads Me.Parent.
                    MyBase.New(p_parent)
                    ' ** Set constant values. **
                    SetPositionValues()
                End Sub

                ''' <summary>
                ''' Defines the position values.
                ''' </summary>
                Private Sub SetPositionValues()
                    ' Without a table, PosGUID stays 0.
                    If Me.Parent.Table Is Nothing Then Return
                    ' ** Get the positions from the underlying data schema object. **
                    Me.m_posGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.Circuit.Fields.GUID, False))
                End Sub

                ''' <summary>
                ''' Read by FieldValueClass on every GUID access.
                ''' </summary>
                Public ReadOnly Property PosGUID() As Integer
                    Get
                        Return Me.m_posGUID
                    End Get
                End Property
            End Class

            Partial Public Class FieldValueClass
                ''' <summary>
                ''' Referenced row; reads and writes act on it directly.
                ''' </summary>
                Private m_drCurrent As DataRow
                Private m_pos As FieldPositionClass
                ''' <summary>
                ''' Friend constructor; a Nothing row fails only on the first access.
                ''' </summary>
                Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                    Me.m_pos = p_pos
                    Me.m_drCurrent = p_drCurrent
                End Sub
                Public Property GUID() As Guid
                    Get
                        ' No DBNull check: a null GUID cell throws InvalidCastException.
                        Return CType(Me.m_drCurrent(Me.m_pos.PosGUID), Guid)
                    End Get
                    Set(ByVal value As Guid)
                        ' The default Guid is stored as a value, not as DBNull.
                        Me.m_drCurrent(Me.m_pos.PosGUID) = value
                    End Set
                End Property
            End Class
        End Class

    End Namespace
#End Region

#End Region 'Supporting Table Helper Class (Declarations).

End Namespace
