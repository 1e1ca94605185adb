' Shows a single address in a popup for editing or deletion. InitForm builds a ModelState that
' either begins an insert (empty GUID) or selects the address by GUID. It hands that state to
' WinController, then binds it to the address control and fills the country dropdown. OK saves
' through the control with an update action and closes the form. The toolbar's Delete tool sends a
' delete keyed by the first displayed row's GUID and closes only on success, and errors appear in
' message boxes.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Infragistics.Win

Public Class FrmAddressDetails
    Inherits CAIRSPopupForm

    ''' <summary>
    ''' Filled by the controller during InitForm and then given to the address control, so both work
    ''' from the same request.
    ''' </summary>
    Private m_modState As ModelState
    Private m_schAddress As New Schema.Address

#Region "Constructors"
    Public Sub New(ByVal addressID As Guid)
        InitializeComponent()

        InitForm(addressID)
    End Sub
    Public Sub New()
        InitializeComponent()

        InitForm(Guid.Empty)
    End Sub

#End Region
#Region "Form functions"
    Protected Sub InitForm(ByVal addressGUID As Guid)
        Try
            ' An empty GUID, as passed by the parameterless constructor, starts a new record
            ' instead of loading one.
            If (addressGUID = Guid.Empty) Then
                m_modState = New ModelState("Address.INSERT.BEGIN")
            Else
                m_modState = New ModelState("Address.SELECT")
                m_modState.HashTable.Add("GUID", addressGUID)
            End If
            WinController.TransferControl(m_modState)

            'initialize address control 


            amcAddress.Initialize(m_modState, 0, Nothing)

            ' Must run after Initialize, because it reads the first grid band from the address
            ' control.
            LoadCountries()

        Catch ex As Exception
            DisplayMessage.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadCountries()
        Dim vl As New ValueList
        vl.DisplayStyle = ValueListDisplayStyle.DisplayText
        Dim vli As ValueListItem

        Dim countries As List(Of String)
        countries = Country.GetCountryList()
        For Each country As String In countries
            vli = New ValueListItem(country)
            vl.ValueListItems.Add(vli)
        Next

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        band = amcAddress.TheGrid.DisplayLayout.Bands(0)
        ' The schema object supplies the country column's name, and the list shows plain display
        ' text.
        band.Columns(m_schAddress.Fn(Schema.Address.Fields.Country_Region)).ValueList = vl

    End Sub

    Private Sub DeleteAddress()
        Dim modState As ModelState
        Try
            'Perform the Delete
            modState = New ModelState("Address.DELETE")
            ' Expects the control's data to hold at least one row; with none, the exception lands
            ' in the catch below.
            modState.HashTable.Add("GUID", New Guid(amcAddress.DisplayData.Tables(0).Rows(0).Item(m_schAddress.Fn(Schema.Address.Fields.GUID)).ToString))

            WinController.TransferControl(modState)
            ' The controller reports its outcome in ReturnValue; a false result keeps the form
            ' open.
            If CBool(modState.HashTable("ReturnValue")) Then
                Me.Close()
            Else

                DisplayMessage.Show(My.Resources.Messages.AddressNotDeleted)
            End If

        Catch ex As Exception
            DisplayMessage.Show(My.Resources.Messages.AddressNotDeleted & vbCrLf & vbCrLf & ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


#End Region

#Region "Control Events"

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            amcAddress.Save("Address.UPDATE", True, True)
            Me.Close()
        Catch ex As Exception
            DisplayMessage.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Select Case e.Tool.Key
            Case Is = "Delete"
                DeleteAddress()
        End Select
    End Sub


#End Region
End Class
