' Builds the BillingCyclePlan display schemas for two keys, List and InsertUpdate.
' FillDisplaySchema passes to Fill_BillingCyclePlan, which sets SourceSchema to a BillingCyclePlan
' and calls the matching method; any other key throws through
' ThrowDisplayItemClassNotFoundException. Both methods add every DBFields column through
' Fill__SingleField, hide the GUID column, then name DisplayTable after the table. They differ in
' that InsertUpdate makes the other columns Editable, while List gives every column
' ForExistingRecords.
Namespace Display

    Partial Public Class Keys

        Public Class BillingCyclePlan
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "BillingCyclePlan"

            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Value "BillingCyclePlan.InsertUpdate"; it is checked first in Fill_BillingCyclePlan,
            ''' though order does not matter because the two keys differ.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_BillingCyclePlan(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            Private Sub Fill_BillingCyclePlan(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                ' Set before the key check, so an unknown key still leaves this schema on
                ' displaySchema when the exception is thrown.
                displaySchema.SourceSchema = New Schema.BillingCyclePlan()

                Select Case displayKey

                    Case BillingCyclePlan.InsertUpdate
                        Fill_BillingCyclePlan_InsertUpdate(displaySchema, displayKey)

                    Case BillingCyclePlan.List
                        Fill_BillingCyclePlan_List(displaySchema, displayKey)


                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select

            End Sub

            ''' <summary>
            ''' Builds the editing layout: the GUID column is hidden and ForExistingRecords, and
            ''' every other column is shown and Editable.
            ''' </summary>
            Private Sub Fill_BillingCyclePlan_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim totalCharge As New Schema.BillingCyclePlan
                Dim fields As Unique.Utilities.DBFieldCollection = totalCharge.DBFields()
                For Each df As Unique.Utilities.DBField In fields

                    ' Declared inside the loop and assigned on both branches, so each field gets
                    ' its own values and none carry over from the previous field.
                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim [readOnly] As Schema.BaseDisplayCustomization.IsReadonly

                    ' Matches PermName against the literal "GUID", unlike the List method, which
                    ' compares NameInView with Fn. A column whose PermName differs from that
                    ' string becomes visible and editable.
                    Select Case df.PermName
                        Case "GUID"

                            [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, [readOnly], totalCharge.TableName, vis)
                Next

                displaySchema.DisplayTable.TableName = totalCharge.TableName
            End Sub

            ''' <summary>
            ''' Builds a listing of every plan column with ForExistingRecords, hiding only GUID.
            ''' </summary>
            Private Sub Fill_BillingCyclePlan_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim billPlan As New Schema.BillingCyclePlan()

                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = billPlan.DBFields()

                For Each df As Unique.Utilities.DBField In fields

                    Select Case df.NameInView

                        Case billPlan.Fn(Schema.BillingCyclePlan.Fields.GUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, billPlan.TableName, vis)

                Next

                displaySchema.DisplayTable.TableName = billPlan.TableName

            End Sub

        End Class

    End Class

End Namespace
