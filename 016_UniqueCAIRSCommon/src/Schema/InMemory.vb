' Defines the column layouts of several tables that are built in memory, each as a nested class
' implementing IClsDataDefinition. Each class gives a fixed table name, meta properties listing
' action class names, and a typed DBFieldCollection that is built on the first read of DataFields
' and cached per instance in m_DbFields. Callers name columns through a Fields enum: DBFieldItem
' looks a field up by the enum name, Fn turns the enum into a column name (table-qualified on
' request), and SQLJoin, where present, appends an operator and a value to that name.
' BillSummaryData also adds labelled rows and sets captions, SwitchManagePortRange derives most of
' its columns from PortDetail, and TrainingLinks parses content types and supplies a dropdown
' built from its own enum.
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Schema.Helpers
Imports System.Xml
Imports Unique.CAIRS.Common.Display
Imports System.Windows.Forms


Namespace Schema
''' <summary>
''' InMemory only groups the nested definitions below; it declares no members of its own.
''' </summary>
Public Class InMemory
    ''' <summary>
    ''' Four-column layout: one Guid column followed by three string columns, named after the Fields
    ''' enum; its meta properties name the BillingAccount and BilledAssignmentAccount action
    ''' classes.
    ''' </summary>
    Public Class BilledAssignmentErrorInfo
        Implements Unique.Utilities.IClsDataDefinition
        ''' <summary>
        ''' Stays Nothing until DataFields is first read; after that it holds the same collection
        ''' for the life of the instance.
        ''' </summary>
        Private m_DbFields As Unique.Utilities.DBFieldCollection
        Public Const TblName As String = "BilledAssignmentErrorInfo"

        ''' <summary>
        ''' A new MetaSchemaProperties is built on every call, so a caller that edits the
        ''' ActionClass list does not change what later calls return.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            objMetaProperties.ActionClass.Add("BillingAccount")
            objMetaProperties.ActionClass.Add("BilledAssignmentAccount")
            Return objMetaProperties
        End Function
        Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' The member names double as column names, because both GetFields and Fn use ToString on
        ''' these values; renaming a member renames the column.
        ''' </summary>
        Public Enum Fields
            GUID
            Item_Number_or_Name
            Item_Type
            Error_Message
        End Enum

        ''' <summary>
        ''' Also stores the new collection in m_DbFields itself, so calling it again would replace
        ''' the cached collection with a fresh one.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.GUID.ToString, False, GetType(System.Guid)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Item_Number_or_Name.ToString, False, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Item_Type.ToString, False, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Error_Message.ToString, False, GetType(String)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' On the first read this calls GetFields; later reads return the cached collection, so
        ''' every caller of this instance shares one collection.
        ''' </summary>
        Public ReadOnly Property DataFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks the field up by its enum name in DataFields, which builds the collection on first
        ''' use. Because this is the default property, def(Fields.Item_Type) works without naming
        ''' the property.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum name itself, not the DBField's PermName, so it never touches
        ''' DataFields; e.g. Fn(Fields.Error_Message, True) gives
        ''' "BilledAssignmentErrorInfo.Error_Message".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = WhichField.ToString
                If IncludeTableInName Then FieldName = TableOrViewName & "." & FieldName

                Return FieldName
            End Get
        End Property
    End Class 'BilledAssignmentErrorInfo

    ''' <summary>
    ''' Charge summary layout: a string Charge_Category label column plus decimal amount columns,
    ''' with one row per ChargeCategory. Its helpers add labelled rows and set column captions.
    ''' </summary>
    Public Class BillSummaryData
        Implements Unique.Utilities.IClsDataDefinition
        Private m_DbFields As Unique.Utilities.DBFieldCollection
        Public Const TblName As String = "BillSummaryData"

        ''' <summary>
        ''' Enum order is not collection order: GetFields adds Payment ahead of Previous_Balance and
        ''' Current_Balance, so the collection holds the columns in a different sequence from this
        ''' enum.
        ''' </summary>
        Public Enum Fields
            Charge_Category
            One_Time_Charges
            Recurring_Charges
            Call_Charges
            Current_Charges
            Adjustments
            Previous_Balance
            Current_Balance
            Payment
            ' Columns of the account bill control's totals (001 AccountBillDetailControl).
            TotalPastDue
            PreviousBalanceNotPaid
            Taxes
            TotalAmountDue
        End Enum
        ''' <summary>
        ''' These values serve as row keys; GetCategoryName maps each one to the text stored in
        ''' Charge_Category.
        ''' </summary>
        Public Enum ChargeCategory
            Non_Mission_Funded
            Mission_Funded
            Total
            ' Rows of the account bill control's totals (001 AccountBillDetailControl).
            CurrentBill
            CreditsApplied
            TotalDue
        End Enum
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            objMetaProperties.ActionClass.Add("BillingAccount")
            objMetaProperties.ActionClass.Add("BillingReportTemplate")
            Return objMetaProperties
        End Function
        Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Maps a category to its display label. Only Non_Mission_Funded depends on accountType: it
        ''' gives "Charge" for Unofficial accounts and "Reimbursable" for Official (the default) or
        ''' any other account type.
        ''' </summary>
        Public Function GetCategoryName(whichCategory As ChargeCategory, Optional accountType As BillingAccount.Account_Type = BillingAccount.Account_Type.Official) As String
            Select Case whichCategory
                Case ChargeCategory.Non_Mission_Funded
                    If accountType = BillingAccount.Account_Type.Unofficial Then
                        Return "Charge"
                    Else
                        Return "Reimbursable"
                    End If
                Case ChargeCategory.Mission_Funded
                    Return "Mission Funded"
                Case ChargeCategory.Total
                    Return "Total"
                Case ChargeCategory.CurrentBill
                    Return "Current Bill"
                Case ChargeCategory.CreditsApplied
                    Return "Credits Applied"
                Case ChargeCategory.TotalDue
                    Return "Total Due"
                ' Reached by a value outside the enum, such as CType(9, ChargeCategory), and by
                ' any member added to ChargeCategory that has no Case here.
                Case Else
                    Throw New EnumNotImplementedException(whichCategory.ToString)
            End Select
        End Function
        ''' <summary>
        ''' Creates a row, fills only Charge_Category, and adds the row to dtData.Rows before
        ''' returning it, so the caller sets the amounts on a row that is already in the table. For
        ''' example, AddRowToTable(dt, ChargeCategory.Mission_Funded) appends a row labelled
        ''' "Mission Funded".
        ''' </summary>
        Public Function AddRowToTable(ByVal dtData As DataTable, whichCategory As ChargeCategory, Optional accountType As BillingAccount.Account_Type = BillingAccount.Account_Type.Official) As DataRow
            Dim drNew As DataRow = dtData.NewRow

            ' The column is found by its enum name through Fn, so dtData must contain a column
            ' named Charge_Category, or this assignment throws.
            drNew(Fn(Fields.Charge_Category)) = GetCategoryName(whichCategory, accountType)

            dtData.Rows.Add(drNew)
            Return drNew
        End Function
        ''' <summary>
        ''' Sets each column's caption to its name with underscores turned into spaces, e.g.
        ''' "Previous_Balance" becomes "Previous Balance", while "TotalPastDue" keeps its name
        ''' unchanged.
        ''' </summary>
        Public Sub SetTableExtendedProperties(dtData As DataTable, accountType As BillingAccount.Account_Type)
            For Each col As DataColumn In dtData.Columns
                col.Caption = Replace(col.ColumnName, "_", " ")
                If col.DataType Is GetType(Decimal) Then

                End If
            Next

        End Sub
        ''' <summary>
        ''' Thirteen columns: Charge_Category as String and the other twelve as Decimal.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Charge_Category.ToString, False, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.One_Time_Charges.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Recurring_Charges.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Call_Charges.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Current_Charges.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Adjustments.ToString, False, GetType(Decimal)))
            ' Payment goes in ahead of the two balance columns, so from this point on the
            ' collection's order differs from the Fields enum.
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Payment.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Previous_Balance.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Current_Balance.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.TotalPastDue.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.PreviousBalanceNotPaid.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Taxes.ToString, False, GetType(Decimal)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.TotalAmountDue.ToString, False, GetType(Decimal)))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Same lazy cache as the other definitions: GetFields runs once per instance, on the first
        ''' read.
        ''' </summary>
        Public ReadOnly Property DataFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Like BilledAssignmentErrorInfo.Fn, this returns the enum name and not the PermName; e.g.
        ''' Fn(Fields.Taxes, True) gives "BillSummaryData.Taxes".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = WhichField.ToString
                If IncludeTableInName Then FieldName = TableOrViewName & "." & FieldName

                Return FieldName
            End Get
        End Property

    End Class 'BillSummaryData

    ''' <summary>
    ''' Two Int16 count columns, Total_Rows and Total_Columns; its meta properties name the Users
    ''' and CustomReportTemplate action classes.
    ''' </summary>
    Public Class CustomReportTemplateGridSize
        Implements Unique.Utilities.IClsDataDefinition
        Private m_DbFields As Unique.Utilities.DBFieldCollection
        Public Const TblName As String = "CustomReportTemplateGridSize"

        Public Enum Fields
            Total_Rows
            Total_Columns
        End Enum

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            objMetaProperties.ActionClass.Add("Users")
            objMetaProperties.ActionClass.Add("CustomReportTemplate")
            Return objMetaProperties
        End Function

        Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' Int16 caps each count at 32767.
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Total_Rows.ToString, False, GetType(Int16)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Total_Columns.ToString, False, GetType(Int16)))

            Return m_DbFields
        End Function

        Public ReadOnly Property DataFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Unlike the two classes above, this takes the name from the DBField's PermName, so the
        ''' first call builds DataFields, and the enum member must be present in the collection.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then FieldName = TableOrViewName & "." & FieldName

                Return FieldName
            End Get
        End Property
    End Class 'CustomReportTemplateGridSize

    ''' <summary>
    ''' The layout is derived from PortDetail on first use: it copies PortDetail's fields minus
    ''' some, then adds start, end and mask columns. The table name constant is
    ''' "SwitchAddPortRange", not the class name.
    ''' </summary>
    Public Class SwitchManagePortRange
        Implements Unique.Utilities.IClsDataDefinition
        Private m_DbFields As Unique.Utilities.DBFieldCollection
        Public Const TblName As String = "SwitchAddPortRange"


        '' NOTE: This table is just an adder, to which we add a few fields to the
        ''  standard PortDetail object.
        Public Enum AdditionalFields
            Beginning_Port_Name
            Ending_Port_Name
            Port_Mask
        End Enum

        ''' <summary>
        ''' Only the Switch action class is listed.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            objMetaProperties.ActionClass.Add("Switch")
            Return objMetaProperties
        End Function
        Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other GetFields methods, this one leaves m_DbFields alone and only returns
        ''' the collection; DataFields does the caching. It creates a new PortDetail each time it
        ''' runs.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Start by getting the standard PortDetail fields.
            Dim objPorts As New PortDetail
            Dim dbFieldstandard As Unique.Utilities.DBFieldCollection = objPorts.DBFields
            ' Port_Name's MaxLength is read before the loop and passed as the fifth DBField
            ' argument of all three range columns. For example, if Port_Name allows 32, then
            ' Beginning_Port_Name, Ending_Port_Name and Port_Mask each get 32.
            Dim shMaxPortNameLength As Integer = objPorts.DBFieldItem(PortDetail.Fields.Port_Name).MaxLength

            Dim dbFields As New Unique.Utilities.DBFieldCollection

            ' Copy all Port fields, except some.  Not much point in creating a new table if
            '  for some reason someone modifies the PortDetail table.
            For Each field As DBField In dbFieldstandard
                Dim blnIncludeField As Boolean = True

                ' The match is on NameInView against PortDetail's Fn for Port_Name, so it relies
                ' on those two giving the same text.
                Select Case field.NameInView
                    Case objPorts.Fn(PortDetail.Fields.Port_Name)
                        blnIncludeField = False
                        ' This will be explicitly added below, with the correct length.  We do this
                        '  so we have control over the field length, so that if the port field length 
                        '  is changed down the road, it won't effect this manage range table.

                    Case Else
                        ' Any Guid-typed PortDetail column is left out, whatever its name.
                        If field.DataType Is GetType(Guid) Then
                            ' For now, that's the only reason we currently have to exclude a field.
                            blnIncludeField = False
                        End If
                End Select


                If blnIncludeField Then
                    ' Kept fields stay in PortDetail's order, and the three range columns always
                    ' come after them.
                    dbFields.Add(field)
                End If
            Next

            ' Now add columns to account for the 'range' fields.
            dbFields.Add(New Unique.Utilities.DBField(TableOrViewName, AdditionalFields.Beginning_Port_Name.ToString, True, GetType(String), shMaxPortNameLength))
            dbFields.Add(New Unique.Utilities.DBField(TableOrViewName, AdditionalFields.Ending_Port_Name.ToString, True, GetType(String), shMaxPortNameLength))
            dbFields.Add(New Unique.Utilities.DBField(TableOrViewName, AdditionalFields.Port_Mask.ToString, True, GetType(String), shMaxPortNameLength))

            Return dbFields
        End Function

        Public ReadOnly Property DataFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only the three added fields can be looked up here; the fields copied from PortDetail are
        ''' reached by name through DataFields instead.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As AdditionalFields) As Unique.Utilities.DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the PortDetail enum name without checking whether that column was kept;
        ''' Fn(PortDetail.Fields.Port_Name) gives "Port_Name" even though that column is excluded
        ''' here.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As PortDetail.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' Gives the enum name of an added column, e.g. "Port_Mask", which matches the name
        ''' GetFields gives that column.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal WhichField As AdditionalFields) As String
            Get
                Return WhichField.ToString
            End Get
        End Property
    End Class 'SwitchManagePortRange


    ''' <summary>
    ''' Two columns: a Byte SwitchType key and a string Switch_Type_Name; its meta properties name
    ''' the Switch action class.
    ''' </summary>
    Public Class SwitchTypes
        Implements Unique.Utilities.IClsDataDefinition
        Private m_DbFields As Unique.Utilities.DBFieldCollection
        Public Const TblName As String = "SwitchTypes"

