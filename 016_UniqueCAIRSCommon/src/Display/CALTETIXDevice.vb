' Defines two display definitions for Schema.CALTETIXDevice by overriding DisplayItemBase hooks,
' one under the InsertUpdate key and one under Keys.CALTETIXDevice.List. Each returns its key,
' fills the given display schema through an inherited helper and names its sort fields. The
' InsertUpdate definition sets SwitchGUID apart from an editable default, while the list passes a
' single ForExistingRecords setting and names no parent field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys

    Partial Public Class CALTETIXDevice
        Inherits DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CALTETIXDevice)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Builds a one-entry map that gives SwitchGUID the NewReadOnlyForExisting option, and
            ''' hands it to Fill_CustomList together with NewEditable as the general option.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim rlist As New Dictionary(Of String, CustomListFieldOptions)
                ' The key is the name SchemaRef.Fn returns, and Dictionary.Add throws on a
                ' repeated key, so each field can be listed only once.
                rlist.Add(SchemaRef.Fn(Schema.CALTETIXDevice.Fields.SwitchGUID, False), CustomListFieldOptions.NewReadOnlyForExisting())
                MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), rlist)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXDevice.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class


        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CALTETIXDevice)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXDevice.List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Rows sort by MAC address first, and by device name only among rows that
                    ' share a MAC address.
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXDevice.Fields.MAC_Address, False), SchemaRef.Fn(Schema.CALTETIXDevice.Fields.CALTETIX_Device_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property
        End Class

    End Class
End Class
End Namespace
