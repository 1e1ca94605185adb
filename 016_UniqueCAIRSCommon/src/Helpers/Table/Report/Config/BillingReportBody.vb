' Specializes the generic section helper for billing body rows using the
' BillingReportConfigurationSection schema. Overriding GetRowValues makes the base CurrentRow
' setter produce BodyFieldValueClass too. That class adds a body-specific enum view of the element
' type and the billing-cycle GUID. Values and GetAllRowValues are overloaded to return this
' derived type directly.
Namespace Helpers.Table.Report.Config

    Public Class BillingReportBody
        Inherits BaseSection(Of Schema.BillingReportConfigurationSection)
        Public Sub New(ByVal p_drData As DataRow)
            ' Uses the row's owning table, so the base row-plus-table constructor receives a
            ' consistent pair.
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
        Public Sub New(ByVal p_sch As Schema.BillingReportConfigurationSection, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The base CurrentRow setter calls this override, so whenever m_values is set it holds a
        ''' BodyFieldValueClass; that is what lets the cast in Values succeed.
        ''' </summary>
        Public Overrides Function GetRowValues(p_drData As DataRow) As BaseSection(Of Schema.BillingReportConfigurationSection).FieldValueClass
            Return GetBodyRowValues(p_drData)
        End Function
        Public Function GetBodyRowValues(p_drData As DataRow) As BodyFieldValueClass
            Return New BodyFieldValueClass(m_pos, p_drData)
        End Function
        Public Overloads ReadOnly Property Values As BodyFieldValueClass
            Get
                ' Returns Nothing when no row is current, because m_values is then Nothing.
                Return CType(m_values, BodyFieldValueClass)
            End Get
        End Property
        Public Overloads Function GetAllRowValues() As List(Of BodyFieldValueClass)
            Dim l As New List(Of BodyFieldValueClass)
            If Table Is Nothing Then Return l
            Dim dr As DataRow
            For Each dr In Me.Table.Rows
                ' Rows marked Deleted are skipped, since reading a deleted row's current values
                ' throws DeletedRowInaccessibleException.
                If dr.RowState = DataRowState.Deleted Then Continue For
                l.Add(GetBodyRowValues(dr))
            Next
            Return l
        End Function

        Public Class BodyFieldValueClass
            Inherits BaseSection(Of Schema.BillingReportConfigurationSection).FieldValueClass
            Implements IBillingSectionFieldValueClass

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                MyBase.New(p_pos, p_drCurrent)
            End Sub
            ''' <summary>
            ''' Body-specific enum over the same Int16 element-type column that CommonElementType
            ''' uses.
            ''' </summary>
            Public Property BodyElementType As DTO.Table.BillingReportConfigurationSection.SectionElementType
                Get
                    Return ElementType
                End Get
                Set(ByVal value As DTO.Table.BillingReportConfigurationSection.SectionElementType)
                    ElementType = value
                End Set
            End Property
            Public Property IncludeForBillingCycleGUID As Guid Implements IBillingSectionFieldValueClass.IncludeForBillingCycleGUID
                Get
                    ' Guid.Empty stands for an unset billing cycle: DBNull reads back as
                    ' Guid.Empty.
                    If m_drCurrent.IsNull(m_pos.PosIncludeForBillingCycleGUID) Then Return Guid.Empty Else Return DirectCast(m_drCurrent(m_pos.PosIncludeForBillingCycleGUID), Guid)
                End Get
                Set(value As Guid)
                    ' Writing Guid.Empty stores DBNull, so a cleared value and a never-set value
                    ' look the same to readers.
                    If value = Guid.Empty Then m_drCurrent(m_pos.PosIncludeForBillingCycleGUID) = DBNull.Value Else m_drCurrent(m_pos.PosIncludeForBillingCycleGUID) = value
                End Set
            End Property
        End Class

    End Class

End Namespace
