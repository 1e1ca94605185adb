' Builds display-schema descriptions for a set of manager, commanding-officer and association
' screens nested in Keys. Each class exposes string display keys of the form ClassName.Action. A
' caller passes a DisplaySchemaData and a key to FillDisplaySchema. SubscriberManager,
' ResourceManager and CommandingOfficer route the key through a Select Case to a private filler,
' which picks a source schema, adds one display field per data field with read-only and visibility
' flags, and names the display table after the source. The remaining classes hand filling to
' FillDisplaySchemaDefault and map their keys to display item objects in GetDisplayItemClass,
' sending keys they do not handle to the base class.
Option Strict On
Option Explicit On

Imports Unique.CAIRS.Common.Schema

Namespace Display
    Partial Public Class Keys

        Partial Public Class SubscriberManager
            Inherits Interfaces.DisplayClassBase


            ''' <summary>
            ''' Dispatches a SubscriberManager key to its filler. Every branch assigns its own
            ''' SourceSchema before reading DataFields, so the TCOMain set here outlasts the Select
            ''' only on the Case Else path. On that path it stays on the caller's displaySchema when
            ''' the key is rejected.
            ''' </summary>
            Private Sub Fill_SubscriberManager(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.TCOMain

                ' Each key is compared as a whole string, so a key for another display class never
                ' matches any of these cases.
                Select Case displayKey
                    Case InsertUpdate
                        Fill_SubscriberManager_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_SubscriberManager_List(displaySchema, displayKey)
                    Case AcctList
                        Fill_SubscriberManager_AccountList(displaySchema, displayKey)
                    Case GroupOnly
                        Fill_SubscriberManager_GroupOnlyList(displaySchema, displayKey)
                    Case ListDetails
                        Fill_SubscriberManager_ListDetails(displaySchema, displayKey)
                    Case ListAssigned
                        Fill_SubscriberManager_ListAssigned(displaySchema, displayKey)
                    ' Any key outside the six cases goes to ThrowDisplayItemClassNotFoundException
                    ' instead of producing a display table. This includes an empty string.
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds the group-only view over TCOMain. Unlike the other fillers, it sets the enum
            ''' values directly rather than converting Booleans. Every field is read-only for
            ''' existing records. A field is hidden when its type is Guid, or when its PermName
            ''' matches the Control_Number_Qty_Requested or VIP_TCO field name. Every other field is
            ''' visible.
            ''' </summary>
            Private Sub Fill_SubscriberManager_GroupOnlyList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim mainData As New Schema.TCOMain
                displaySchema.SourceSchema = mainData

                ' These are declared once outside the loop, but every branch of each iteration
                ' assigns both of them. No value from the previous field can leak into the next
                ' call.
                Dim mainVisibility As BaseDisplayCustomization.Visibility
                Dim mainReadOnly As BaseDisplayCustomization.IsReadonly

                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.NameInView = "GUID"
                    ' The type test runs first, so a Guid-typed field is hidden without ever
                    ' reaching the name match below.
                    If field.DataType Is GetType(Guid) Then
                        mainVisibility = BaseDisplayCustomization.Visibility.FalseValue
                        mainReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Else
                        ' The names are produced by mainData.Fn with False, and InsertUpdate
                        ' produces its VIP_TCO name with the same call. A change to how Fn builds
                        ' names therefore changes which fields both fillers single out.
                        Select Case field.PermName
                            Case mainData.Fn(TCOMain.Fields.Control_Number_Qty_Requested, False), mainData.Fn(TCOMain.Fields.VIP_TCO, False)
                                mainVisibility = BaseDisplayCustomization.Visibility.FalseValue
                                mainReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case Else
                                mainVisibility = BaseDisplayCustomization.Visibility.TrueValue
                                mainReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        End Select
                    End If
                    ' The table name passed for each field is mainData.TableName, whereas the
                    ' other fillers pass TableOrViewName. The display table itself is still named
                    ' from TableOrViewName after the loop.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, mainReadOnly, mainData.TableName, mainVisibility)
                Next
                ' The table is named only after all fields have been added, and every filler in
                ' this file finishes the same way.
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub

            ''' <summary>
            ''' Handles the List key. Columns come from the TCOSubMain view rather than TCOMain, and
            ''' no field is singled out by name; only the Guid type decides the flags.
            ''' </summary>
            Private Sub Fill_SubscriberManager_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.TCOSubMain
                For Each field In displaySchema.SourceSchema.DataFields
                    ' pk_f feeds both flags, so each field is either read-only and hidden, or not
                    ' read-only and visible. Example: a Guid key column gets
                    ' FillReadOnlyBooleanToEnum(True) and FillVisibleBooleanToEnum(False), while a
                    ' text column gets False and True.
                    Dim pk_f As Boolean = field.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
                ' SkipFillSchema is set to True by List, ListDetails and ListAssigned only.
                ' InsertUpdate, GroupOnly and AcctList never touch it, so for those keys it keeps
                ' whatever value the caller's object already had.
                displaySchema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Handles the InsertUpdate key over TCOMain. Here the key column is found by
            ''' NameInView = "GUID" instead of by type. A Guid-typed field with any other view name
            ''' therefore stays visible and not read-only on this form.
            ''' </summary>
            Private Sub Fill_SubscriberManager_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim mainData As New Schema.TCOMain
                displaySchema.SourceSchema = mainData

                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.NameInView = "GUID"
                    Select Case field.PermName
                        ' VIP_TCO is matched by PermName before the GUID rule applies, so it is
                        ' always passed as read-only and hidden, whatever its pk_f value.
                        Case mainData.Fn(TCOMain.Fields.VIP_TCO, False)
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(True), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(False))
                        ' Every other field follows the name-based key rule. Only the field whose
                        ' NameInView is "GUID" is read-only and hidden.
                        Case Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                    End Select

                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub

            ''' <summary>
            ''' Handles the AcctList key over TCOOrgAccountView. This filler uses a third way to
            ''' spot the key: PermName = "GUID". A column with any other PermName is shown and not
            ''' read-only, even if it holds Guid values.
            ''' </summary>
            Private Sub Fill_SubscriberManager_AccountList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.TCOOrgAccountView
                For Each field In displaySchema.SourceSchema.DataFields
                    ' The two expressions are exact opposites, so no field can end up both hidden
                    ' and editable, or both visible and read-only. SkipFillSchema is not set for
                    ' this key.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub

            ''' <summary>
            ''' Handles the ListDetails key. It reads the same TCOMain source as InsertUpdate and
            ''' GroupOnly, but applies the type-based Guid rule with no name exceptions. This leaves
            ''' VIP_TCO and Control_Number_Qty_Requested visible here.
            ''' </summary>
            Private Sub Fill_SubscriberManager_ListDetails(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.TCOMain
                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
                ' The flag is set after the table is named. Both steps happen after the loop, so
                ' their order does not affect the fields.
                displaySchema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Handles the ListAssigned key. It reads the TCOAssociationDetails view with the same
            ''' type-based rule as List and ListDetails, and likewise ends with SkipFillSchema True.
            ''' </summary>
            Private Sub Fill_SubscriberManager_ListAssigned(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.TCOAssociationDetails
                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
                displaySchema.SkipFillSchema = True
            End Sub

        End Class

        Partial Public Class ResourceManager
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' DisplayClassName returns this value, and FriendlyName returns it through
            ''' DisplayClassName. The key constants below repeat the same text as a literal prefix
            ''' instead of building on ClassName, so renaming one means editing the others to match.
            ''' </summary>
            Friend Const ClassName As String = "ResourceManager"
            Public Const InsertUpdate As String = "ResourceManager.InsertUpdate"
            Public Const List As String = "ResourceManager.List"
            ''' <summary>
            ''' Every class in this file that overrides Description returns an empty string.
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
            ''' Routes every key through the private Fill_ResourceManager. Unlike most classes
            ''' further down, this class does not use FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_ResourceManager(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' FriendlyName reads DisplayClassName, so both properties always report the same text.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List replaces this ResourceManagerMain with the RMSubMain view, and InsertUpdate
            ''' assigns a fresh ResourceManagerMain again. The assignment here survives only when
            ''' the key is rejected.
            ''' </summary>
            Private Sub Fill_ResourceManager(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.ResourceManagerMain

                ' Only the two keys declared above are accepted; anything else goes to
                ' ThrowDisplayItemClassNotFoundException.
                Select Case displayKey
                    Case InsertUpdate
                        Fill_ResourceManager_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_ResourceManager_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Handles the List key over the RMSubMain view. Guid-typed columns are read-only and
            ''' hidden. Unlike the SubscriberManager list fillers, this one leaves SkipFillSchema
            ''' untouched.
            ''' </summary>
            Private Sub Fill_ResourceManager_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.RMSubMain
                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub

            ''' <summary>
            ''' Applies the same per-field rule as List. The two keys differ only in their source
            ''' schema and in the displayKey passed with each field.
            ''' </summary>
            Private Sub Fill_ResourceManager_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.ResourceManagerMain
                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub
        End Class

        Partial Public Class CommandingOfficer
            Inherits Interfaces.DisplayClassBase
            Friend Const ClassName As String = "CommandingOfficer"
            Public Const InsertUpdate As String = "CommandingOfficer.InsertUpdate"
            Public Const List As String = "CommandingOfficer.List"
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_CommandingOfficer(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both branches assign a new CommandingOfficer schema before reading fields, so this
            ''' instance matters only on the Case Else path.
            ''' </summary>
            Private Sub Fill_CommandingOfficer(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.CommandingOfficer

                Select Case displayKey
                    Case InsertUpdate
                        Fill_CommandingOfficer_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_CommandingOfficer_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' The List and InsertUpdate fillers here use the same schema type and the same Guid
            ''' rule. The fields they add differ only by the displayKey passed to Fill__SingleField.
            ''' </summary>
            Private Sub Fill_CommandingOfficer_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.CommandingOfficer
                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub

            ''' <summary>
            ''' The body matches the List filler line for line. A change meant for only one of the
            ''' two screens has to be made in that filler alone.
            ''' </summary>
            Private Sub Fill_CommandingOfficer_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.CommandingOfficer
                For Each field In displaySchema.SourceSchema.DataFields
                    Dim pk_f As Boolean = field.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(pk_f), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not (pk_f)))
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub

        End Class

        Partial Public Class SupervisingManager
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' List and InsertUpdate are the only keys this class resolves itself, in
            ''' GetDisplayItemClass.
            ''' </summary>
            Friend Const ClassName As String = "SupervisingManager"
            Public Const List As String = "SupervisingManager.List"
            Public Const InsertUpdate As String = "SupervisingManager.InsertUpdate"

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
            ''' Hands both arguments to FillDisplaySchemaDefault unchanged. This class adds no
            ''' fields of its own.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new item instance on every call, DisplayList for List and
            ''' DisplayInsertUpdate for InsertUpdate. Callers never share an instance. Any other
            ''' key, including an empty one, goes to MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class TCOAccountAssociation
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "TCOAccountAssociation"
            Public Const List As String = "TCOAccountAssociation.List"
            ''' <summary>
            ''' ListSearch is the List key plus a ".Search" suffix. Select Case compares whole
            ''' strings, so neither key matches the other.
            ''' </summary>
            Public Const ListSearch As String = "TCOAccountAssociation.List.Search"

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps List to DisplayList and ListSearch to DisplayListSearch, creating a new object
            ''' on each call. Unmatched keys go to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case ListSearch
                        Return New DisplayListSearch
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class SupervisingManagerAccountAssociation
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' The keys follow the same List and List.Search pair as TCOAccountAssociation, but
            ''' with this class's own prefix, so the two classes never answer each other's keys.
            ''' </summary>
            Friend Const ClassName As String = "SupervisingManagerAccountAssociation"
            Public Const List As String = "SupervisingManagerAccountAssociation.List"
            Public Const ListSearch As String = "SupervisingManagerAccountAssociation.List.Search"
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' This is the same mapping as in TCOAccountAssociation: a new DisplayList or
            ''' DisplayListSearch for the two keys, and the base class for the rest.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case ListSearch
                        Return New DisplayListSearch
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class SPMenuManagement
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Only a List key is declared. It is mapped in GetDisplayItemClass, and every other
            ''' key goes to the base.
            ''' </summary>
            Friend Const ClassName As String = "SPMenuManagement"
            Public Const List As String = "SPMenuManagement.List"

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new DisplayList for List only; all other keys are resolved by
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class SubscriberTCOContact
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Like SPMenuManagement, this class declares a single List key, and filling goes
            ''' through FillDisplaySchemaDefault.
            ''' </summary>
            Friend Const ClassName As String = "SubscriberTCOContact"
            Public Const List As String = "SubscriberTCOContact.List"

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List yields a new DisplayList, and any other key falls back to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class TCOCustomerCodeAssoc
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Declares a List key and an InsertUpdate key, both resolved in GetDisplayItemClass
            ''' below.
            ''' </summary>
            Friend Const ClassName As String = "TCOCustomerCodeAssoc"
            Public Const List As String = "TCOCustomerCodeAssoc.List"
            Public Const InsertUpdate As String = "TCOCustomerCodeAssoc.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps List and InsertUpdate to new DisplayList and DisplayInsertUpdate objects; other
            ''' keys go to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class SupervisingManagerCustomerCodeAssoc
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The key pair matches TCOCustomerCodeAssoc, but with this class's own prefix.
            ''' </summary>
            Friend Const ClassName As String = "SupervisingManagerCustomerCodeAssoc"
            Public Const List As String = "SupervisingManagerCustomerCodeAssoc.List"
            Public Const InsertUpdate As String = "SupervisingManagerCustomerCodeAssoc.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' This is the same two-key mapping as in TCOCustomerCodeAssoc, with base fallback for
            ''' anything else.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class SubscriberPortalViews
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' List and InsertUpdate are declared, but GetDisplayItemClass below does not match
            ''' them. Those two keys reach MyBase.GetDisplayItemClass like any unknown key.
            ''' </summary>
            Friend Const ClassName As String = "SubscriberPortalViews"
            Public Const List As String = "SubscriberPortalViews.List"
            Public Const InsertUpdate As String = "SubscriberPortalViews.InsertUpdate"
            ''' <summary>
            ''' The three portal keys extend the List key with a further segment. Each is matched as
            ''' a whole string to its own item class.
            ''' </summary>
            Public Const ListPortalCell As String = "SubscriberPortalViews.List.DisplayPortalCell"
            Public Const ListPortalDSNPhone As String = "SubscriberPortalViews.List.DisplayPortalDSNPhone"
            Public Const ListPortalCircuit As String = "SubscriberPortalViews.List.DisplayPortalCircuit"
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the three portal keys get item objects from this class, each a new instance per
            ''' call.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case ListPortalCell
                        Return New DisplayListPortalCell
                    Case ListPortalDSNPhone
                        Return New DisplayListPortalDSNPhone
                    Case ListPortalCircuit
                        Return New DisplayListPortalCircuit
                    ' This branch catches the plain List and InsertUpdate keys of this class, as
                    ' well as keys from elsewhere.
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class TCOGroupUserAssoc
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Declares a List key and an InsertUpdate key, both mapped in GetDisplayItemClass
            ''' below.
            ''' </summary>
            Friend Const ClassName As String = "TCOGroupUserAssoc"
            Public Const List As String = "TCOGroupUserAssoc.List"
            Public Const InsertUpdate As String = "TCOGroupUserAssoc.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List and InsertUpdate return new DisplayList and DisplayInsertUpdate objects; any
            ''' other key is left to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class


        Partial Public Class SwitchFeatureExport
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Declares List and InsertUpdate but does not override GetDisplayItemClass, so the
            ''' base class alone resolves both keys.
            ''' </summary>
            Friend Const ClassName As String = "SwitchFeatureExport"
            Public Const List As String = "SwitchFeatureExport.List"
            Public Const InsertUpdate As String = "SwitchFeatureExport.InsertUpdate"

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
            ''' Filling is left to FillDisplaySchemaDefault, as in the other association classes.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Returns the same text as DisplayClassName.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
        End Class


    End Class
End Namespace
