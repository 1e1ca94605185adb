' Works with a single-table DataSet shaped like the work order component import view, passed
' through the model state under DataSet. The shared DoInsertBegin builds an empty table from the
' schema, stores it in the model state, sets display captions and marks four columns read-only. An
' instance built over the same model state looks up the column ordinals once in its constructor.
' Its read-only properties then convert one cell per call, by row index, into a Guid, a nullable
' Guid or a string, and RowCount bounds the row indices they accept.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.UtilityBase
Imports Unique.Utilities

Public Class WorkOrderComponentImportHelper 'used to process data imports of work order componet views
    Private m_modelState As ModelState
    Private m_ds As dataset
    Private m_dt As datatable
    ''' <summary>
    ''' These ordinals are cached by the constructor so that each property reads its cell by
    ''' position instead of looking up the column by name on every call.
    ''' </summary>
    Private m_ordinal_GUID As Integer
    Private m_ordinal_WorkOrderGUID As Integer
    Private m_ordinal_SetMainGUID As Integer
    Private m_ordinal_SetNumber As Integer
    Private m_ordinal_DirectoryLineGUID As Integer
    Private m_ordinal_CircuitGUID As Integer
    Private m_ordinal_CircuitName As Integer
    Private m_ordinal_SubscriberGUID As Integer
    Private m_ordinal_HardwareGUID As Integer
    Private m_ordinal_StandardSetDeviceGUID As Integer
    Private m_ordinal_StandardSetImportProjectGUID As Integer
    Private m_ordinal_BillingAccountGUID As Integer
    Private m_ordinal_CellPhoneGUID As Integer
    Private m_ordinal_CellPhoneNumber As Integer
    Private m_ordinal_AuthorizationCodeGUID As Integer
    Private m_ordinal_GeneralTaskGUID As Integer
    Private m_ordinal_LandRadioGUID As Integer

    Public Shared Sub DoInsertBegin(ByRef p_modelState As ModelState)
        Dim schWorkOrderComponent As ImportExternalDataViews.WorkOrderComponent = New ImportExternalDataViews.WorkOrderComponent
        ' Builds a DataSet with one table whose columns follow the import view schema.
        Dim ds As DataSet = Utility.GetDatasetFromSchema(New ImportExternalDataViews.WorkOrderComponent, False, False)
        Dim dt As DataTable = ds.Tables(0)

        ' The DataSet is stored before the captions are set. Because the table is the same object,
        ' the caption and read-only changes below still reach the stored DataSet.
        p_modelState.HashTable.Add("DataSet", ds)

        For Each col As DataColumn In dt.Columns
            Dim col_name As String = col.ColumnName
            ' The GUID column is matched here and keeps its existing caption.
            If col_name = schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.GUID) Then
            ElseIf col_name = schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.SubscriberGUID) Then
                ' SubscriberGUID gets a fixed caption instead of the derived one.
                col.Caption = "Subscriber First Name"
            Else
                ' Every other column has each GUID substring removed before formatting; for
                ' example, BillingAccountGUID is formatted from BillingAccount. The replace is
                ' case-sensitive, so a lowercase guid is kept.
                col.Caption = Utilities.StringManip.FormatVariableNameForDisplay(col_name.Replace("GUID", ""))
            End If
        Next

        ' Despite the helper's name, these four columns are marked read-only, not removed from the
        ' table.
        DoInsertBegin_HideColumns(
            dt, schWorkOrderComponent,
            ImportExternalDataViews.WorkOrderComponent.Fields.SetNumber,
            ImportExternalDataViews.WorkOrderComponent.Fields.CellPhoneNumber,
            ImportExternalDataViews.WorkOrderComponent.Fields.CircuitName,
            ImportExternalDataViews.WorkOrderComponent.Fields.DirectoryLineGUID)
    End Sub
    ''' <summary>
    ''' ParamArray lets the caller list the fields inline. Each field is resolved to a column by its
    ''' schema name, and passing no fields leaves every column unchanged.
    ''' </summary>
    Private Shared Sub DoInsertBegin_HideColumns(dt As DataTable, schWorkOrderComponent As ImportExternalDataViews.WorkOrderComponent, ParamArray flds() As ImportExternalDataViews.WorkOrderComponent.Fields)
        For Each fld In flds
            Common.Display.Properties.ColumnReadOnly(dt.Columns(schWorkOrderComponent.Fn(fld))) = True
        Next
    End Sub
    ''' <summary>
    ''' A DataSet with at least one table must already be in the model state under DataSet. If any
    ''' of the seventeen looked-up columns is absent, the Columns lookup returns Nothing and reading
    ''' Ordinal throws, so construction fails instead of a later property read.
    ''' </summary>
    Public Sub New(ByVal p_modelState As ModelState)
        m_modelState = p_modelState
        m_ds = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
        ' Only the first table is used.
        m_dt = m_ds.Tables(0)

        Dim schWorkOrderComponent As New ImportExternalDataViews.WorkOrderComponent

        m_ordinal_GUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.GUID)).Ordinal
        m_ordinal_WorkOrderGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.WorkOrderGUID)).Ordinal
        m_ordinal_SetMainGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.SetMainGUID)).Ordinal
        m_ordinal_SetNumber = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.SetNumber)).Ordinal
        m_ordinal_DirectoryLineGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.DirectoryLineGUID)).Ordinal
        m_ordinal_CircuitGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.CircuitGUID)).Ordinal
        m_ordinal_CircuitName = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.CircuitName)).Ordinal
        m_ordinal_SubscriberGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.SubscriberGUID)).Ordinal
        m_ordinal_HardwareGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.HardwareGUID)).Ordinal
        m_ordinal_StandardSetDeviceGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.StandardSetDeviceGUID)).Ordinal
        ' This ordinal is taken from the BulkImportProjectGUID column, so the
        ' StandardSetImportProjectGUID property reads that column.
        m_ordinal_StandardSetImportProjectGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.BulkImportProjectGUID)).Ordinal
        m_ordinal_BillingAccountGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.BillingAccountGUID)).Ordinal
        m_ordinal_CellPhoneGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.CellPhoneGUID)).Ordinal
        m_ordinal_CellPhoneNumber = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.CellPhoneNumber)).Ordinal
        m_ordinal_AuthorizationCodeGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.AuthorizationCodeGUID)).Ordinal
        m_ordinal_GeneralTaskGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.GeneralTaskGUID)).Ordinal
        m_ordinal_LandRadioGUID = m_dt.Columns(schWorkOrderComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.LandRadioGUID)).Ordinal
    End Sub
    ''' <summary>
    ''' Every property reads row 0 unless it is given an index, and an index at or beyond RowCount
    ''' makes Rows throw.
    ''' </summary>
    Public ReadOnly Property WorkOrderGUID(Optional ByVal rowIndex As Integer = 0) As System.Guid
        Get
            ' WorkOrderGUID is the only Guid property returned as non-nullable, through
            ' ObjectToGuid; the others use ObjectToNullableGuid.
            Return GuidHelper.ObjectToGuid(m_dt.Rows(rowIndex).Item(m_ordinal_WorkOrderGUID))
        End Get
    End Property
    Public ReadOnly Property SetMainGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_SetMainGUID))
        End Get
    End Property
    ''' <summary>
    ''' SetNumber, CircuitName and CellPhoneNumber are the three string-valued cells, converted with
    ''' ObjectToCStr.
    ''' </summary>
    Public ReadOnly Property SetNumber(Optional ByVal rowIndex As Integer = 0) As String
        Get
            Return StringManip.ObjectToCStr(m_dt.Rows(rowIndex).Item(m_ordinal_SetNumber))
        End Get
    End Property
    Public ReadOnly Property DirectoryLineGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_DirectoryLineGUID))
        End Get
    End Property
    Public ReadOnly Property CircuitGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_CircuitGUID))
        End Get
    End Property
    Public ReadOnly Property CircuitName(Optional ByVal rowIndex As Integer = 0) As String
        Get
            Return StringManip.ObjectToCStr(m_dt.Rows(rowIndex).Item(m_ordinal_CircuitName))
        End Get
    End Property
    Public ReadOnly Property SubscriberGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_SubscriberGUID))
        End Get
    End Property
    Public ReadOnly Property HardwareGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_HardwareGUID))
        End Get
    End Property
    Public ReadOnly Property StandardSetDeviceGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_StandardSetDeviceGUID))
        End Get
    End Property
    Public ReadOnly Property StandardSetImportProjectGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_StandardSetImportProjectGUID))
        End Get
    End Property
    Public ReadOnly Property BillingAccountGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_BillingAccountGUID))
        End Get
    End Property
    Public ReadOnly Property CellPhoneGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_CellPhoneGUID))
        End Get
    End Property
    Public ReadOnly Property CellPhoneNumber(Optional ByVal rowIndex As Integer = 0) As String
        Get
            Return StringManip.ObjectToCStr(m_dt.Rows(rowIndex).Item(m_ordinal_CellPhoneNumber))
        End Get
    End Property
    Public ReadOnly Property AuthorizationCodeGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_AuthorizationCodeGUID))
        End Get
    End Property
    Public ReadOnly Property GeneralTaskGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_GeneralTaskGUID))
        End Get
    End Property
    Public ReadOnly Property LandRadioGUID(Optional ByVal rowIndex As Integer = 0) As System.Nullable(Of System.Guid)
        Get
            Return GuidHelper.ObjectToNullableGuid(m_dt.Rows(rowIndex).Item(m_ordinal_LandRadioGUID))
        End Get
    End Property
    ''' <summary>
    ''' Valid row indices for the properties run from 0 to RowCount minus 1, so with zero rows no
    ''' property call succeeds.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return m_dt.Rows.Count
        End Get
    End Property
End Class
