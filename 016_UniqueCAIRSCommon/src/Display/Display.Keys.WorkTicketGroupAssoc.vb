' Defines two display descriptors for work-ticket-to-group associations: one over the base schema
' for insert/update editing, and one over the list view. Both take their keys from the enclosing
' base (InsertUpdate, List), sort by group GUID then priority within group, and leave schema
' filling on. Only the list descriptor names a parent field.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Entity

Namespace Display
Partial Public Class Keys

#Region " WorkTicketGroupAssoc "
    Partial Public Class WorkTicketGroupAssoc
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.WorkTicketGroupAssoc)

            Public Sub New()
                MyBase.New()
            End Sub

            Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                ' Unlike the list descriptor, which calls Fill_SkipGuidDataType, this one calls
                ' Fill_SkipGuidField; both mark their fields Editable.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Group GUID comes first, so rows of one group stay together, ordered by
                    ' Priority_In_Group inside it.
                    Return {SchemaRef.Fn(Schema.WorkTicketGroupAssoc.Fields.GroupGUID), SchemaRef.Fn(Schema.WorkTicketGroupAssoc.Fields.Priority_In_Group)}
                End Get
            End Property

            Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False keeps schema filling active, matching the list descriptor.
                    Return False
                End Get
            End Property

        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of View.WorkTicketGroupAssocList)

            Public Sub New()
                MyBase.New()
            End Sub

            Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses the data-type helper rather than the field helper used for insert/update.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' The list is tied to its parent through the group GUID, which is also the
                    ' first sort key.
                    Return SchemaRef.Fn(Schema.WorkTicketGroupAssoc.Fields.GroupGUID)
                End Get
            End Property

            Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.WorkTicketGroupAssoc.Fields.GroupGUID), SchemaRef.Fn(Schema.WorkTicketGroupAssoc.Fields.Priority_In_Group)}
                End Get
            End Property

            Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
End Namespace
