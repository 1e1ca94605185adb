' Defines the BillingCycleHistory display configurations: an insert/update form, a list of history
' rows, a list of bills from a detail view, and a list of failed accounts for a billing cycle. The
' insert/update class builds its fields one by one from the source schema and hides only the field
' named GUID. The three list classes delegate to Fill_SkipGuidDataType with the
' read-only-for-existing-records mode. Each class supplies its own display key and sort order, and
' all four return False for SkipFillSchema.
Namespace Display
Partial Public Class Keys

    Partial Public Class BillingCycleHistory
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Builds its field layout directly instead of through Fill_SkipGuidDataType, so every
        ''' source field is added with the same read-only mode and only visibility varies.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingCycleHistory)


            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Runs before the loop, which then reads the view name, display table and data
                ' fields from the same displaySchema.
                Fill__SetRequiredValues(displaySchema, displayKey)

                Dim viewName = displaySchema.SourceSchema.TableOrViewName
                Dim displayTable = displaySchema.DisplayTable
                Dim dataFields = displaySchema.SourceSchema.DataFields

                ' Every data field is added; the name match only chooses visibility. For example,
                ' a field whose NameInView is GUID is added hidden, while Requested_Start_Time is
                ' added visible. Both are read-only for existing records.
                For Each bd In dataFields
                    Dim bdName = bd.NameInView
                    Select Case bdName
                        Case "GUID"
                            Fill__SingleField(displayTable, displayKey, bd, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                        Case Else
                            Fill__SingleField(displayTable, displayKey, bd, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                    End Select
                Next

                ' Copies this class's SkipFillSchema value, False, onto the display schema after
                ' all fields are added.
                displaySchema.SkipFillSchema = Me.SkipFillSchema
            End Sub

            ''' <summary>
            ''' The empty array supplies no sort fields for this display.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingCycleHistory)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>
            ''' Delegates the whole layout to the inherited helper, using the ForExistingRecords
            ''' mode.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Appends DESC to the field name, so rows sort by requested start time from
                    ' latest to earliest.
                    Return {m_schema.Fn(Schema.BillingCycleHistory.Fields.Requested_Start_Time) & " DESC"}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property


        End Class

        ''' <summary>
        ''' Uses the BillingCycleHistoryDetailList view schema rather than the BillingCycleHistory
        ''' table.
        ''' </summary>
        Public Class DisplayListBills
            Inherits Interfaces.DisplayItemBase(Of Schema.View.BillingCycleHistoryDetailList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListBills
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by account number with no direction appended.
                    Return {m_schema.Fn(Schema.View.BillingCycleHistoryDetailList.Fields.Account_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Built on the BillingCycleHistoryFailedAccountList view. Its order field comes from
        ''' SchemaRef, whereas DisplayListBills uses m_schema.
        ''' </summary>
        Public Class DisplayListFailedAccountsForBillCycle
            Inherits Interfaces.DisplayItemBase(Of Schema.View.BillingCycleHistoryFailedAccountList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListFailedAccountsForBillCycle
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            ''' <summary>
            ''' Empty, so this list reports no parent GUID field name.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.View.BillingCycleHistoryFailedAccountList.Fields.Account_Number)}
                End Get
            End Property

            ''' <summary>
            ''' False, like the other three display classes in this group.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
