' Builds display schemas for call pricing, call type pricing, exchange rate, dial code group and
' dial code tables, and for a dial rate zone view, as nested partial classes that derive from
' Interfaces.DisplayClassBase. Classes expose key strings of the form ClassName.Key. Where a class
' overrides FillDisplaySchema, it passes the key to a private dispatcher. The dispatcher stores a
' fresh source schema on the DisplaySchemaData and routes to a per-key filler, or calls
' ThrowDisplayItemClassNotFoundException for any other key. Every filler walks the fields of a
' newly built schema object, picks a visibility per field, hands each field to Fill__SingleField
' along with the shared DisplayTable, and finally names that table after the schema.
Imports Unique.Utilities

Namespace Display
Partial Public Class Keys

    Partial Public Class UCECallDialRateZoneList
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Display key for the zone list layout, following the same ClassName.Key pattern as the
        ''' keys of the other classes.
        ''' </summary>
        Public Const List As String = "UCECallDialRateZoneList.List"

        ''' <summary>
        ''' Builds the list layout from the view's ViewFields and ViewName, where the table fillers
        ''' use DBFields and TableName. Each field gets both a visibility and an editability. The
        ''' three GUID columns are hidden but left Editable. Code, Country, State, Abbv and City are
        ''' shown and marked ForExistingRecords. Any other view field is shown and Editable.
        ''' </summary>
        Private Sub Fill_UCECallDialRateZoneList_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim schemaView As New Schema.View.UCECallDialRateZoneList
            For Each field As DBField In schemaView.ViewFields
                ' Locals declared inside a VB loop without an initializer keep their value between
                ' iterations. Every Case branch below assigns both visible and editable, so no
                ' setting carries over from the previous field.
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Dim editable As Schema.BaseDisplayCustomization.IsReadonly
                ' Cases are tested top to bottom and the first match wins. A view field whose name
                ' matches none of the listed ones falls to Case Else and ends up visible and
                ' Editable.
                Select Case field.NameInView
                    ' The GUID, CallPricingGroupGUID and DialCodesGroupGUID columns share one
                    ' setting: hidden, yet still passed as Editable.
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.CallPricingGroupGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.DialCodesGroupGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    ' Code through City share one setting: visible, with
                    ' IsReadonly.ForExistingRecords instead of Editable. For example, the Country
                    ' field gets TrueValue and ForExistingRecords, while the hidden GUID columns
                    ' above keep Editable.
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.Code)
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.Country)
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.State)
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.Abbv)
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Case schemaView.Fn(Schema.View.UCECallDialRateZoneList.Fields.City)
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        editable = Schema.BaseDisplayCustomization.IsReadonly.Editable
                End Select
                ' Called once per view field, in the order ViewFields yields them. The view name
                ' goes with every field, so all entries carry the same source name.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, editable, schemaView.ViewName, visible)
            Next
            ' Runs after the loop so the display table ends up named after the view, matching the
            ' name passed with each field.
            displaySchema.DisplayTable.TableName = schemaView.ViewName
        End Sub

    End Class
    Partial Public Class UCE_CallPricingGroup
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Returned by DisplayClassName and, through it, by FriendlyName.
        ''' </summary>
        Friend Const ClassName As String = "UCE_CallPricingGroup"

        ''' <summary>
        ''' Key strings accepted by FillDisplaySchema. The dispatcher compares the key against them
        ''' exactly, so any other string reaches ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Public Const InsertUpdate As String = "UCE_CallPricingGroup.InsertUpdate"
        Public Const List As String = "UCE_CallPricingGroup.List"

