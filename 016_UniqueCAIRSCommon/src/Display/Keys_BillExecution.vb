' Builds display schemas for billed-history screens. FillDisplaySchema passes the schema and key
' to Fill_BillExecution, which sets SourceSchema to a BilledHistory and then calls one Fill method
' per key constant; any other key goes to ThrowDisplayItemClassNotFoundException. Every Fill
' method except the plain list replaces SourceSchema with its own view object. Each then adds
' fields through Fill__SingleField with a chosen visibility and names DisplayTable after its table
' or view. The only shared state is the displaySchema passed in, so order matters: the
' dispatcher's SourceSchema is set first and the key-specific method may overwrite it.
Namespace Display

    Partial Public Class Keys

        Public Class BillExecution
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of every key constant below and the value DisplayClassName returns, so
            ''' changing it changes every key string callers must pass.
            ''' </summary>
            Friend Const ClassName As String = "BillExecution"

            ''' <summary>
            ''' Each key is ClassName plus a suffix, for example ListWithBalance is
            ''' "BillExecution.List.WithBalance". A new key also needs a Case in Fill_BillExecution,
            ''' or it reaches ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const ListWithBalance As String = ClassName & ".List.WithBalance"
            Public Const ListSummary As String = ClassName & ".List.Summary"
            ''' <summary>
            ''' The suffix repeats List, giving "BillExecution.List.ListDetails", so callers should
            ''' use this constant rather than build the string from the pattern of the other keys.
            ''' </summary>
            Public Const ListDetails As String = ClassName & ".List.ListDetails"
            Public Const ListDateRange As String = ClassName & ".List.DateRange"
            Public Const ListSummaryByDate As String = ClassName & ".List.SummaryByDate"
            ''' <summary>
            ''' Value "BillExecution.List.BillsByDelivery"; it is routed to
            ''' Fill_BillExecution_ListBillsByDistribution even though the names differ.
            ''' </summary>
            Public Const ListBillsByDelivery As String = ClassName & ".List.BillsByDelivery"
            Public Const ListBillInfoByNumberOrCircuit As String = ClassName & ".List.BillInfoByNumberOrCircuit"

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

            ''' <summary>
            ''' All work happens in Fill_BillExecution; this override only forwards both arguments.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_BillExecution(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    ' FriendlyName reuses DisplayClassName, so both return "BillExecution".
                    Return Me.DisplayClassName
                End Get
            End Property


            Private Sub Fill_BillExecution(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                ' Default source schema for every key. Each Fill method except
                ' Fill_BillExecution_List replaces it, so it only remains for the plain List key.
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.BilledHistory


                ' An unmatched key falls to Case Else and throws after SourceSchema has been set
                ' but before any field is added.
                Select Case displayKey

                    Case BillExecution.List
                        Fill_BillExecution_List(displaySchema, displayKey)

                    Case BillExecution.ListWithBalance
                        Fill_BillExecution_ListWithBalance(displaySchema, displayKey)

                    Case BillExecution.ListSummary
                        Fill_BillExecution_ListSummary(displaySchema, displayKey)

                    Case BillExecution.ListDetails
                        Fill_BillExecution_ListDetails(displaySchema, displayKey)


                    Case BillExecution.ListDateRange
                        Fill_BillExecution_ListDateRange(displaySchema, displayKey)

                    Case BillExecution.ListSummaryByDate
                        Fill_BillExecution_ListSummaryByDate(displaySchema, displayKey)

                    Case BillExecution.ListBillsByDelivery
                        Fill_BillExecution_ListBillsByDistribution(displaySchema, displayKey)

                    Case BillExecution.ListBillInfoByNumberOrCircuit
                        Fill_BillExecution_ListBillInfoByNumberOrCircuit(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub


            ''' <summary>
            ''' Lists the BilledHistory table's own columns (DBFields, not a view), hiding the GUID
            ''' and BillingAccountGUID columns and showing the rest.
            ''' </summary>
            Private Sub Fill_BillExecution_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim billedHist As New Schema.BilledHistory
                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = billedHist.DBFields()
                For Each df As Unique.Utilities.DBField In fields

                    ' A field is matched by comparing its NameInView with the name Fn gives for a
                    ' field enum value; a column matching neither case falls to Case Else and is
                    ' shown.
                    Select Case df.NameInView

                        Case billedHist.Fn(Schema.BilledHistory.Fields.GUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case billedHist.Fn(Schema.BilledHistory.Fields.BillingAccountGUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    ' Hidden fields are still added to the display table, only with
                    ' Visibility.FalseValue; every field gets IsReadonly.ForExistingRecords.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, billedHist.TableName, vis)
                Next

                ' DisplayTable takes the BilledHistory table name, the same name passed with each
                ' field above.
                displaySchema.DisplayTable.TableName = billedHist.TableName

            End Sub

            ''' <summary>
            ''' Uses the same scheme as Fill_BillExecution_List, but over the PortalBalanceCombined
            ''' view's ViewFields. It hides GUID, BillingAccountGUID and BillingCyclePlanGUID.
            ''' </summary>
            Private Sub Fill_BillExecution_ListWithBalance(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim withBalance As New Schema.View.PortalBalanceCombined()
                ' Overwrites the BilledHistory set in Fill_BillExecution, so the schema reads from
                ' this view instead.
                displaySchema.SourceSchema = withBalance

                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = withBalance.ViewFields()

                For Each df As Unique.Utilities.DBField In fields

                    Select Case df.NameInView

                        ' Names are looked up through the view's Fn using BilledHistory field enum
                        ' values. A case only hides a column whose NameInView equals the name Fn
                        ' returns.
                        Case withBalance.Fn(Schema.BilledHistory.Fields.GUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        ' A comma-separated Case matches either name, and both get the same hidden
                        ' setting.
                        Case withBalance.Fn(Schema.BilledHistory.Fields.BillingAccountGUID),
                             withBalance.Fn(Schema.BilledHistory.Fields.BillingCyclePlanGUID)

                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, withBalance.ViewName, vis)

                Next

                displaySchema.DisplayTable.TableName = withBalance.ViewName

            End Sub

            ''' <summary>
            ''' Shows every ViewFields entry of PortalConsolidatedCharges, with no per-field choice,
            ''' and sets SkipFillSchema once the fields are added.
            ''' </summary>
            Private Sub Fill_BillExecution_ListSummaryByDate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim summDate As New Schema.View.PortalConsolidatedCharges
                displaySchema.SourceSchema = summDate


                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = summDate.ViewFields()

                For Each df As Unique.Utilities.DBField In fields
                    vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, summDate.ViewName, vis)

                Next

                displaySchema.DisplayTable.TableName = summDate.ViewName
                ' Set for this key, unlike ListSummary below, which shares the all-visible pattern
                ' but leaves SkipFillSchema as it was.
                displaySchema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Replaces SourceSchema with the PortalBillCombinedSummary view and shows all its
            ''' fields with ForExistingRecords.
            ''' </summary>
            Private Sub Fill_BillExecution_ListSummary(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim summFullAcct As New Schema.View.PortalBillCombinedSummary
                displaySchema.SourceSchema = summFullAcct


                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = summFullAcct.ViewFields()

                For Each df As Unique.Utilities.DBField In fields
                    vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, summFullAcct.ViewName, vis)
                Next

                displaySchema.DisplayTable.TableName = summFullAcct.ViewName

            End Sub

            ''' <summary>
            ''' Over PortalBalanceCombinedDetail, hides the bill from and to dates plus the GUID,
            ''' BillingAccountGUID and BillingCyclePlanGUID columns, and shows everything else.
            ''' </summary>
            Private Sub Fill_BillExecution_ListDetails(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim details As New Schema.View.PortalBalanceCombinedDetail
                displaySchema.SourceSchema = details

                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = details.ViewFields()

                For Each df As Unique.Utilities.DBField In fields

                    Select Case df.NameInView

                        ' The two date fields are hidden here, whereas ListWithBalance has no case
                        ' for them and would show them through its Case Else.
                        Case details.Fn(Schema.BilledHistory.Fields.Bill_From_Date)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case details.Fn(Schema.BilledHistory.Fields.Bill_To_Date)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case details.Fn(Schema.BilledHistory.Fields.GUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case details.Fn(Schema.BilledHistory.Fields.BillingAccountGUID),
                             details.Fn(Schema.BilledHistory.Fields.BillingCyclePlanGUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue

                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, details.ViewName, vis)

                Next

                displaySchema.DisplayTable.TableName = details.ViewName

            End Sub

            ''' <summary>
            ''' Unlike the other list methods, this one adds three named fields instead of looping
            ''' over ViewFields: BillingPeriod is shown, and Bill_From_Date and Bill_To_Date are
            ''' hidden.
            ''' </summary>
            Private Sub Fill_BillExecution_ListDateRange(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim view As New Schema.View.PortalConsolidatedBillDate()
                displaySchema.SourceSchema = view

                ' The table name and flags are set before any field is added, whereas most other
                ' methods name the table after their loop.
                displaySchema.DisplayTable.TableName = view.ViewName
                displaySchema.SkipFillSchema = True
                ' This is the only key in this class that sets UseDistinctKeyword, and here the
                ' field list is cut down to three columns.
                displaySchema.UseDistinctKeyword = True


                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.PortalConsolidatedBillDate.Fields.BillingPeriod), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.PortalConsolidatedBillDate.Fields.Bill_From_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, view.ViewFieldItem(Schema.View.PortalConsolidatedBillDate.Fields.Bill_To_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

                ' Passes the view's SubscriberGUID and TCOGuid fields to SetLimitByOwnership;
                ' neither of these fields is added to the display table itself.
                displaySchema.SetLimitByOwnership(view.ViewFieldItem(Schema.View.PortalConsolidatedBillDate.Fields.SubscriberGUID), view.ViewFieldItem(Schema.View.PortalConsolidatedBillDate.Fields.TCOGuid))


            End Sub

            ''' <summary>
            ''' Serves the ListBillsByDelivery key over BillsByDeliveryMethod, hiding its GUID and
            ''' BilledHistoryGUID columns and setting the table name and SkipFillSchema before the
            ''' loop.
            ''' </summary>
            Private Sub Fill_BillExecution_ListBillsByDistribution(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim view As New Schema.View.BillsByDeliveryMethod()
                displaySchema.SourceSchema = view

                displaySchema.DisplayTable.TableName = view.ViewName
                displaySchema.SkipFillSchema = True

                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = view.ViewFields()

                For Each df As Unique.Utilities.DBField In fields

                    Select Case df.NameInView

                        ' Matched with the view's own Fields enum, not BilledHistory.Fields as in
                        ' the balance views.
                        Case view.Fn(Schema.View.BillsByDeliveryMethod.Fields.GUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case view.Fn(Schema.View.BillsByDeliveryMethod.Fields.BilledHistoryGUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue


                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, vis)

                Next

                ' Repeats the assignment made before the loop, so the name stays the view's
                ' ViewName.
                displaySchema.DisplayTable.TableName = view.ViewName

            End Sub

            ''' <summary>
            ''' Over BilledHistoryCombinedCostByExtensionSummary, hides only BilledHistoryGUID,
            ''' shows every other view field, and sets SkipFillSchema before adding them.
            ''' </summary>
            Private Sub Fill_BillExecution_ListBillInfoByNumberOrCircuit(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim view As New Schema.View.BilledHistoryCombinedCostByExtensionSummary()
                displaySchema.SourceSchema = view

                displaySchema.DisplayTable.TableName = view.ViewName
                displaySchema.SkipFillSchema = True

                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim fields As Unique.Utilities.DBFieldCollection = view.ViewFields()

                For Each df As Unique.Utilities.DBField In fields

                    Select Case df.NameInView

                        Case view.Fn(Schema.View.BilledHistoryCombinedCostByExtensionSummary.Fields.BilledHistoryGUID)
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, df, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, view.ViewName, vis)

                Next

                displaySchema.DisplayTable.TableName = view.ViewName

            End Sub

        End Class

    End Class

End Namespace
