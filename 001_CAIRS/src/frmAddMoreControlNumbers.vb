' Lets the user pick a TCO group from a dropdown and ask for a number of manual control numbers
' for it. The constructor caches column names from the schema and then loads the dropdown through
' a ModelState request sent to WinController.TransferControl. Selecting a row copies that group's
' requested quantity into the number box. Create, or Enter in that box, validates the group and
' quantity and sends an insert request. Closing the form raises CloseTheDangForm for whoever
' subscribed.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Public Class frmAddMoreControlNumbers
    Private m_schTM As Schema.TCOMain

    ''' <summary>
    ''' Column names cached once and used as keys in the data table, the grid columns and the
    ''' request hash table.
    ''' </summary>
    Private m_TCO As String
    Private m_Qty As String

    Public Event CloseTheDangForm(ByVal control As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' These lookups must run before BuildTCODropdownContent, because it and the layout handler
        ' fired by DataBind index columns by these names.
        m_schTM = New Schema.TCOMain
        m_TCO = m_schTM.Fn(Schema.TCOMain.Fields.Telephone_Control_Officer_Group, False)
        m_Qty = m_schTM.Fn(Schema.TCOMain.Fields.Control_Number_Qty_Requested, False)

        ' Starts empty, so Create reports a missing quantity until a row is selected or a value is
        ' typed.
        utxtNumCtrlNumAdd.Value = Nothing

        BuildTCODropdownContent()
    End Sub

    Private Sub BuildTCODropdownContent()
        Dim m As ModelState
        Dim ds As New DataSet
        Dim table As New DataTable

        ' The request is named by a string; after TransferControl the result is read from the hash
        ' table key "DataSet", and only its first table is used.
        m = New ModelState("TCOMain.TCOGroupDropdown")
        WinController.TransferControl(m)

        ds = CType(m.HashTable("DataSet"), DataSet)
        table = ds.Tables(0)

        For Each dr As DataRow In table.Rows
            ' Quantities are normalized through IsItDBNull.GetInteger before binding, so later
            ' reads of the cell never see DBNull.
            dr(m_Qty) = IsItDBNull.GetInteger(dr(m_Qty))
        Next

        uddTCO.DataSource = table
        ' The hidden GUID is the value and the group name is what the user sees.
        uddTCO.ValueMember = m_schTM.Fn(Schema.TCOMain.Fields.GUID, False)
        uddTCO.DisplayMember = m_TCO
        uddTCO.DataBind()

        uddTCO.Visible = True
    End Sub


    Private Sub Show()
        ShowDialog()
    End Sub

    Private Sub uddTCO_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles uddTCO.InitializeLayout
        ' Only the group name and quantity stay visible, in that order; the other schema columns
        ' are hidden.
        e.Layout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate

        With e.Layout.Bands(0)
            .Columns(m_TCO).Header.VisiblePosition = 0
            .Columns(m_Qty).Header.VisiblePosition = 1
            .Columns(m_schTM.Fn(Schema.TCOMain.Fields.GUID, False)).Hidden = True
            .Columns(m_schTM.Fn(Schema.TCOMain.Fields.Proj, False)).Hidden = True
            .Columns(m_schTM.Fn(Schema.TCOMain.Fields.Crit, False)).Hidden = True
            .Columns(m_schTM.Fn(Schema.TCOMain.Fields.Contr, False)).Hidden = True
            .Columns(m_schTM.Fn(Schema.TCOMain.Fields.Threshold, False)).Hidden = True
            .Columns(m_schTM.Fn(Schema.TCOMain.Fields.Description, False)).Hidden = True

        End With
    End Sub

    Private Sub uddTCO_MouseEnterElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles uddTCO.MouseEnterElement
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        ' GetContext gives Nothing when the element is not inside a row, such as a header, hence
        ' the check.
        row = CType(e.Element.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow)), Infragistics.Win.UltraWinGrid.UltraGridRow)
        If Not (row Is Nothing) Then
            row.Appearance.BackColor = Color.Blue
            row.Appearance.ForeColor = Color.White
        End If
    End Sub

    Private Sub uddTCO_MouseLeaveElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles uddTCO.MouseLeaveElement
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        row = CType(e.Element.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow)), Infragistics.Win.UltraWinGrid.UltraGridRow)
        If Not (row Is Nothing) Then
            ' Restores the colors set when the mouse entered the row.
            row.Appearance.BackColor = Color.White
            row.Appearance.ForeColor = Color.Black

        End If
    End Sub

    Private Sub uddTCO_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles uddTCO.RowSelected
        Dim schTM As New Schema.TCOMain

        If Not e Is Nothing Then
            If Not e.Row Is Nothing Then
                If e.Row.Index > -1 Then
                    ' Pre-fills the box with the group's requested quantity; focus and select-all
                    ' let typing replace it at once.
                    utxtNumCtrlNumAdd.Value = e.Row.Cells(m_Qty).Value
                    utxtNumCtrlNumAdd.Focus()
                    utxtNumCtrlNumAdd.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub ubCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ubtnCancel.Click
        Me.Close()
    End Sub

    Private Sub ubtnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ubtnCreate.Click
        ' Nothing is tested first, because the CInt and Index checks below cannot run on Nothing.
        If uddTCO.SelectedRow Is Nothing OrElse utxtNumCtrlNumAdd.Value Is Nothing Then
            DisplayMessagesForInvalidValues()
            Exit Sub
        End If

        If uddTCO.SelectedRow.Index > -1 AndAlso CInt(utxtNumCtrlNumAdd.Value) > 0 Then
            Dim m As ModelState
            m = New ModelState("TollTicketControlNumbers.INSERT.CreateManualControlNumbers")
            ' The request carries the literal key "TCOGUID" plus the schema column names for the
            ' group name and quantity.
            m.HashTable("TCOGUID") = uddTCO.SelectedRow.Cells(m_schTM.Fn(Schema.TCOMain.Fields.GUID, False)).Value
            m.HashTable(m_schTM.Fn(Schema.TCOMain.Fields.Telephone_Control_Officer_Group, False)) = uddTCO.SelectedRow.Cells(m_TCO).Value
            m.HashTable(m_schTM.Fn(Schema.TCOMain.Fields.Control_Number_Qty_Requested, False)) = CInt(utxtNumCtrlNumAdd.Value)

            ' Success and failure are both reported in a message box, and the form stays open
            ' either way.
            Try
                WinController.TransferControl(m)
                DisplayMessage.Show("Control Numbers created successfully", "Control Number creation successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                DisplayMessage.Show("Control number creation failed.  Form: ""FrmAddMoreControlNumbers""" & vbCrLf & ex.Message, "Control Number creation failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' After any attempt the cancel button reads Exit, though it still only closes the
            ' form.
            ubtnCancel.Text = "Exit"

        Else
            DisplayMessagesForInvalidValues()
        End If
    End Sub

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

    Private Sub DisplayMessagesForInvalidValues()
        ' Each condition is checked on its own, so one call can show both messages.
        If uddTCO.SelectedRow Is Nothing OrElse Not uddTCO.SelectedRow.Index > -1 Then
            DisplayMessage.Show("Please select a TCO group.", "TCO Group Message Box", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If utxtNumCtrlNumAdd.Value Is Nothing OrElse Not CInt(utxtNumCtrlNumAdd.Value) > 0 Then
            DisplayMessage.Show("Please enter a value greater than zero in the ""Number of Control Numbers"" entry box.", "Number of Control Numbers Message Box", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub frmAddMoreControlNumbers_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RaiseEvent CloseTheDangForm(sender, e)
    End Sub

    Private Sub utxtNumCtrlNumAdd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles utxtNumCtrlNumAdd.KeyPress
        If e.KeyChar = vbCr Then
            ' Enter runs the same path as the Create button with Nothing arguments, then focus
            ' returns to the box for another entry.
            ubtnCreate_Click(Nothing, Nothing)
            utxtNumCtrlNumAdd.Focus()
            utxtNumCtrlNumAdd.SelectAll()
        End If
    End Sub
End Class
