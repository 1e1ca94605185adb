' Sets up two displays over call-record views. DisplayListSP builds one column map over the
' CallRecordList view, with eighteen call columns shown and five GUID columns hidden, and passes
' it to Fill_CustomList. It then limits the display by organization, site and account through
' three of those hidden GUID columns, and sorts by Call_Date then Extension. DisplayLastCall
' returns the ListLastCall key, fills the CallRecordLastCall view from an empty map and sorts by
' Directory_Number. Both return False for SkipFillSchema.
Namespace Display

    Partial Class Keys
        Partial Public Class ActiveCalls
            Inherits Interfaces.DisplayClassBase

            Partial Public Class DisplayListSP
                Inherits Interfaces.DisplayItemBase(Of Schema.View.CallRecordList)

                ''' <summary>
                ''' Every column choice sits in one dictionary keyed by the SchemaRef.Fn name with
                ''' False, and the dictionary goes to Fill_CustomList in a single call.
                ''' Dictionary.Add throws ArgumentException on a repeated key, so listing a field
                ''' twice makes Fill fail at run time; the second entry does not replace the first.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                    Dim CustomList As New Generic.Dictionary(Of String, CustomListFieldOptions)

                    ' One options object is shared by all eighteen visible entries. ListColHide
                    ' differs from it only in visibility: both use the ForExistingRecords
                    ' read-only rule and the True flag.
                    Dim ListColShow As New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True)

                    Dim ListColHide As New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True)

                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Extension, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Called_Number, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Call_Type, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.City, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.State, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Country, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Call_Date, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Call_Time, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Duration, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Minutes, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Cost, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Foreign_Currency, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Type_of_Service, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Account_Number, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Organization, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Org_Code, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Site, False), ListColShow)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.Auth_Code, False), ListColShow)

                    ' These five GUID columns stay in the map but are hidden. OrgGUID, SiteGUID
                    ' and BACGUID among them are the same fields that the SetLimitByOrg,
                    ' SetLimitBySite and SetLimitByAccount calls below reference.
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.BACGUID, False), ListColHide)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.SiteGUID, False), ListColHide)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.OrgGUID, False), ListColHide)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.SubscriberGUID, False), ListColHide)
                    CustomList.Add(SchemaRef.Fn(Schema.View.CallRecordList.Fields.BilledHistoryGUID, False), ListColHide)

                    ' FalseValue, ForExistingRecords and False go in beside the map. The
                    ' twenty-three mapped fields carry their own options, and any other field of
                    ' the view is left to Fill_CustomList with these arguments.
                    Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, False, CustomList)

                    displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(Schema.View.CallRecordList.Fields.OrgGUID))

                    ' Of the three limit calls, only SetLimitBySite takes two extra flags (False,
                    ' True) beyond the field reference.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.CallRecordList.Fields.SiteGUID), False, True)

                    displaySchema.SetLimitByAccount(SchemaRef.ViewFieldItem(Schema.View.CallRecordList.Fields.BACGUID))

                End Sub

                ''' <summary>
                ''' Returns an empty string rather than a field name, unlike the per-account
                ''' call-record lists, which return an account GUID column.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Rows sort by Call_Date, then by Extension among rows with the same date.
                        ' Both names use the same SchemaRef.Fn form as the dictionary keys above.
                        Return New String() {SchemaRef.Fn(Schema.View.CallRecordList.Fields.Call_Date, False), SchemaRef.Fn(Schema.View.CallRecordList.Fields.Extension, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayLastCall
                Inherits Interfaces.DisplayItemBase(Of Schema.View.CallRecordLastCall)

                Public Sub New()
                End Sub

                ''' <summary>
                ''' Returns ListLastCall instead of the List key the other list displays use, so
                ''' this display is looked up under its own key.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListLastCall
                    End Get
                End Property

                ''' <summary>
                ''' The map stays empty, so no field gets its own entry. All fields go through the
                ''' single NewReadOnlyForExisting options object passed to this Fill_CustomList
                ''' overload.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                    Dim CustomList As New Dictionary(Of String, CustomListFieldOptions)

                    Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting(), CustomList)
                End Sub


                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Rows sort on Directory_Number alone.
                        Return New String() {SchemaRef.Fn(Schema.View.CallRecordLastCall.Fields.Directory_Number, False)}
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
