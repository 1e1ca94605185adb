' Defines the InsertUpdate and List display definitions for Schema.CALTETIXPickupGroup, using the
' same pattern as the device and emergency group files. The InsertUpdate definition passes a map
' that gives SwitchGUID NewReadOnlyForExisting alongside a NewEditable general option, and it
' sorts by GUID. The list fills with ForExistingRecords and sorts by pickup group name. It returns
' True from SkipFillSchema where the InsertUpdate definition returns False.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys
    Partial Public Class CALTETIXPickupGroup
        Inherits DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CALTETIXPickupGroup)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' The map is built fresh on each call, so Fill can run more than once without
            ''' Dictionary.Add meeting an existing SwitchGUID key.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim rlist As New Dictionary(Of String, CustomListFieldOptions)
                rlist.Add(SchemaRef.Fn(Schema.CALTETIXPickupGroup.Fields.SwitchGUID, False), CustomListFieldOptions.NewReadOnlyForExisting())
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), rlist)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXPickupGroup.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CALTETIXPickupGroup)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXPickupGroup.List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by name alone, so two groups with the same name get no tie-breaker
                    ' from this field list.
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXPickupGroup.Fields.CALTETIX_Pickup_Group_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Returns String.Empty instead of a field name. The CALTETIXStation file's
            ''' DisplayListByPickup is the definition that returns CALTETIXPickupGroupGUID.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace
