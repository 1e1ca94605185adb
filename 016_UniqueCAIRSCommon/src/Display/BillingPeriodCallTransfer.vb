' Builds display-schema definitions for several billing-related record types. Each is a nested
' class of Keys derived from Interfaces.DisplayClassBase and identified by string keys of the form
' "ClassName.Mode" or "ClassName.Mode.Detail". A caller passes a DisplaySchemaData and a key to
' FillDisplaySchema. Some classes route that call to private Fill_ builders, which set
' SourceSchema, pick a layout for the key and add one row per database field to DisplayTable
' through Keys.Fill__SingleField, choosing each field's read-only mode and visibility. Other
' classes hand the call to the base FillDisplaySchemaDefault, and their GetDisplayItemClass
' overrides map the same keys to newly created display-item objects. Every private builder names
' DisplayTable only after its field loop, and unknown keys reach
' ThrowDisplayItemClassNotFoundException after SourceSchema has already been assigned.
Option Explicit On
Option Strict On
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization
Imports Unique.Utilities

Namespace Display

''' Partial implementation of Keys class to enclose saved keys for the various 
''' display DBFields in the project

Partial Public Class Keys

#Region "LatePaymentHistory"

    Partial Public Class LatePaymentHistory
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Assigns a fresh AccountLatePaymentHistory view as SourceSchema before looking at the
        ''' key, so SourceSchema is already set when an unrecognised key reaches
        ''' ThrowDisplayItemClassNotFoundException. Both recognised keys produce the same field
        ''' layout, because the List builder simply calls the InsertUpdate one.
        ''' </summary>
        Private Sub Fill_LatePaymentHistory(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.View.AccountLatePaymentHistory()
            ' Select Case on strings compares whole values with equality, so a key matches only if
            ' it is exactly the List or InsertUpdate constant. Nothing compares equal to neither
            ' and falls to Case Else.
            Select Case displayKey
                Case List
                    Fill_LatePaymentHistory_List(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_LatePaymentHistory_InsertUpdate(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Adds one DisplayTable row per view field, decided only by data type. A field whose
        ''' DataType is exactly System.Guid becomes read-only and hidden, and every other field
        ''' becomes writable and visible. For example, a Guid key column passes
        ''' FillReadOnlyBooleanToEnum(True) and FillVisibleBooleanToEnum(False), while a String or
        ''' Date column passes False and True. The test uses Is on the Type object, so a Nullable(Of
        ''' Guid) type would not count as a Guid field.
        ''' </summary>
        Private Sub Fill_LatePaymentHistory_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' A second view instance is created here instead of reading
            ' displaySchema.SourceSchema. The rows describe the same view as SourceSchema only as
            ' long as both this line and Fill_LatePaymentHistory construct
            ' AccountLatePaymentHistory.
            Dim viewSchema As New Schema.View.AccountLatePaymentHistory()
            For Each field As DBField In viewSchema.ViewFields
                Dim isGuidField As Boolean = field.DataType Is GetType(Guid)
                ' The single Guid test drives both enum arguments through the Boolean-to-enum
                ' helpers. Visibility receives the negated flag, so a field is hidden exactly when
                ' it is passed as read-only.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Keys.FillReadOnlyBooleanToEnum(isGuidField), viewSchema.ViewName, Keys.FillVisibleBooleanToEnum(Not isGuidField))
            Next
            ' The table takes the view's name rather than a table name, matching the name passed
            ' for each field on the line above.
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
            ' Unlike the other builders in this file, this one also sets SkipFillSchema on the
            ' shared DisplaySchemaData, after all rows exist. Because List delegates here, the
            ' flag is set for both keys.
            displaySchema.SkipFillSchema = True
        End Sub

        ''' <summary>
        ''' Reuses the InsertUpdate layout unchanged. displayKey is passed through as received, so
        ''' Fill__SingleField gets the List key rather than the InsertUpdate key.
        ''' </summary>
        Private Sub Fill_LatePaymentHistory_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_LatePaymentHistory_InsertUpdate(displaySchema, displayKey)
        End Sub

    End Class

#End Region

#Region "AccountStatusConfiguration"

    ''' <summary>
    ''' This class contains all the keys relating to AccountStatusConfiguration objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AccountStatusConfiguration
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Supplies DisplayClassName and, through it, FriendlyName. The text matches the prefix of
        ''' this class's key constant, "AccountStatusConfiguration.List".
        ''' </summary>
        Friend Const ClassName As String = "AccountStatusConfiguration"

        ''' <summary>
        ''' Empty constructor: the class holds no instance state, and its members either return
        ''' constants or act on the arguments they receive.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns DisplayClassName, so the display name and the class identifier are the same
        ''' string, here the ClassName constant.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Sends every request to the private builder rather than to FillDisplaySchemaDefault. As a
        ''' result, this class defines its layout itself and recognises only the List key.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_AccountStatusConfiguration(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' Returns an empty string rather than Nothing, so callers get a non-null value.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Sets SourceSchema to a new AccountStatusConfiguration table schema and then dispatches
        ''' on the key. Any key other than List, including Nothing or an InsertUpdate-style key,
        ''' reaches ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_AccountStatusConfiguration(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.AccountStatusConfiguration()
            Select Case displayKey
                Case List
                    Fill_AccountStatusConfiguration_List(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Adds one row per table column, choosing read-only mode and visibility by comparing each
        ''' field's NameInView with names produced by tableSchema.Fn. Cases are tested top to bottom
        ''' and the first match wins. Both variables are reassigned in every branch, so no setting
        ''' carries over from one field to the next. For example, the GUID and Account_Type columns
        ''' get ForExistingRecords and FalseValue, while every other column gets Editable and
        ''' TrueValue.
        ''' </summary>
        Private Sub Fill_AccountStatusConfiguration_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.AccountStatusConfiguration()
            Dim fieldReadOnly As IsReadonly
            Dim fieldVisibility As Visibility
            For Each field As DBField In tableSchema.DBFields
                ' Each comparison calls Fn with False, and the resulting name must equal
                ' NameInView exactly. A field whose name differs in any way falls to Case Else and
                ' becomes visible and editable.
                Select Case field.NameInView
                    Case tableSchema.Fn(Schema.AccountStatusConfiguration.Fields.GUID, False)
                        fieldReadOnly = IsReadonly.ForExistingRecords
                        fieldVisibility = Visibility.FalseValue
                    Case tableSchema.Fn(Schema.AccountStatusConfiguration.Fields.Account_Type, False)
                        fieldReadOnly = IsReadonly.ForExistingRecords
                        fieldVisibility = Visibility.FalseValue
                    Case Else
                        fieldReadOnly = IsReadonly.Editable
                        fieldVisibility = Visibility.TrueValue
                End Select
                ' Passes tableSchema.TableName for every field, the same name given to
                ' DisplayTable after the loop.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fieldReadOnly, tableSchema.TableName, fieldVisibility)
            Next
            ' Naming the table happens only after all field rows are added. If the loop throws,
            ' DisplayTable keeps whatever name it had before.
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

        ''' <summary>
        ''' Key for the "List" display status
        ''' </summary>
        ''' <remarks></remarks>
        Public Const List As String = "AccountStatusConfiguration.List"

    End Class

#End Region

#Region "BillOverlay"

    ''' <summary>
    ''' This class contains all the keys relating to BillOverlay objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class BillOverlay
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix shared by this class's three key constants, for example "BillOverlay.List.Edit".
        ''' </summary>
        Friend Const ClassName As String = "BillOverlay"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Handles the InsertUpdate, List and ListEdit keys through Fill_BillOverlay instead of the
        ''' base default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_BillOverlay(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Dispatch uses full-string equality, so "BillOverlay.List.Edit" never matches the List
        ''' case even though it starts with "BillOverlay.List". The order of the cases therefore
        ''' does not affect which builder runs.
        ''' </summary>
        Private Sub Fill_BillOverlay(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.BillOverlay()
            Select Case displayKey
                Case InsertUpdate
                    Fill_BillOverlay_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_BillOverlay_List(displaySchema, displayKey)
                Case ListEdit
                    Fill_BillOverlay_ListEdit(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Makes every column read-only for existing records, and varies only visibility, hiding
        ''' GUID and Image_Binary_Data. fieldReadOnly is assigned once after the Select instead of
        ''' in each branch because it is the same for all fields.
        ''' </summary>
        Private Sub Fill_BillOverlay_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.BillOverlay()
            Dim fieldReadOnly As IsReadonly
            Dim fieldVisibility As Visibility
            For Each field As DBField In tableSchema.DBFields
                Select Case field.NameInView
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.GUID, False)
                        fieldVisibility = Visibility.FalseValue
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.Image_Binary_Data, False)
                        fieldVisibility = Visibility.FalseValue
                    Case Else
                        fieldVisibility = Visibility.TrueValue
                End Select
                ' Applies to every field regardless of which Case matched above.
                fieldReadOnly = IsReadonly.ForExistingRecords
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fieldReadOnly, tableSchema.TableName, fieldVisibility)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

        ''' <summary>
        ''' Sorts columns into three tiers. GUID and Image_Binary_Data are hidden and read-only for
        ''' existing records. Image_File_Name and the three font columns are shown but read-only for
        ''' existing records. All remaining columns are shown and editable. For example, Font_Size
        ''' lands in the second tier, while Text falls to Case Else and stays editable.
        ''' </summary>
        Private Sub Fill_BillOverlay_ListEdit(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.BillOverlay()
            Dim fieldReadOnly As IsReadonly
            Dim fieldVisibility As Visibility
            For Each field As DBField In tableSchema.DBFields
                Select Case field.NameInView
                    ' A comma-separated Case matches when NameInView equals any one of the listed
                    ' names. Both names here share the same hidden, read-only treatment.
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.GUID, False), tableSchema.Fn(Schema.BillOverlay.Fields.Image_Binary_Data, False)
                        fieldVisibility = Visibility.FalseValue
                        fieldReadOnly = IsReadonly.ForExistingRecords
                    ' Font and file-name columns stay visible in the edit list but cannot be
                    ' changed on existing records.
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.Image_File_Name, False), tableSchema.Fn(Schema.BillOverlay.Fields.Font_Name, False), tableSchema.Fn(Schema.BillOverlay.Fields.Font_Size, False), tableSchema.Fn(Schema.BillOverlay.Fields.Font_Style, False)
                        fieldVisibility = Visibility.TrueValue
                        fieldReadOnly = IsReadonly.ForExistingRecords
                    Case Else
                        fieldVisibility = Visibility.TrueValue
                        fieldReadOnly = IsReadonly.Editable
                End Select
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fieldReadOnly, tableSchema.TableName, fieldVisibility)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

        ''' <summary>
        ''' Every column except GUID is editable. GUID is hidden and read-only for existing records,
        ''' while Image_File_Name, Image_Binary_Data and Text are editable but hidden. Compared with
        ''' ListEdit, this layout makes the font columns editable and hides Image_File_Name and
        ''' Text.
        ''' </summary>
        Private Sub Fill_BillOverlay_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.BillOverlay()
            Dim fieldReadOnly As IsReadonly
            Dim fieldVisibility As Visibility
            For Each field As DBField In tableSchema.DBFields
                Select Case field.NameInView
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.GUID, False)
                        fieldReadOnly = IsReadonly.ForExistingRecords
                        fieldVisibility = Visibility.FalseValue
                    ' Image_File_Name, Image_Binary_Data and Text each get the same Editable and
                    ' hidden pair, in separate cases.
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.Image_File_Name, False)
                        fieldReadOnly = IsReadonly.Editable
                        fieldVisibility = Visibility.FalseValue
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.Image_Binary_Data, False)
                        fieldReadOnly = IsReadonly.Editable
                        fieldVisibility = Visibility.FalseValue
                    Case tableSchema.Fn(Schema.BillOverlay.Fields.Text, False)
                        fieldReadOnly = IsReadonly.Editable
                        fieldVisibility = Visibility.FalseValue
                    Case Else
                        fieldReadOnly = IsReadonly.Editable
                        fieldVisibility = Visibility.TrueValue
                End Select
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fieldReadOnly, tableSchema.TableName, fieldVisibility)
            Next
            ' As in the other builders, the table is named only after every row has been added.
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

        ''' <summary>
        ''' Key for the "InsertUpdate" display status
        ''' </summary>
        ''' <remarks></remarks>
        Public Const InsertUpdate As String = "BillOverlay.InsertUpdate"

        ''' <summary>
        ''' Key for the "List" display status
        ''' </summary>
        ''' <remarks></remarks>
        Public Const List As String = "BillOverlay.List"

        ''' <summary>
        ''' Key for the "List.Edit" display status
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ListEdit As String = "BillOverlay.List.Edit"

    End Class

#End Region

#Region "BillingCycleHistory"

    ''' <summary>
    ''' This class contains all the keys relating to BillingCycleHistory objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingCycleHistory
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's keys, for example "BillingCycleHistory.List.Bills".
        ''' </summary>
        Friend Const ClassName As String = "BillingCycleHistory"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Hands schema filling entirely to the base FillDisplaySchemaDefault, so no per-field
        ''' rules are coded in this class.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps each of four keys to a newly constructed display item, so every call returns a
        ''' separate instance. Keys not listed, including Nothing, fall through to
        ''' MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case ListBills
                    Return New DisplayListBills()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case ListFailedAccountsForBillCycle
                    Return New DisplayListFailedAccountsForBillCycle()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        ''' <summary>
        ''' Keys follow the pattern ClassName.Mode with an optional extra segment. The first segment
        ''' repeats the ClassName text.
        ''' </summary>
        Public Const List As String = "BillingCycleHistory.List"
        Public Const InsertUpdate As String = "BillingCycleHistory.InsertUpdate"
        ''' <summary>
        ''' Starts with the List key's text but is a distinct key, because matching compares whole
        ''' strings.
        ''' </summary>
        Public Const ListBills As String = "BillingCycleHistory.List.Bills"
        Public Const ListFailedAccountsForBillCycle As String = "BillingCycleHistory.List.FailedAccountsForBillCycle"

    End Class

#End Region

#Region "BillingReportConfiguration"

    ''' <summary>
    ''' This class contains all the keys relating to BillingReportConfiguration objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingReportConfiguration
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's two keys, "BillingReportConfiguration.List" and
        ''' "BillingReportConfiguration.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "BillingReportConfiguration"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Relies on the base FillDisplaySchemaDefault; layouts for the keys are not built by code
        ''' in this class.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Recognises List and InsertUpdate, returning a new display item for each call. Any other
        ''' key is resolved by the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "BillingReportConfiguration.List"
        Public Const InsertUpdate As String = "BillingReportConfiguration.InsertUpdate"

    End Class

#End Region

#Region "BillingReportConfigurationHeader"

    ''' <summary>
    ''' This class contains all the keys relating to BillingReportConfigurationHeader objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingReportConfigurationHeader
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's single key, "BillingReportConfigurationHeader.List".
        ''' </summary>
        Friend Const ClassName As String = "BillingReportConfigurationHeader"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Only List gets a class-specific display item here; every other key, including
        ''' InsertUpdate-style keys, goes to MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "BillingReportConfigurationHeader.List"

    End Class

#End Region

#Region "BillingReportConfigurationSection"

    ''' <summary>
    ''' This class contains all the keys relating to BillingReportConfigurationSection objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingReportConfigurationSection
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's single key, "BillingReportConfigurationSection.List".
        ''' </summary>
        Friend Const ClassName As String = "BillingReportConfigurationSection"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Recognises List alone and returns a new DisplayList on each call; other keys defer to
        ''' the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "BillingReportConfigurationSection.List"

    End Class

#End Region

#Region "BillingReportConfigurationMainCombined"

    ''' <summary>
    ''' This class contains all the keys relating to BillingReportConfigurationMainCombined objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingReportConfigurationMainCombined
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of the List and InsertUpdate keys declared below.
        ''' </summary>
        Friend Const ClassName As String = "BillingReportConfigurationMainCombined"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Recognises List and InsertUpdate, each producing a fresh display item; unmatched keys
        ''' defer to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "BillingReportConfigurationMainCombined.List"
        Public Const InsertUpdate As String = "BillingReportConfigurationMainCombined.InsertUpdate"

    End Class

#End Region

#Region "BillingReportConfigurationItemCombined"

    ''' <summary>
    ''' This class contains all the keys relating to BillingReportConfigurationItemCombined objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingReportConfigurationItemCombined
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's single key, "BillingReportConfigurationItemCombined.List".
        ''' </summary>
        Friend Const ClassName As String = "BillingReportConfigurationItemCombined"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Recognises only the List key; anything else is passed to MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "BillingReportConfigurationItemCombined.List"

    End Class

#End Region

#Region "BillingCurrency"

    ''' <summary>
    ''' This class contains all the keys relating to BillingCurrency objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingCurrency
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of the List and InsertUpdate keys declared below.
        ''' </summary>
        Friend Const ClassName As String = "BillingCurrency"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Recognises List and InsertUpdate and returns a new instance on every call; other keys
        ''' defer to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "BillingCurrency.List"
        Public Const InsertUpdate As String = "BillingCurrency.InsertUpdate"

    End Class

#End Region

#Region "CurrencyExchangeRate"

    ''' <summary>
    ''' This class contains all the keys relating to CurrencyExchangeRate objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CurrencyExchangeRate
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's three keys, for example
        ''' "CurrencyExchangeRate.List.ByBillingCurrency".
        ''' </summary>
        Friend Const ClassName As String = "CurrencyExchangeRate"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Recognises three keys. ListByBillingCurrency maps to its own display item even though
        ''' its text begins with the List key, since Select Case compares whole strings.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case ListByBillingCurrency
                    Return New DisplayListByBillingCurrency()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "CurrencyExchangeRate.List"
        Public Const InsertUpdate As String = "CurrencyExchangeRate.InsertUpdate"
        ''' <summary>
        ''' Adds a third segment to the List key, so it is matched separately from List.
        ''' </summary>
        Public Const ListByBillingCurrency As String = "CurrencyExchangeRate.List.ByBillingCurrency"

    End Class

#End Region

#Region "BillingPeriod"

    ''' <summary>
    ''' This class contains all the keys relating to BillingPeriod objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingPeriod
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's seven keys, for example "BillingPeriod.List.EmailStatus".
        ''' </summary>
        Friend Const ClassName As String = "BillingPeriod"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps seven keys to seven distinct display-item types, creating a new object per call.
        ''' The summary and status variants are separate keys with their own item classes, not
        ''' options on List. Unlisted keys defer to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case ListSubTotalAll
                    Return New DisplayListSubTotalAll()
                Case ListDynamicBillingBilledCallChargesSummary
                    Return New DisplayListDynamicBillingBilledCallChargesSummary()
                Case ListBillingSummary
                    Return New DisplayListBillingSummary()
                Case ListFundingSummary
                    Return New DisplayListFundingSummary()
                Case ListEmailStatus
                    Return New DisplayListEmailStatus()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

        Public Const List As String = "BillingPeriod.List"
        Public Const InsertUpdate As String = "BillingPeriod.InsertUpdate"
        ''' <summary>
        ''' Each List.* key shares the "BillingPeriod.List" prefix, but only an exact match selects
        ''' its display item.
        ''' </summary>
        Public Const ListSubTotalAll As String = "BillingPeriod.List.SubTotalAll"
        Public Const ListDynamicBillingBilledCallChargesSummary As String = "BillingPeriod.List.DynamicBillingBilledCallChargesSummary"
        Public Const ListBillingSummary As String = "BillingPeriod.List.BillingSummary"
        Public Const ListFundingSummary As String = "BillingPeriod.List.FundingSummary"
        Public Const ListEmailStatus As String = "BillingPeriod.List.EmailStatus"

    End Class

#End Region

#Region "BillingPeriodCallTransfer"

    ''' <summary>
    ''' This class contains all the keys relating to BillingPeriodCallTransfer objects which
    ''' may be displayed. 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BillingPeriodCallTransfer
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix of this class's InsertUpdate key, "BillingPeriodCallTransfer.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "BillingPeriodCallTransfer"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Schema filling is handled by the base FillDisplaySchemaDefault, as in the other classes
        ''' without private builders.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Returns the ClassName constant; FriendlyName returns this same value.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#Region "List"

#End Region
#Region "InsertUpdate"

        ''' <summary>
        ''' Key for the "InsertUpdate" display status
        ''' </summary>
        ''' <remarks></remarks>
        Public Const InsertUpdate As String = "BillingPeriodCallTransfer.InsertUpdate"

#End Region

    End Class

#End Region

End Class

End Namespace
