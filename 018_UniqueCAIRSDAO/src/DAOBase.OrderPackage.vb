Imports Unique.CAIRS.Common
Imports Unique.Utilities

Partial Public Class DAOBase

    ''' <summary>
    ''' Inserts a component (circuit, cell phone, general task, authorization code ...) that is
    ''' created for a work-order package, and records it on the package. The package comes from
    ''' the model state's "WorkOrder_PackageGUID" entry (as the set-device form passes it); with
    ''' none there, nothing happens and False comes back, so the caller runs its own insert.
    ''' With a package: when insertRecord is True the component rows of the model state's
    ''' DataSet are inserted here first (the standard DAOBase insert); then each row's GUID is
    ''' written to the package column packageRecordField
    ''' (WorkOrderProjectPackage.UpdateAssignmentAssocInPackage), and, when siteFieldName names
    ''' a column of the rows, the package's equipment and services are added to the assignment
    ''' for that site (WorkOrderProjectPackage.AddMissingPackagesToAssignment). Returns True.
    ''' </summary>
    Protected Function DoInsert_ManageOrderPackageComponentAssoc(p_modelState As ModelState, siteFieldName As String, packageRecordField As Schema.WorkPackage.Fields, Optional insertRecord As Boolean = True) As Boolean
        Dim packageGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrder_PackageGUID"))
        If packageGuid = Guid.Empty Then Return False

        ' MyClass runs DAOBase's own insert, not the caller's override that called this.
        If insertRecord Then MyClass.DoInsert(p_modelState)

        Dim ds As DataSet = TryCast(p_modelState.HashTable("DataSet"), DataSet)
        If ADOMod.IsDatasetWithRows(ds) = False Then Return True
        Dim dtRecords As DataTable = ds.Tables(0)
        If dtRecords.Columns.Contains("GUID") = False Then Return True

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cnx As System.Data.Common.DbConnection = Me.Connection
        Dim ownConnection As Boolean = cnx Is Nothing
        If ownConnection Then
            cnx = helper.DB.CreateConnection()
            cnx.Open()
        End If
        Try
            Dim packageDao As New WorkOrderProjectPackage
            For Each dr As DataRow In dtRecords.Rows
                Dim recordGuid As Guid = GuidHelper.ObjectToGuid(dr("GUID"))
                If recordGuid = Guid.Empty Then Continue For
                packageDao.UpdateAssignmentAssocInPackage(packageGuid, recordGuid, packageRecordField, helper, cnx, Me.Transaction)

                If Not String.IsNullOrEmpty(siteFieldName) AndAlso dtRecords.Columns.Contains(siteFieldName) Then
                    Dim siteGuid As Guid = GuidHelper.ObjectToGuid(dr(siteFieldName))
                    If siteGuid <> Guid.Empty Then
                        packageDao.AddMissingPackagesToAssignment(p_modelState, m_UserPrivs, siteGuid, cnx, Me.Transaction)
                    End If
                End If
            Next
        Finally
            If ownConnection Then cnx.Dispose()
        End Try

        Return True
    End Function

End Class
