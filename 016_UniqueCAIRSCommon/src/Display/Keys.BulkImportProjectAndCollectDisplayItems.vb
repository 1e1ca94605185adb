' Defines display definitions for several record types and views, each under a Keys class, usually
' as an InsertUpdate key and a List key plus a few special list keys. Each nested class returns a
' fixed DisplayKey, passes the DisplaySchemaData and key it receives to an inherited Fill helper
' along with a read-only mode, and answers OrderByFields, ParentGUIDFieldName and SkipFillSchema
' with constant values. No class keeps state between calls, because every property rebuilds its
' array or string on each read. Where some fields need treatment that differs from the rest, Fill
' builds a dictionary from field name to CustomListFieldOptions and passes it to Fill_CustomList
' along with a general option.
Namespace Display

    Partial Public Class Keys

        Partial Public Class AliFileTransfer : Inherits Interfaces.DisplayClassBase

            Partial Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.AliFileTransfer)

                ''' <summary>
                ''' Reports Interface911GUID as this display's parent GUID field name. Top-level
                ''' lists further down return String.Empty here instead.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(Schema.AliFileTransfer.Fields.Interface911GUID, False)
                    End Get
                End Property

                ''' <summary>
                ''' Hands Fill_CustomList NewEditable as the general option and a dictionary that
                ''' gives the three Last_Push fields NewReadOnlyForExisting. The dictionary is
                ''' rebuilt on every call, so nothing carries over between fills.
                ''' </summary>
                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    ' Dictionary.Add throws ArgumentException on a repeated key, so each field
                    ' name may be listed once. Adding a second entry for any Last_Push field would
                    ' make every call to this Fill fail.
                    Dim exclude As New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                    exclude.Add(SchemaRef.Fn(Schema.AliFileTransfer.Fields.Last_Push_Date_Time, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Schema.AliFileTransfer.Fields.Last_Push_Record_Count, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Schema.AliFileTransfer.Fields.Last_Push_Status, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)

                    ' The general option differs from DisplayListLogs below, which passes
                    ' NewReadOnlyForExisting to the same helper. Changing it here changes the
                    ' option given to every field outside the dictionary.
                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable, exclude)

                End Sub

                ''' <summary>
                ''' Passes True as the second argument to SchemaRef.Fn, where every other call in
                ''' this file passes False or omits it. The array holds a single sort field.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.AliFileTransfer.Fields.Last_Push_Date_Time, True)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Shows AliFileTransferLog rows under the ListLogs key, linked through
            ''' AliFileTransferGUID and sorted by Date_Time descending. SkipFillSchema is True for
            ''' this class and False for DisplayInsertUpdate above.
            ''' </summary>
            Public Class DisplayListLogs : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.AliFileTransferLog)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListLogs
                    End Get
                End Property

                ''' <summary>
                ''' Marks Guid as NewExcluded and Messages as NewHidden. Date_Time and Log_Type get
                ''' NewReadOnlyForExisting, which equals the general option passed below, so those
                ''' two entries repeat that option explicitly for those fields.
                ''' </summary>
                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    Dim exclude As New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                    ' Each key comes from SchemaRef.Fn with False, matching how
                    ' ParentGUIDFieldName and OrderByFields name their fields in this class.
                    exclude.Add(SchemaRef.Fn(Schema.AliFileTransferLog.Fields.Guid, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewExcluded)
                    exclude.Add(SchemaRef.Fn(Schema.AliFileTransferLog.Fields.Messages, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHidden)
                    exclude.Add(SchemaRef.Fn(Schema.AliFileTransferLog.Fields.Date_Time, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Schema.AliFileTransferLog.Fields.Log_Type, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)

                    ' NewReadOnlyForExisting is the general option here, in contrast with
                    ' NewEditable for the transfer record itself.
                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, exclude)

                End Sub

                ''' <summary>
                ''' Names AliFileTransferGUID as the parent field, so this log list is keyed to an
                ''' AliFileTransfer GUID rather than standing alone with an empty parent name.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(Schema.AliFileTransferLog.Fields.AliFileTransferGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Concatenates " DESC" onto the field name, so the single sort entry is
                        ' descending. When used as a sort expression, a row with a larger
                        ' Date_Time value comes before a row with a smaller one, and the newest
                        ' log entry appears first. Removing the suffix reverses the order.
                        Return {SchemaRef.Fn(Schema.AliFileTransferLog.Fields.Date_Time, False) & " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' True here, as in the other list classes in this file that build their
                        ' fields through a custom exclusion dictionary or a view.
                        Return True
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class AvayaPhone : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Fills AvayaPhone fields through Fill_SkipGuidField with Editable, where the list
            ''' class below uses ForExistingRecords with the same helper. That read-only mode is the
            ''' only difference between the two Fill bodies.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.AvayaPhone)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overloads Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by Primary_Extension, the same single field the list key uses, so
                        ' both keys order rows alike.
                        Return {SchemaRef.Fn(Schema.AvayaPhone.Fields.Primary_Extension, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' Lists AvayaPhone records under the List key. It reports no parent field, so these
            ''' rows are not filtered by a parent GUID name.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.AvayaPhone)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    ' ForExistingRecords is passed here and Editable for the insert/update key.
                    ' The helper and the arguments are otherwise the same.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty string marks that no parent GUID field applies. The same value
                        ' appears for the other top-level lists in this file.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.AvayaPhone.Fields.Primary_Extension, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class AvayaRegistration : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Both AvayaRegistration keys pass ForExistingRecords to Fill_SkipGuidField, unlike
            ''' AvayaPhone, whose two keys use different modes.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.AvayaRegistration)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by IP_Address, matching the list key below.
                        Return {SchemaRef.Fn(Schema.AvayaRegistration.Fields.IP_Address, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Lists AvayaRegistration rows. It names AvayaPhoneGuid as the parent field, so its
            ''' parent value is an AvayaPhone GUID, and it uses the same IP_Address ordering as the
            ''' insert/update key.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.AvayaRegistration)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns AvayaPhoneGuid. AvayaPhone.DisplayList returns String.Empty for
                        ' the same property.
                        Return SchemaRef.Fn(Schema.AvayaRegistration.Fields.AvayaPhoneGuid, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.AvayaRegistration.Fields.IP_Address, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class DisplayBasicMenuView : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Builds a list over the PrimaryNumberOnSet view under the ListSetDevice key. The
            ''' general option is NewExcluded, so only the four fields named in the dictionary
            ''' receive options of their own.
            ''' </summary>
            Public Class DisplaySetDevice : Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListSetDevice
                    End Get
                End Property

                ''' <summary>
                ''' GUID and SwitchGuid get NewHiddenReadOnlyForExisting, while Directory_Number and
                ''' Port_Name get NewReadOnlyForExisting. Any other column of the view is given the
                ''' NewExcluded general option passed below.
                ''' </summary>
                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    ' A duplicate key here throws ArgumentException from Dictionary.Add, so each
                    ' view field may be entered once.
                    Dim exclude As Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions) = New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                    ' These SchemaRef.Fn calls take the field alone with no second argument,
                    ' unlike the False passed in the Cisco list below. Any key built here must
                    ' match the names Fill_CustomList sees for the view.
                    exclude.Add(SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.GUID), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.SwitchGuid), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.Directory_Number), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.Port_Name), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)

                    ' NewExcluded as the general option makes this a whitelist of four fields. A
                    ' new view column will not be shown unless it is added to the dictionary.
                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewExcluded, exclude)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by Directory_Number alone, built with the same one-argument Fn
                        ' form as the dictionary keys.
                        Return {SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.Directory_Number)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' True for both view-based lists in DisplayBasicMenuView.
                        Return True
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Lists rows from the CiscoMenuList view under the ListCiscoPhone key. It follows the
            ''' set-device pattern, but MAC_Address takes the place of Port_Name as a visible
            ''' read-only field.
            ''' </summary>
            Public Class DisplayListCiscoPhone : Inherits Interfaces.DisplayItemBase(Of Schema.View.CiscoMenuList)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListCiscoPhone
                    End Get
                End Property

                ''' <summary>
                ''' GUID and SwitchGUID get NewHiddenReadOnlyForExisting, and Directory_Number and
                ''' MAC_Address get NewReadOnlyForExisting. All other view columns get the
                ''' NewExcluded general option.
                ''' </summary>
                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    Dim exclude As Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions) = New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                    exclude.Add(SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.GUID, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.SwitchGUID, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.Directory_Number, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                    exclude.Add(SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.MAC_Address, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)

                    ' As in DisplaySetDevice, NewExcluded as the general option limits the list to
                    ' the dictionary's four fields.
                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewExcluded, exclude)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Two sort fields: MAC_Address first, then Directory_Number to break ties.
                        ' For example, two rows sharing one MAC_Address are ordered by their
                        ' Directory_Number, and rows with different MAC_Address values ignore
                        ' Directory_Number.
                        Return {SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.MAC_Address, False), SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.Directory_Number, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class BulkChangeProject : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Inherits from BulkChangeProject.DisplayList rather than from DisplayItemBase
            ''' directly. It takes OrderByFields and SkipFillSchema from that class and overrides
            ''' only the key, Fill and GetExcludableFieldList.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Keys.BulkChangeProject.DisplayList
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                ''' <summary>
                ''' Runs the inherited list fill first, then adds the Properties field on its own.
                ''' The single-field entry is therefore applied on top of what
                ''' Fill_SkipGuidFieldAndExcludeList has already produced for this key.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    MyBase.Fill(displaySchema, displayKey)

                    ' Adds Properties to displaySchema.DisplayTable under this key as Editable
                    ' with Visibility.FalseValue, scoped by SchemaRef.TableName. The field is
                    ' given through SchemaRef.DBFieldItem rather than the Fn name used elsewhere.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.DBFieldItem(Schema.BulkChangeProject.Fields.Properties), Schema.BaseDisplayCustomization.IsReadonly.Editable, SchemaRef.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                End Sub
                ''' <summary>
                ''' Returns the same GetExcludeFields list as DisplayList, so both keys report one
                ''' set of excludable fields.
                ''' </summary>
                Public Overrides Function GetExcludableFieldList() As System.Collections.Generic.List(Of String)
                    Return Keys.BulkChangeProject.GetExcludeFields
                End Function
            End Class


            ''' <summary>
            ''' Lists BulkChangeProject records. Fill passes the shared GetExcludeFields list to the
            ''' fill helper, and the same list is returned from GetExcludableFieldList.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkChangeProject)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Editable is passed along with the exclusion list from
                    ' Keys.BulkChangeProject.GetExcludeFields. Editing that list changes both this
                    ' fill and the insert/update key that calls it through MyBase.
                    Me.Fill_SkipGuidFieldAndExcludeList(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable, Keys.BulkChangeProject.GetExcludeFields)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Builds the sort name through Me.m_schema.Fn instead of SchemaRef.Fn,
                        ' sorting by Name. The insert/update key inherits this ordering.
                        Return {Me.m_schema.Fn(Schema.BulkChangeProject.Fields.Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

                ''' <summary>
                ''' The field list returned here is the same one Fill uses, keeping the fill
                ''' exclusions and the reported excludable fields in step.
                ''' </summary>
                Public Overrides Function GetExcludableFieldList() As System.Collections.Generic.List(Of String)
                    Return Keys.BulkChangeProject.GetExcludeFields
                End Function
            End Class
        End Class

        Partial Public Class BulkImportProject : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Defines the BulkImportProject insert/update key. It passes NewEditable as the
            ''' general option, with Import_Type listed as NewReadOnlyForExisting.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProject)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Only Import_Type appears in the dictionary, so it is the one field given
                ''' NewReadOnlyForExisting. Every other field goes with the NewEditable general
                ''' option.
                ''' </summary>
                Public Overloads Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                    Dim exclude As Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions) = New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)

                    exclude.Add(SchemaRef.Fn(Schema.BulkImportProject.Fields.Import_Type, False), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)

                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable, exclude)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by Import_Project_Identifier, the same field the list key uses.
                        Return {SchemaRef.Fn(Schema.BulkImportProject.Fields.Import_Project_Identifier, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

                ''' <summary>
                ''' Starts from the base class's dictionary and adds two entries marked
                ''' FillOption.Always. Any other entries the base returns are kept unchanged.
                ''' </summary>
                Public Overrides Function GetAutoFillFields() As Generic.Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
                    Dim retval As Generic.Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField) = MyBase.GetAutoFillFields()
                    ' A single AutoFillField instance is shared by both entries, so both keys
                    ' refer to the same object.
                    Dim alwaysFillField As New Interfaces.DisplayItemBase.AutoFillField(Interfaces.DisplayItemBase.AutoFillField.FillOption.Always, False)

                    ' Dictionary.Add throws ArgumentException if the base dictionary already holds
                    ' this key or the next one. Adding either field in the base as well would make
                    ' this method fail.
                    retval.Add(SchemaRef.Fn(Schema.BulkImportProject.Fields.Import_Process_Notes, False), alwaysFillField)
                    retval.Add(SchemaRef.Fn(Schema.BulkImportProject.Fields.Existing_Record_Action, False), alwaysFillField)

                    Return retval
                End Function
            End Class

            ''' <summary>
            ''' Lists BulkImportProject records through Fill_SkipGuidWithoutRelationship with
            ''' ForExistingRecords. No other class in this file calls that helper.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProject)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty parent name marks these as top-level rows, unlike
                        ' DisplaySelectForWorkOrder below.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BulkImportProject.Fields.Import_Project_Identifier, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Provides a SelectForWorkOrder key over BulkImportProject. It fills through
            ''' Fill_SkipGuidDataType as Editable and sets SkipFillSchema to True.
            ''' </summary>
            Public Class DisplaySelectForWorkOrder : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProject)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return SelectForWorkOrder
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns the project's own GUID field as the parent field name, rather
                        ' than a foreign GUID or String.Empty as in the other keys.
                        Return SchemaRef.Fn(Schema.BulkImportProject.Fields.GUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by GUID, the same field returned as ParentGUIDFieldName.
                        Return {SchemaRef.Fn(Schema.BulkImportProject.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

        End Class


        Partial Public Class BulkImportFile : Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Fills BulkImportFile through Fill_SkipGuidDataType with ForExistingRecords. The list
            ''' key below uses Editable with the same helper.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportFile)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by Import_Project_File_Name, as the list key does.
                        Return {SchemaRef.Fn(Schema.BulkImportFile.Fields.Import_Project_File_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Lists BulkImportFile rows with BulkImportProjectGUID as the parent field, so its
            ''' parent value is a BulkImportProject GUID.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportFile)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Editable is passed here, the reverse of this type's insert/update key.
                    Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(Schema.BulkImportFile.Fields.BulkImportProjectGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BulkImportFile.Fields.Import_Project_File_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class CollectSource : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' CollectSource insert/update key: Fill_SkipGuidField with Editable, sorted by
            ''' Collection_Source_Name.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectSource)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.CollectSource.Fields.Collection_Source_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' The CollectSource list uses Fill_SkipGuidDataType, a different helper from the
            ''' insert/update key's Fill_SkipGuidField, and passes ForExistingRecords.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectSource)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Same sort field as the insert/update key, so both keys order rows by
                        ' Collection_Source_Name.
                        Return {SchemaRef.Fn(Schema.CollectSource.Fields.Collection_Source_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class
        Partial Public Class CollectSourcePreference : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Both CollectSourcePreference keys use Fill_SkipGuidField, with ForExistingRecords
            ''' here and Editable in the list below. CollectSource uses the opposite pairing.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectSourcePreference)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by GUID, the only ordering this type offers in either key.
                        Return {SchemaRef.Fn(Schema.CollectSourcePreference.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' CollectSourcePreference list with an empty parent field name, filled as Editable.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectSourcePreference)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.CollectSourcePreference.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class CollectLocation : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' CollectLocation keys mirror CollectSource: Editable for insert/update,
            ''' ForExistingRecords for the list, both through Fill_SkipGuidField.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectLocation)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by Location_Computer_Name in both keys.
                        Return {SchemaRef.Fn(Schema.CollectLocation.Fields.Location_Computer_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectLocation)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.CollectLocation.Fields.Location_Computer_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class CollectLocationPreference : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' CollectLocationPreference mirrors CollectSourcePreference: ForExistingRecords for
            ''' insert/update, Editable for the list, sorted by GUID.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectLocationPreference)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.CollectLocationPreference.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' The list key returns String.Empty as its parent field and sorts by GUID, as the
            ''' insert/update key does.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.CollectLocationPreference)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.CollectLocationPreference.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class MatchSource : Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' MatchSource keys follow the CollectSource pattern: Editable for insert/update,
            ''' ForExistingRecords for the list, ordered by Match_Source_Name.
            ''' </summary>
            Public Class DisplayInsertUpdate : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.MatchSource)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.MatchSource.Fields.Match_Source_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' The list key reuses Fill_SkipGuidField and reports no parent field.
            ''' </summary>
            Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.MatchSource)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by Match_Source_Name, matching the insert/update key.
                        Return {SchemaRef.Fn(Schema.MatchSource.Fields.Match_Source_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

    End Class

End Namespace
