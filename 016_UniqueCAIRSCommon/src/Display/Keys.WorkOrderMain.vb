' Builds display-field metadata for three work-order screens: an insert/update form over the
' WorkOrderMain table, a header over the WorkOrderHeader view, and a static panel over the
' WorkOrderStatic view. Each method creates two instances of its schema. One drives the With
' block, supplying the fields to enumerate and the names to match. The other is stored in
' displaySchema.SourceSchema. For each field, a Select Case on NameInView picks a visibility and a
' read-only mode, and the field is passed to Keys.Fill__SingleField with
' displaySchema.DisplayTable and displayKey. Last, the display table is named after the table or
' view.
Option Strict On
Option Explicit On
Imports NET = Unique.CAIRS.Common.Display.Keys.NetworkEngineering
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CoreBase
Imports Unique.CUtil
Imports UM = Unique.Meta
Imports Unique.CAIRS.APIBase
Imports Unique.Utilities

Namespace Display

    Partial Public Class Keys
        Partial Public Class WorkOrderMain
            Inherits Interfaces.DisplayClassBase


            ''' <summary>
            ''' Rules for the editable work-order form. GUID and any field not listed here are
            ''' hidden and get ForExistingRecords. The listed foreign-key GUIDs, both contact
            ''' fields, the thirty Order_Trouble_Misc fields, TCOGuid and CustomerCodeGUID are
            ''' visible and Editable. Because the default is hidden, a column added to the
            ''' WorkOrderMain schema reaches the display table hidden until it gets its own Case
            ''' here.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The instance created by the With block exists only for the block. SourceSchema
                ' receives a separate new instance, so anything set on one during this method is
                ' not seen through the other.
                With New CAIRS.Common.Schema.WorkOrderMain
                    displaySchema.SourceSchema = New CAIRS.Common.Schema.WorkOrderMain()

                    ' Both variables are declared outside the loop, but every branch, Case Else
                    ' included, assigns both. No setting from one field can leak into the next
                    ' field.
                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim [readOnly] As Schema.BaseDisplayCustomization.IsReadonly
                    ' DBFields is enumerated, not ViewFields as in the other two methods, because
                    ' this form is built over the base table; the loop yields the table's own
                    ' columns.
                    For Each field As DBField In .DBFields
                        Select Case field.NameInView

                            ' Each Case label is evaluated at run time by .Fn on the same instance
                            ' whose fields are being enumerated. That keeps the compared name
                            ' consistent with the NameInView values it produces. This form passes
                            ' False as the second argument throughout; the two view methods call
                            ' Fn with the field alone.
                            Case .Fn(Schema.WorkOrderMain.Fields.GUID, False)
                                ' The record key stays hidden on the form. It gets the same
                                ' ForExistingRecords mode as unlisted fields.
                                vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            ' SiteGUID through BuildingGUID are the relation fields the user can
                            ' set on the form. Each is visible and Editable.
                            Case .Fn(Schema.WorkOrderMain.Fields.SiteGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.SwitchGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.WorkOrderCategoryGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.OrganizationGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.SubscriberGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.AccountGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.BuildingGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            ' Contact name and phone follow the same visible, editable rule as the
                            ' relation fields above.
                            Case .Fn(Schema.WorkOrderMain.Fields.Contact_Name, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Contact_Phone, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            ' Order_Trouble_Misc_1 through Order_Trouble_Misc_30 each have their
                            ' own Case, all with the identical outcome. Select Case takes only the
                            ' first matching label, and each label names a different field.
                            ' Reordering or merging these cases into one comma-separated label
                            ' leaves the result unchanged.
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_1, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_2, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_3, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_4, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_5, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_6, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_7, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_8, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_9, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_10, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_11, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_12, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_13, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_14, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_15, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_16, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_17, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_18, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_19, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_20, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_21, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_22, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_23, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_24, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_25, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_26, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_27, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_28, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_29, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_30, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            ' TCOGuid and CustomerCodeGUID close the list of visible, editable
                            ' fields.
                            Case .Fn(Schema.WorkOrderMain.Fields.TCOGuid, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            Case .Fn(Schema.WorkOrderMain.Fields.CustomerCodeGUID, False)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            ' The fallback for every unlisted column. For example, a field named
                            ' in neither the relation list nor the misc list ends up with
                            ' Visibility.FalseValue and IsReadonly.ForExistingRecords.
                            Case Else
                                vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        End Select
                        ' The table name, not a view name, is passed, so field entries from this
                        ' form carry WorkOrderMain's TableName.
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, [readOnly], .TableName, vis)
                    Next
                    ' The display table is named only after all fields are passed. It then carries
                    ' the same name as the table the fields came from.
                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub

            ''' <summary>
            ''' Rules for the work-order header, built from the WorkOrderHeader view. The defaults
            ''' are the reverse of the edit form: unlisted fields are visible but get
            ''' ForExistingRecords. GUID is hidden. The four relation GUIDs are hidden yet Editable.
            ''' Order_Number is the only field that is both visible and Editable.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_Header(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' As in the edit form, the With instance supplies the field list and names, while
                ' SourceSchema gets its own new instance of the view schema.
                With New CAIRS.Common.Schema.View.WorkOrderHeader
                    displaySchema.SourceSchema = New CAIRS.Common.Schema.View.WorkOrderHeader

                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim [readOnly] As Schema.BaseDisplayCustomization.IsReadonly
                    Dim include As Boolean = True
                    ' ViewFields is enumerated here because the source is a view. The names
                    ' compared below are the view's column names.
                    For Each field As DBField In .ViewFields
                        Select Case field.NameInView
                            Case .Fn(Schema.View.WorkOrderHeader.Fields.GUID)
                                vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            ' A comma-separated Case matches if NameInView equals any of the four
                            ' names. A single branch hides accountGUID, organizationGUID, SiteGUID
                            ' and SubscriberGUID while leaving them Editable.
                            Case .Fn(Schema.View.WorkOrderHeader.Fields.accountGUID), .Fn(Schema.View.WorkOrderHeader.Fields.organizationGUID), .Fn(Schema.View.WorkOrderHeader.Fields.SiteGUID), .Fn(Schema.View.WorkOrderHeader.Fields.SubscriberGUID)
                                vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            ' The order number is shown and editable in the header, unlike in the
                            ' static panel, where it is hidden.
                            Case .Fn(Schema.View.WorkOrderHeader.Fields.Order_Number)
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            ' Every other header column is displayed. Its read-only mode is
                            ' ForExistingRecords.
                            Case Else
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        End Select
                        ' .ViewName is passed where the edit form passes .TableName, so header
                        ' field entries carry the view's name.
                        If include Then Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, [readOnly], .ViewName, vis)
                    Next
                    ' The display table takes the view name, matching the name passed with each
                    ' field above.
                    displaySchema.DisplayTable.TableName = .ViewName
                End With

            End Sub

            ''' <summary>
            ''' Rules for the static work-order panel, built from the WorkOrderStatic view. Every
            ''' field here gets ForExistingRecords; no branch yields Editable. Only visibility
            ''' varies: GUID, SiteGUID and Order_Number are hidden, and all other view columns are
            ''' shown.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_Static(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The With instance provides ViewFields and Fn. A second new instance becomes
                ' SourceSchema.
                With New CAIRS.Common.Schema.View.WorkOrderStatic
                    displaySchema.SourceSchema = New CAIRS.Common.Schema.View.WorkOrderStatic

                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim [readOnly] As Schema.BaseDisplayCustomization.IsReadonly
                    Dim include As Boolean = True
                    For Each field As DBField In .ViewFields
                        Select Case field.NameInView
                            ' GUID and SiteGUID share one branch. Both are hidden, and their
                            ' read-only mode is the same as every other field in this panel.
                            Case .Fn(Schema.View.WorkOrderStatic.Fields.GUID), .Fn(Schema.View.WorkOrderStatic.Fields.SiteGUID)
                                vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                            ' Order_Number is hidden in this panel, although the header shows it.
                            ' A field that is visible in one display can be hidden in another
                            ' built from a different view.
                            Case .Fn(Schema.View.WorkOrderStatic.Fields.Order_Number)
                                vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                            ' Any remaining WorkOrderStatic column is visible. Its read-only mode
                            ' is the same ForExistingRecords used throughout this method.
                            Case Else
                                vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                                [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        End Select
                        ' Each field is passed with the view's name. This is the same call pattern
                        ' as the header method, with WorkOrderStatic as the source.
                        If include Then Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, [readOnly], .ViewName, vis)
                    Next
                    ' Naming the display table after the loop gives it the WorkOrderStatic view
                    ' name, matching the name passed with every field above.
                    displaySchema.DisplayTable.TableName = .ViewName
                End With

            End Sub

        End Class
    End Class

End Namespace