#Region "Common Properties getters"

        ''' <summary>
        ''' Empty for this class, so callers reading Description get a zero-length string rather
        ''' than Nothing.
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

#End Region

        ''' <summary>
        ''' Overrides the base class entry point and leaves all key checking to the private
        ''' dispatcher below.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_UCE_CallPricingGroup(displaySchema, displayKey)
        End Sub
        ''' <summary>
        ''' DisplayClassName returns ClassName, so the friendly name is the literal
        ''' UCE_CallPricingGroup.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "UCE_CallPricingGroup"

        ''' <summary>
        ''' SourceSchema is replaced before the key is examined, so even an unrecognised key leaves
        ''' a new UCE_CallPricingGroup schema stored when ThrowDisplayItemClassNotFoundException is
        ''' reached. Matching is on the exact constant strings: "UCE_CallPricingGroup.List" goes to
        ''' the list filler, and "UCE_CallPricingGroup.InsertUpdate" goes to the insert/update
        ''' filler.
        ''' </summary>
        Private Sub Fill_UCE_CallPricingGroup(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.UCE_CallPricingGroup
            Select Case displayKey
                Case InsertUpdate : Fill_UCE_CallPricingGroup_InsertUpdate(displaySchema, displayKey)
                Case List : Fill_UCE_CallPricingGroup_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Builds the insert/update layout from its own schema instance, separate from the one the
        ''' dispatcher stored in SourceSchema. Only the GUID field is hidden. Every field, hidden or
        ''' not, is passed as Editable and tagged with the table name.
        ''' </summary>
        Private Sub Fill_UCE_CallPricingGroup_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_CallPricingGroup
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_CallPricingGroup.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub


        ''' <summary>
        ''' Gives the same per-field settings as the insert/update filler: GUID hidden, everything
        ''' else shown and Editable. The two differ only in the display key passed to
        ''' Fill__SingleField.
        ''' </summary>
        Private Sub Fill_UCE_CallPricingGroup_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_CallPricingGroup
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_CallPricingGroup.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            ' Names the display table after the schema's TableName once all fields have been
            ' added, matching the name passed with each field.
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

#End Region

    End Class

    Partial Public Class UCE_CallTypePricing
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Returned by DisplayClassName and FriendlyName alike.
        ''' </summary>
        Friend Const ClassName As String = "UCE_CallTypePricing"

        Public Const InsertUpdate As String = "UCE_CallTypePricing.InsertUpdate"
        Public Const List As String = "UCE_CallTypePricing.List"

#Region "Common Properties getters"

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

#End Region

        ''' <summary>
        ''' Delegates to the dispatcher, which also sets SourceSchema to a new UCE_CallTypePricing.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_UCE_CallTypePricing(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "UCE_CallTypePricing"

        ''' <summary>
        ''' Same dispatch pattern as the other classes. SourceSchema is set first, then
        ''' "UCE_CallTypePricing.InsertUpdate" or "UCE_CallTypePricing.List" picks the filler, and
        ''' any other key reaches ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_UCE_CallTypePricing(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.UCE_CallTypePricing
            Select Case displayKey
                Case InsertUpdate : Fill_UCE_CallTypePricing_InsertUpdate(displaySchema, displayKey)
                Case List : Fill_UCE_CallTypePricing_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Hides only GUID and CallTypeGUID. Grace_Time and Adjustment fall to Case Else here and
        ''' stay visible, unlike in the list layout.
        ''' </summary>
        Private Sub Fill_UCE_CallTypePricing_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_CallTypePricing
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_CallTypePricing.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case tableSchema.Fn(Schema.UCE_CallTypePricing.Fields.CallTypeGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                ' Editability is always Editable in this filler, whatever the field's visibility.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub


        ''' <summary>
        ''' The list variant hides four fields: GUID, CallTypeGUID, Grace_Time and Adjustment.
        ''' Tracing Grace_Time: here it matches the comma-separated Case and gets FalseValue, while
        ''' in the insert/update filler it falls to Case Else and gets TrueValue.
        ''' </summary>
        Private Sub Fill_UCE_CallTypePricing_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_CallTypePricing
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_CallTypePricing.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case tableSchema.Fn(Schema.UCE_CallTypePricing.Fields.CallTypeGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ' One Case with two values; a field name equal to either one selects this
                    ' branch.
                    Case tableSchema.Fn(Schema.UCE_CallTypePricing.Fields.Grace_Time),
                         tableSchema.Fn(Schema.UCE_CallTypePricing.Fields.Adjustment)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                ' Hidden or not, every field is passed as Editable with the table name as source.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

#End Region

    End Class
    Partial Public Class UCE_ExchangeRate
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Returned by DisplayClassName and FriendlyName alike.
        ''' </summary>
        Friend Const ClassName As String = "UCE_ExchangeRate"

        Public Const InsertUpdate As String = "UCE_ExchangeRate.InsertUpdate"
        Public Const List As String = "UCE_ExchangeRate.List"

#Region "Common Properties getters"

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

#End Region

        ''' <summary>
        ''' Delegates to the dispatcher, which sets SourceSchema to a new UCE_ExchangeRate before
        ''' checking the key.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_UCE_ExchangeRate(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "UCE_ExchangeRate"

        ''' <summary>
        ''' Routes "UCE_ExchangeRate.InsertUpdate" and "UCE_ExchangeRate.List" to their fillers. Any
        ''' other key reaches ThrowDisplayItemClassNotFoundException after SourceSchema has already
        ''' been replaced.
        ''' </summary>
        Private Sub Fill_UCE_ExchangeRate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.UCE_ExchangeRate
            Select Case displayKey
                Case InsertUpdate : Fill_UCE_ExchangeRate_InsertUpdate(displaySchema, displayKey)
                Case List : Fill_UCE_ExchangeRate_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Hides GUID and CallPricingGroupGUID; every other exchange rate field is shown. All
        ''' fields are passed as Editable.
        ''' </summary>
        Private Sub Fill_UCE_ExchangeRate_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_ExchangeRate
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_ExchangeRate.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case tableSchema.Fn(Schema.UCE_ExchangeRate.Fields.CallPricingGroupGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub


        ''' <summary>
        ''' Uses the same two hidden fields as the insert/update filler, so both keys give each
        ''' field the same visibility. They differ only in the key passed to Fill__SingleField.
        ''' </summary>
        Private Sub Fill_UCE_ExchangeRate_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_ExchangeRate
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_ExchangeRate.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case tableSchema.Fn(Schema.UCE_ExchangeRate.Fields.CallPricingGroupGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            ' Set last so the display table carries the exchange rate table's name.
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

#End Region

    End Class

    Partial Public Class UCE_DialCodesGroup
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Returned by DisplayClassName and FriendlyName alike.
        ''' </summary>
        Friend Const ClassName As String = "UCE_DialCodesGroup"

        Public Const InsertUpdate As String = "UCE_DialCodesGroup.InsertUpdate"
        Public Const List As String = "UCE_DialCodesGroup.List"

#Region "Common Properties getters"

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

#End Region

        ''' <summary>
        ''' Delegates to the dispatcher, which sets SourceSchema to a new UCE_DialCodesGroup first.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_UCE_DialCodesGroup(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "UCE_DialCodesGroup"

        ''' <summary>
        ''' Accepts only the two UCE_DialCodesGroup key constants. The source schema is assigned
        ''' before the match, so a failing key still leaves it set.
        ''' </summary>
        Private Sub Fill_UCE_DialCodesGroup(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.UCE_DialCodesGroup
            Select Case displayKey
                Case InsertUpdate : Fill_UCE_DialCodesGroup_InsertUpdate(displaySchema, displayKey)
                Case List : Fill_UCE_DialCodesGroup_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Only the GUID field is hidden; the rest are shown, and all are passed as Editable with
        ''' the table name.
        ''' </summary>
        Private Sub Fill_UCE_DialCodesGroup_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_DialCodesGroup
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_DialCodesGroup.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub


        ''' <summary>
        ''' Gives the same visibility as the insert/update filler: GUID hidden, all else shown and
        ''' Editable.
        ''' </summary>
        Private Sub Fill_UCE_DialCodesGroup_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_DialCodesGroup
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_DialCodesGroup.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

#End Region

    End Class

    Partial Public Class UCE_DialCodes
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Returned by DisplayClassName and FriendlyName alike.
        ''' </summary>
        Friend Const ClassName As String = "UCE_DialCodes"

        Public Const InsertUpdate As String = "UCE_DialCodes.InsertUpdate"
        Public Const List As String = "UCE_DialCodes.List"

#Region "Common Properties getters"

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

#End Region

        ''' <summary>
        ''' Delegates to the dispatcher, which sets SourceSchema to a new UCE_DialCodes first.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_UCE_DialCodes(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "UCE_DialCodes"

        ''' <summary>
        ''' Accepts only the two UCE_DialCodes key constants. Any other string reaches
        ''' ThrowDisplayItemClassNotFoundException with SourceSchema already replaced.
        ''' </summary>
        Private Sub Fill_UCE_DialCodes(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.UCE_DialCodes
            Select Case displayKey
                Case InsertUpdate : Fill_UCE_DialCodes_InsertUpdate(displaySchema, displayKey)
                Case List : Fill_UCE_DialCodes_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Hides GUID and DialCodesGroupGUID; every other dial code field is shown. All fields are
        ''' passed as Editable.
        ''' </summary>
        Private Sub Fill_UCE_DialCodes_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_DialCodes
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_DialCodes.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case tableSchema.Fn(Schema.UCE_DialCodes.Fields.DialCodesGroupGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub


        ''' <summary>
        ''' Uses the same two hidden fields as the insert/update filler. For example,
        ''' DialCodesGroupGUID gets FalseValue under both keys.
        ''' </summary>
        Private Sub Fill_UCE_DialCodes_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tableSchema As New Schema.UCE_DialCodes
            For Each oneField As DBField In tableSchema.DBFields
                Dim visible As Schema.BaseDisplayCustomization.Visibility
                Select Case oneField.NameInView
                    Case tableSchema.Fn(Schema.UCE_DialCodes.Fields.GUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case tableSchema.Fn(Schema.UCE_DialCodes.Fields.DialCodesGroupGUID)
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, oneField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tableSchema.TableName, visible)
            Next
            ' Set after the loop so the display table is named after the dial codes table.
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

#End Region

    End Class

    Partial Public Class UCE_RateGroup
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Returned by DisplayClassName, and DisplayClassName is what FriendlyName returns in the
        ''' sibling classes.
        ''' </summary>
        Friend Const ClassName As String = "UCE_RateGroup"

        ''' <summary>
        ''' Key strings that follow the same ClassName.Key pattern as the sibling classes.
        ''' </summary>
        Public Const InsertUpdate As String = "UCE_RateGroup.InsertUpdate"
        Public Const List As String = "UCE_RateGroup.List"

#Region "Common Properties getters"

        ''' <summary>
        ''' Empty for this class, as in the sibling classes.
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

#End Region

    End Class

End Class
End Namespace
