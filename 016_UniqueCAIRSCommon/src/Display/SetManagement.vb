' Defines three display items for set management. DisplayListSP builds its display table field by
' field from the SetManagementList view, so columns keep the view's order. It hides three flag
' columns and twenty Set_Misc columns, then sets schema flags for site limiting. DisplaySelect is
' an editable select over the SetMain table, ordered by GUID. DisplayWorkOrderSelect selects from
' the same view, ordered by Primary_Number, fills through Fill_SkipGuidDataType and reports
' SkipFillSchema as True.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Display.Interfaces


Namespace Display

Partial Public Class Keys
    Partial Public Class SetManagement
        Inherits DisplayClassBase
        Partial Public Class DisplayListSP
            Inherits DisplayItemBase(Of Schema.View.SetManagementList)

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' SchemaRef is held as the view type so that ViewFields, ViewName and Fn are
                ' reachable. It becomes the display schema's source before any field is added.
                Dim tSchema As View.SetManagementList = Me.SchemaRef
                displaySchema.SourceSchema = tSchema

                'Add fields directly each , so the order will be maintained
                Dim tFieldList As DBFieldCollection = tSchema.ViewFields
                For Each tField In tFieldList
                    ' IsMultiLineHuntMember, IsMultiLineHuntPrimary and IsSpeedDialGroup are
                    ' matched by their enum member names through ToString. Set_Misc_1 to
                    ' Set_Misc_20 are matched by the names Fn returns with False. Any match is
                    ' added with Visibility.FalseValue.
                    Select Case tField.NameInView
                        Case Schema.View.SetManagementList.Fields.IsMultiLineHuntMember.ToString,
                             Schema.View.SetManagementList.Fields.IsMultiLineHuntPrimary.ToString,
                             Schema.View.SetManagementList.Fields.IsSpeedDialGroup.ToString,
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_1, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_2, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_3, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_4, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_5, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_6, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_7, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_8, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_9, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_10, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_11, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_12, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_13, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_14, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_15, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_16, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_17, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_18, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_19, False),
                             tSchema.Fn(Schema.View.SetManagementList.Fields.Set_Misc_20, False)
                            'Hide new fields.
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, tField, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

                        ' Every field passes ForExistingRecords in both branches; only visibility
                        ' differs.
                        Case Else
                            ' Visibility follows the data type. A Guid column sends False to
                            ' FillVisibleBooleanToEnum, and a column of any other type sends True.
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, tField, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tSchema.ViewName, Keys.FillVisibleBooleanToEnum(Not tField.DataType Is GetType(System.Guid)))
                    End Select
                Next


                ' Set only after the loop. The table is renamed to the view name, and
                ' SkipFillSchema is turned on for the schema object itself. That flag is separate
                ' from this class's SkipFillSchema property, which returns False.
                displaySchema.DisplayTable.TableName = tSchema.ViewName
                displaySchema.SkipFillSchema = True
                ' Both site limiting and the override of profile filters are switched on for this
                ' list.
                displaySchema.LimitBySite = True
                displaySchema.OverrideProfileLimitByFilters = True
            End Sub


            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns an empty string rather than a field name.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts the list by the Number field of the view.
                    Return New String() {Me.SchemaRef.Fn(Schema.View.SetManagementList.Fields.Number, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Public Class DisplaySelect
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.SetMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return [Select]
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable, like the other SetMain select and import items.
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by the SetMain GUID field.
                    Return New String() {Me.SchemaRef.Fn(Schema.SetMain.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayWorkOrderSelect
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.SetManagementList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return WorkOrderSelect
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)

                ' Uses Fill_SkipGuidDataType rather than the Fill_SkipGuidField used by the other
                ' items here, with ForExistingRecords.
                Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns an empty string rather than a field name.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Work-order selection sorts by Primary_Number instead of the Number field the
                    ' list uses.
                    Return New String() {Me.SchemaRef.Fn(Schema.View.SetManagementList.Fields.Primary_Number, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' The only SkipFillSchema property in these display files that returns True.
                    Return True
                End Get
            End Property

        End Class
    End Class
End Class
End Namespace
