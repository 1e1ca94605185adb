' Lists equipment and service detail rows from the VendorMediaImportEquipmentServiceDetailSingle
' view, sorted by Equipment_or_Service_Name. The parent field is not fixed. A caller picks which
' view column filters the list by calling SetParentGuidFieldName, and ParentGUIDFieldName returns
' that choice, or an empty string until one is made.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class VendorMediaImportEquipmentServiceDetailSingle
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorMediaImportEquipmentServiceDetailSingle)

            ''' <summary>
            ''' String name for the Display Type
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Skips by GUID data type and keeps the remaining fields read-only for existing
                ' records.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' Stores searchField.ToString, which is the enum member's name, not a name passed
            ''' through SchemaRef.Fn. It must be called before ParentGUIDFieldName is read, and a
            ''' later call replaces the earlier choice.
            ''' </summary>
            Public Sub SetParentGuidFieldName(ByVal searchField As Schema.View.VendorMediaImportEquipmentServiceDetailSingle.Fields)
                Me.OverrideParentGuidFieldName = searchField.ToString
            End Sub

            ''' <summary>
            ''' Starts as String.Empty, so the list has no parent field unless
            ''' SetParentGuidFieldName has been called.
            ''' </summary>
            Private Property OverrideParentGuidFieldName As String = String.Empty
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return OverrideParentGuidFieldName
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {
                      Me.SchemaRef.Fn(Schema.View.VendorMediaImportEquipmentServiceDetailSingle.Fields.Equipment_or_Service_Name)
                      }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, so the schema fill is skipped for this view list.
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
