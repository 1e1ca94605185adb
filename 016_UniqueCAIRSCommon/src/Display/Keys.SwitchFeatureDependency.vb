' Builds the display schema for switch feature dependencies. The dispatcher sets SourceSchema to
' the SwitchFeatureDependency table and sends both List and InsertUpdate to one routine, so both
' keys share the same columns. That routine adds every table field as Editable but makes only the
' required code GUID field visible, hiding all the others.
Imports Unique.CAIRS.Common.Schema


Namespace Display

    Partial Public Class Keys
        Public Class SwitchFeatureDependency
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "SwitchFeatureDependency"
            Public Const List As String = "SwitchFeatureDependency.List"
            Public Const InsertUpdate As String = "SwitchFeatureDependency.InsertUpdate"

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
                Fill_SwitchFeatureDependency(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region "Fill_SwitchFeatureDependency"

#Region "Selects"

            Private Sub Fill_SwitchFeatureDependency(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Assigned before dispatch, so SourceSchema changes even when the key is unknown
                ' and the call throws.
                displaySchema.SourceSchema = New Schema.SwitchFeatureDependency
                Select Case displayKey
                    Case List, InsertUpdate
                        Fill_SwitchFeatureDependency_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

#End Region

            Private Sub Fill_SwitchFeatureDependency_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The line continuation only splits the declaration; oTable is inferred as
                ' SwitchFeatureDependency.
                Dim _
                   oTable = New Schema.SwitchFeatureDependency
                For Each field As Unique.Utilities.DBField In oTable.DBFields
                    Dim visible As Schema.BaseDisplayCustomization.Visibility
                    ' Matching is on NameInView, compared with the name oTable.Fn returns for
                    ' RequiredCodeGuid; a field is shown only when these two strings are equal.
                    Select Case field.NameInView
                        Case oTable.Fn(Schema.SwitchFeatureDependency.Fields.RequiredCodeGuid)
                            visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        Case Else
                            ' Hidden fields are still added to the display table as Editable, so
                            ' they remain part of the schema.
                            visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    End Select
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                      oTable.TableName, visible)
                Next
                ' The display table is named after the physical table.
                displaySchema.DisplayTable.TableName = oTable.TableName
            End Sub

#End Region

        End Class
    End Class

End Namespace
