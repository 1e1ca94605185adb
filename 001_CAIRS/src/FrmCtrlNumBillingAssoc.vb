''' <summary>
''' Edit form for linking a billing record to a control number. When the row loads, it checks the
''' model state's dataset and, if that dataset has no rows, appends one row. The row gets a fresh
''' association GUID and the form's detail GUID, so the generic base form can edit and save it as an
''' insert.
''' </summary>
Public Class FrmCtrlNumBillingAssoc
    Inherits FrmGenericEditDetails

    Private m_actionClass As Unique.CAIRS.Common.Actions.IActionControlNumberAssociation

    Public Sub New()
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.CtrlNumBillingAssociation(), Unique.CoreBase.ActionBase.IActionBasic), Nothing, True)
        InitializeComponent()
    End Sub ' New

    Protected Overrides Function LoadData_ExistingRowLoaded() As Boolean

        Dim oDiDetail As New Unique.CAIRS.Common.Display.Keys.CtrlNumBillingAssociation.DisplayInsertUpdate
        Dim oDataSet As DataSet

        'in case it changed since the form opening process
        oDataSet = CType(Me.m_modelState.HashTable("DataSet"), DataSet)
        ' With constraint checking off, a row that sets only its two GUID columns is not checked
        ' against the table's constraints when it is added.
        oDataSet.EnforceConstraints = False

        If Not Unique.Utilities.ADOMod.IsDatasetWithRows(oDataSet) Then 'this is an insert.  Need to load so we can append to the table

            Dim oTable As DataTable = oDataSet.Tables(0)
            Dim newrow As DataRow = oTable.NewRow
            newrow(oDiDetail.SchemaRef.Fn(Unique.CAIRS.Common.Schema.ControlNumberBillingAssoc.Fields.CtrlNumAssocGUID)) = System.Guid.NewGuid
            newrow(oDiDetail.SchemaRef.Fn(Unique.CAIRS.Common.Schema.ControlNumberBillingAssoc.Fields.ControlNumberGUID)) = Me.m_guidDetails
            oTable.Rows.Add(newrow)

        End If

        ' The result is True whether or not a new row was appended.
        Return True
    End Function


    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        Return MyBase.SaveDetails_AfterSave()
    End Function

End Class
