' Defines the single InsertUpdate display for UFSummaryProjectSiteAssoc. FillDisplaySchema goes
' through Fill_UFSummaryPrjSiteAssoc, which sets SourceSchema to a UFSummaryProjectSiteAssoc and,
' for the InsertUpdate key, adds every table column. Any other key throws through
' ThrowDisplayItemClassNotFoundException.
Namespace Display

    Partial Public Class Keys

        Public Class UFSummaryProjectSiteAssoc
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "UFSummaryProjectSiteAssoc"

            ''' <summary>
            ''' The only key of this class, with value "UFSummaryProjectSiteAssoc.InsertUpdate";
            ''' since there is no List key, passing a list key for this class throws.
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
                Fill_UFSummaryPrjSiteAssoc(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            Private Sub Fill_UFSummaryPrjSiteAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                ' Assigned before the key check, so it is in place even when Case Else throws.
                displaySchema.SourceSchema = New Schema.UFSummaryProjectSiteAssoc

                Select Case displayKey

                    Case UFSummaryProjectSiteAssoc.InsertUpdate
                        FillUFSummaryProjectSiteAssoc_InsertUpdate(displaySchema, displayKey)
                        Exit Select
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Unlike the BillingCyclePlan InsertUpdate method, no column is hidden or made
            ''' Editable. Every DBFields entry, key columns included, is added visible with
            ''' IsReadonly.ForExistingRecords.
            ''' </summary>
            Private Sub FillUFSummaryProjectSiteAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim UFSumALPPrjAssoc As New Schema.UFSummaryProjectSiteAssoc
                Dim fields As Unique.Utilities.DBFieldCollection = UFSumALPPrjAssoc.DBFields

                For Each df As Unique.Utilities.DBField In fields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, UFSumALPPrjAssoc.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                Next

                ' DisplayTable takes the same table name passed with each field in the loop.
                displaySchema.DisplayTable.TableName = UFSumALPPrjAssoc.TableName
            End Sub
        End Class
    End Class
End Namespace
