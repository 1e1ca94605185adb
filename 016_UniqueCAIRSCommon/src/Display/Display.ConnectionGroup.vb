' Defines the connection-group layouts: an editable insert/update item over Schema.ConnectionGroup
' and a list item over the ConnectionGroupList view. The insert/update item fills through
' Fill_SkipGuidField and returns False from SkipFillSchema. The list overrides only its key and
' takes its fill, sort, parent field and skip flag from DisplayItemBase.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Interfaces
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults
Imports System.Collections.Generic
Imports System

Namespace Display

Partial Public Class Keys


    Partial Public Class ConnectionGroup
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.ConnectionGroup)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Two sort keys: rows are grouped by SiteGUID first and ordered by
                    ' Connection_Name within each site. Two groups on the same site therefore sort
                    ' by name, while groups on different sites follow their site GUIDs.
                    Return New String() {SchemaRef.Fn(Schema.ConnectionGroup.Fields.SiteGUID), SchemaRef.Fn(Schema.ConnectionGroup.Fields.Connection_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Only DisplayKey is overridden, so a different column set or sort for this list needs its
        ''' own Fill or OrderByFields override.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of ConnectionGroupList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

        End Class


    End Class


End Class

End Namespace
