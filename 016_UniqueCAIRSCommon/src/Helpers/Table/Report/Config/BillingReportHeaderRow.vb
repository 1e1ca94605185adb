' Specializes the generic section helper for billing header rows with the
' BillingReportConfigurationHeaderRow schema. Its GetRowValues override makes every wrapper,
' including the one the base CurrentRow setter builds, a HeaderFieldValueClass. That class adds a
' header enum view of the element type and the billing-cycle GUID. Values and GetAllRowValues are
' shadowed by overloads that return this derived type.
Namespace Helpers.Table.Report.Config

    Public Class BillingReportHeaderRow
        Inherits BaseSection(Of Schema.BillingReportConfigurationHeaderRow)

        Public Sub New(ByVal p_drData As DataRow)
            ' Takes the table from the row itself before calling the base row-plus-table
            ' constructor.
            Me.New(p_drData, p_drData.Table)
        End Sub
        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub
        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            MyBase.New(p_drData, p_dtData)
        End Sub
        Public Sub New(ByVal p_sch As Schema.BillingReportConfigurationHeaderRow, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Because the base CurrentRow setter calls this override, m_values holds a
        ''' HeaderFieldValueClass whenever it is set, and the cast in Values depends on that.
        ''' </summary>
        Public Overrides Function GetRowValues(p_drData As DataRow) As BaseSection(Of Schema.BillingReportConfigurationHeaderRow).FieldValueClass
            Return GetHeaderRowValues(p_drData)
        End Function
        Public Function GetHeaderRowValues(p_drData As DataRow) As HeaderFieldValueClass
            Return New HeaderFieldValueClass(m_pos, p_drData)
        End Function
        Public Overloads ReadOnly Property Values As HeaderFieldValueClass
            Get
                ' Nothing when no row is current, since the setter then clears m_values.
                Return CType(m_values, HeaderFieldValueClass)
            End Get
        End Property
        Public Overloads Function GetAllRowValues() As List(Of HeaderFieldValueClass)
            Dim l As New List(Of HeaderFieldValueClass)
            If Table Is Nothing Then Return l
            Dim dr As DataRow
            For Each dr In Me.Table.Rows
                ' Deleted rows are skipped because their current values can no longer be read.
                If dr.RowState = DataRowState.Deleted Then Continue For
                l.Add(GetHeaderRowValues(dr))
            Next
            Return l
        End Function

        Public Class HeaderFieldValueClass
            Inherits BaseSection(Of Schema.BillingReportConfigurationHeaderRow).FieldValueClass
            Implements IBillingSectionFieldValueClass

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                MyBase.New(p_pos, p_drCurrent)
            End Sub
            ''' <summary>
            ''' Header-specific enum over the shared Int16 element-type column; the same number may
            ''' also be read through CommonElementType.
            ''' </summary>
            Public Property HeaderElementType As DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType
                Get
                    Return ElementType
                End Get
                Set(ByVal value As DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType)
                    ElementType = value
                End Set
            End Property
            Public Property IncludeForBillingCycleGUID As Guid Implements IBillingSectionFieldValueClass.IncludeForBillingCycleGUID
                Get
                    ' An unset billing cycle appears as Guid.Empty instead of Nothing.
                    If m_drCurrent.IsNull(m_pos.PosIncludeForBillingCycleGUID) Then Return Guid.Empty Else Return DirectCast(m_drCurrent(m_pos.PosIncludeForBillingCycleGUID), Guid)
                End Get
                Set(value As Guid)
                    ' Guid.Empty is stored as DBNull, which keeps it round-tripping with the
                    ' getter.
                    If value = Guid.Empty Then m_drCurrent(m_pos.PosIncludeForBillingCycleGUID) = DBNull.Value Else m_drCurrent(m_pos.PosIncludeForBillingCycleGUID) = value
                End Set
            End Property
        End Class

    End Class

End Namespace
