' Lets the user pick two number plans, a master and one to dissolve, from two combo boxes filled
' with the same list of basic number plan records. LoadDetails gets that list once by passing a
' list model state through WinController and wraps each record in a ComboObject. Picking an item
' in either combo stores its GUID in MasterGUID or DissolveGUID and sends a select model state
' through WinController asynchronously. The matching callback then initializes the master or
' dissolve control with the loaded model.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DollarFields
Imports Unique.CoreBase.Root.Commonality
Imports Unique.CoreBase.Objects
Imports Unique.CoreBase.Root.ModelObjects.Base
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.Objects.SearchComponents
Imports Unique.UICommon
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.User
Imports Unique.DTO.Table

Public Class FrmConsolidateNumberPlansDetails
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Set once the combos are filled, so later LoadDetails calls return False instead of adding
    ''' the items a second time.
    ''' </summary>
    Private m_isAssocLoaded As Boolean
    ''' <summary>
    ''' Select request shared by both combo handlers; whichever handler built it last decides what
    ''' is sent.
    ''' </summary>
    Private m_modState As ModelState
    ''' <summary>
    ''' The action set argument is not read; every instance is built through the private constructor
    ''' with a new NumberPlanUtility action set.
    ''' </summary>
    Public Sub New(ByVal p_basicActions As ActionSetBase, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        Me.New(deleteFunction)
    End Sub
    Private Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(New Actions.NumberPlanUtility, deleteFunction, False)

        InitializeComponent()
        FormLayoutVersion = 5
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    ''' <summary>
    ''' The GUID argument is not read. Returns False only when the combos are already loaded; if
    ''' loading fails, the error is shown, True is returned and m_isAssocLoaded stays False, so a
    ''' later call tries again.
    ''' </summary>
    Public Overrides Function LoadDetails(detailRecordGuid As System.Guid) As Boolean
        If m_isAssocLoaded Then
            Return False
        End If

        Try
            m_isAssocLoaded = False

            Dim t_modelState As New ModelState("NumberPlan.LIST.Basic")
            ' The list is read from the DTOList key of the HashTable that WinController fills. If
            ' that entry is missing, the Count call below fails and the Catch reports it.
            WinController.TransferControl(t_modelState)
            Dim t_lstDTOs As List(Of NumberPlanMain.DTOBasic) = CType(t_modelState.HashTable("DTOList"), List(Of NumberPlanMain.DTOBasic))
            ' VB declares the upper bound, so three DTOs give slots 0 to 2, and an empty list
            ' gives a zero-length array and empty combos.
            Dim t_cmbData(t_lstDTOs.Count - 1) As Object
            Dim count As Integer = 0
            For Each t_dto As NumberPlanMain.DTOBasic In t_lstDTOs
                t_cmbData(count) = New ComboObject(t_dto.GUID, t_dto.NumberPlanName)
                count += 1
            Next
            cmbMaster.ValueMember = "Key"
            cmbMaster.DisplayMember = "Value"
            ' Both combos receive the same array, so they share the same ComboObject instances.
            cmbMaster.Items.AddRange(t_cmbData)

            cmbDissolve.ValueMember = "Key"
            cmbDissolve.DisplayMember = "Value"
            cmbDissolve.Items.AddRange(t_cmbData)

            m_isAssocLoaded = True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New UniqueException("Number Plan Main records required for this utility, no records found.", ex), CType(4, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), "")
        End Try
        Return True
    End Function

    Private Sub LoadDataAsync()

    End Sub

    ''' <summary>
    ''' Shows a message and resets the cell to DBNull when the email address column gets a value
    ''' that fails validation; DBNull values are not checked.
    ''' </summary>
    Private Sub SelectCellUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs)
        If e.Cell.Column.Key = Unique.CAIRS.Common.Schema.User.Fields.Email_Address.ToString Then
            If e.Cell.Value IsNot System.DBNull.Value Then
                If Not StringManip.ValidateEmailAddress(e.Cell.Value.ToString()) Then
                    MsgBox("Email entered is invalid")
                    e.Cell.Value = System.DBNull.Value
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub NullifyReferencesOnDispose()
        MyBase.NullifyReferencesOnDispose()

    End Sub


    Private Sub cmbMaster_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMaster.SelectedIndexChanged
        If cmbMaster.SelectedItem IsNot Nothing Then
            Dim itemSelected As ComboObject = CType(cmbMaster.SelectedItem, ComboObject)
            Dim itemGUID As Guid = itemSelected.npGUID
            Dim itemName As String = itemSelected.npName
            Try
                ' Only a non-empty GUID sets MasterGUID and replaces the shared request.
                If Not IsGuidEmpty(itemGUID) Then
                    m_modState = New ModelState("NumberPlan.SELECT")
                    m_modState.HashTable.Add("GUID", itemGUID)
                    MasterGUID = itemGUID
                End If
                ' Returns at once; LoadSelectedMaster gets the loaded model state when the
                ' transfer completes.
                WinController.TransferControlAsync(m_modState, AddressOf LoadSelectedMaster)

            Catch ex As Exception
                DisplayMessage.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub cmbDisolve_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDissolve.SelectedIndexChanged
        If cmbDissolve.SelectedItem IsNot Nothing Then
            Dim itemSelected As ComboObject = CType(cmbDissolve.SelectedItem, ComboObject)
            Dim itemGUID As Guid = itemSelected.npGUID
            Dim itemName As String = itemSelected.npName
            Try
                If Not IsGuidEmpty(itemGUID) Then
                    m_modState = New ModelState("NumberPlan.SELECT")
                    m_modState.HashTable.Add("GUID", itemGUID)
                    DissolveGUID = itemGUID
                End If
                WinController.TransferControlAsync(m_modState, AddressOf LoadSelectedDisolve)

            Catch ex As Exception
                DisplayMessage.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Callback for the master selection; passes the loaded model state to amcSelectedMaster.
    ''' </summary>
    Private Sub LoadSelectedMaster(sender As Object, modelLoad As ModelState)
        amcSelectedMaster.Initialize(modelLoad, 0, Nothing)
    End Sub

    Private Sub LoadSelectedDisolve(sender As Object, modelLoad As ModelState)
        amcSelectedDissolve.Initialize(modelLoad, 0, Nothing)
    End Sub
    Private m_MasterGUID As Guid
    Public Property MasterGUID As Guid
        Get
            Return m_MasterGUID
        End Get
        Set(value As Guid)
            ' The setter passes the value through GuidHelper.ObjectToGuid before storing it.
            m_MasterGUID = GuidHelper.ObjectToGuid(value)
        End Set
    End Property
    Private m_DissolveGUID As Guid
    Public Property DissolveGUID As Guid
        Get
            Return m_DissolveGUID
        End Get
        Set(value As Guid)
            m_DissolveGUID = GuidHelper.ObjectToGuid(value)
        End Set
    End Property
    ''' <summary>
    ''' Combo item that pairs a number plan's GUID with its name. The Key and Value properties are
    ''' the value and display members the combos bind to, and they wrap the public npGUID and npName
    ''' fields.
    ''' </summary>
    Public Class ComboObject
        Public npName As String
        Public npGUID As Guid
        Public Sub New(key As System.Guid, value As String)
            npGUID = key
            npName = value
        End Sub
        Public Property Value() As String
            Get
                Return npName
            End Get
            Set(ByVal value As String)
                npName = StringManip.ObjectToCStr(value)
            End Set
        End Property
        Public Property Key() As Guid
            Get
                Return npGUID
            End Get
            Set(ByVal value As Guid)
                npGUID = GuidHelper.ObjectToGuid(value)
            End Set
        End Property
    End Class
End Class
