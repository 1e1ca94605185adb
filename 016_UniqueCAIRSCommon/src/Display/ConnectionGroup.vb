' Configures two connection group list displays: a plain list over the ConnectionGroupList view
' and a building-service list over the BuildingCableService view. Each Fill runs
' Fill__SetRequiredValues first and then walks the source schema's data fields. For each field it
' picks a read-only mode and a visibility, then hands the field to Fill__SingleField, which writes
' into the DisplayTable of the DisplaySchemaData passed in. Only after every field is handled is
' the SkipFillSchema flag copied onto that schema data. The overriding properties supply the sort
' columns, the parent GUID field name and that flag.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Display
    Partial Public Class Keys
        Partial Public Class ConnectionGroup
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.View.ConnectionGroupList)

                ''' <summary>
                ''' Every field gets IsReadonly.ForExistingRecords, so only visibility depends on
                ''' the field. GUID, Connection_Definition and Path_Definition get
                ''' Visibility.FalseValue, and any other field, Connection_Name included, gets
                ''' TrueValue.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                    Me.Fill__SetRequiredValues(displaySchema, displayKey)

                    Dim sourceTblView As String = displaySchema.SourceSchema.TableOrViewName
                    Dim displayTable As System.Data.DataTable = displaySchema.DisplayTable
                    For Each field As DBField In displaySchema.SourceSchema.DataFields
                        ' Both locals are assigned in every branch of the Select, Case Else
                        ' included. That matters because a VB local declared in a loop body
                        ' without an initializer keeps its value between iterations, so a branch
                        ' that skipped one would reuse the previous field's setting.
                        Dim displayWhen As Schema.BaseDisplayCustomization.Visibility
                        Dim fieldReadOnly As Schema.BaseDisplayCustomization.IsReadonly
                        Select Case (field.NameInView)
                            Case (SchemaRef.Fn(Schema.ConnectionGroup.Fields.GUID))
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Case (SchemaRef.Fn(Schema.ConnectionGroup.Fields.Connection_Definition))
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Case (SchemaRef.Fn(Schema.ConnectionGroup.Fields.Path_Definition))
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Case Else
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        End Select

                        ' Called once for every data field, FalseValue ones included, so this loop
                        ' drops no field; the three named fields differ from the rest only by the
                        ' visibility passed here.
                        Fill__SingleField(displayTable, displayKey, field, fieldReadOnly, sourceTblView, displayWhen)
                    Next

                    ' Copies this item's SkipFillSchema value, True, onto the caller's schema data
                    ' after the loop.
                    displaySchema.SkipFillSchema = Me.SkipFillSchema
                End Sub
                ''' <summary>
                ''' Empty string: this list names no parent GUID field, unlike the building-service
                ''' list below.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                ''' <summary>
                ''' Rows sort on Connection_Name alone.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                            SchemaRef.Fn(Common.Schema.ConnectionGroup.Fields.Connection_Name)
                        }
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            Partial Public Class DisplayListByBuildingService
                Inherits DisplayItemBase(Of Common.Schema.View.BuildingCableService)
                ''' <summary>
                ''' Identifies this item by the ListByBuildingService key of the enclosing
                ''' ConnectionGroup class.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListByBuildingService
                    End Get
                End Property

                ''' <summary>
                ''' Same loop as the plain list, but over BuildingCableService view fields.
                ''' TerminalGUID, BuildingGUID, ConnectionGUID and Connection_Name get FalseValue,
                ''' every other field gets TrueValue, and all get ForExistingRecords. For example,
                ''' Building_Name and Terminal_Name fall through to Case Else and so get TrueValue.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                    Me.Fill__SetRequiredValues(displaySchema, displayKey)

                    Dim sourceTblView As String = displaySchema.SourceSchema.TableOrViewName
                    Dim displayTable As System.Data.DataTable = displaySchema.DisplayTable
                    For Each field As DBField In displaySchema.SourceSchema.DataFields
                        Dim displayWhen As Schema.BaseDisplayCustomization.Visibility
                        Dim fieldReadOnly As Schema.BaseDisplayCustomization.IsReadonly
                        Select Case (field.NameInView)
                            Case (SchemaRef.Fn(Schema.View.BuildingCableService.Fields.TerminalGUID))
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Case (SchemaRef.Fn(Schema.View.BuildingCableService.Fields.BuildingGUID))
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Case (SchemaRef.Fn(Schema.View.BuildingCableService.Fields.ConnectionGUID))
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Case (SchemaRef.Fn(Schema.View.BuildingCableService.Fields.Connection_Name))
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Case Else
                                fieldReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        End Select

                        Fill__SingleField(displayTable, displayKey, field, fieldReadOnly, sourceTblView, displayWhen)
                    Next

                    ' Copies True onto the schema data after the fields are added, as the plain
                    ' list does.
                    displaySchema.SkipFillSchema = Me.SkipFillSchema
                End Sub
                ''' <summary>
                ''' The parent field is ConnectionGUID, which Fill marks with FalseValue visibility.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(Schema.View.BuildingCableService.Fields.ConnectionGUID)
                    End Get
                End Property
                ''' <summary>
                ''' Building_Name is the first sort key and Terminal_Name the second, so terminals
                ''' are ordered within each building; both fields get TrueValue in Fill.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                           SchemaRef.Fn(Schema.View.BuildingCableService.Fields.Building_Name),
                           SchemaRef.Fn(Schema.View.BuildingCableService.Fields.Terminal_Name)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

        End Class
    End Class
End Namespace
