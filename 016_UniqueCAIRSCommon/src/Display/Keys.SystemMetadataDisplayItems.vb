' Defines how several record types are shown as forms and lists: system metadata and its import
' and history records, billing-account and subscriber notes, access requests, and the 911 and 411
' interface templates. Each outer class groups nested display classes, one per display key, and
' binds each of them to a schema type through DisplayItemBase(Of T). Every nested class overrides
' Fill to load field entries into the DisplaySchemaData it is given. It also overrides
' OrderByFields to give sort field names, and sets SkipFillSchema, with most also setting
' ParentGUIDFieldName. Fill either passes options to a base helper (Fill_CustomList,
' Fill_SkipGuidField, Fill_SkipGuidDataType) or builds the field set itself with
' Fill__SingleField. When it builds the set itself, it assigns SourceSchema before adding fields
' and, in the list displays, names the DisplayTable afterwards.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization
Imports Unique.CAIRS.Common.Schema.Template
Imports Unique.CAIRS.Common.Schema.Template.Defaults.Constants

Namespace Display
    Partial Public Class Keys

#Region "System Metadata"

        ''' <summary>
        ''' Groups three displays: an insert/update form and a list over the SystemMetadataMain
        ''' schema, and a report list bound to the SystemMetadataMenuReportConfiguration view schema
        ''' instead of the table.
        ''' </summary>
        Public Class SystemMetadataMain
            Inherits Interfaces.DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.SystemMetadataMain)
                ''' <summary>
                ''' Builds the form through Fill_CustomList, passing a dictionary of per-field
                ''' options together with the general NewReadOnlyForExisting option; only the two
                ''' JSON fields get their own entry, both set to NewHidden.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Keys are the field names returned by SchemaRef.Fn, so they follow the schema
                    ' definition rather than literal strings; Dictionary.Add throws
                    ' ArgumentException if the same name is added twice, so each field can be
                    ' listed only once.
                    Dim customListFieldOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                    customListFieldOptions.Add(SchemaRef.Fn(Schema.SystemMetadataMain.Fields.JSONStandard), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHidden)
                    customListFieldOptions.Add(SchemaRef.Fn(Schema.SystemMetadataMain.Fields.JSONCustom), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHidden)
                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, customListFieldOptions)
                End Sub

                ''' <summary>
                ''' Two sort fields are returned, category first and key second, so the array order
                ''' sets their precedence; the list display below returns the same pair, keeping
                ''' form and list sorted alike.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {SchemaRef.Fn(Schema.SystemMetadataMain.Fields.MetadataCategory), SchemaRef.Fn(Schema.SystemMetadataMain.Fields.MetadataKey)}
                    End Get
                End Property

                ''' <summary>
                ''' False for both SystemMetadataMain displays and the report list, whereas the
                ''' SystemMetadataFileHistory displays set it to True.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False

            End Class
            ''' <summary>
            ''' List display over the same table as the form above, but filled through
            ''' Fill_SkipGuidField instead of a custom option dictionary, so the JSON fields receive
            ''' no separate option here.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.SystemMetadataMain)
                Public Overrides ReadOnly Property DisplayKey As String = List
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                    ' Passes IsReadonly.ForExistingRecords, the same read-only option the
                    ' import-file displays use.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)

                End Sub

                ''' <summary>
                ''' An empty string means this list declares no parent GUID field;
                ''' SystemMetadataFileHistory.DisplayList is the one display in this file that names
                ''' one.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {SchemaRef.Fn(Schema.SystemMetadataMain.Fields.MetadataCategory), SchemaRef.Fn(Schema.SystemMetadataMain.Fields.MetadataKey)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False

            End Class

            ''' <summary>
            ''' Report list keyed by ListReport and typed on a view schema, so its fields and sort
            ''' names come from the view rather than the SystemMetadataMain table.
            ''' </summary>
            Public Class DisplayListReport
                Inherits Interfaces.DisplayItemBase(Of Schema.View.SystemMetadataMenuReportConfiguration)
                Public Overrides ReadOnly Property DisplayKey As String = ListReport
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                    ' The only Fill_SkipGuidField call in this file that passes
                    ' IsReadonly.Editable instead of ForExistingRecords.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)

                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorts by menu title, then by report title within each menu, using names
                        ' from the view's own field set.
                        Return {SchemaRef.Fn(Schema.View.SystemMetadataMenuReportConfiguration.Fields.Menu_Title), SchemaRef.Fn(Schema.View.SystemMetadataMenuReportConfiguration.Fields.Report_Title)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False

            End Class


        End Class

        ''' <summary>
        ''' Import-file records get a form and a list that are filled the same way and share one
        ''' sort order.
        ''' </summary>
        Public Class SystemMetadataImportFile
            Inherits Interfaces.DisplayClassBase
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.SystemMetadataImportFile)
                Public Overrides ReadOnly Property DisplayKey As String = InsertUpdate

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same helper and read-only option as the list below, so the form and the list
                    ' differ only in display key and parent field.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorts on the import timestamp with no direction suffix, unlike the notes
                        ' views, which append " DESC".
                        Return {SchemaRef.Fn(Schema.SystemMetadataImportFile.Fields.Import_Date_and_Time)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False

            End Class

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.SystemMetadataImportFile)
                Public Overrides ReadOnly Property DisplayKey As String = List
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {SchemaRef.Fn(Schema.SystemMetadataImportFile.Fields.Import_Date_and_Time)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class

        End Class

        ''' <summary>
        ''' Both displays here are typed on the SystemMetadataFileHistory view schema and return
        ''' True for SkipFillSchema.
        ''' </summary>
        Public Class SystemMetadataFileHistory
            Inherits Interfaces.DisplayClassBase
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.View.SystemMetadataFileHistory)
                Public Overrides ReadOnly Property DisplayKey As String = InsertUpdate
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorts on MetadataKey alone; the list below uses the same single field.
                        Return {SchemaRef.Fn(Schema.View.SystemMetadataFileHistory.Fields.MetadataKey)}
                    End Get
                End Property
                ''' <summary>
                ''' True for both displays of this view, while the SystemMetadataMain and
                ''' import-file displays return False.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = True
            End Class
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.SystemMetadataFileHistory)
                Public Overrides ReadOnly Property DisplayKey As String = List
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                ''' <summary>
                ''' The only non-empty ParentGUIDFieldName in this file: it names the view's
                ''' SystemMetadataImportFileGuid field, resolved through SchemaRef.Fn like the sort
                ''' fields.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String = SchemaRef.Fn(Schema.View.SystemMetadataFileHistory.Fields.SystemMetadataImportFileGuid)
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {SchemaRef.Fn(Schema.View.SystemMetadataFileHistory.Fields.MetadataKey)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = True
            End Class

        End Class

        ''' <summary>
        ''' History records get a form and a list that both hide the JSONStandard and JSONCustom
        ''' fields but pass different options for them.
        ''' </summary>
        Public Class SystemMetadataHistory
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.SystemMetadataHistory)
                Public Overrides ReadOnly Property DisplayKey As String = InsertUpdate

                ''' <summary>
                ''' Follows the SystemMetadataMain form pattern: the two JSON fields get NewHidden,
                ''' and NewReadOnlyForExisting goes in as the general option.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' A new dictionary is built on every call, so the option sets of separate Fill
                    ' calls never share state.
                    Dim customListFieldOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)

                    customListFieldOptions.Add(SchemaRef.Fn(Schema.SystemMetadataHistory.Fields.JSONStandard), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHidden)
                    customListFieldOptions.Add(SchemaRef.Fn(Schema.SystemMetadataHistory.Fields.JSONCustom), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHidden)

                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, customListFieldOptions)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {SchemaRef.Fn(Schema.SystemMetadataHistory.Fields.MetadataKey)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.SystemMetadataHistory)
                Public Overrides ReadOnly Property DisplayKey As String = List

                ''' <summary>
                ''' Differs from the form only in the option for the JSON fields:
                ''' NewHiddenReadOnlyForExisting here instead of NewHidden.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim customListFieldOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                    customListFieldOptions.Add(SchemaRef.Fn(Schema.SystemMetadataHistory.Fields.JSONStandard), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    customListFieldOptions.Add(SchemaRef.Fn(Schema.SystemMetadataHistory.Fields.JSONCustom), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting)

                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, customListFieldOptions)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Same single MetadataKey sort as the form, so switching between form and
                        ' list keeps the order.
                        Return {SchemaRef.Fn(Schema.SystemMetadataHistory.Fields.MetadataKey)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class


        End Class
#End Region

#Region "Billing Account"
        ''' <summary>
        ''' A single list display over the BillingAccountNotesView schema.
        ''' </summary>
        Public Class BillingAccountNotesView
            Inherits Interfaces.DisplayClassBase
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.BillingAccountNotesView)
                Public Overrides ReadOnly Property DisplayKey As String = List

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim customListFieldOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                    ' One option value is held in a local and reused, so Account_Type and SiteGUID
                    ' are both registered with exactly the same NewHiddenReadOnlyForExisting
                    ' setting.
                    Dim hideReadOnly = Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting
                    customListFieldOptions.Add(SchemaRef.Fn(Schema.View.BillingAccountNotesView.Fields.Account_Type), hideReadOnly)
                    customListFieldOptions.Add(SchemaRef.Fn(Schema.View.BillingAccountNotesView.Fields.SiteGUID), hideReadOnly)
                    ' The general option NewReadOnlyForExisting is passed alongside the
                    ' dictionary, just as in the system metadata displays.
                    Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, customListFieldOptions)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The direction is appended to the field name, so if Fn returns "X" the
                        ' entry is "X DESC"; the newest note creation date sorts first where this
                        ' string is used as a sort clause.
                        Return {SchemaRef.Fn(Schema.View.BillingAccountNotesView.Fields.Note_Creation_Date) + " DESC"}
                    End Get
                End Property

                ''' <summary>
                ''' True, as for the other view-based notes and access-request lists.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean = True
            End Class

        End Class

