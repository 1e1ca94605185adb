' Builds display schemas for switch features under three keys. Fill_SwitchFeature sends
' ListDetailed to a routine over the SwitchFeaturesDetailed view. It sends both List and GetExport
' to one routine over the SwitchFeature table, so an export gets the same columns as the list.
' Both routines add every field as Editable; they differ only in visibility. The detailed view
' shows just the feature and manufacturer feature names, while the table routine shows every
' field.
Namespace Display
Partial Public Class Keys
    Public Class SwitchFeature
        Inherits Interfaces.DisplayClassBase


        Friend Const ClassName As String = "SwitchFeature"

        Public Const List As String = "SwitchFeature.List"

        ''' <summary>
        ''' The value begins with the List key's text, but it is a separate key with its own Case
        ''' label.
        ''' </summary>
        Public Const ListDetailed As String = "SwitchFeature.List.Detailed"

        Public Const GetExport As String = "SwitchFeature.GetExport"

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SwitchFeature(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill_SwitchFeature"

#Region "Selects"

        Private Sub Fill_SwitchFeature(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case ListDetailed
                    Fill_SwitchFeature_ListDetailed(displaySchema, displayKey)

                ' GetExport shares the List routine, so any column change to the list also changes
                ' the export.
                Case List, GetExport
                    Fill_SwitchFeature_List(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

#End Region

        Private Sub Fill_SwitchFeature_ListDetailed(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Common.Schema.View.SwitchFeaturesDetailed
            Dim oView = New Common.Schema.View.SwitchFeaturesDetailed
            For Each field As Unique.Utilities.DBField In oView.ViewFields
                ' Only these two name columns are shown. Every other view field, GUIDs included,
                ' is added hidden but still Editable.
                If field.NameInView = oView(Schema.View.SwitchFeaturesDetailed.Fields.Feature_Name) OrElse field.NameInView = oView(Schema.View.SwitchFeaturesDetailed.Fields.Manufacturer_Feature_Name) Then
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                       oView.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Else
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                      oView.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                End If
            Next
            displaySchema.DisplayTable.TableName = oView.ViewName
        End Sub

        Private Sub Fill_SwitchFeature_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchFeature
            Dim oTable = New Schema.SwitchFeature
            ' Walks the table's DBFields rather than a view's ViewFields and has no Guid check, so
            ' key columns are visible too.
            For Each field As Unique.Utilities.DBField In oTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                  Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                  oTable.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Next
            ' Here the display table is named after the physical table, not a view.
            displaySchema.DisplayTable.TableName = oTable.TableName
        End Sub

#End Region
    End Class
End Class
End Namespace
