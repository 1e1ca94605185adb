' Declares the display classes for preventive-maintenance jobs and their association records, plus
' one routine that builds a charge-detail list from a view. Each maintenance class defines a class
' name and one or two display-key strings, and reports that name as both DisplayClassName and
' FriendlyName. A caller passes a key to GetDisplayItemClass: the class's own List key yields a
' new DisplayList, its InsertUpdate key (where one exists) yields a new DisplayInsertUpdate, and
' every other key goes to the base class. Schema building for the maintenance classes is passed
' unchanged to the base FillDisplaySchemaDefault. The charge-detail routine instead builds its
' schema itself, field by field, from the view object it creates.
Namespace Display

    Partial Public Class Keys

        Partial Public Class PortalTCOTotalChargeDetail
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Builds the charge-detail list schema by hand rather than through
            ''' FillDisplaySchemaDefault. It attaches a new view as the source, walks the view's
            ''' fields, picks visibility and read-only mode for each, and leaves out three fields.
            ''' It then names the display table after the view and sets the distinct flag.
            ''' displaySchema.DisplayTable is dereferenced on every path, so it must already exist
            ''' before the call.
            ''' </summary>
            Private Sub Fill_PortalTCORecurringChargeSummary_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' A fresh view object is created on each call, and it supplies the field list, the
                ' Fn name lookups and the ViewName used throughout.
                Dim tcoView As New Schema.View.PortalTCOTotalChargeDetail
                ' The source schema is set to the same view instance whose fields are walked
                ' below, so the schema and the chosen fields describe one view.
                displaySchema.SourceSchema = tcoView

                ' Fields are handed on one at a time, in the order ViewFields yields them.
                For Each sf In tcoView.ViewFields
                    ' Every field kept by this routine gets ForExistingRecords, because nothing in
                    ' the loop changes this value.
                    Dim readOnlyValue As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Dim visibilityValue As Schema.BaseDisplayCustomization.Visibility
                    ' Visibility depends only on data type: a Guid column is marked FalseValue
                    ' (hidden), and any other type, such as a date or a text column, is marked
                    ' TrueValue.
                    If sf.DataType Is GetType(Guid) Then
                        visibilityValue = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Else
                        visibilityValue = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End If

                    ' The field's name in the view is compared with the names tcoView.Fn returns
                    ' for specific members of the view's Fields list.
                    Select Case sf.NameInView
                        ' Visual Basic's Select Case has no fall-through, so this empty Case
                        ' leaves the Select without reaching Case Else. SubscriberGUID is
                        ' therefore left out just like the two bill dates, even though it has no
                        ' Continue For.
                        Case tcoView.Fn(Schema.View.PortalTCOTotalChargeDetail.Fields.SubscriberGUID)
                        ' Continue For moves straight to the next field, so Bill_From_Date never
                        ' reaches Fill__SingleField.
                        Case tcoView.Fn(Schema.View.PortalTCOTotalChargeDetail.Fields.Bill_From_Date)
                            Continue For
                        ' Bill_To_Date is dropped the same way. Deleting either Continue For would
                        ' not bring the field back, because a matched Case never runs Case Else.
                        Case tcoView.Fn(Schema.View.PortalTCOTotalChargeDetail.Fields.Bill_To_Date)
                            Continue For
                        Case Else
                            ' Only unmatched fields arrive here, together with the display table,
                            ' the key, the view name and the two chosen settings. Example: a text
                            ' column arrives as TrueValue with ForExistingRecords. A Guid column
                            ' other than SubscriberGUID also arrives, but as FalseValue, so it is
                            ' passed on hidden rather than skipped.
                            Call Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sf, readOnlyValue, tcoView.ViewName, visibilityValue)
                    End Select
                Next
                ' The table is named after the loop finishes, using the same ViewName string that
                ' was passed with each field.
                displaySchema.DisplayTable.TableName = tcoView.ViewName
                ' The distinct flag is set on every call, whichever fields were kept.
                displaySchema.UseDistinctKeyword = True
            End Sub

        End Class

        Partial Public Class PreventiveMaintenanceJob
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' This name is what DisplayClassName returns, and FriendlyName returns it too through
            ''' DisplayClassName.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJob"
            ''' <summary>
            ''' The key is written as a literal that repeats ClassName and is not built from it, so
            ''' renaming the class means editing all three strings together.
            ''' </summary>
            Public Const List = "PreventiveMaintenanceJob.List"
            ''' <summary>
            ''' GetDisplayItemClass compares incoming keys with this exact string to choose the
            ''' insert/update item.
            ''' </summary>
            Public Const InsertUpdate = "PreventiveMaintenanceJob.InsertUpdate"

            ''' <summary>
            ''' No description text is supplied for this class.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' All schema building is left to the base FillDisplaySchemaDefault, with the same
            ''' arguments, for every key including List and InsertUpdate. Unlike the charge-detail
            ''' routine above, no fields are chosen here.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' The friendly name is the internal name "PreventiveMaintenanceJob", with no separate
            ''' display text.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps a key to a display item. "PreventiveMaintenanceJob.List" gives DisplayList and
            ''' "PreventiveMaintenanceJob.InsertUpdate" gives DisplayInsertUpdate. Any other key,
            ''' for example "PreventiveMaintenanceJob.Other", leaves the Select unmatched and is
            ''' answered by MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJob.List
                        ' A new instance is made on each call, so two requests for the list key
                        ' never receive the same item object.
                        Return New DisplayList
                    Case PreventiveMaintenanceJob.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                ' Reached only when neither constant matched. A Nothing key also ends up here,
                ' because Visual Basic compares it as an empty string and neither constant is
                ' empty.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobType
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Both key constants below begin with this same text, followed by ".List" or
            ''' ".InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobType"
            Public Const List = "PreventiveMaintenanceJobType.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobType.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Job types report "PreventiveMaintenanceJobType" here, and FriendlyName reads this
            ''' property, so both names match.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Passes the same arguments straight to FillDisplaySchemaDefault, so the job-type list
            ''' and edit screens get whatever the base builds by default.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Uses the same two-key dispatch as the job class, but only against this class's own
            ''' strings. A key from another class, such as "PreventiveMaintenanceJob.List", does not
            ''' match here and falls through to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobType.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobType.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobSchedule
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Schedules declare only a List key; no InsertUpdate constant exists for this class.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobSchedule"
            Public Const List = "PreventiveMaintenanceJobSchedule.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Schedule schemas come entirely from the base default builder.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the list key is recognised. A request such as
            ''' "PreventiveMaintenanceJobSchedule.InsertUpdate" matches nothing here and goes to the
            ''' base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobSchedule.List
                        Return New DisplayList
                End Select
                ' Every non-list key ends here, so how this class answers those keys depends on
                ' the base implementation.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobOrderTemplate
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Order templates also have only a List key, so this class never returns
            ''' DisplayInsertUpdate itself.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobOrderTemplate"
            Public Const List = "PreventiveMaintenanceJobOrderTemplate.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Default schema building from the base applies unchanged.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' "PreventiveMaintenanceJobOrderTemplate.List" yields a new DisplayList, and all other
            ''' keys are passed to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobOrderTemplate.List
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobEmail
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' The email class likewise defines just the List key, and its key text repeats this
            ''' name as a literal.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobEmail"
            Public Const List = "PreventiveMaintenanceJobEmail.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' No custom fields here; the base default fills the schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List is the single key handled locally; anything else, including an edit key, is
            ''' resolved by the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobEmail.List
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobProcess
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' The process class is list-only as well; its name doubles as its friendly name.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobProcess"
            Public Const List = "PreventiveMaintenanceJobProcess.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new DisplayList for "PreventiveMaintenanceJobProcess.List" and otherwise
            ''' defers to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobProcess.List
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobRecordLog
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' The record-log class is list-only, with no insert/update key declared.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobRecordLog"
            Public Const List = "PreventiveMaintenanceJobRecordLog.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Any key other than "PreventiveMaintenanceJobRecordLog.List" reaches
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobRecordLog.List
                        Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobCircuitAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Circuit associations have both a list key and an insert/update key, so both item
            ''' types are served locally.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobCircuitAssoc"
            Public Const List = "PreventiveMaintenanceJobCircuitAssoc.List"
            ''' <summary>
            ''' This must match the string callers pass exactly, or the request goes to the base
            ''' instead of DisplayInsertUpdate.
            ''' </summary>
            Public Const InsertUpdate = "PreventiveMaintenanceJobCircuitAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The two local keys map to DisplayList and DisplayInsertUpdate; a key from the plain
            ''' circuits class ("PreventiveMaintenanceJobCircuits.List") is not matched here.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobCircuitAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobCircuitAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobSetDeviceAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Set-device associations carry list and insert/update keys of the form
            ''' "PreventiveMaintenanceJobSetDeviceAssoc.&lt;suffix&gt;".
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobSetDeviceAssoc"
            Public Const List = "PreventiveMaintenanceJobSetDeviceAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobSetDeviceAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The insert/update key returns DisplayInsertUpdate and the list key returns
            ''' DisplayList; any other key falls back to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobSetDeviceAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobSetDeviceAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobCellPhoneAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Cell-phone associations reuse the same name as both DisplayClassName and
            ''' FriendlyName.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobCellPhoneAssoc"
            Public Const List = "PreventiveMaintenanceJobCellPhoneAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobCellPhoneAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Dispatch matches only the two cell-phone-association constants;
            ''' "PreventiveMaintenanceJobCellPhones.List" belongs to a different class below and is
            ''' not handled here.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobCellPhoneAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobCellPhoneAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobAccountAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Account associations declare the usual pair of keys, built textually from this name.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobAccountAssoc"
            Public Const List = "PreventiveMaintenanceJobAccountAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobAccountAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both account-association keys give new item instances on each call; any other key
            ''' goes to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobAccountAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobAccountAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobSubscriberAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Subscriber associations declare a list key and an insert/update key.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobSubscriberAssoc"
            Public Const List = "PreventiveMaintenanceJobSubscriberAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobSubscriberAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' "PreventiveMaintenanceJobSubscriberAssoc.InsertUpdate" yields DisplayInsertUpdate;
            ''' keys with other suffixes are left to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobSubscriberAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobSubscriberAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobAuthCodeAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Auth-code associations follow the same two-key pattern; the schema still comes from
            ''' the base default.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobAuthCodeAssoc"
            Public Const List = "PreventiveMaintenanceJobAuthCodeAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobAuthCodeAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the two constants of this class are checked before falling back to
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobAuthCodeAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobAuthCodeAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobGeneralTaskAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' General-task associations report this string as their class name and friendly name.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobGeneralTaskAssoc"
            Public Const List = "PreventiveMaintenanceJobGeneralTaskAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobGeneralTaskAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List and insert/update keys are resolved here; any other key goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobGeneralTaskAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobGeneralTaskAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobLandRadioAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Land-radio associations declare both keys; renaming the class means editing all
            ''' three literals.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobLandRadioAssoc"
            Public Const List = "PreventiveMaintenanceJobLandRadioAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobLandRadioAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a fresh DisplayList or DisplayInsertUpdate for the two local keys and defers
            ''' otherwise.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobLandRadioAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobLandRadioAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobAS5300Assoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' This name and its two keys are used as written here; keys elsewhere must match this
            ''' text exactly.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobAS5300Assoc"
            Public Const List = "PreventiveMaintenanceJobAS5300Assoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobAS5300Assoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only this class's two constants are matched; other keys go to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobAS5300Assoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobAS5300Assoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobCiscoAssoc
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' This name and its two keys are used exactly as written here.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobCiscoAssoc"
            Public Const List = "PreventiveMaintenanceJobCiscoAssoc.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobCiscoAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The list key gives DisplayList and the insert/update key gives DisplayInsertUpdate;
            ''' any other key falls back to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobCiscoAssoc.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobCiscoAssoc.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobCircuits
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' The plain circuits class is separate from the circuit-association class above; its
            ''' keys start with "PreventiveMaintenanceJobCircuits".
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobCircuits"
            Public Const List = "PreventiveMaintenanceJobCircuits.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobCircuits.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Because keys are compared as whole strings,
            ''' "PreventiveMaintenanceJobCircuitAssoc.List" is not handled here even though the
            ''' prefixes look alike.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobCircuits.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobCircuits.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobCellPhones
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Cell phones have their own list and insert/update keys, separate from the cell-phone
            ''' association keys.
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobCellPhones"
            Public Const List = "PreventiveMaintenanceJobCellPhones.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobCellPhones.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Dispatch is the same as in the other two-key classes: two local matches, then the
            ''' base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobCellPhones.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobCellPhones.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class PreventiveMaintenanceJobSetDevices
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Set devices are the last two-key class in the namespace, with keys
            ''' "PreventiveMaintenanceJobSetDevices.List" and
            ''' "PreventiveMaintenanceJobSetDevices.InsertUpdate".
            ''' </summary>
            Friend Const ClassName = "PreventiveMaintenanceJobSetDevices"
            Public Const List = "PreventiveMaintenanceJobSetDevices.List"
            Public Const InsertUpdate = "PreventiveMaintenanceJobSetDevices.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Handles the two set-device keys locally. Example:
            ''' "PreventiveMaintenanceJobSetDevices.InsertUpdate" returns a new DisplayInsertUpdate,
            ''' while "PreventiveMaintenanceJobSetDeviceAssoc.List" is unmatched and goes to the
            ''' base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case PreventiveMaintenanceJobSetDevices.List
                        Return New DisplayList
                    Case PreventiveMaintenanceJobSetDevices.InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                ' Only unmatched keys reach this line, so what the class returns for them is
                ' decided by the base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

    End Class
End Namespace
