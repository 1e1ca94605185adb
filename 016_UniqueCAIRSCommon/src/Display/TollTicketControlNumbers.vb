' Defines the insert/update form and the list for TollTicketControlNumbers. Both build per-field
' display options and pass them to the inherited Fill_CustomList helper rather than a
' Fill_SkipGuid helper. Each Fill call creates a new dictionary holding one entry:
' Date_Stamp_For_Delete_In_13_Months gets the FalseValue visibility with the ForExistingRecords
' mode. The dictionary then goes to Fill_CustomList together with TrueValue visibility,
' ForExistingRecords and a literal True. Both types sort by Control_Number and leave
' SkipFillSchema False. The list names no parent GUID field.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys

#Region "Toll Ticket Control Numbers"

    Partial Public Class TollTicketControlNumbers
        Inherits Interfaces.DisplayClassBase

        ' InsertUpdate 
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketControlNumbers)

            ' Assign Display Key
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                            ByVal displayKey As String)

                ' A new dictionary per call means entries never carry over between Fill calls, and
                ' the Add below cannot meet a key left by an earlier call.
                Dim additionalCustomizations As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)

                Dim hiddenOption As DisplayItemBase.CustomListFieldOptions
                ' FalseValue visibility combined with the ForExistingRecords mode; this option
                ' object is used for the one field added below.
                hiddenOption = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue,
                                                                         Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                ' Keyed by the field's Fn name. Dictionary.Add throws ArgumentException if the
                ' same name is added twice, so each field can appear only once here.
                additionalCustomizations.Add(Schema.TollTicketControlNumbers.Fields.Date_Stamp_For_Delete_In_13_Months.Fn, hiddenOption)

                ' TrueValue and ForExistingRecords are passed as the call's visibility and
                ' read-only values, and the dictionary carries the per-field option built above.
                Fill_CustomList(displaySchema,
                                displayKey,
                                Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                True,
                                additionalCustomizations)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Schema.TollTicketControlNumbers.Fields.Control_Number.Fn}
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
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketControlNumbers)

            ' Assign Display Key
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                           ByVal displayKey As String)

                ' Rebuilt on each call, as in the form type; the two Fill bodies are line-for-line
                ' the same and should be changed together.
                Dim additionalCustomizations As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)

                Dim hiddenOption As DisplayItemBase.CustomListFieldOptions
                hiddenOption = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue,
                                                                               Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                additionalCustomizations.Add(Schema.TollTicketControlNumbers.Fields.Date_Stamp_For_Delete_In_13_Months.Fn, hiddenOption)

                ' The same arguments as the form's call. Only displayKey tells the helper which
                ' screen it is filling.
                Fill_CustomList(displaySchema,
                                displayKey,
                                Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                True,
                                additionalCustomizations)
            End Sub

            ' Assign Top Level Filter on GUID field
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty string: this list names no parent GUID field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Schema.TollTicketControlNumbers.Fields.Control_Number.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

#End Region

End Class
End Namespace
