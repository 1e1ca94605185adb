' Stores the raw data rows of a vendor invoice import file in batches. Insert and update requests
' both read a list of DTOs from the model state under "DTOList". Each DTO goes through a single
' StandardInsert or StandardUpdate, which is disposed when the loop ends. Settings sets the shared
' action class, parent GUID field, table schema and list display before the base class is built.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Public Class VendorInvoiceImportFileRawDataRow
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.VendorInvoiceImportFileRawDataRow

    Public Sub New()
        MyBase.New(Settings)
    End Sub
#Region "Settings"

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.VendorInvoiceImportFileRawDataRow
        Dim m_Settings = New DAOBaseHelper(m_actionClass, "Vendor Invoice Import File Raw Data Row")
        m_Settings.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        m_Settings.SourceSchema = New Common.Schema.VendorInvoiceImportFileRawDataRow
        m_Settings.Displays.ListClass = m_actionClass.DisplayList

        Return m_Settings
    End Function
#End Region

#Region "Insert"
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        ' The cast needs a List of DTOBasic under "DTOList". An empty list inserts nothing, and a
        ' missing entry makes the For Each throw.
        Dim dtoVarEntry = CType(p_modelState.HashTable("DTOList"), List(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic))
        Using insertExpression = New DAODataCommand.StandardInsert(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)
            For Each dtoRow As Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic In dtoVarEntry
                insertExpression.Insert(dtoRow)
            Next
        End Using
    End Sub


#End Region

#Region "Update"

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Dim dtoVarEntry = CType(p_modelState.HashTable("DTOList"), List(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic))
        Using updateExpression = New DAODataCommand.StandardUpdate(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)
            For Each dtoRow As Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic In dtoVarEntry
                ' The same DTO object is passed as both arguments.
                updateExpression.Update(dtoRow, dtoRow)
            Next
        End Using
    End Sub

#End Region

End Class
