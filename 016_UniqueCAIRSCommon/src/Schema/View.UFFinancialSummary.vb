' Merges the four charge summaries into one result. The query is four SELECTs, one per source
' view, joined with UNION ALL, so every row from each source is kept. Each SELECT lists this
' class's own ViewFields by NameInView, so each source view must expose columns under those names.
Namespace Schema
    Partial Public Class View
        Partial Public Class UFFinancialSummary
            Inherits UFBaseSummary
            Implements IClsDependentViews

            Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String
                Get
                    Dim sql As New System.Text.StringBuilder(1024)

                    CreateSelectQueryFromBase(sql, New View.UFOneTimeSummary)
                    sql.Append(UNIONALL)
                    CreateSelectQueryFromBase(sql, New View.UFRecurringSummary)
                    sql.Append(UNIONALL)
                    CreateSelectQueryFromBase(sql, New View.UFCallSummary)
                    sql.Append(UNIONALL)
                    CreateSelectQueryFromBase(sql, New View.UFAdjustmentSummary)

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' The column list comes from Me.ViewFields, not from schBaseView, so all four SELECTs
            ''' share one column order. The its flag is False only before the first field, so commas
            ''' fall between names: fields A, B, C give "SELECT A,B,C".
            ''' </summary>
            Private Sub CreateSelectQueryFromBase(ByVal str As System.Text.StringBuilder, ByVal schBaseView As UFBaseSummary)
                str.Append("SELECT ")
                Dim its As Boolean
                For Each fld As Utilities.DBField In ViewFields
                    If its Then
                        str.Append(",")
                    End If
                    str.Append(fld.NameInView)
                    its = True
                Next fld

                str.Append(FROM)
                str.Append(schBaseView.ViewName)
            End Sub
            Public Overrides ReadOnly Property DescriptionText() As String
                Get
                    Return String.Empty
                End Get
            End Property


        End Class
    End Class
End Namespace
