' Builds the display schema for switch feature codes. Fill_SwitchFeatureCode sets SourceSchema to
' the SwitchFeatureCode table before it looks at the key. It then sends both List and InsertUpdate
' to the same list routine, so the two layouts have identical columns. That routine adds every
' table field as Editable and varies only the visibility. Named fields are checked before the
' general rule that hides Guid fields.
Imports Unique.CAIRS.Common.Schema


Namespace Display

    Partial Public Class Keys

        Public Class SwitchFeatureCode
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "SwitchFeatureCode"
            Public Const List As String = "SwitchFeatureCode.List"
            Public Const InsertUpdate As String = "SwitchFeatureCode.InsertUpdate"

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
                Fill_SwitchFeatureCode(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region "Fill_SwitchFeatureCode"

#Region "Selects"

            Private Sub Fill_SwitchFeatureCode(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Runs before the Select Case, so SourceSchema is already replaced even when the
                ' key is unknown and the call throws.
                displaySchema.SourceSchema = New Schema.SwitchFeatureCode
                Select Case displayKey
                    Case List
                        Fill_SwitchFeatureCode_List(displaySchema, displayKey)

                    ' InsertUpdate reuses the List routine; there is no separate insert layout.
                    Case InsertUpdate
                        Fill_SwitchFeatureCode_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

#End Region

            ''' <summary>
            ''' Creates its own SwitchFeatureCode instance and relies on the dispatcher having
            ''' already set SourceSchema.
            ''' </summary>
            Private Sub Fill_SwitchFeatureCode_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim oTable = New Schema.SwitchFeatureCode
                For Each field As Unique.Utilities.DBField In oTable.DBFields
                    Dim visible As Schema.BaseDisplayCustomization.Visibility
                    Select Case field.PermName
                        Case oTable.Fn(Schema.SwitchFeatureCode.Fields.Add_Feature_Code), oTable.Fn(Schema.SwitchFeatureCode.Fields.Delete_Feature_Code)
                            ''Hide the SFC.Add_Feature_Code and SFC.Delete_Feature_Code fields. Instead, will use the Change feature code buttton.
                            visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        ' Listed as its own case so that this Guid field stays visible; without
                        ' it, the Case Else type test would hide it.
                        Case oTable.Fn(Schema.SwitchFeatureCode.Fields.SwitchFeatureSectionGUID)
                            visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        Case Else
                            ' Order matters: the named cases win over this type test, so
                            ' Add_Feature_Code and Delete_Feature_Code are hidden whatever their
                            ' type.
                            If field.DataType Is GetType(System.Guid) Then
                                visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            Else
                                visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            End If
                    End Select
                    ' The read-only mode is Editable for every field here; only visibility varies.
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
