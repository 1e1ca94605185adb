' Defines three fiscal year display models, each selected by its DisplayKey: an insert/update
' model and a classic list over the Schema.BillingFiscalYear table, and a list over the
' View.FiscalYearMenuList view. They differ in the fill helper and read-only mode that Fill passes
' on, in their sort fields, and in SkipFillSchema, which is False only for the insert/update
' model. Neither list names a parent GUID field, so neither is tied to a parent record through
' that property.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

    Partial Public Class Keys

#Region "FiscalYear"

        ''' <summary>
        ''' Wrapper class for schema data model for BillingFiscalYear table to server schema keys
        ''' </summary>
        Partial Class BillingFiscalYear
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingFiscalYear)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' This is the same Fill_SkipGuidField call in Editable mode that the other
                    ' table-based insert/update models in Keys make. Both lists below use
                    ' Fill_SkipGuidDataType instead.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorting by GUID gives a fixed, repeatable order over records rather than
                        ' a readable one. It is a single key with no DESC suffix.
                        Return {SchemaRef.Fn(Schema.BillingFiscalYear.Fields.GUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of View.FiscalYearMenuList)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' ForExistingRecords is passed here, while the classic list passes Editable.
                    ' Both lists use the same helper but mark existing rows with different modes.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Rows from the menu-list view are ordered by Fiscal_Year_Name, not by a
                        ' date.
                        Return {SchemaRef.Fn(View.FiscalYearMenuList.Fields.Fiscal_Year_Name, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class


            Partial Public Class DisplayListClassic
                Inherits DisplayItemBase(Of Schema.BillingFiscalYear)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListClassic
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Appending " DESC" reverses this key, so the fiscal year with the latest
                        ' Fiscal_Year_Start_Date comes first. The other sort entries in this class
                        ' carry no suffix.
                        Return {SchemaRef.Fn(Schema.BillingFiscalYear.Fields.Fiscal_Year_Start_Date, False) & " DESC"}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' Both list models return True here, while the insert/update model returns
                        ' False.
                        Return True
                    End Get
                End Property
            End Class

        End Class

#End Region

    End Class
End Namespace
