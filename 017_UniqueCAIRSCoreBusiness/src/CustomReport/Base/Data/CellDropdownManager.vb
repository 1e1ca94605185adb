' Refreshes the dropdown lookup tables held in a cell-editing DataSet. The constructor gets a
' dropdown helper for the given UI data from a factory. UpdateDropdowns then asks that helper for
' four tables (data category, special data value, related table and related field) and swaps each
' one into the DataSet by table name.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport
Imports Unique.CAIRS.Common.Schema.CustomReportTemplateCell

Namespace CustomReport.Base.Data

    Friend Class CellDropdownManager

        Sub New(ByVal p_data As UIData)
            DropdownManager = Dropdown.Factory.CreateDropdownHelper(p_data)
        End Sub

        Private m_helpDropdown As Dropdown.DropdownBase

#Region "Class Methods"

        ''' <summary>
        ''' Each call asks the helper for new tables, so the DataSet ends up with the helper's
        ''' current build rather than any earlier one.
        ''' </summary>
        Friend Sub UpdateDropdowns(ByVal dsCellData As DataSet)
            ReplaceTableInDataset(dsCellData, DropdownManager.DataCategoryDropdown())
            ReplaceTableInDataset(dsCellData, DropdownManager.SpecialDataValueDropdown())
            ReplaceTableInDataset(dsCellData, DropdownManager.RelatedTableDropdown())
            ReplaceTableInDataset(dsCellData, DropdownManager.RelatedFieldDropdown())
        End Sub

        ''' <summary>
        ''' A table with the same name is removed first because DataTableCollection.Add rejects a
        ''' duplicate table name.
        ''' </summary>
        Private Sub ReplaceTableInDataset(ByVal ds As DataSet, ByVal dtReplacement As DataTable)
            If ds.Tables.Contains(dtReplacement.TableName) Then
                'remove the DataTable that should be replaced
                ds.Tables.Remove(dtReplacement.TableName)
            End If

            'add the new version of the DataTable
            ds.Tables.Add(dtReplacement)

        End Sub

        Friend Property DropdownManager As Dropdown.DropdownBase
            Get
                Return m_helpDropdown
            End Get
            Private Set(ByVal value As Dropdown.DropdownBase)
                m_helpDropdown = value
            End Set
        End Property

#End Region

    End Class
End Namespace
