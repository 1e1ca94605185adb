' Defines the InsertUpdate and List display definitions for Schema.CALTETIXStationAuthorization.
' Both fill through Fill_SkipGuidField with IsReadonly.Editable rather than through
' Fill_CustomList or Fill_SkipGuidDataType, and both return False from SkipFillSchema. The
' InsertUpdate definition sorts by authorization account, while the list sorts by GUID and names
' CALTETIXStationGUID as its parent field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys

    Partial Public Class CALTETIXStationAuthorization
        Inherits DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CALTETIXStationAuthorization)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Unlike the CALTETIX InsertUpdate definitions that use Fill_CustomList, this passes
            ''' no per-field map, and Editable is the only option given.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub


            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' This definition sorts by account, whereas the list below sorts by GUID, so
                    ' the two order the same rows differently.
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStationAuthorization.Fields.CALTETIX_Authorization_Account, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CALTETIXStationAuthorization)

            ''' <summary>
            ''' This list stays editable for saved rows, unlike the CALTETIX lists above, which use
            ''' ForExistingRecords.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXStationAuthorization.List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Ordering by GUID gives a fixed order that does not follow any readable
                    ' field.
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStationAuthorization.Fields.GUID, False)}
                End Get
            End Property

            ''' <summary>
            ''' Returns False here, unlike the CALTETIX lists that use Fill_SkipGuidDataType, which
            ''' all return True.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Authorizations are scoped to their parent station through CALTETIXStationGUID.
                    Return SchemaRef.Fn(Schema.CALTETIXStationAuthorization.Fields.CALTETIXStationGUID, False)
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace
