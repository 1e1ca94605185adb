' Defines the display metadata for a set of record types, one nested class per type, each deriving
' from Interfaces.DisplayClassBase and publishing public string display keys of the form
' "ClassName.Layout". Most classes turn a key into a new display item object in
' GetDisplayItemClass, hand any other key to the base implementation, and leave schema building to
' the inherited FillDisplaySchemaDefault. EmailLogging, EmailAttachment and Manufacturer work the
' other way: they do not override GetDisplayItemClass, and their FillDisplaySchema calls a private
' Fill_ dispatcher. That dispatcher first assigns SourceSchema, then picks a list or insert/update
' routine by key, and that routine adds fields one at a time to displaySchema.DisplayTable through
' Fill__SingleField. In every class the key constant is both the value callers pass in and the
' value the Select Case matches, so changing a constant's text changes which keys that class
' accepts.
Namespace Display
    Partial Public Class Keys
        Partial Public Class EquipmentAndServiceSafetyStock
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' ClassName is the prefix each display key of this class begins with and the text
            ''' DisplayClassName reports; it is Friend, so only this assembly sees it, while the key
            ''' constants below are Public for callers.
            ''' </summary>
            Friend Const ClassName As String = "EquipmentAndServiceSafetyStock"
            ''' <summary>
            ''' Each key is matched against displayKey as a whole string in GetDisplayItemClass, so
            ''' these three list keys differ only in their last segment and each picks a different
            ''' view.
            ''' </summary>
            Public Const ListBelowLowLevel As String = "EquipmentAndServiceSafetyStock.List.BelowLowLevel"
            Public Const ListBelowMediumLevel As String = "EquipmentAndServiceSafetyStock.List.BelowMediumLevel"
            Public Const ListTotalQuantityAvailable As String = "EquipmentAndServiceSafetyStock.List.TotalQuantityAvailable"
            ''' <summary>
            ''' Returns the ClassName constant, so this class reports
            ''' "EquipmentAndServiceSafetyStock".
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Goes through DisplayClassName rather than holding its own caption, so the friendly
            ''' name is the same text as the class name.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Creates a new display item on each call; the three list keys share the generic
            ''' DisplayList and differ only in the view type argument, e.g.
            ''' "EquipmentAndServiceSafetyStock.List.BelowMediumLevel" yields DisplayList(Of
            ''' Schema.View.EquipmentAndServicesBelowMediumSafetyStock).
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case ListBelowLowLevel
                        Return New DisplayList(Of Schema.View.EquipmentAndServicesBelowLowSafetyStock)

                    Case ListBelowMediumLevel
                        Return New DisplayList(Of Schema.View.EquipmentAndServicesBelowMediumSafetyStock)

                    Case ListTotalQuantityAvailable
                        Return New DisplayList(Of Schema.View.EquipmentAndServicesByTotalAvailable)
                    ' Any key not listed above goes to the base implementation, which decides the
                    ' result; a Nothing key compares as an empty string in a VB string Select Case
                    ' and so also ends up here.
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
            ''' <summary>
            ''' Empty for this class, so no text is supplied beyond the name.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Schema building is delegated to the base FillDisplaySchemaDefault with the same key;
            ''' this method does not use the item chosen by GetDisplayItemClass.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class WorkProjectNote
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Prefix of this class's only key and the value DisplayClassName and FriendlyName both
            ''' return.
            ''' </summary>
            Friend Const ClassName As String = "WorkProjectNote"
            ''' <summary>
            ''' The key's middle segment is List, but GetDisplayItemClass resolves it to
            ''' DisplayMenuList rather than a DisplayList.
            ''' </summary>
            Public Const MenuList As String = "WorkProjectNote.List.FromMenu"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the menu list key is handled here; every other key, including a list or
            ''' insert/update key for this class, goes to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case MenuList
                        Return New DisplayMenuList()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Same as the other key-to-item classes: the base default builds the schema for
            ''' whichever key is passed.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class LandRadio
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Prefix shared by this class's three keys below.
            ''' </summary>
            Friend Const ClassName As String = "LandRadio"
            Public Const List As String = "LandRadio.List"
            Public Const InsertUpdate As String = "LandRadio.InsertUpdate"
            ''' <summary>
            ''' The constant's name and its text differ: SelectForWorkOrder holds
            ''' "LandRadio.InsertUpdate.ForWorkOrder", so callers must use the constant rather than
            ''' build the string from its name.
            ''' </summary>
            Public Const SelectForWorkOrder As String = "LandRadio.InsertUpdate.ForWorkOrder"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Select Case compares whole strings, so "LandRadio.InsertUpdate.ForWorkOrder" is not
            ''' caught by the InsertUpdate case even though it starts with "LandRadio.InsertUpdate";
            ''' no two keys are equal, so the order of the cases does not change the result.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList()
                    Case InsertUpdate
                        Return New DisplayInsertUpdate()
                    Case SelectForWorkOrder
                        Return New DisplaySelectForWorkOrder()
                    ' Unrecognised keys go to the base class, whose result the caller receives
                    ' unchanged.
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Schema building for all three keys goes through the base default.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class LandRadioType
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Prefix of the single list key below.
            ''' </summary>
            Friend Const ClassName As String = "LandRadioType"
            Public Const List As String = "LandRadioType.List"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the list key returns a local item; anything else is left to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default fills the schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        ''' <summary>
        ''' Unlike the key-to-item classes above, this class keeps the GetDisplayItemClass it
        ''' inherits and builds the schema itself from the EmailLoggingWithCount view.
        ''' </summary>
        Public Class EmailLogging
            Inherits Interfaces.DisplayClassBase
            Friend Const ClassName As String = "EmailLogging"
            ''' <summary>
            ''' Both keys are checked in Fill_EmailLogging; any other key is rejected there.
            ''' </summary>
            Public Const InsertUpdate As String = "EmailLogging.InsertUpdate"
            Public Const [List] As String = "EmailLogging.List"
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Dispatcher for FillDisplaySchema: SourceSchema is set to a new EmailLoggingWithCount
            ''' view before the key is checked, so displaySchema already carries that source when an
            ''' unknown key reaches ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_EmailLogging(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.EmailLoggingWithCount()
                Select Case displayKey
                    Case List
                        Fill_EmailLogging_List(displaySchema, displayKey)
                    Case InsertUpdate
                        Fill_EmailLogging_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ' Keys other than List and InsertUpdate are passed to
                        ' ThrowDisplayItemClassNotFoundException instead of being routed to a
                        ' layout.
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Display schema for list layout
            ''' </summary>
            ''' <param name="displaySchema">display schema object</param>
            ''' <param name="displayKey">display key</param>
            Private Sub Fill_EmailLogging_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' A separate view instance, not the one placed in SourceSchema, supplies the field
                ' descriptors and the view name used below.
                Dim view As New Schema.View.EmailLoggingWithCount
                ' GUID is added with Visibility.FalseValue, so it is in the display table but not
                ' shown; the four calls after it use TrueValue, and all five fields are read-only
                ' for existing records.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.EmailLoggingWithCount.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.EmailLoggingWithCount.Fields.Error_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.EmailLoggingWithCount.Fields.Subject), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.EmailLoggingWithCount.Fields.Error_Message), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.EmailLoggingWithCount.Fields.Attachment_Count), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' TableName is set to the same view name passed as the source name to each
                ' Fill__SingleField call above.
                displaySchema.DisplayTable.TableName = view.ViewName
            End Sub

            ''' <summary>
            ''' Display schema for insert/update layout
            ''' </summary>
            ''' <param name="displaySchema">display schema object</param>
            ''' <param name="displayKey">display key</param>
            Private Sub Fill_EmailLogging_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Walks every field the view exposes and sorts it by NameInView, matched against
                ' view.Fn with False as its second argument, into one of three cases.
                Dim view As New Schema.View.EmailLoggingWithCount
                For Each field As Unique.Utilities.DBField In view.ViewFields
                    Select Case field.NameInView
                        ' Resend status, sender, resend results and the three error fields go in
                        ' as visible and read-only for existing records.
                        Case view.Fn(Schema.View.EmailLoggingWithCount.Fields.Resend_Status, False), view.Fn(Schema.View.EmailLoggingWithCount.Fields.Sent_From, False), view.Fn(Schema.View.EmailLoggingWithCount.Fields.Successfully_Resent_To, False), view.Fn(Schema.View.EmailLoggingWithCount.Fields.Failed_To_Resend_To, False), view.Fn(Schema.View.EmailLoggingWithCount.Fields.Error_Date, False), view.Fn(Schema.View.EmailLoggingWithCount.Fields.Error_Details, False), view.Fn(Schema.View.EmailLoggingWithCount.Fields.Error_Message, False)
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                        ' Attachment_Count gets the same read-only and visibility values as the
                        ' fields in the case above.
                        Case view.Fn(Schema.View.EmailLoggingWithCount.Fields.Attachment_Count, False)
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                        ' Every other field is decided by PermName: for "GUID", True goes to
                        ' FillReadOnlyBooleanToEnum and False to FillVisibleBooleanToEnum; for any
                        ' other name the pair is False and True, so that field is editable and
                        ' shown.
                        Case Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), view.ViewName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                    End Select
                Next
                ' As in the list layout, the display table is named after the view once all fields
                ' are in.
                displaySchema.DisplayTable.TableName = view.ViewName
            End Sub

            ''' <summary>
            ''' Entry point the framework calls with a display key; all the work is in
            ''' Fill_EmailLogging.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_EmailLogging(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' No description is supplied for this class.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Builds its own schema like EmailLogging, but from the Schema.EmailAttachment table
        ''' object rather than a view.
        ''' </summary>
        Public Class EmailAttachment
            Inherits Interfaces.DisplayClassBase
            Friend Const ClassName As String = "EmailAttachment"
            ''' <summary>
            ''' Both keys are checked in Fill_EmailAttachment; other keys are rejected there.
            ''' </summary>
            Public Const [List] As String = "EmailAttachment.List"
            Public Const InsertUpdate As String = "EmailAttachment.InsertUpdate"
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' SourceSchema is assigned a new Schema.EmailAttachment before the key is checked, so
            ''' it is already set when an unknown key reaches
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_EmailAttachment(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.EmailAttachment()
                Select Case displayKey
                    Case List
                        Fill_EmailAttachment_List(displaySchema, displayKey)
                    Case InsertUpdate
                        Fill_EmailAttachment_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Display schema for insert/update layout
            ''' </summary>
            ''' <param name="displaySchema">display schema object</param>
            ''' <param name="displayKey">display key</param>
            Private Sub Fill_EmailAttachment_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Every DBField of the table is added. Only the field whose PermName is "GUID" is
                ' read-only and hidden; e.g. File_Name goes in with False for read-only and True
                ' for visible.
                Dim table As New Schema.EmailAttachment()
                For Each field As Unique.Utilities.DBField In table.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), table.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next
                ' The display table takes the table's own name, matching the source name passed
                ' for each field.
                displaySchema.DisplayTable.TableName = table.TableName
            End Sub

            ''' <summary>
            ''' Display schema for list layout
            ''' </summary>
            ''' <param name="displaySchema">display schema object</param>
            ''' <param name="displayKey">display key</param>
            Private Sub Fill_EmailAttachment_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Only File_Size and File_Name are added, both visible and read-only for existing
                ' records, and each is fetched through the table's indexer with a Fields member.
                Dim table As New Schema.EmailAttachment()
                With table.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.EmailAttachment.Fields.File_Size), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.EmailAttachment.Fields.File_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                End With
                ' Among the classes here, only this list layout sets LimitBySite; this routine
                ' leaves DisplayTable.TableName as it is.
                displaySchema.LimitBySite = True
            End Sub

            ''' <summary>
            ''' Entry point; all work is in Fill_EmailAttachment.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_EmailAttachment(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' No description is supplied for this class.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
        End Class
        Partial Public Class ServiceManagerConfiguration
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the list and insert/update keys below.
            ''' </summary>
            Friend Const ClassName As String = "ServiceManagerConfiguration"
            Public Const List As String = "ServiceManagerConfiguration.List"
            Public Const InsertUpdate As String = "ServiceManagerConfiguration.InsertUpdate"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The list and insert/update keys each map to their own item class; any other key goes
            ''' to the base class.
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

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default builds the schema for both keys.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class ServiceManagerStatus
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of this class's one key.
            ''' </summary>
            Friend Const ClassName As String = "ServiceManagerStatus"
            Public Const InsertUpdate As String = "ServiceManagerStatus.InsertUpdate"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only an insert/update layout is offered; a list key for this class would go to
            ''' MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case InsertUpdate
                        Return New DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default fills the schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class ServiceManagerOffTime
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the single list key below.
            ''' </summary>
            Friend Const ClassName As String = "ServiceManagerOffTime"
            Public Const List As String = "ServiceManagerOffTime.List"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the list key is resolved here; other keys go to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default fills the schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class ServiceManagerRuntime
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "ServiceManagerRuntime"
            ''' <summary>
            ''' Two list keys that share the "ServiceManagerRuntime.List" prefix but, as whole
            ''' strings, select different item classes.
            ''' </summary>
            Public Const ListSingle As String = "ServiceManagerRuntime.List.Single"
            Public Const ListAll As String = "ServiceManagerRuntime.List.All"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' ListSingle yields DisplayListSingle and ListAll yields DisplayListAll; everything
            ''' else goes to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case ListSingle
                        Return New DisplayListSingle()
                    Case ListAll
                        Return New DisplayListAll()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default fills the schema for both list keys.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        ''' <summary>
        ''' Builds its own schema from the Schema.Manufacturer table, following the same shape as
        ''' EmailAttachment.
        ''' </summary>
        Public Class Manufacturer
            Inherits Interfaces.DisplayClassBase
            Friend Const ClassName As String = "Manufacturer"
            Public Const InsertUpdate As String = "Manufacturer.InsertUpdate"
            ''' <summary>
            ''' Both keys are checked in Fill_Manufacturer; other keys are rejected there.
            ''' </summary>
            Public Const [List] As String = "Manufacturer.List"
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' SourceSchema is set to a new Schema.Manufacturer before dispatch, so it is already
            ''' assigned when an unknown key reaches ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_Manufacturer(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.Manufacturer()
                Select Case displayKey
                    Case List
                        Fill_Manufacturer_List(displaySchema, displayKey)
                    Case InsertUpdate
                        Fill_Manufacturer_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Display schema for insert/update layout
            ''' </summary>
            ''' <param name="displaySchema">display schema object</param>
            ''' <param name="displayKey">display key</param>
            Private Sub Fill_Manufacturer_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Every table field is added; only the "GUID" PermName gets True for read-only and
                ' False for visible, so e.g. Manufacturer_Name is editable and shown.
                Dim table As New Schema.Manufacturer()
                For Each field As Unique.Utilities.DBField In table.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), table.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next
                ' The display table takes the table name once every field has been added.
                displaySchema.DisplayTable.TableName = table.TableName
            End Sub

            ''' <summary>
            ''' Display schema for list layout
            ''' </summary>
            ''' <param name="displaySchema">display schema object</param>
            ''' <param name="displayKey">display key</param>
            Private Sub Fill_Manufacturer_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' A fresh table object supplies the six fields below through its indexer.
                Dim table As New Schema.Manufacturer()
                With table.DBFields
                    ' GUID and, further down, Notes are added hidden; name, contact, telephone and
                    ' email are visible, and all six are read-only for existing records.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.Manufacturer.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.Manufacturer.Fields.Manufacturer_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.Manufacturer.Fields.Contact), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.Manufacturer.Fields.Telephone_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.Manufacturer.Fields.Email_Address), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, table(Schema.Manufacturer.Fields.Notes), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, table.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                End With
                ' The list layout, unlike EmailAttachment's, also names the display table after
                ' the source table.
                displaySchema.DisplayTable.TableName = table.TableName
            End Sub

            ''' <summary>
            ''' Entry point; all work is in Fill_Manufacturer.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_Manufacturer(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' No description is supplied for this class.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

        End Class
        Partial Public Class OperatorDSN
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the list and insert/update keys below.
            ''' </summary>
            Friend Const ClassName As String = "OperatorDSN"
            Public Const List As String = "OperatorDSN.List"
            Public Const InsertUpdate As String = "OperatorDSN.InsertUpdate"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The list and insert/update keys each map to their own item class; any other key goes
            ''' to MyBase.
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

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default fills the schema for either key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class OperatorState
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the list and insert/update keys below.
            ''' </summary>
            Friend Const ClassName As String = "OperatorState"
            Public Const List As String = "OperatorState.List"
            Public Const InsertUpdate As String = "OperatorState.InsertUpdate"

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as OperatorDSN: two local keys, everything else resolved by the base
            ''' class.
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

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default fills the schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class OperatorCountry
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Prefix of the list and insert/update keys below.
            ''' </summary>
            Friend Const ClassName As String = "OperatorCountry"
            Public Const [List] As String = "OperatorCountry.List"
            Public Const InsertUpdate As String = "OperatorCountry.InsertUpdate"
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The list key maps to DisplayList and the insert/update key to DisplayInsertUpdate;
            ''' other keys go to MyBase.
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

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The base default fills the schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class
        Partial Public Class OperatorRegion
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Prefix of the two keys below, which this class declares but does not resolve itself.
            ''' </summary>
            Friend Const ClassName As String = "OperatorRegion"
            Public Const [List] As String = "OperatorRegion.List"
            Public Const InsertUpdate As String = "OperatorRegion.InsertUpdate"
            ''' <summary>
            ''' Returns "OperatorRegion", which FriendlyName passes on unchanged.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property
            ''' <summary>
            ''' With no GetDisplayItemClass override in this class, looking up either key uses the
            ''' inherited implementation, and the schema comes from the base default.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
        End Class
    End Class
End Namespace