#End Region

#Region "Subscriber Information"
        ''' <summary>
        ''' A single list display over the SubscriberNotesView schema, sorted like the billing
        ''' notes.
        ''' </summary>
        Public Class SubscriberNotesView
            Inherits Interfaces.DisplayClassBase
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.SubscriberNotesView)
                Public Overrides ReadOnly Property DisplayKey As String = List

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Calls Fill_SkipGuidDataType rather than the Fill_SkipGuidField used by most
                    ' displays here, with the ForExistingRecords read-only option.
                    Fill_SkipGuidDataType(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Appends " DESC" to Note_Creation_Date the same way as the billing notes
                        ' list, so both notes lists share a descending date order.
                        Return {SchemaRef.Fn(Schema.View.SubscriberNotesView.Fields.Note_Creation_Date) + " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = True
            End Class

        End Class

#End Region

#Region "Work Orders"
        ''' <summary>
        ''' A single list display over the SpAccessRequest view schema.
        ''' </summary>
        Public Class SpAccessRequest
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.SpAccessRequest)

                Public Overrides ReadOnly Property DisplayKey As String = List
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Entries carry " DESC" after Date_Added, so the latest requests come
                        ' first where the string is used as a sort clause.
                        Return {SchemaRef.Fn(Schema.View.SpAccessRequest.Fields.Date_Added) + " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = True
            End Class

        End Class

#End Region

#Region "Interface"


        ''' <summary>
        ''' Interface911 has three displays: a form and a list over its own table, and a dial-plan
        ''' loader typed on the NumberPlanBySiteAndSwitch view.
        ''' </summary>
        Public Class Interface911
            Inherits Interfaces.DisplayClassBase
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.Interface911)

                Public Overrides ReadOnly Property DisplayKey As String = InsertUpdate

                ''' <summary>
                ''' Passes an empty show list with Visibility.FalseValue, and a hide list holding
                ''' Last_Date_Time and Extract_Date with IsReadonly.Editable and a final False
                ''' argument; those two fields are the only ones named.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim fieldNamesToShow As New List(Of String)
                    Dim fieldNamesToHide As New List(Of String)
                    fieldNamesToHide.Add(SchemaRef.Fn(Schema.Interface911.Fields.Last_Date_Time))
                    fieldNamesToHide.Add(SchemaRef.Fn(Schema.Interface911.Fields.Extract_Date))
                    Fill_CustomList(displaySchema, displayKey, fieldNamesToShow, Visibility.FalseValue, fieldNamesToHide, IsReadonly.Editable, False)
                End Sub

                ''' <summary>
                ''' Sorts by Template_Name through m_schema.Fn, as the list display below also does.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {m_schema.Fn(Schema.Interface911.Fields.Template_Name)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.Interface911)

                Public Overrides ReadOnly Property DisplayKey As String = List

                ''' <summary>
                ''' Builds the list one field at a time: it points SourceSchema at SchemaRef first,
                ''' then adds a hidden GUID followed by four visible fields, and names the
                ''' DisplayTable last.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    displaySchema.SourceSchema = SchemaRef
                    Dim fields As Unique.Utilities.DBFieldCollection = SchemaRef.DBFields
                    ' GUID is added with Visibility.FalseValue, unlike the four fields after it,
                    ' and every entry is read-only for existing records.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface911.Fields.GUID), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.FalseValue)

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface911.Fields.Template_Name), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface911.Fields.Format_911), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface911.Fields.Last_Date_Time), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface911.Fields.Run_On_Schedule), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    ' The DisplayTable is named after all fields are added, using the same
                    ' SchemaRef.TableName value that was passed with each field.
                    displaySchema.DisplayTable.TableName = SchemaRef.TableName
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {m_schema.Fn(Schema.Interface911.Fields.Template_Name)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class
            ''' <summary>
            ''' Keyed by LoadDialPlan; its fields come from number-plan schemas, not from the
            ''' Interface911 table.
            ''' </summary>
            Public Class DisplayLoadDialPlan
                Inherits Interfaces.DisplayItemBase(Of Schema.View.NumberPlanBySiteAndSwitch)

                Public Overrides ReadOnly Property DisplayKey As String = LoadDialPlan

                ''' <summary>
                ''' Creates fresh schema instances on every call; the view becomes the SourceSchema,
                ''' while field definitions are taken from NumberPlanSiteAssociation and
                ''' NumberPlanMain and tagged with the view name.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim viewSchema As New Schema.View.NumberPlanBySiteAndSwitch
                    Dim nps As New Schema.NumberPlanMain
                    Dim nsa As New Schema.NumberPlanSiteAssociation
                    displaySchema.SourceSchema = viewSchema
                    Dim fields As Unique.Utilities.DBFieldCollection = viewSchema.ViewFields
                    ' SiteGUID and the number plan GUID are added with Visibility.FalseValue; the
                    ' three number plan fields that follow use TrueValue.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, nsa(Schema.NumberPlanSiteAssociation.Fields.SiteGUID), IsReadonly.ForExistingRecords, viewSchema.ViewName, Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, nps(Schema.NumberPlanMain.Fields.GUID), IsReadonly.ForExistingRecords, viewSchema.ViewName, Visibility.FalseValue)

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, nps(Schema.NumberPlanMain.Fields.Number_Plan_Name), IsReadonly.ForExistingRecords, viewSchema.ViewName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, nps(Schema.NumberPlanMain.Fields.Directory_Number_Mask), IsReadonly.ForExistingRecords, viewSchema.ViewName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, nps(Schema.NumberPlanMain.Fields.Interface_911_Prefix), IsReadonly.ForExistingRecords, viewSchema.ViewName, Visibility.TrueValue)
                    ' The table is named from viewSchema.ViewName, the same name passed with each
                    ' field above, rather than from either table schema.
                    displaySchema.DisplayTable.TableName = viewSchema.ViewName
                    ' Copies this class's SkipFillSchema value (True) onto the display schema; it
                    ' is the only Fill in this file that sets that flag explicitly.
                    displaySchema.SkipFillSchema = SkipFillSchema
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorts by Number_Plan_Name, a NumberPlanMain field, resolved through
                        ' m_schema.Fn.
                        Return {m_schema.Fn(Schema.NumberPlanMain.Fields.Number_Plan_Name)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = True

            End Class
        End Class
        ''' <summary>
        ''' Interface411 mirrors Interface911 with a form and a list, but has no dial-plan display.
        ''' </summary>
        Public Class Interface411
            Inherits Interfaces.DisplayClassBase
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.Interface411)

                Public Overrides ReadOnly Property DisplayKey As String = InsertUpdate

                ''' <summary>
                ''' Both name lists stay empty, so unlike the Interface911 form, no field is named
                ''' to be shown or hidden; only the Visibility, IsReadonly and False arguments reach
                ''' Fill_CustomList.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim fieldNamesToShow As New List(Of String)
                    Dim fieldNamesToHide As New List(Of String)

                    Fill_CustomList(displaySchema, displayKey, fieldNamesToShow, Visibility.FalseValue, fieldNamesToHide, IsReadonly.Editable, False)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {m_schema.Fn(Schema.Interface411.Fields.Template_Name)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.Interface411)

                Public Overrides ReadOnly Property DisplayKey As String = List

                ''' <summary>
                ''' Same single-field pattern as the Interface911 list: SourceSchema first, then a
                ''' hidden GUID and five visible fields, with the table named last.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    displaySchema.SourceSchema = SchemaRef
                    Dim fields As Unique.Utilities.DBFieldCollection = SchemaRef.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411.Fields.GUID), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.FalseValue)

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411.Fields.Template_Name), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411.Fields.Format_411), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411.Fields.Show_Header), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411.Fields.Use_Phone_Book), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411.Fields.Run_On_Schedule), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.TrueValue)
                    ' Named after all six fields are added, using SchemaRef.TableName as each
                    ' field call did.
                    displaySchema.DisplayTable.TableName = SchemaRef.TableName
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String = String.Empty

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {m_schema.Fn(Schema.Interface411.Fields.Template_Name)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class
        End Class
        ''' <summary>
        ''' Column mappings for the 411 interface: a single-field form and a list keyed by List.
        ''' </summary>
        Public Class Interface411ColumnMapping
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.Interface411_ColumnMapping)

                Public Overrides ReadOnly Property DisplayKey As String = InsertUpdate


                ''' <summary>
                ''' Sets SourceSchema, then adds five fields; GUID and Interface411GUID are hidden
                ''' and read-only for existing records, while Sort_Index, Table_Name and Field_Name
                ''' are visible and Editable. This is the only single-field Fill in this file with
                ''' editable fields.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    displaySchema.SourceSchema = SchemaRef
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411_ColumnMapping.Fields.GUID), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411_ColumnMapping.Fields.Interface411GUID), IsReadonly.ForExistingRecords, SchemaRef.TableName, Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411_ColumnMapping.Fields.Sort_Index), IsReadonly.Editable, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411_ColumnMapping.Fields.Table_Name), IsReadonly.Editable, SchemaRef.TableName, Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.Interface411_ColumnMapping.Fields.Field_Name), IsReadonly.Editable, SchemaRef.TableName, Visibility.TrueValue)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorts by Sort_Index, the same field the form exposes for editing.
                        Return {m_schema.Fn(Schema.Interface411_ColumnMapping.Fields.Sort_Index)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean = False
            End Class


            Partial Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.Interface411_ColumnMapping)

                ''' <summary>
                ''' This class body declares only the List display key.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey As String = List

            End Class

        End Class

#End Region
    End Class
End Namespace
