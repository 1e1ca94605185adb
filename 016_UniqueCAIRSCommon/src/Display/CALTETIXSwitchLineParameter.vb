' Defines the InsertUpdate and List display definitions for Schema.CALTETIXSwitchLineParameter.
' Both fill through Fill_SkipGuidField with IsReadonly.Editable, sort by GUID and return False
' from SkipFillSchema. The setup matches the station line parameter file, except that this list
' returns String.Empty from ParentGUIDFieldName instead of naming a parent GUID field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys

    Partial Public Class CALTETIXSwitchLineParameter
        Inherits DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CALTETIXSwitchLineParameter)


            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses no override map and no ForExistingRecords setting; Editable is the single
                ' option passed.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Only GUID is in the sort array, so rows are not ordered by any readable
                    ' field.
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXSwitchLineParameter.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class


        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CALTETIXSwitchLineParameter)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXSwitchLineParameter.List
                End Get
            End Property

            ''' <summary>
            ''' Identical to the InsertUpdate Fill.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXSwitchLineParameter.Fields.GUID, False)}
                End Get
            End Property

            ''' <summary>
            ''' Returns False, the same as the InsertUpdate definition.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' Returns String.Empty, whereas the station line parameter list names
            ''' CALTETIXStationGUID here.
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
