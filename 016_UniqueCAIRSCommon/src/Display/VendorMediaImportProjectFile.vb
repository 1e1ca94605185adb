' Defines two displays over the VendorMediaImportProjectFile table. Both leave fields editable,
' sort by File_Name and return False for SkipFillSchema. They differ only in their display key and
' in which base helper leaves out GUIDs: by field in DisplayInsertUpdate, by data type in
' DisplayList. Neither class overrides ParentGUIDFieldName.
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys
    Partial Public Class VendorMediaImportProjectFile
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectFile)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode lets existing project file records be changed in the insert/update
                ' display.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Field names in this file are resolved through m_schema.Fn rather than
                    ' SchemaRef.Fn.
                    Return New String() {
                        m_schema.Fn(Schema.VendorMediaImportProjectFile.Fields.File_Name)
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False, so the schema fill runs.
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectFile)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The list also uses Editable mode, so existing rows are not locked here, unlike
                ' most lists in this folder, which use ForExistingRecords.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same single sort key as DisplayInsertUpdate, so both displays show files in
                    ' the same order.
                    Return New String() {
                        m_schema.Fn(Schema.VendorMediaImportProjectFile.Fields.File_Name)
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
