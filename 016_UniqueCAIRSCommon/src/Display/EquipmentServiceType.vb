' Defines the edit-form and list displays for the EquipmentServiceType table. The edit form fills
' through Fill_CustomList with a one-entry map that hides Is_Service_Type. Other fields get the
' TrueValue and Editable defaults. It sorts by Equipment_Or_Service_Type. DisplayList here
' declares only its constructor and the List key.
Namespace Display

    Partial Class Keys

        Public Class EquipmentServiceType
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.EquipmentServiceType)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim customList As New Generic.Dictionary(Of String, CustomListFieldOptions)
                    ' Is_Service_Type is the only field in the map. It gets the hidden,
                    ' read-only-for-existing options, so on the edit form it is treated apart from
                    ' the editable fields.
                    customList.Add(SchemaRef.Fn(Schema.EquipmentServiceType.Fields.Is_Service_Type, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting())
                    ' Passes TrueValue, Editable and True beside the map, the reverse of
                    ' ActiveCalls, which defaults to FalseValue and ForExistingRecords and lists
                    ' the columns to show.
                    Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, customList)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on Equipment_Or_Service_Type alone.
                        Return New String() {SchemaRef.Fn(Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Partial Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.EquipmentServiceType)

                ''' <summary>
                ''' This part of the partial DisplayList declares only the constructor and
                ''' DisplayKey.
                ''' </summary>
                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' Returns the List key, matching the other list displays.
                        Return List
                    End Get
                End Property

            End Class

        End Class

    End Class

End Namespace
