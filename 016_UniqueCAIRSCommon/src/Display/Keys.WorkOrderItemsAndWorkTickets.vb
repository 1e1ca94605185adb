' Declares the display keys for work orders, work tickets, e-mail templates, external-system sync
' settings and related lookups, and maps each key to the object or schema that renders it. Every
' class inherits DisplayClassBase. Apart from WorkFlowTemplateDataComponents and
' WorkTicketGroupAllowedUsers, each class builds its public keys by appending a suffix such as
' ".List" to a Friend ClassName, returns that name as DisplayClassName and FriendlyName, and
' returns an empty Description. A caller passes one of these key strings either to
' GetDisplayItemClass, which returns a new display item for a matched key and defers any other key
' to the base class, or to FillDisplaySchema, which those classes hand unchanged to
' FillDisplaySchemaDefault. WorkFlowTemplateDataComponents builds its schema itself: the key picks
' a List or InsertUpdate filler, which walks the fields of a fresh WorkFlowTemplateDataComponents
' schema and adds one display column per field with its own editability and visibility.
Namespace Display
    Partial Public Class Keys

        Partial Public Class WorkFlowTemplateDataComponents
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The sibling classes pass the key to FillDisplaySchemaDefault, but this one builds
            ''' the display table itself through Fill_WorkBasketDataComponents. Changes to the
            ''' column layout of this schema therefore belong in the two fillers below, not in the
            ''' base class.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkBasketDataComponents(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' The label shown for this class is whatever DisplayClassName returns; no separate
            ''' friendly text is kept.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property


            ''' <summary>
            ''' Dispatches on the whole key string, so a longer key that only starts with the List
            ''' key does not match it. The List and InsertUpdate keys each go to their own filler.
            ''' Any other key is passed to ThrowDisplayItemClassNotFoundException, and no columns
            ''' are added to the display table on that path.
            ''' </summary>
            Private Sub Fill_WorkBasketDataComponents(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Each filler assigns its own new schema instance over this one. After a matched
                ' key, the display schema therefore holds the instance whose DBFields were
                ' enumerated, and this assignment remains only on the unmatched path.
                displaySchema.SourceSchema = New Schema.WorkFlowTemplateDataComponents()
                Select Case displayKey
                    Case List
                        Fill_WorkBasketDataComponents_List(displaySchema, displayKey)
                    Case InsertUpdate
                        Fill_WorkBasketDataComponents_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub


            ''' <summary>
            ''' Builds one column per field of a new schema, in DBFields order. In this view every
            ''' column is editable and only visibility varies. Guid-typed fields are hidden, the
            ''' Sort_Order field is hidden through FillVisibleBooleanToEnum(False), and every other
            ''' field is shown.
            ''' </summary>
            Private Sub Fill_WorkBasketDataComponents_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim sourceSchema As New Schema.WorkFlowTemplateDataComponents
                displaySchema.SourceSchema = sourceSchema

                ' Both variables are declared outside the loop, but every branch below assigns
                ' both of them, so no setting carries over from the previous field.
                Dim isReadonly As Schema.BaseDisplayCustomization.IsReadonly
                Dim isVisible As Schema.BaseDisplayCustomization.Visibility

                For Each dbField As Unique.Utilities.DBField In sourceSchema.DBFields
                    ' The type test runs before the name test. A Guid-typed field is hidden
                    ' through Visibility.FalseValue even if its view name matches Sort_Order,
                    ' because the ElseIf is never evaluated for it.
                    If dbField.DataType Is GetType(Guid) Then
                        isReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ElseIf dbField.NameInView = sourceSchema.Fn(Schema.WorkFlowTemplateDataComponents.Fields.Sort_Order) Then
                        isReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        ' Unlike the other branches, the visibility comes from converting the
                        ' boolean False, so this column follows whatever FillVisibleBooleanToEnum
                        ' returns for False.
                        isVisible = FillVisibleBooleanToEnum(False)
                    Else
                        isReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        isVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End If

                    ' Each field is added to the display table together with the display key, the
                    ' editability chosen above, the source table name and the chosen visibility.
                    Fill__SingleField( _
                        displaySchema.DisplayTable, _
                        displayKey, _
                        dbField, _
                        isReadonly, sourceSchema.TableName, isVisible)
                Next
                ' The display table takes the source schema's table name only after every field
                ' column has been added.
                displaySchema.DisplayTable.TableName = sourceSchema.TableName
            End Sub

            ''' <summary>
            ''' Walks the fields the same way as the List filler, but without the Sort_Order case.
            ''' In this view Sort_Order is a visible, editable column like every other non-Guid
            ''' field, and only Guid fields stay hidden.
            ''' </summary>
            Private Sub Fill_WorkBasketDataComponents_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim sourceSchema As New Schema.WorkFlowTemplateDataComponents
                displaySchema.SourceSchema = sourceSchema

                Dim isReadonly As Schema.BaseDisplayCustomization.IsReadonly
                Dim isVisible As Schema.BaseDisplayCustomization.Visibility

                For Each dbField As Unique.Utilities.DBField In sourceSchema.DBFields
                    ' Example: for a schema with a Guid key column and a text column, the key
                    ' column is added hidden and the text column visible. Both columns are
                    ' editable.
                    If dbField.DataType Is GetType(Guid) Then
                        isReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Else
                        isReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        isVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End If


                    ' Each field is added with the same arguments as in the List filler, so the
                    ' two views differ only in the visibility chosen above.
                    Fill__SingleField( _
                        displaySchema.DisplayTable, _
                        displayKey, _
                        dbField, _
                        isReadonly, sourceSchema.TableName, isVisible)
                Next
                ' As in the List filler, the table is named only once the loop has finished.
                displaySchema.DisplayTable.TableName = sourceSchema.TableName
            End Sub
        End Class

        Partial Public Class WorkOrderCategory
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' ClassName is the value DisplayClassName returns and the prefix of every key below.
            ''' It is Friend, so it is reachable only inside this assembly, while the keys built
            ''' from it are Public. The constant takes its String type from the literal.
            ''' </summary>
            Friend Const ClassName = "WorkOrderCategory"

            ''' <summary>
            ''' The keys are joined at compile time. List is "WorkOrderCategory.List" and
            ''' InsertUpdate is "WorkOrderCategory.InsertUpdate".
            ''' </summary>
            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Returns String.Empty on every read, so callers get no descriptive text for this
            ''' class.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Schema building is left entirely to the base FillDisplaySchemaDefault, with the key
            ''' passed through unchanged.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A matched key yields a freshly constructed item on each call, so two callers never
            ''' receive the same instance. Any other key, including the keys of other classes, falls
            ''' to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class
        Partial Public Class WorkOrderLogTime
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields the keys "WorkOrderLogTime.List" and "WorkOrderLogTime.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "WorkOrderLogTime"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the two keys declared above are resolved here; every other key goes to
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class
        Partial Public Class WorkOrderNote
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName = "WorkOrderNote"
            ''' <summary>
            ''' This is the class's only key: "WorkOrderNote.List.FromMenu". The plain string
            ''' "WorkOrderNote.List" is not matched below and goes to the base class.
            ''' </summary>
            Public Const MenuList = ClassName & ".List.FromMenu"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' As with the other simple classes, the schema comes from FillDisplaySchemaDefault,
            ''' even though GetDisplayItemClass recognises only the menu key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Whole-string comparison is used, so only the full ".List.FromMenu" key returns
            ''' DisplayMenuList.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case MenuList : Return New DisplayMenuList
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class RelatedOrdersAndTroubles
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Provides the single key "RelatedOrdersAndTroubles.List".
            ''' </summary>
            Friend Const ClassName = "RelatedOrdersAndTroubles"
            ''' <summary>
            ''' The + operator between two String constants concatenates them, giving the same
            ''' result as the &amp; used in the other classes.
            ''' </summary>
            Public Const List = ClassName + ".List"
            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' This class has no InsertUpdate key, so any insert or update key for it is handled by
            ''' the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class EmailTemplate
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' EmailTemplate builds its keys with + as well, giving "EmailTemplate.List" and
            ''' "EmailTemplate.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "EmailTemplate"
            Public Const List = ClassName + ".List"
            Public Const InsertUpdate = ClassName + ".InsertUpdate"
            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A new item is created for each matched key; anything else is resolved by the base
            ''' class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkOrderCustomBO
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Produces "WorkOrderCustomBO.InsertUpdate.Order" and
            ''' "WorkOrderCustomBO.InsertUpdate.Trouble" from a shared middle part.
            ''' </summary>
            Friend Const ClassName = "WorkOrderCustomBO"

            ''' <summary>
            ''' The shared part "WorkOrderCustomBO.InsertUpdate" is Private and is not itself a
            ''' matched key, so passing it to GetDisplayItemClass reaches the base class.
            ''' </summary>
            Private Const InsertUpdateBase = ClassName & ".InsertUpdate"
            Public Const InsertUpdateOrder = InsertUpdateBase & ".Order"
            Public Const InsertUpdateTrouble = InsertUpdateBase & ".Trouble"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Chooses between the Order and Trouble variants of the insert/update display by the
            ''' last segment of the key. There is no List key for this class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case InsertUpdateOrder : Return New DisplayInsertUpdateOrder
                    Case InsertUpdateTrouble : Return New DisplayInsertUpdateTrouble

                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class
        Partial Public Class OrderEquipmentServiceView
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Provides the single key "OrderEquipmentServiceView.List".
            ''' </summary>
            Friend Const ClassName = "OrderEquipmentServiceView"
            Public Const List = ClassName + ".List"
            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the List key is resolved here; all other keys go to MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkOrderExternalSystemSync
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields "WorkOrderExternalSystemSync.List" and
            ''' "WorkOrderExternalSystemSync.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "WorkOrderExternalSystemSync"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Keys of the FieldMap and FieldDefault classes never match here. Their class names
            ''' are longer, so the dot comes later in the string, for example
            ''' "WorkOrderExternalSystemSyncFieldMap.List".
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class WorkOrderExternalSystemSyncFieldMap
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' This class name extends the sync class name, but the separating dot keeps the keys
            ''' distinct: "WorkOrderExternalSystemSyncFieldMap.List" is not equal to
            ''' "WorkOrderExternalSystemSync.List".
            ''' </summary>
            Friend Const ClassName = "WorkOrderExternalSystemSyncFieldMap"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new list or insert/update item for this class's two keys and defers every
            ''' other key to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class WorkOrderExternalSystemSyncFieldDefault
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Keys are "WorkOrderExternalSystemSyncFieldDefault.List" and
            ''' "WorkOrderExternalSystemSyncFieldDefault.InsertUpdate". They stay distinct from the
            ''' sibling sync classes for the same reason as the FieldMap keys.
            ''' </summary>
            Friend Const ClassName = "WorkOrderExternalSystemSyncFieldDefault"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only exact matches on the two keys are resolved here.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class


        Partial Public Class WorkTicket
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' WorkTicket has three keys, one of which is built on another key rather than on
            ''' ClassName.
            ''' </summary>
            Friend Const ClassName = "WorkTicket"

            Public Const List = ClassName & ".List"
            ''' <summary>
            ''' This key extends List and evaluates to "WorkTicket.List.EditByGroup". It must be
            ''' declared after List, whose value it builds on.
            ''' </summary>
            Public Const ListEditByGroup = List & ".EditByGroup"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The cases compare whole strings, so "WorkTicket.List.EditByGroup" does not match the
            ''' List case despite sharing its prefix, and reaches its own case below.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    ' The group-editable list view is returned only for the full EditByGroup key.
                    Case ListEditByGroup : Return New DisplayListEditableByGroup

                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketWorkCenterAssoc
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Keys are "WorkTicketWorkCenterAssoc.List" and
            ''' "WorkTicketWorkCenterAssoc.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "WorkTicketWorkCenterAssoc"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Each call creates a new item for a matched key; unknown keys go to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class WorkTicketNote
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Unlike WorkOrderNote, which exposes only a menu list key, ticket notes have the
            ''' ordinary List and InsertUpdate keys.
            ''' </summary>
            Friend Const ClassName = "WorkTicketNote"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Resolves "WorkTicketNote.List" and "WorkTicketNote.InsertUpdate"; all other keys
            ''' fall through to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketField
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields "WorkTicketField.List" and "WorkTicketField.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "WorkTicketField"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The schema for both keys comes from FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketLogTime
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields "WorkTicketLogTime.List" and "WorkTicketLogTime.InsertUpdate". These are kept
            ''' apart from the WorkOrderLogTime keys by the different class-name prefix.
            ''' </summary>
            Friend Const ClassName = "WorkTicketLogTime"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Each matched key gets a new item, and unmatched keys go to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketSeverity
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields "WorkTicketSeverity.List" and "WorkTicketSeverity.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "WorkTicketSeverity"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the two keys above are resolved locally.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketCustomStatus
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields "WorkTicketCustomStatus.List" and "WorkTicketCustomStatus.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "WorkTicketCustomStatus"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A new item is returned per matched key; everything else is passed to
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketCategory
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields "WorkTicketCategory.List" and "WorkTicketCategory.InsertUpdate", distinct
            ''' from the WorkOrderCategory keys.
            ''' </summary>
            Friend Const ClassName = "WorkTicketCategory"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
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

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Resolves this class's two keys; any other key falls through to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketGroup
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Yields "WorkTicketGroup.List" and "WorkTicketGroup.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "WorkTicketGroup"

            Public Const List = ClassName & ".List"
            Public Const InsertUpdate = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Dim sAns As String = String.Empty
                    Return sAns
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Schema building for both keys is delegated to FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Matches the two group keys exactly and defers every other key to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class WorkTicketGroupAllowedUsers
            Inherits Interfaces.DisplayClassBase

        End Class
    End Class
End Namespace
