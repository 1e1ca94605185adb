' Shows a billing account's current balance. The account type given at construction goes into the
' model under "IsOfficial". The details model loads for one account GUID. The button sends a copy
' of the displayed data through WinController, asking for the current balance only, and shows the
' result in amcCurrentBalance, which is also the export target.
Partial Public Class FrmBillingAccountCurrentBalance
    Inherits FrmGenericEditDetails
    Private m_accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type

    Public Sub New(ByVal p_accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
        MyBase.New(New Unique.CAIRS.Common.ActionSetBase, Nothing, False)
        InitializeComponent()
        amcDetails = amcSubFormDerived
        m_accountType = p_accountType
    End Sub

    ''' <summary>
    ''' A non-empty detail GUID replaces the parent GUID, and both then carry the same value: detail
    ''' Empty with parent P loads P, while detail D loads D.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As System.Guid) As Boolean
        If detailRecordGuid <> Guid.Empty Then
            If detailRecordGuid <> parentSearchGuid Then
                parentSearchGuid = detailRecordGuid
            End If
        End If
        detailRecordGuid = parentSearchGuid
        Return MyBase.LoadDetails(detailRecordGuid, parentSearchGuid)
    End Function

    Protected Overrides Sub LoadDetails_BuildModel()
        If m_detailRecordValue Is Nothing Then
            m_detailRecordValue = m_guidDetails
        End If
        ' The state key falls back to "GUID" when none was set, so the account GUID is always
        ' stored under some key.
        If m_detailRecordStateKey = String.Empty Then m_detailRecordStateKey = "GUID"
        m_modelState = New Unique.Utilities.ModelState("BillExecution.INSERT.BEGIN")
        m_modelState.HashTable(m_detailRecordStateKey) = m_parentSearchGuid
        m_modelState.HashTable("Ambiguous_GUID") = m_parentSearchGuid
        m_modelState.HashTable("IsOfficial") = m_accountType

    End Sub

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return False
        End Get
    End Property

    Private Sub btnDetermineBalance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetermineBalance.Click
        Dim mState As New Unique.Utilities.ModelState("BillExecution.INSERT")
        mState.HashTable("BillExecution_ReturnCurrentBalanceOnly") = True
        ' The controller gets a copy, so changes it makes to this DataSet do not touch the
        ' displayed data.
        mState.HashTable("DataSet") = amcDetails.DisplayData.Copy

        ' The balance control is filled only when the transfer reports success.
        If WinController.TransferControl(mState, Me, True) = True Then
            amcCurrentBalance.Initialize(mState, 0, Nothing)
        End If
    End Sub

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(amcCurrentBalance, "Current Balance"))
    End Sub
End Class
