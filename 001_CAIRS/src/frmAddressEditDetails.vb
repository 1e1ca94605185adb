' Provides an address edit form that saves an address and, when the address is newly created,
' links it to the billing account passed to the constructor. It builds on the generic edit-details
' form and uses an Address action for that. NewRecord and LoadDetails set the new-record flag that
' SaveAndAssign reads, so one of them should run before saving. SaveAndAssign counts the account's
' existing assignments before saving. It then sends the assignment through the controller and
' tells the parent billing-account form to reload its address list.
Imports Unique.CoreBase
Imports Unique.Utilities


Public Class frmAddressEditDetails
    Inherits FrmGenericEditDetails

    Private m_parentForm As FrmBillingAccountMain
    Private m_accountGUID As Guid
    Private m_addressGUID As Guid
    ''' <summary>
    ''' Set to True by NewRecord and to False by LoadDetails; only a new record gets an account
    ''' assignment on save.
    ''' </summary>
    Private m_newRecord As Boolean = False

    Public Sub New(ByVal p_accountGUID As System.Guid)
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.Address(), Unique.CoreBase.ActionBase.IActionBasic), Nothing, True)
        InitializeComponent()
        m_accountGUID = p_accountGUID
    End Sub

    Public Sub SaveAndAssign()
        ' The hosting parent form must be a FrmBillingAccountMain, since its methods are called
        ' below.
        m_parentForm = CType(CObj(Me.ParentForm), FrmBillingAccountMain)
        ' The count is taken before saving, so zero means this address becomes the account's first
        ' one and is passed to the parent through AssignAddress.
        Dim preAssignCount As Integer = CountAssignedAddresses()
        Dim saved As Boolean = SaveDetails(True, True)
        If m_newRecord Then
            If saved Then
                ' assign the address to the account
                Me.assignAddress()
                If preAssignCount = 0 Then
                    m_parentForm.AssignAddress(Me.GuidFieldValue)
                End If
                ' need to remember to reload the address list
                m_parentForm.ShowAddressList()
            End If
        End If
        ' refresh screen against updated settings
        m_parentForm.Refresh()
    End Sub

    Public Overrides Function NewRecord(ByVal parentSearchGuid As System.Guid) As Boolean
        m_newRecord = True
        Return MyBase.NewRecord(parentSearchGuid)
    End Function

    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid) As Boolean
        m_newRecord = False
        m_addressGUID = detailRecordGuid
        Return MyBase.LoadDetails(detailRecordGuid)
    End Function

    Private Sub assignAddress()
        Try
            Dim params As ModelState = New Unique.Utilities.ModelState("Address.INSERT.ASSIGNTOACCOUNT")
            params.HashTable("AddressGUID") = Me.GuidFieldValue
            params.HashTable("BillingAccountGUID") = m_accountGUID
            'Insert record into database
            WinController.TransferControl(params)
        Catch ex As Exception
            ' Any controller failure is replaced by this message, and the original exception is
            ' not attached.
            Throw New UniqueException("DAO Failure to create address assignment, please contact support.")
        End Try
    End Sub

    Private Function CountAssignedAddresses() As Integer
        Dim params As ModelState = New Unique.Utilities.ModelState("Address.LIST.COUNTASSIGNED")
        params.HashTable("BillingAccountGUID") = m_accountGUID
        Try
            WinController.TransferControl(params)
        Catch ex As Exception
            Throw New UniqueException("DAO failed to count assigned addresses, please contact support.")
        End Try
        ' Reads the count that the controller wrote back into the same parameter table.
        Return CInt(params.HashTable("AddressCount"))
    End Function

End Class
