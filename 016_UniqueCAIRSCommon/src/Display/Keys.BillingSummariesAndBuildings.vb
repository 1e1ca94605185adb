' Maps string display keys to layout objects for billing, summary, building and related screens.
' Each class nested in Keys inherits DisplayClassBase and builds its keys from a Friend ClassName
' plus a suffix such as ".List". Each class reports that name through DisplayClassName and
' FriendlyName and hands schema filling to the shared FillDisplaySchemaDefault routine.
' GetDisplayItemClass turns a key into a new DisplayItemBase and passes keys it does not match to
' the base class. The code keeps no mutable state: keys are compile-time constants and each
' resolution builds a new layout object, so calls need no particular order.
Namespace Display

    Partial Public Class Keys

        Partial Public Class BillableItemGlobalChange
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Every key in this class is this name plus a suffix, e.g.
            ''' "BillableItemGlobalChange.List", so changing the name changes every key.
            ''' </summary>
            Friend Const ClassName As String = "BillableItemGlobalChange"

            ''' <summary>
            ''' Public Const values are copied into referencing assemblies at compile time. A
            ''' changed key string reaches callers only after they are rebuilt.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Resolves to "BillableItemGlobalChange.InsertUpdate". Every class in Keys uses the
            ''' same ".List" and ".InsertUpdate" suffixes, so keys stay unique across classes only
            ''' while each ClassName is distinct.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' The empty text never reaches FriendlyName, which reads DisplayClassName instead, so
            ''' a blank description does not blank the friendly name.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Returns the same string that prefixes every key, and FriendlyName returns this value
            ''' too.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Schema filling for every key is left to the shared default routine. This class only
            ''' decides which layout object each key gets.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Both arguments are passed on unchanged and the key is not checked first. A key
                ' that GetDisplayItemClass does not recognise still reaches the default routine.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' There is no separate display text; the friendly name is the class name.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' Reads the overridable DisplayClassName rather than the constant. A class
                    ' derived from this one that overrides DisplayClassName therefore changes
                    ' FriendlyName as well.
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A new layout object is created on every call, so callers never share an instance.
            ''' Keys other than List and InsertUpdate fall through to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' Each Case compares the whole key. The comparison follows the project's Option
                ' Compare setting, so under binary comparison "billableitemglobalchange.list" does
                ' not match List. Visual Basic compares Nothing as equal to an empty string, so a
                ' Nothing key matches neither Case and falls through.
                Select Case displayKey
                    Case List
                        ' DisplayList is not qualified, so the compiler looks for it in this class
                        ' first, then in the enclosing Keys class, then in the namespace.
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                ' Runs only when no Case has returned. Whatever the base class gives for an
                ' unknown or Nothing key becomes this method's result.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BulkAssignedAccountChange
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The keys are "BulkAssignedAccountChange.List" and
            ''' "BulkAssignedAccountChange.InsertUpdate", and both depend on this name.
            ''' </summary>
            Friend Const ClassName As String = "BulkAssignedAccountChange"

            ''' <summary>
            ''' Both operands are constants, so "BulkAssignedAccountChange" &amp; ".List" is folded
            ''' at compile time into "BulkAssignedAccountChange.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Differs from List only after the dot, so the two keys of this class can never match
            ''' the same Case.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Empty like most classes in this file; only BillingAccountSubscriberAssoc supplies
            ''' text.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Other assemblies cannot see the Friend constant, but they can read the same name
            ''' through this public property.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Runs the same default routine for the List key, the InsertUpdate key and any
                ' other string, because no branch on displayKey comes first.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a fresh DisplayList or DisplayInsertUpdate per call. Any other key is
            ''' handled by the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' Cases are tested top to bottom and the first match returns at once. List and
                ' InsertUpdate never equal each other, so their order does not change the result.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                ' Without this line an unmatched key would reach the end of the function and
                ' return Nothing. Delegating keeps unknown keys on the base class's path.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class UnbilledCallRecords
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Keys derive from this name, e.g. "UnbilledCallRecords.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "UnbilledCallRecords"

            ''' <summary>
            ''' Resolves to "UnbilledCallRecords.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Returns empty text; consumers that show a description get nothing for this class.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' The name and the key prefix are the same constant, and the name has no dot. So the
            ''' text before the first dot of any key here, e.g. "UnbilledCallRecords" in
            ''' "UnbilledCallRecords.List", equals this property's value.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates for every key; which layout a key gets is decided only in
                ' GetDisplayItemClass.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' Returns "UnbilledCallRecords", the same value as DisplayClassName.
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both declared keys are mapped here. Unmatched keys go to MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        ' The object is built fresh on each call, and the caller owns it.
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                ' Reached for keys such as "UnbilledCallRecords.Detail", which no constant here
                ' defines.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BillingAccountCallTypeReimbursableAssociation
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This class is list-only: its single key is
            ''' "BillingAccountCallTypeReimbursableAssociation.List", and it has no InsertUpdate
            ''' layout.
            ''' </summary>
            Friend Const ClassName As String = "BillingAccountCallTypeReimbursableAssociation"
            ''' <summary>
            ''' The only key. "BillingAccountCallTypeReimbursableAssociation.InsertUpdate" is not
            ''' declared here and is treated as an unknown key.
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            ''' <summary>
            ''' Empty, as in the other list-only classes.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            ''' <summary>
            ''' Returns the class name that prefixes the single List key.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Receives list and non-list keys alike; nothing here limits it to the one
                ' declared key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' Returns "BillingAccountCallTypeReimbursableAssociation".
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List returns a layout from this class; every other key goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' A single-Case Select: any string other than the List constant, empty and Nothing
                ' included, skips to the base call.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                ' An InsertUpdate-style key for this class reaches the base class here instead of
                ' a layout of its own.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BillingAccountEquipmentServiceReimbursableAssociation
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This class is also list-only; its key is this name followed by ".List".
            ''' </summary>
            Friend Const ClassName As String = "BillingAccountEquipmentServiceReimbursableAssociation"
            ''' <summary>
            ''' Resolves to "BillingAccountEquipmentServiceReimbursableAssociation.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' The same constant is also the prefix of the List key.
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates with the key unchanged, as every class in this file does.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List is mapped here; other keys fall through to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        ' A new DisplayList on every call; two requests for the same key get two
                        ' separate objects.
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BillingEquipmentAndServiceSummary
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This summary has a single list key, "BillingEquipmentAndServiceSummary.List".
            ''' </summary>
            Friend Const ClassName As String = "BillingEquipmentAndServiceSummary"
            ''' <summary>
            ''' Resolves to "BillingEquipmentAndServiceSummary.List", the only key this class
            ''' declares.
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            ''' <summary>
            ''' Empty; FriendlyName does not fall back on it.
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The key reaches the default routine as given, whether or not GetDisplayItemClass
                ' recognises it.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps the one List key to a new DisplayList. Any other key, including
            ''' "BillingEquipmentAndServiceSummary.InsertUpdate", goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                ' Reached for every key except the exact List string.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class ConfiguredItemByAccount
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The keys are "ConfiguredItemByAccount.List" and
            ''' "ConfiguredItemByAccount.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "ConfiguredItemByAccount"
            ''' <summary>
            ''' Resolves to "ConfiguredItemByAccount.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Resolves to "ConfiguredItemByAccount.InsertUpdate"; renaming ClassName changes both
            ''' keys at once.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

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
                ' Delegates for both keys; this class has no per-key schema handling.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' Returns "ConfiguredItemByAccount", the key prefix, not the empty
                    ' Description.
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both declared keys are mapped here, and anything else is left to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        ' Returned for the list key; the insert/update key gets a different layout
                        ' class below.
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class UnofficialBillSummaryByNumber
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The by-number and by-subscriber summaries are separate classes with separate ".List"
            ''' keys, so neither key resolves the other's layout.
            ''' </summary>
            Friend Const ClassName As String = "UnofficialBillSummaryByNumber"
            ''' <summary>
            ''' Resolves to "UnofficialBillSummaryByNumber.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' Returns "UnofficialBillSummaryByNumber", which is also this class's
                    ' FriendlyName.
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates without checking the key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Matches only "UnofficialBillSummaryByNumber.List". The by-subscriber key, though it
            ''' has the same ".List" suffix, falls through to the base class here.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                ' Unknown keys, including the sibling summary's key, are resolved by the base
                ' class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class UnofficialBillSummaryBySubscriber
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Its key is "UnofficialBillSummaryBySubscriber.List", distinct from the by-number
            ''' key.
            ''' </summary>
            Friend Const ClassName As String = "UnofficialBillSummaryBySubscriber"
            ''' <summary>
            ''' Resolves to "UnofficialBillSummaryBySubscriber.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' Returns the name that prefixes this class's one key.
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
            ''' Matches only this class's List key; every other string goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        ' A new object per call, as for the by-number summary.
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BillDelivery
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This class has a single list key, "BillDelivery.List".
            ''' </summary>
            Friend Const ClassName As String = "BillDelivery"
            ''' <summary>
            ''' Resolves to "BillDelivery.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' Returns "BillDelivery", which is also what FriendlyName returns.
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates for any key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps "BillDelivery.List" to a new DisplayList; "BillDelivery.InsertUpdate" has no
            ''' constant or Case and goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BillingAccountRelatedSubscribers
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This class is list-only, keyed "BillingAccountRelatedSubscribers.List".
            ''' </summary>
            Friend Const ClassName As String = "BillingAccountRelatedSubscribers"
            ''' <summary>
            ''' Resolves to "BillingAccountRelatedSubscribers.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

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
                ' Delegates with both arguments unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Handles only the exact List key; a case-changed or extended key falls through.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                ' Returns whatever the base class produces for unmatched keys.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BilledInventoryDetail
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This class is list-only, keyed "BilledInventoryDetail.List".
            ''' </summary>
            Friend Const ClassName As String = "BilledInventoryDetail"
            ''' <summary>
            ''' Resolves to "BilledInventoryDetail.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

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
                ' Delegates for every key, as in the rest of this file.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps the single List key; every other key is left to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                ' Reached for any key other than "BilledInventoryDetail.List".
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BillingAccountSubscriberAssoc
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix for both keys, giving "BillingAccountSubscriberAssoc.List" and
            ''' "BillingAccountSubscriberAssoc.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "BillingAccountSubscriberAssoc"
            ''' <summary>
            ''' Declared for callers, yet GetDisplayItemClass below has no Case for it.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' The one key this class resolves itself, to a new DisplayInsertUpdate.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' This is the only class in this file whose Description is non-empty. FriendlyName
            ''' still returns the class name, not this text.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    ' Fixed text not built from ClassName, so renaming the class name leaves this
                    ' description unchanged.
                    Return "Billing Account Subscriber Association"
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' Returns "BillingAccountSubscriberAssoc", not the description text.
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Schema filling is the same default for both keys, even though only one of them
                ' gets a layout here.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only InsertUpdate is matched here. The List key declared above has no Case, so
            ''' "BillingAccountSubscriberAssoc.List" is resolved by MyBase.GetDisplayItemClass like
            ''' any other unmatched key.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BillingFiscalYear
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix for all three keys of this class.
            ''' </summary>
            Friend Const ClassName As String = "BillingFiscalYear"
            ''' <summary>
            ''' Resolves to "BillingFiscalYear.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Resolves to "BillingFiscalYear.InsertUpdate".
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Resolves to "BillingFiscalYear.List.Classic". It starts with the same text as
            ''' "BillingFiscalYear.List", but Select Case compares whole strings, so neither key
            ''' ever matches the other's Case.
            ''' </summary>
            Public Const ListClassic As String = ClassName & ".List.Classic"

            ''' <summary>
            ''' Empty; FriendlyName reports the class name instead.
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates for all three keys. DisplayList and DisplayListClassic differ only in
                ' the object GetDisplayItemClass returns.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Three keys map to three layout classes. ListClassic gets its own DisplayListClassic
            ''' rather than a variant of DisplayList, and any other key goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' List is tested before ListClassic. The Case clauses compare whole strings, so
                ' this order does not send "BillingFiscalYear.List.Classic" to DisplayList.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case ListClassic
                        ' Returned only for the exact ".List.Classic" key, as a new object each
                        ' time.
                        Return New DisplayListClassic
                End Select
                ' Reached for any key outside the three declared here.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class FiscalYearAccountEditList
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Only a List key is declared and mapped; this class has no InsertUpdate layout.
            ''' </summary>
            Friend Const ClassName As String = "FiscalYearAccountEditList"
            ''' <summary>
            ''' Resolves to "FiscalYearAccountEditList.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' Returns "FiscalYearAccountEditList".
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates for every key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' One Case for the list key; "FiscalYearAccountEditList.InsertUpdate" is not declared
            ''' and is handled as unknown.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class NoFiscalYearAccountList
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The key is "NoFiscalYearAccountList.List", the ".List" suffix being appended even
            ''' though the name already ends in List.
            ''' </summary>
            Friend Const ClassName As String = "NoFiscalYearAccountList"
            ''' <summary>
            ''' Resolves to "NoFiscalYearAccountList.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' Returns "NoFiscalYearAccountList", the text before the dot in this class's
                    ' key.
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates with the key unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The class name alone, "NoFiscalYearAccountList", has no ".List" suffix, matches no
            ''' Case and is passed to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class Building
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix for all five Building keys.
            ''' </summary>
            Friend Const ClassName As String = "Building"
            ''' <summary>
            ''' Resolves to "Building.List". The qualified keys below begin with this same text plus
            ''' a further dot.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Resolves to "Building.InsertUpdate".
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Besides List and InsertUpdate, Building has three qualified list keys. Each ends in
            ''' ".List." plus a qualifier, e.g. "Building.List.ByConnectionService".
            ''' </summary>
            Public Const ListByTerminalAndFrame As String = ClassName & ".List.ByTerminalAndFrame"
            ''' <summary>
            ''' The qualified keys share the "Building.List." start, so each differs only after its
            ''' last dot.
            ''' </summary>
            Public Const ListByConnectionService As String = ClassName & ".List.ByConnectionService"
            ''' <summary>
            ''' Resolves to "Building.List.ByConnectionPathRange".
            ''' </summary>
            Public Const ListByConnectionPathRange As String = ClassName & ".List.ByConnectionPathRange"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            ''' <summary>
            ''' Returns "Building", shared by every key in this class.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' All five keys reach the same default routine; only the layout object differs
                ' between them.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Five keys map to five distinct layout classes. A new key constant added above
            ''' without a matching Case here is sent to the base class instead.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' Each Case needs an exact match. "Building.List.ByTerminalAndFrame" is tested
                ' against List first but is not caught there, because Case compares the whole
                ' string.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case ListByTerminalAndFrame
                        ' The qualified list keys get their own layout classes rather than
                        ' DisplayList.
                        Return New DisplayTerminalAndFrame
                    Case ListByConnectionService
                        Return New DisplayConnectionService
                    Case ListByConnectionPathRange
                        Return New DisplayConnectionPathRange
                End Select
                ' Reached for any Building key not listed above, such as "Building.List.ByOther".
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class BuildingType
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The keys are "BuildingType.List" and "BuildingType.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "BuildingType"
            ''' <summary>
            ''' Resolves to "BuildingType.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Resolves to "BuildingType.InsertUpdate".
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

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
                ' Delegates for both keys.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' "BuildingType.List" and "Building.List" are different strings, so each resolves only
            ''' in its own class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class AttachFileType
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The keys are "AttachFileType.List" and "AttachFileType.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "AttachFileType"
            ''' <summary>
            ''' Resolves to "AttachFileType.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Resolves to "AttachFileType.InsertUpdate".
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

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
                ' Delegates with the key unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Two exact-match Cases. Any other key, including one that only differs in case under
            ''' binary comparison, goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BuildingEmergencyResponseLocation
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' "BuildingEmergencyResponseLocation.List" and
            ''' "BuildingEmergencyResponseLocationList.List" are different strings, so this class
            ''' and the next keep separate list layouts.
            ''' </summary>
            Friend Const ClassName As String = "BuildingEmergencyResponseLocation"
            ''' <summary>
            ''' Resolves to "BuildingEmergencyResponseLocation.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Resolves to "BuildingEmergencyResponseLocation.InsertUpdate". The list-only sibling
            ''' class below has no key like this one.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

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
                ' Delegates for both keys.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Matches only this class's two keys; the sibling's
            ''' "BuildingEmergencyResponseLocationList.List" falls through to the base class here.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class BuildingEmergencyResponseLocationList
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This class is list-only and its key differs from the one above only by the extra
            ''' "List" in the name.
            ''' </summary>
            Friend Const ClassName As String = "BuildingEmergencyResponseLocationList"
            ''' <summary>
            ''' Resolves to "BuildingEmergencyResponseLocationList.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    ' Returns "BuildingEmergencyResponseLocationList", the prefix of its one key.
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Delegates for any key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List is mapped here, and other keys go to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select
                ' Unknown keys, including the sibling class's InsertUpdate key, end up with the
                ' base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

    End Class



End Namespace
