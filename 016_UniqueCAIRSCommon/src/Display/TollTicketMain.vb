' Defines the insert/update form and the list for TollTicketMain rows, both sorted by
' Opening_Date_Time. The form builds two option objects and maps six fields to them, then passes
' the map to the inherited Fill_CustomList helper. Five fields get TrueValue visibility and one
' gets FalseValue, all with the ForExistingRecords mode. The list instead uses
' Fill_SkipGuidDataType with ForExistingRecords, names no parent GUID field and returns True for
' SkipFillSchema; the form returns False.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys

#Region "Toll Tickets Main"
    Partial Public Class TollTicketMain
        Inherits Interfaces.DisplayClassBase


        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Built fresh on every Fill call, so its six Add calls never collide with entries
                ' from an earlier call.
                Dim additionalCustomizations As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                Dim hiddenOption As DisplayItemBase.CustomListFieldOptions
                ' Despite its name, this option carries TrueValue visibility. Together with the
                ' ForExistingRecords mode, it is what five of the six listed fields receive.
                hiddenOption = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                                                 Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                Dim HideAfterLoaded As DisplayItemBase.CustomListFieldOptions
                ' The FalseValue option; only Toll_Ticket_Comments is mapped to it below.
                HideAfterLoaded = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue,
                                                                       Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                ' The same hiddenOption object is the value for five keys. Each field name may be
                ' added only once, because Dictionary.Add throws on a duplicate key.
                additionalCustomizations.Add(Schema.TollTicketMain.Fields.Closing_Date_Time.Fn, hiddenOption)
                additionalCustomizations.Add(Schema.TollTicketMain.Fields.IDNumber.Fn, hiddenOption)
                additionalCustomizations.Add(Schema.TollTicketMain.Fields.Opening_Date_Time.Fn, hiddenOption)
                additionalCustomizations.Add(Schema.TollTicketMain.Fields.Ticket_Status.Fn, hiddenOption)
                additionalCustomizations.Add(Schema.TollTicketMain.Fields.Ticket_Type.Fn, hiddenOption)
                ' Toll_Ticket_Comments is the one field given the FalseValue option on this form.
                additionalCustomizations.Add(Schema.TollTicketMain.Fields.Toll_Ticket_Comments.Fn, HideAfterLoaded)


                ' TrueValue and ForExistingRecords go in as the call's visibility and read-only
                ' values, the literal True is passed unchanged, and the six-entry map carries the
                ' per-field options.
                Fill_CustomList(displaySchema,
                                displayKey,
                                Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                True,
                                additionalCustomizations)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' The form and the list both sort by Opening_Date_Time.
                    Return New String() {Schema.TollTicketMain.Fields.Opening_Date_Time.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ' List
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' The list skips the custom map, so the per-field options above do not reach the
                ' list screen.
                Fill_SkipGuidDataType(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Schema.TollTicketMain.Fields.Opening_Date_Time.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' True, while the form type returns False.
                    Return True
                End Get
            End Property

        End Class

    End Class
#End Region
End Class
End Namespace
