' Describes four connectivity displays: a list over ConnectivityListView, a main list with ports,
' an insert/update item over the Connectivity view, and a report list over ConnectivityReportView.
' Each Fill works on the DisplaySchemaData passed in and sets field read-only modes and
' visibility. It does this either field by field through Fill__SingleField or in bulk through the
' base Fill_ helpers. The remaining properties give each display its key, sort columns, parent
' GUID field and SkipFillSchema flag. Only the plain list copies that flag onto the schema data,
' once its fields are added.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Display
    Partial Public Class Keys
        Partial Public Class Connectivity
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.View.ConnectivityListView)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Chooses each field's treatment by name and data type, in this order.
                ''' PathUsageGUID gets TrueValue. Any other Guid-typed field is added only if its
                ''' view name is literally "GUID", and then with FalseValue. Every non-Guid field
                ''' gets TrueValue. Every added field gets ForExistingRecords, and any Guid field
                ''' with another name never reaches Fill__SingleField.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                    Me.Fill__SetRequiredValues(displaySchema, displayKey)

                    Dim sourceTblView As String = displaySchema.SourceSchema.TableOrViewName
                    Dim displayTable As System.Data.DataTable = displaySchema.DisplayTable
                    For Each Field As DBField In displaySchema.SourceSchema.DataFields
                        ' This test must come first. If it ran after the Guid branch, a Guid-typed
                        ' PathUsageGUID would be dropped there, since that branch adds only the
                        ' field named "GUID".
                        If Field.NameInView = SchemaRef.Fn(Common.Schema.View.ConnectivityListView.Fields.PathUsageGUID, False) Then
                            Fill__SingleField(displayTable, displayKey, Field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, sourceTblView, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                        ElseIf Field.DataType Is GetType(System.Guid) Then
                            ' The literal "GUID" is compared with the view name directly rather
                            ' than through SchemaRef.Fn.
                            If Field.NameInView = "GUID" Then
                                Fill__SingleField(displayTable, displayKey, Field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, sourceTblView, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                            End If
                        Else
                            Fill__SingleField(displayTable, displayKey, Field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, sourceTblView, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                        End If
                    Next

                    ' Copies True onto the schema data after all fields are handled.
                    displaySchema.SkipFillSchema = Me.SkipFillSchema
                End Sub
                ''' <summary>
                ''' Sort by Terminal_Position, then Path_Position; the report list below ends with
                ''' these same two keys.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                            SchemaRef.Fn(Schema.View.ConnectivityListView.Fields.Terminal_Position, False),
                            SchemaRef.Fn(Schema.View.ConnectivityListView.Fields.Path_Position, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            Partial Public Class DisplayListMainWithPort
                Inherits DisplayItemBase(Of Common.Schema.View.ConnectivityMainWithPort)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListMainWithPort
                    End Get
                End Property

                ''' <summary>
                ''' Collects the names of the two port GUID fields and passes them to
                ''' Fill_CustomList with FalseValue visibility and ForExistingRecords.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim alFields As New List(Of String)
                    alFields.Add(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.PortGUID, False))
                    alFields.Add(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.NetworkDevicePortGUID, False))

                    Me.Fill_CustomList(displaySchema, displayKey, alFields, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub
                ''' <summary>
                ''' Sort keys in location order: Building_Name, then Floor, Room and Jack.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                            SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Building_Name, False),
                            SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Floor, False),
                            SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Room, False),
                            SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Jack, False)
                        }
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Common.Schema.View.Connectivity)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Maps three field names to per-field options and hands them to Fill_CustomList
                ''' together with NewEditable. Directory_Building_Name gets NewReadOnlyForExisting,
                ''' CrossNetworkGUID gets NewHiddenReadOnlyForExisting, and DedicatedPortGUID gets
                ''' NewHidden.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim customDic As New System.Collections.Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                    Dim fields As Unique.Utilities.DBFieldCollection = SchemaRef.ViewFields

                    ' Dictionary.Add throws ArgumentException on a repeated key, so each field
                    ' name may appear only once in customDic.
                    customDic.Add(SchemaRef.Fn(View.Connectivity.Fields.Directory_Building_Name, False), DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                    customDic.Add(SchemaRef.Fn(View.Connectivity.Fields.CrossNetworkGUID, False), DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    customDic.Add(SchemaRef.Fn(View.Connectivity.Fields.DedicatedPortGUID, False), DisplayItemBase.CustomListFieldOptions.NewHidden)

                    Me.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, customDic)
                End Sub
                ''' <summary>
                ''' Returns the record's own GUID field as the parent field, which is also the only
                ''' sort key below.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(View.Connectivity.Fields.GUID, False)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                            SchemaRef.Fn(View.Connectivity.Fields.GUID, False)
                        }
                    End Get
                End Property
                ''' <summary>
                ''' False: Fill here does not copy the flag onto displaySchema, unlike the
                ''' ConnectivityListView list.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

        Partial Public Class ConnectivityReport
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.View.ConnectivityReportView)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                ''' <summary>
                ''' Hands field setup to Fill_SkipGuidWithoutRelationship with ForExistingRecords;
                ''' which GUID fields are skipped is decided inside that helper.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Me.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                ''' <summary>
                ''' Six sort keys, outermost first: circuit name, segment number, directory number,
                ''' port name, then terminal and path positions.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                            SchemaRef.Fn(Schema.View.ConnectivityReportView.Fields.Circuit_Name, False),
                            SchemaRef.Fn(Schema.View.ConnectivityReportView.Fields.Segment_Number, False),
                            SchemaRef.Fn(Schema.View.ConnectivityReportView.Fields.Directory_Number, False),
                            SchemaRef.Fn(Schema.View.ConnectivityReportView.Fields.Port_Name, False),
                            SchemaRef.Fn(Schema.View.ConnectivityReportView.Fields.Terminal_Position, False),
                            SchemaRef.Fn(Schema.View.ConnectivityReportView.Fields.Path_Position, False)
                        }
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
