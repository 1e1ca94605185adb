' Holds two read-only-for-existing list displays over phone views: one over
' Schema.View.CiscoConnectivityView and one over Schema.View.CiscoEquipmentServicesView. Both call
' Fill_SkipGuidDataType with IsReadonly.ForExistingRecords and return no parent field. Both return
' True for SkipFillSchema. Both order on two fields, MAC_Address first and Directory_Number
' second.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoPhone
        Inherits Interfaces.DisplayClassBase


#Region "Connectivity"
        Partial Public Class DisplayConnectivityList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CiscoConnectivityView)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Calls Fill_SkipGuidDataType, not the Fill_SkipGuidField helper that most
                ' displays in this namespace use.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty string means no parent link field is named for this list.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The array holds two names in a fixed order: MAC_Address at index 0 and
                    ' Directory_Number at index 1. Swapping them changes the array handed to the
                    ' base class.
                    Return ({SchemaRef.Fn(Of Schema.View.CiscoConnectivityView.Fields)(Function(fld) fld.MAC_Address),
                             SchemaRef.Fn(Of Schema.View.CiscoConnectivityView.Fields)(Function(fld) fld.Directory_Number)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
#End Region

        ''' <summary>
        ''' List over the equipment-services view. Its key is ListEquipmentSerivcesView, not the
        ''' plain List key.
        ''' </summary>
        Public Class DisplayEquipmentServiceList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CiscoEquipmentServicesView)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListEquipmentSerivcesView
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Uses the same two-field order as the connectivity list, but resolved against
                    ' the Fields type of this view.
                    Return ({SchemaRef.Fn(Of Schema.View.CiscoEquipmentServicesView.Fields)(Function(fld) fld.MAC_Address),
                             SchemaRef.Fn(Of Schema.View.CiscoEquipmentServicesView.Fields)(Function(fld) fld.Directory_Number)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, like the connectivity list in this class.
                    Return True
                End Get
            End Property
        End Class

    End Class
End Class
End Namespace
