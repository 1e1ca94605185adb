' Builds the display schema for switch feature code custom fields under a single List key. The
' dispatcher sets SourceSchema to the SwitchFeatureCodeCustomField table and then calls the list
' routine. That routine adds every table field as Editable, hides Guid-typed fields, shows the
' rest and names the display table after the table.
Imports Unique.CAIRS.Common.Schema


Namespace Display

    Partial Public Class Keys
        Public Class SwitchFeatureCodeCustomField
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "SwitchFeatureCodeCustomField"
            Public Const List As String = "SwitchFeatureCodeCustomField.List"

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
                Fill_SwitchFeatureCodeCustomField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region "Fill_SwitchFeatureCodeCustomField"

#Region "Selects"

            Private Sub Fill_SwitchFeatureCodeCustomField(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Assigned before the key is checked, so an unknown key still replaces
                ' SourceSchema before the exception is thrown.
                displaySchema.SourceSchema = New Schema.SwitchFeatureCodeCustomField
                Select Case displayKey
                    Case List
                        Fill_SwitchFeatureCodeCustomField_List(displaySchema, displayKey)

                    ' Any key other than List, including an InsertUpdate-style key, is rejected
                    ' here.
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

#End Region

            Private Sub Fill_SwitchFeatureCodeCustomField_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim oTable = New Schema.SwitchFeatureCodeCustomField
                For Each field As Unique.Utilities.DBField In oTable.DBFields
                    ' Starts as visible and is switched off only for Guid fields, so a table with
                    ' no Guid columns shows every field.
                    Dim visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    If field.DataType Is GetType(System.Guid) Then
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    End If
                    ' Visibility is the only per-field setting; read-only is Editable for every
                    ' field, hidden ones included.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                      oTable.TableName, visible)
                Next
                displaySchema.DisplayTable.TableName = oTable.TableName
            End Sub

#End Region

        End Class
    End Class

End Namespace
