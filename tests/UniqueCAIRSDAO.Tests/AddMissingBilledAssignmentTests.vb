Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The database utilities' "add missing billed assignment records" (FrmDatabaseUtilitiesMenu): each record without
''' a billed assignment gets one together with its association row.
''' </summary>
Public Class AddMissingBilledAssignmentTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "BilledAssignment", "BillingAccount", "BilledAssignmentBACAssoc", "Circuit", "Segment", "BilledAssignmentSegmentAssoc", "OrgData", "BilledAssignmentOrgAssoc",
                        "Work_Order_Main", "BilledAssignmentOrderAssoc", "SubscriberMain", "BilledAssignmentSubscriberAssoc", "NumberPlanListing",
                        "StandardSetDevice", "BilledAssignmentStandardSetDeviceAssoc", "Assignment", "CrossConnect", "Building")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub ASegmentWhoseAssociationFailsKeepsNoBilledAssignment()
        Dim circuit As Guid = Guid.NewGuid, segment As Guid = Guid.NewGuid
        ' A circuit association without its unique key on CircuitGUID: the circuit has two billed links, so its segment
        ' comes twice, and its second association hits the segment's unique key.
        Scalar("CREATE TABLE BilledAssignmentCircuitAssoc (BilledAssignmentGUID uniqueidentifier, CircuitGUID uniqueidentifier)")
        Scalar("INSERT INTO Circuit (GUID, SiteGUID, Circuit_Name) VALUES ('" & circuit.ToString & "', NEWID(), 'CKT-1')")
        Scalar("INSERT INTO Segment (GUID, CircuitGUID, Segment_Number) VALUES ('" & segment.ToString & "', '" & circuit.ToString & "', 1)")
        For i As Integer = 1 To 2
            Dim billed As Guid = Guid.NewGuid
            Scalar("INSERT INTO BilledAssignment (GUID, Item_Number_or_Name, Item_Type) VALUES ('" & billed.ToString & "', 'CKT-1', 0)")
            Scalar("INSERT INTO BilledAssignmentCircuitAssoc (BilledAssignmentGUID, CircuitGUID) VALUES ('" & billed.ToString & "', '" & circuit.ToString & "')")
        Next
        Dim ms As New ModelState("BillExecution.SystemAdmin.AddMissingBilledAssignmentRecords")
        ms.HashTable("Install_Date") = New Date(2026, 12, 1)

        ' The stand-in words a duplicate key otherwise than SQL Server, so there the run may stop with the error.
        Record.Exception(Sub() WinServiceController.TransferControl(ms, True, False))

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BilledAssignmentSegmentAssoc WHERE SegmentGUID = '" & segment.ToString & "'")))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM BilledAssignment WHERE GUID NOT IN (SELECT BilledAssignmentGUID FROM BilledAssignmentSegmentAssoc) AND GUID NOT IN (SELECT BilledAssignmentGUID FROM BilledAssignmentCircuitAssoc)")))
    End Sub
End Class
