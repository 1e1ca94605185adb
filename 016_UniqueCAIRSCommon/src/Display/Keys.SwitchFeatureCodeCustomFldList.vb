' Builds the display schema for the switch feature code custom field list under a single List key.
' It follows the same shape as the custom field display: SourceSchema is set to the
' SwitchFeatureCodeCustomFieldList schema, every field is added as Editable, Guid-typed fields are
' hidden and the rest are shown. The list routine also sets SkipFillSchema on the display schema,
' which the custom field routine does not do.
Imports Unique.CAIRS.Common.Schema


Namespace Display

    Partial Public Class Keys
        Public Class SwitchFeatureCodeCustomFldList
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The class name and key use the shortened "Fld" spelling, while the schema type is
            ''' spelled SwitchFeatureCodeCustomFieldList; callers must pass the key text exactly as
            ''' written here.
            ''' </summary>
            Friend Const ClassName As String = "SwitchFeatureCodeCustomFldList"
            Public Const List As String = "SwitchFeatureCodeCustomFldList.List"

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
                Fill_SwitchFeatureCodeCustomFldList(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region "Fill_SwitchFeatureCodeCustomFldList"

#Region "Selects"

            Private Sub Fill_SwitchFeatureCodeCustomFldList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Set before the key check, so it is replaced even when the key is rejected.
                displaySchema.SourceSchema = New Schema.SwitchFeatureCodeCustomFieldList
                Select Case displayKey
                    Case List
                        Fill_SwitchFeatureCodeCustomFldList_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

#End Region

            Private Sub Fill_SwitchFeatureCodeCustomFldList_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim oTable = New Schema.SwitchFeatureCodeCustomFieldList
                For Each field As Unique.Utilities.DBField In oTable.DBFields
                    ' Starts as visible and is switched off only for Guid-typed fields.
                    Dim visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    If field.DataType Is GetType(System.Guid) Then
                        visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    End If
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                      oTable.TableName, visible)
                Next
                displaySchema.DisplayTable.TableName = oTable.TableName
                ' Set last, and only on the List path, because every other key throws before
                ' reaching this routine.
                displaySchema.SkipFillSchema = True 'Most of these fields are not real physical fields.. they just represent a custom field in another table
            End Sub

#End Region

        End Class
    End Class

End Namespace
