' Defines three read-only-for-existing-records list screens over portal inventory views: cell
' phones, DSN phones and circuits. There is no insert/update type in this class, and each list
' returns its own key instead of the shared List key. All three types fill the schema through the
' inherited Fill_SkipGuidDataType helper with ForExistingRecords, name no parent GUID field and
' leave SkipFillSchema False. Their sort fields are written as string literals rather than taken
' from the schema's Fields constants. Renaming a view column will therefore not break the build,
' and each literal has to be updated by hand.
Namespace Display
Partial Public Class Keys

#Region " Portal Inventory Searches "

    Partial Public Class SubscriberPortalViews
        Inherits Interfaces.DisplayClassBase


        ' List
        Public Class DisplayListPortalCell
            Inherits Interfaces.DisplayItemBase(Of Schema.View.PortalInventoryCellPhone)

            ' Assign Display Key
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    ' ListPortalCell, ListPortalDSNPhone and ListPortalCircuit give the three list
                    ' types in this class distinct keys where other classes use List.
                    Return ListPortalCell
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                             ByVal displayKey As String)

                ' Fill_SkipGuidDataType is the helper used by all three portal lists.
                ' ForExistingRecords is the mode passed, rather than Editable.
                Fill_SkipGuidDataType(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A literal column name. It must match the view's column text exactly, because
                    ' no schema constant ties it to PortalInventoryCellPhone.
                    Return New String() {"Telephone_Number"}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class


        ' List
        Public Class DisplayListPortalDSNPhone
            Inherits Interfaces.DisplayItemBase(Of Schema.View.PortalInventoryDSNPhones)

            ' Assign Display Key
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListPortalDSNPhone
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                             ByVal displayKey As String)

                Fill_SkipGuidDataType(displaySchema,
                                 displayKey,
                                 Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' The same literal as the cell phone list, so both phone views must expose a
                    ' column spelled Telephone_Number.
                    Return New String() {"Telephone_Number"}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class


        ' List
        Public Class DisplayListPortalCircuit
            Inherits Interfaces.DisplayItemBase(Of Schema.View.PortalInventoryCircuitList)

            ' Assign Display Key
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListPortalCircuit
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                             ByVal displayKey As String)

                Fill_SkipGuidDataType(displaySchema,
                                     displayKey,
                                     Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A literal again. Circuit_Name must exist in PortalInventoryCircuitList, and
                    ' nothing at compile time checks it.
                    Return New String() {"Circuit_Name"}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
End Namespace
