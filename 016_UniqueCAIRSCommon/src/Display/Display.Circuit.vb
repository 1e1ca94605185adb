' Defines the circuit display layouts: an editable insert/update form, a hand-built main list with
' an organization-keyed variant, and several lists over circuit views for work-order selection,
' circuit-only detail, active account, location and connectivity. Most items delegate to a base
' Fill helper and only declare a key, sort columns, parent field and SkipFillSchema flag.
' DisplayList.Fill is the exception: it sets the source schema, builds an ordered field
' collection, appends User_Misc columns, adds each field with a visibility chosen by data type,
' then applies an ownership limit and names the table after the view. DisplayListByOrg reuses all
' of that and changes only its key and parent field.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Interfaces
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults
Imports System.Collections.Generic
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Widgets.Exports

Namespace Display

Partial Public Class Keys

    Partial Public Class Circuit
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editable form over Schema.Circuit, with an auto-fill map that gives the circuit name its
        ''' own policy.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.Circuit)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Passed empty; any names added here reach Fill_SkipGuidFieldAndExcludeList as its
                ' exclusion list.
                Dim ExcludeList = New List(Of String)
                Fill_SkipGuidFieldAndExcludeList(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable, ExcludeList)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.Circuit.Fields.Circuit_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' False, unlike every list item in this class, all of which return True.
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' Builds a per-field auto-fill policy keyed by the field names that SchemaRef.Fn
            ''' returns.
            ''' </summary>
            Public Overrides Function GetAutoFillFields() As Dictionary(Of String, AutoFillField)

                Dim Dict = New Dictionary(Of String, AutoFillField)
                ' Circuit_Name gets FillOption.Never with the flag False. This entry is made
                ' before AutoFillFields_AddMissingFields runs, so the helper receives a map that
                ' already holds it. A second Dict.Add for the same key would throw
                ' ArgumentException.
                Dict.Add(SchemaRef.Fn(Schema.Circuit.Fields.Circuit_Name), New AutoFillField(AutoFillField.FillOption.Never, False))

                ' Receives the partly built map together with FillOption.Always; the same
                ' dictionary instance is returned after this call.
                AutoFillFields_AddMissingFields(Dict, AutoFillField.FillOption.Always)
                Return Dict
            End Function
        End Class


        ''' <summary>
        ''' Main circuit list over the CircuitList view. Unlike the other items, it is filled field
        ''' by field rather than through a generic helper.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of CircuitList)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Points the display schema at this item's SchemaRef before any column is added.
                displaySchema.SourceSchema = SchemaRef

                ' The loop below walks this collection in insertion order, so reordering these Add
                ' lines reorders the Fill__SingleField calls.
                Dim AddFieldNames = New DBFieldCollection()
                ' ViewFieldItem takes a Schema.Circuit field, while AdditionalViewFieldItem, used
                ' from the Circuit_Type line onward, takes a CircuitList.AdditionalFields member.
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.GUID))
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.SiteGUID))
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.OrganizationGUID))
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.SubscriberGUID))
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.Circuit_Name))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Circuit_Type))
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.Circuit_Description))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Site))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Organization_Name))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Organization_Path))

                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Account_Number))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Billing_Start_Date))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Billing_End_Date))

                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Building_Name))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.BuildingGUID))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Local_Circuit_ID))

                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.First_Connection_Name))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.First_Path_Number))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Floor))
                AddFieldNames.Add(SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.Room))

                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.Trouble_Restoration_Priority))
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.Official))
                AddFieldNames.Add(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.Notes))

                ' Appends every view field whose NameInView begins with "User_Misc".
                ' String.StartsWith with a string argument is culture-sensitive and
                ' case-sensitive, so a name such as "user_misc1" would not match. There is no
                ' duplicate check, so a field matching the prefix that was already added above
                ' would appear twice.
                For Each dbf As DBField In SchemaRef.ViewFields 'Adds all userMisc fields from entire view.
                    If dbf.NameInView.StartsWith("User_Misc") Then
                        AddFieldNames.Add(dbf)
                    End If
                Next

                ' Every collected field gets ForExistingRecords as its read-only rule; only the
                ' visibility varies.
                For Each view_field As DBField In AddFieldNames
                    Dim visibility As BaseDisplayCustomization.Visibility
                    Dim ReadOnly_ As BaseDisplayCustomization.IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    ' Compares Type objects by identity, so only a DataType of exactly Guid
                    ' selects FalseValue. Every other type, including Nullable(Of Guid), gets
                    ' TrueValue.
                    If view_field.DataType Is GetType(Guid) Then
                        visibility = BaseDisplayCustomization.Visibility.FalseValue
                    Else
                        visibility = BaseDisplayCustomization.Visibility.TrueValue
                    End If
                    ' Adds one column to displaySchema.DisplayTable under this key, tagged with
                    ' SchemaRef.ViewName.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, view_field, ReadOnly_, SchemaRef.ViewName, visibility)
                Next

                ' Applied after the columns exist. It pairs the SubscriberGUID view field with the
                ' TCOGuidResolved additional field, which is not among the columns added above.
                displaySchema.SetLimitByOwnership(SchemaRef.ViewFieldItem(Schema.Circuit.Fields.SubscriberGUID), SchemaRef.AdditionalViewFieldItem(CircuitList.AdditionalFields.TCOGuidResolved))

                ' The table is named after the view last, once every column has been added.
                displaySchema.DisplayTable.TableName = SchemaRef.ViewName
            End Sub


            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property


            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.Circuit.Fields.Circuit_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' True even though this Fill builds its own columns.
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Returns a PrimaryFieldClass built from the Circuit_Name field name alone.
            ''' </summary>
            Public Overrides Function RecentListPrimaryFields() As PrimaryFieldClass
                Dim Args = New PrimaryFieldClass(SchemaRef.Fn(Schema.Circuit.Fields.Circuit_Name))
                Return Args
            End Function

        End Class

        ''' <summary>
        ''' Inherits DisplayList's Fill, sort, SkipFillSchema and RecentListPrimaryFields; only the
        ''' key and the parent field differ.
        ''' </summary>
        Public Class DisplayListByOrg
            Inherits DisplayList

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListByOrg
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns OrganizationGUID where the base list returns an empty string, so
                    ' only this variant names a parent field.
                    Return SchemaRef.Fn(Schema.Circuit.Fields.OrganizationGUID)
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Work-order picker over CircuitOnlyDetailList using the ForExistingRecords rule.
        ''' DisplayListCircuitOnly uses the same view and fill but also adds site and organization
        ''' limits.
        ''' </summary>
        Public Class DisplayWorkOrderSelect
            Inherits DisplayItemBase(Of CircuitOnlyDetailList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return WorkOrderSelect
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub


            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(CircuitOnlyDetailList.Fields.Circuit_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        Public Class DisplayListCircuitOnly
            Inherits DisplayItemBase(Of CircuitOnlyDetailList)
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                ' Both limits are set after the fields are filled. SetLimitBySite gets the view's
                ' SiteGUID with False and True as its two flags, and SetLimitByOrg gets the view's
                ' OrganizationGUID.
                displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(CircuitOnlyDetailList.Fields.SiteGUID), False, True)
                displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(CircuitOnlyDetailList.Fields.OrganizationGUID))
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListCircuitOnly
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property


            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(CircuitOnlyDetailList.Fields.Circuit_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Active-account list. It and the two lists after it pass Editable, whereas DisplayList,
        ''' the work-order select and DisplayListCircuitOnly pass ForExistingRecords.
        ''' </summary>
        Public Class DisplayListCircuitByActiveAccount
            Inherits DisplayItemBase(Of CircuitByActiveAccount)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListCircuitByActiveAccount
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty

                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by a Schema.Circuit field name resolved through this item's SchemaRef,
                    ' not by a member of CircuitByActiveAccount.
                    Return New String() {SchemaRef.Fn(Schema.Circuit.Fields.Circuit_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Location list, filled and sorted exactly like the active-account list; only the schema
        ''' type and key differ.
        ''' </summary>
        Public Class DisplayListCircuitByLocation
            Inherits DisplayItemBase(Of CircuitByLocation)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListCircuitByLocation
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty

                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Like the active-account list, sorts by the Schema.Circuit Circuit_Name field
                    ' resolved through SchemaRef.
                    Return New String() {SchemaRef.Fn(Schema.Circuit.Fields.Circuit_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Connectivity list, filled like the two lists above but with a three-level sort.
        ''' </summary>
        Public Class DisplayListCircuitConnectivity
            Inherits DisplayItemBase(Of CircuitConnectivity)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListCircuitConnectivity
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty

                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sort keys apply in this order: rows of the same circuit are ordered by
                    ' Terminal_Position, and rows tied on both of those are ordered by
                    ' Path_Position.
                    Return New String() {SchemaRef.Fn(Schema.Circuit.Fields.Circuit_Name), SchemaRef.Fn(CircuitConnectivity.AdditionalFields.Terminal_Position), SchemaRef.Fn(CircuitConnectivity.AdditionalFields.Path_Position)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

    End Class

End Class

End Namespace
