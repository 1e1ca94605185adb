' Defines two display configurations for SetButtonBFTN records, nested under Keys.SetButtonBFTN:
' one for insert/update and one list view. Each returns its own display key, fills its display
' schema through Fill_SkipGuidField with the fields marked editable, gives no ordering fields and
' does not opt out of schema filling. Only the list view also names a parent GUID field, which
' ties its rows to a parent record.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys
    Partial Public Class SetButtonBFTN
        Inherits Display.Interfaces.DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.SetButtonBFTN)

            ''' <summary>
            ''' The InsertUpdate key separates this configuration from DisplayList, which returns
            ''' List.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Skips the GUID field and leaves the rest editable.
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            ''' <summary>
            ''' An empty array means this display supplies no ordering fields.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {}
                End Get
            End Property
            ''' <summary>
            ''' Returning False means this display does not opt out of schema filling.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
        Partial Public Class DisplayList
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.SetButtonBFTN)

            ''' <summary>
            ''' This list configuration is identified by the List key.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Unlike the other list displays in these files, this list keeps existing rows
                ' editable.
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            ''' <summary>
            ''' The parent link field name is resolved through SchemaRef.Fn, passing False as its
            ''' second argument.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' List rows are linked to their parent button through SetButtonGUID.
                    Return Me.SchemaRef.Fn(Schema.SetButtonBFTN.Fields.SetButtonGUID, False)
                End Get
            End Property

            ''' <summary>
            ''' As with the insert/update display, no ordering fields are given here.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {}
                End Get
            End Property
            ''' <summary>
            ''' Schema filling stays enabled for the list, as for the insert/update display.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
