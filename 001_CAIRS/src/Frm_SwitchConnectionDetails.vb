' Adds or edits a single connection record for one switch. The constructor picks the action:
' "SwitchConnection.INSERT.BEGIN" for a new row, or "SwitchConnection.SELECT" keyed by the
' connection GUID for an edit. InitForm sends that action through WinController and gets back the
' DataSet that fills the amcConnection grid. The access-code cell gets an image, a
' byte-to-password display filter and a popup form opened by double-clicking the image; the popup
' sends the new bytes back through SetAccessCode. Saving picks INSERT or UPDATE from the row
' state, then runs the caller's reload callback before closing.
Imports Unique.Utilities
Imports Unique.CAIRS

Public Class Frm_SwitchConnectionDetails
    Inherits CAIRSDetailsFormBase


    ''' <summary>
    ''' Used for a new connection. The row from the INSERT.BEGIN action is then tied to switchGUID
    ''' in InitForm.
    ''' </summary>
    Public Sub New(ByVal switchGUID As Guid,
                   ByVal allExistingConnections As DataTable,
                   ByVal p_reloadConnectionsCallBack As ReloadConnectionListDelegate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_switchGUID = switchGUID
        m_allConnectionsDataset = allExistingConnections
        m_reloadConnections = p_reloadConnectionsCallBack
        m_modState = New ModelState("SwitchConnection.INSERT.BEGIN")
        InitForm()
    End Sub

    ''' <summary>
    ''' Used to edit an existing connection. Its GUID goes into the ModelState hashtable under
    ''' "GUID" so that the SELECT action returns that record.
    ''' </summary>
    Public Sub New(ByVal switchGUID As Guid, ByVal allExistingConnections As DataTable, ByVal switchConnectionGUID As Guid, ByVal p_reloadConnectionsCallBack As ReloadConnectionListDelegate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_switchGUID = switchGUID
        m_allConnectionsDataset = allExistingConnections
        m_reloadConnections = p_reloadConnectionsCallBack
        m_connectionGUID = switchConnectionGUID

        m_modState = New ModelState("SwitchConnection.SELECT")
        m_modState.HashTable.Add("GUID", m_connectionGUID)

        InitForm()

    End Sub


    Public Sub InitForm()
        Try
            WinController.TransferControl(m_modState)
            m_dataset = DirectCast(m_modState.HashTable("DataSet"), DataSet)

            MakeFieldsReadOnly()

            ' Must run before any use of TheGrid, because the grid rows come from the DataSet that
            ' was just loaded.
            amcConnection.Initialize(m_modState, 0, Nothing)

            ' A new record starts with password rotation switched off. An edited record keeps its
            ' stored value.
            If m_modState.ActionKey = "SwitchConnection.INSERT.BEGIN" Then
                amcConnection.TheGrid.Rows(0).Cells(Common.Schema.SwitchConnection.Fields.RequirePasswordRotation.ToString()).Value = False
            End If

            ' m_theGrid must be assigned before SetGridDatafilter, which reads it. Because the
            ' field is WithEvents, this assignment also hooks up the mouse and double-click
            ' handlers.
            m_theGrid = amcConnection.TheGrid
            SetUpAccessCodeColumn(m_dataset, "Update")
            SetGridDatafilter()
            ' Reads back the popup that SetUpAccessCodeColumn assigned for the access-code column,
            ' so it must come after that call.
            m_popupForm = GetPopupForm()

            ' Forces the owning switch's GUID into the row, including when editing.
            ' MakeFieldsReadOnly has already locked this column.
            amcConnection.CurrentFieldValue(Common.Schema.SwitchConnection.Fields.SwitchGUID.ToString, False, True, False) = m_switchGUID
            ApplyMaskToFields()

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' The mask allows at most five digits, and the regex accepts one to five digits. For example,
    ''' "8080" fits both and "123456" fits neither.
    ''' </summary>
    Private Sub ApplyMaskToFields()
        With amcConnection.TheGrid.DisplayLayout
            .Bands(0).Columns(Common.Schema.SwitchConnection.Fields.IP_Port.ToString()).MaskInput = "99999"
            .Bands(0).Columns(Common.Schema.SwitchConnection.Fields.IP_Port.ToString()).RegexPattern = "[0-9]{1,5}"
        End With
    End Sub

    ''' <summary>
    ''' Only the SwitchGUID column is locked, because its value always comes from the switch that
    ''' opened this form.
    ''' </summary>
    Private Sub MakeFieldsReadOnly()
        Dim switchConSchema As New Common.Schema.SwitchConnection
        For Each col As DataColumn In m_dataset.Tables(0).Columns

            If col.ColumnName = switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.SwitchGUID, False) Then
                Common.Display.Properties.ColumnReadOnly(col) = True
            End If

        Next
    End Sub

    ''' <summary>
    ''' The callback is optional. When it is Nothing, saving just closes the form without refreshing
    ''' any list.
    ''' </summary>
    Private Sub ReloadConnectionList()
        If Not m_reloadConnections Is Nothing Then
            m_reloadConnections.Invoke()
        End If
    End Sub

#Region "Interface"

#Region "Members"
    Private m_woprsuccess As Boolean = False
    Private m_switchGUID As Guid
    Private m_isMouseOnImage As Boolean = False
    Private m_popupForm As CAIRSPopupForm
    Private m_callback As Callback
    Private m_allConnectionsDataset As DataTable
    Private m_modState As ModelState
    ''' <summary>
    ''' Stays Guid.Empty when the form is opened to insert a new connection.
    ''' </summary>
    Private m_connectionGUID As Guid = Guid.Empty
    Private m_dataset As DataSet
    Private WithEvents m_theGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private m_accessCodeimage As Bitmap = My.Resources.Images.Accounts_16
    Private WithEvents m_ptDeviceImage As Bitmap = My.Resources.Images.Router_Wireless_16
    Private m_reloadConnections As ReloadConnectionListDelegate
    Public Delegate Sub Callback(ByVal p_accessCode() As Byte, ByRef p_dataset As DataSet)
    Public Delegate Sub ReloadConnectionListDelegate()
#End Region

#End Region

    Private Sub SetUpAccessCodeColumn(ByVal p_dataset As DataSet, ByVal actionKey As String)
        'set up the access code column so that it will appear and launch a popupform
        Dim switchConSchema As New Common.Schema.SwitchConnection

        Dim activeColumnName As String = switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.Access_Code, False)
        Dim currCol As DataColumn = p_dataset.Tables(0).Columns(activeColumnName)
        Dim d As New Displays
        ' Ties a popup form to the access-code column. When the user confirms in the popup,
        ' SetAccessCode receives the bytes.
        d(currCol) = New AccessCodePopupForm(AddressOf SetAccessCode, p_dataset, actionKey, False, activeColumnName, Common.StateItems.EncryptedPassword.EncryptedType.Switch)


        amcConnection.TheGrid.Rows(0).Cells(activeColumnName).Appearance.Image = m_accessCodeimage

        ' ActivateOnly lets the cell take focus but not direct typing, so the value can only be
        ' changed through the popup.
        amcConnection.TheGrid.DisplayLayout.Bands(0).Columns(activeColumnName).CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

    End Sub

    Public Sub SetGridDatafilter()
        'Set a data filter for only the password column so that the user doesn't see the *
        Dim switchConSchema As New Common.Schema.SwitchConnection
        Dim passwordColName As String = switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.Access_Code, False)

        ' Shows the stored bytes in place of the raw value, so the user never sees the password
        ' text in the grid.
        Dim dataFilter As New SystemByteToPasswordDataFilter
        SetColumnDataFilter(m_theGrid, passwordColName, dataFilter)
    End Sub

    Private Sub SetColumnDataFilter(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal columnName As String, ByVal dataFilter As Infragistics.Win.IEditorDataFilter)
        'set up a data filter for the specific column

        grid.DisplayLayout.Bands(0).Columns(columnName).Editor = New Infragistics.Win.EditorWithText()
        grid.DisplayLayout.Bands(0).Columns(columnName).Editor.DataFilter = dataFilter

    End Sub


    Private Sub SetAccessCode(ByVal accessCode() As Byte)
        Dim switchConSchema As New Common.Schema.SwitchConnection
        Dim acColName As String = switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.Access_Code, False)
        ' Writes into row 0 of the same DataSet the grid shows. Setting HasChanges is needed
        ' because SaveButton_Click skips saving when it is False.
        m_dataset.Tables(0).Rows(0)(acColName) = accessCode
        amcConnection.HasChanges = True
    End Sub

    Private Function GetPopupForm() As CAIRSPopupForm
        Dim d As New Displays
        Dim switchConSchema As New Common.Schema.SwitchConnection
        Dim activeColumnName As String = switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.Access_Code, False)
        Dim currCol As DataColumn = m_dataset.Tables(0).Columns(activeColumnName)
        GetPopupForm = d(currCol)
    End Function

    ''' <summary>
    ''' Records whether the pointer last entered an image element. The access-code cell's image is
    ''' one, and GridClick reads this flag.
    ''' </summary>
    Public Sub grdItems_MouseEnterElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles m_theGrid.MouseEnterElement
        If TypeOf e.Element Is Infragistics.Win.ImageUIElement Then
            Dim imgEle As Infragistics.Win.ImageUIElement = CType(e.Element, Infragistics.Win.ImageUIElement)
            Dim toolTip As New CAIRSToolTip

            imgEle.ToolTipItem = toolTip
            m_isMouseOnImage = True
        Else
            m_isMouseOnImage = False
        End If
    End Sub

    ''' <summary>
    ''' A double-click opens the access-code popup only when it happens over an image element.
    ''' </summary>
    Public Sub GridClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_theGrid.DoubleClick
        If m_isMouseOnImage Then
            Me.m_popupForm.ShowForm()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any other connection in the list, not deleted and with a different GUID
    ''' from thisConGUID, has the same SwitchGUID as the row being edited. For example, if row B
    ''' also belongs to the current switch, the loop stops at B and returns True.
    ''' </summary>
    Private Function DoesThisSwitchAndConKeyAlreadyExist(ByVal thisConGUID As Guid) As Boolean
        Dim retVal As Boolean = False
        Dim switchConSchema As New Common.Schema.SwitchConnection

        Dim keyAsInputted As String = Me.amcConnection.DisplayData.Tables(0).Rows(0)(switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.SwitchGUID, False)).ToString
        Dim key As String
        Dim currGuid As String
        For Each row As DataRow In m_allConnectionsDataset.Rows
            ' Rows marked Deleted are skipped. They also cannot be read with the default row
            ' version.
            If Not (row.RowState = DataRowState.Deleted) Then
                key = row(switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.SwitchGUID, False)).ToString
                currGuid = row(switchConSchema.Fn(Common.Schema.SwitchConnection.Fields.GUID, False)).ToString
                If Not thisConGUID.ToString = currGuid Then
                    If keyAsInputted.Equals(key) Then
                        retVal = True
                        Exit For
                    End If
                End If
            End If
        Next

        Return retVal
    End Function

#Region " Handlers "

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim success As Boolean
        ' With no changes, the form just closes and nothing is saved.
        If Me.amcConnection.HasChanges Then
            ' A row still in the Added state has never been stored, so it is inserted. Any other
            ' state is sent as an update.
            If Me.amcConnection.DisplayData.Tables(0).Rows(0).RowState = DataRowState.Added Then
                success = Me.amcConnection.Save("SwitchConnection.INSERT", True, True)
            Else
                success = Me.amcConnection.Save("SwitchConnection.UPDATE", True, True)
            End If

            If success Then
                ' The list is reloaded before closing so that it shows the saved connection.
                ReloadConnectionList()
                Me.Close()
            Else
                DisplayMessage.Show("There was an error saving the Switch Connection.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

#End Region

End Class