#Region "Fields"
        Public Enum Fields
            SwitchType
            Switch_Type_Name
        End Enum
#End Region

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            objMetaProperties.ActionClass.Add("Switch")
            Return objMetaProperties
        End Function
        Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' Byte holds 0 to 255, which bounds the SwitchType values this table can carry.
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.SwitchType.ToString, False, GetType(Byte)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Switch_Type_Name.ToString, False, GetType(String)))

            Return m_DbFields
        End Function

        Public ReadOnly Property DataFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Takes the name from PermName, like CustomReportTemplateGridSize.Fn, and prefixes it with
        ''' "SwitchTypes." when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then FieldName = TableOrViewName & "." & FieldName

                Return FieldName
            End Get
        End Property
        ''' <summary>
        ''' Value is appended exactly as given, so a string literal must already carry its own
        ''' quotes. The result is the table-qualified column name, Operator, then Value, e.g.
        ''' "SwitchTypes." plus the field's PermName, Operator, Value.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' This function returns the SQL used to join something to this table.
            Dim strReturn As String

            strReturn = Fn(WhichField, True) & [Operator] & Value
            Return strReturn
        End Function
    End Class 'SwitchTypes 
    ''' <summary>
    ''' Three columns under the Switch action class: string Port_Number, Int16 Button_Number and
    ''' string Feature_Name.
    ''' </summary>
    Public Class SetKeyMapDiscrepancy
        Implements Unique.Utilities.IClsDataDefinition
        Private m_DbFields As Unique.Utilities.DBFieldCollection
        Public Const TblName As String = "SetKeyMapDiscrepancy"

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            objMetaProperties.ActionClass.Add("Switch")
            Return objMetaProperties
        End Function
        Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region "Fields"
        Public Enum Fields
            Port_Number
            Button_Number
            Feature_Name
        End Enum
#End Region

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' Port_Number is stored as text, so values compare and sort as strings, e.g. "10"
            ' before "9".
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Port_Number.ToString, False, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Button_Number.ToString, False, GetType(Int16)))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Feature_Name.ToString, False, GetType(String)))

            Return m_DbFields
        End Function

        Public ReadOnly Property DataFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' PermName-based, so the first call builds DataFields; with IncludeTableInName it gives
        ''' "SetKeyMapDiscrepancy." plus the PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then FieldName = TableOrViewName & "." & FieldName

                Return FieldName
            End Get
        End Property
        ''' <summary>
        ''' Same form as SwitchTypes.SQLJoin: the table-qualified column name, Operator, then Value as
        ''' given.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' This function returns the SQL used to join something to this table.
            Dim strReturn As String

            strReturn = Fn(WhichField, True) & [Operator] & Value
            Return strReturn
        End Function
    End Class 'SetKeyMapDiscrepancy


    ''' <summary>
    ''' Ten columns, each DBField carrying a description text, with Content_Type bound to a dropdown
    ''' of ContentType names. A shared parser turns stored text back into a ContentType, and the
    ''' meta properties name the Maintenance action class.
    ''' </summary>
    Public Class TrainingLinks
        Implements Unique.Utilities.IClsDataDefinition
        Private m_DbFields As Unique.Utilities.DBFieldCollection
        Public Const TblName As String = "TrainingLinks"


        Public Enum Fields
            Help_Key
            Content_Type
            Title
            URL
            Description
            Menu_Path
            Note
            Creation_Date
            Version
            DisplayOrder
        End Enum
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            objMetaProperties.ActionClass.Add("Maintenance")
            Return objMetaProperties
        End Function
        Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' These names are what the dropdown lists and what ParseContentType accepts; Other is also
        ''' the fallback for text it does not recognise.
        ''' </summary>
        Public Enum ContentType
            Document
            Video
            Other
        End Enum

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' The description text is the tenth DBField argument; the optional arguments between
            ' are skipped.
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Help_Key.ToString, False, GetType(String), , , , , , "Class name of the form"))
            ' The argument after the description attaches a DropDownContentType, which supplies
            ' the list of choices for this column.
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Content_Type.ToString, False, GetType(String), , , , , , "An optional description of the video.", , New DropDownContentType))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Title.ToString, False, GetType(String), , , , , , "Title"))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.URL.ToString, False, GetType(String), , , , , , "URL"))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Description.ToString, False, GetType(String), , , , , , "An optional description of the link."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Menu_Path.ToString, False, GetType(String), , , , , , "Pipe separated form menu path"))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Note.ToString, False, GetType(String), , , , , , "Optional form caption, which helps to locate the particular XML entry in the text editor."))
            ' Creation_Date is the only DateTime column and DisplayOrder the only Integer column;
            ' all the others are strings.
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Creation_Date.ToString, False, GetType(DateTime), , , , , , "The date on which the video was created."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.Version.ToString, False, GetType(String), , , , , , "Software version."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableOrViewName, Fields.DisplayOrder.ToString, False, GetType(Integer), , , , , , "Position of the link among the links of its form."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DataFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then FieldName = TableOrViewName & "." & FieldName

                Return FieldName
            End Get
        End Property
        ''' <summary>
        ''' Same form as SwitchTypes.SQLJoin: the table-qualified column name, Operator, then Value as
        ''' given.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' This function returns the SQL used to join something to this table.
            Dim strReturn As String

            strReturn = Fn(WhichField, True) & [Operator] & Value
            Return strReturn
        End Function
        ''' <summary>
        ''' Parsing ignores case, so "video" and "VIDEO" both give Video. Unknown text such as
        ''' "Audio", an empty string, or Nothing raises an ArgumentException (ArgumentNullException
        ''' derives from it), which yields Other. Numeric text parses as a number, so "1" gives
        ''' Video and "7" gives an undefined ContentType value rather than Other.
        ''' </summary>
        Public Shared Function ParseContentType(p_strContentType As String) As ContentType
            Dim returnContentType As ContentType
            Try
                returnContentType = CType([Enum].Parse(GetType(ContentType), p_strContentType, True), ContentType)
            Catch objException As ArgumentException
                returnContentType = ContentType.Other
            End Try
            Return returnContentType
        End Function
        ''' <summary>
        ''' Dropdown manager for the Content_Type column, listing the names of the ContentType enum.
        ''' </summary>
        Public Class DropDownContentType
            Inherits Unique.Utilities.DBField.DropdownManagerClass

            ''' <summary>
            ''' Sets the base class's m_hasCustomDropdown flag, marking this instance as one that
            ''' provides its own dropdown list.
            ''' </summary>
            Public Sub New()
                m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            ''' Builds a table of String type, named by Display.Properties.DropDownTableName for
            ''' "Content_Type", and adds one row per ContentType name. Enum.GetNames returns the
            ''' names in value order, so the rows come out as Document, Video, Other.
            ''' </summary>
            Public Overloads Function CustomDropdown() As DataTable
                Dim objDropdown As New DropdownHelper
                Dim strTableName As String = Display.Properties.DropDownTableName(InMemory.TrainingLinks.Fields.Content_Type.ToString)

                Dim objDef As New Utility.DropdownTableStandard(strTableName, GetType(String))
                Dim dtData As DataTable = Helpers.Utility.GetDataTableFromSchema(objDef, False, False)

                Dim objEnumType As Type = GetType(ContentType)
                Dim list As String() = [Enum].GetNames(objEnumType)
                ' strItem is typed Object but holds each name string, so ToString returns the same
                ' text, and each name is passed as both the value and the display text.
                For Each strItem As Object In list
                    objDef.AddToTable(dtData, strItem, strItem.ToString)
                Next
                Return dtData
            End Function

            ''' <summary>
            ''' Ignores dropArgs and always returns the fixed enum list from the parameterless
            ''' overload.
            ''' </summary>
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
                Return CustomDropdown()
            End Function
        End Class
    End Class

End Class 'InMemory 
End Namespace
