' Defines the list of billing accounts shown under a fiscal year, over Schema.BillingAccount. Fill
' builds a per-field options map and hands it to Fill_CustomList, with an editable option as the
' default argument. The list names FiscalYearGUID as its parent field, overrides
' ShowParentGUIDField to True and sorts by account number.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    ''' <summary>
    ''' Models for specified data for interactions between display and database.
    ''' Application use these models and data mapper to insert/update/read/list
    ''' </summary>
    Partial Class Keys

#Region "FiscalYearAccountEditList"

        ''' <summary>
        ''' List page data model for fiscal year account
        ''' </summary>
        Partial Class FiscalYearAccountEditList
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingAccount)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim customFields As New Dictionary(Of String, CustomListFieldOptions)
                    ' BillingAddressGUID is given hidden and read-only-for-existing options, and
                    ' Account_Type is read-only for existing records. NewEditable is passed as the
                    ' option for the other fields. The no-fiscal-year list builds the same map but
                    ' passes NewReadOnlyForExisting as that default.
                    customFields.Add(SchemaRef.Fn(Schema.BillingAccount.Fields.BillingAddressGUID, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting())
                    customFields.Add(SchemaRef.Fn(Schema.BillingAccount.Fields.Account_Type, False), CustomListFieldOptions.NewReadOnlyForExisting())
                    Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), customFields)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return SchemaRef.Fn(Schema.BillingAccount.Fields.FiscalYearGUID, False)
                    End Get
                End Property
                Public Overrides ReadOnly Property ShowParentGUIDField As Boolean
                    Get
                        ' This is overridden to True for the FiscalYearGUID parent field named
                        ' above; no other list in Keys overrides it.
                        Return True
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BillingAccount.Fields.Account_Number, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

#End Region

    End Class
End Namespace
