Imports Infragistics.Win.UltraWinEditors

Namespace ControlUtilities
    ''' <summary>
    ''' Wires an editable grid date column to a DateTimePicker shown inside an UltraTextEditor
    ''' dropdown. On one screen the picker and editor are reused rather than created again.
    ''' </summary>
    Public Class DateTimePickerDropDown
        Friend WithEvents txtDateTimePickerDropdown As Infragistics.Win.UltraWinEditors.UltraTextEditor
        Friend WithEvents dtpBuilder As DateTimePicker

        Private m_relatedGridBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Private m_cellToUpdate As Infragistics.Win.UltraWinGrid.UltraGridCell

        Public Sub New(ByVal ownerControls As Control.ControlCollection)
            'Create a DateTimePicker
            CreateDateTimePickerControls(ownerControls)
        End Sub

        Private Sub CreateDateTimePickerControls(ByVal ownerControls As Control.ControlCollection)
            ' The picker must be resolved before the editor search below, because an editor only
            ' counts when its button holds this picker.
            For Each ctl As Control In ownerControls
                If TypeOf ctl Is DateTimePicker Then
                    dtpBuilder = CType(ctl, DateTimePicker)
                    AddHandler dtpBuilder.ValueChanged, AddressOf dtbBuilding_ValueChanged
                    Exit For
                End If
            Next

            If dtpBuilder Is Nothing Then
                ' A picker created here gets the ValueChanged handler when it is built; a reused
                ' picker gets it above.
                CreateDateTimePickerBuilder(ownerControls)
            End If

            'Create Editor controls
            'Search for an UltraTextEditor on the current screen.
            For Each ctl As Control In ownerControls
                If TypeOf ctl Is UltraTextEditor Then
                    Dim thisTextEditor As UltraTextEditor = CType(ctl, UltraTextEditor)
                    ' Editors whose dropdown holds some other control are left alone, so unrelated
                    ' text editors on the screen are not taken over.
                    If DateTimePickerControlExistsInUltraTextEditor(thisTextEditor) Then
                        txtDateTimePickerDropDown = thisTextEditor
                        Exit For
                    End If
                End If
            Next
            If txtDateTimePickerDropDown Is Nothing Then
                'A TextEditor with the DateTimePicker does not exist
                CreateDateTimePickerEditorDropDown(ownerControls)
            End If
        End Sub

        Private Sub CreateDateTimePickerBuilder(ByVal ownerControls As Control.ControlCollection)
            'Create DateTimePicker builder control
            dtpBuilder = New DateTimePicker()
            dtpBuilder.Format = DateTimePickerFormat.Custom
            ' hh is the 12-hour clock.
            dtpBuilder.CustomFormat = "MM/dd/yyyy hh:mm:ss tt"
            AddHandler dtpBuilder.ValueChanged, AddressOf dtbBuilding_ValueChanged
            ownerControls.Add(dtpBuilder)
        End Sub

        Private Sub dtbBuilding_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' The cell is set only when the dropdown opens from a grid cell, so picker changes
            ' made in any other context are ignored.
            If m_cellToUpdate Is Nothing Then
                Exit Sub
            End If

            ' An empty cell counts as DateTime.MinValue, so on an empty cell only a pick in that
            ' same month is written.
            Dim cellDate As DateTime = DateTime.MinValue

            If m_cellToUpdate.Value IsNot DBNull.Value Then
                cellDate = CDate(m_cellToUpdate.Value)
            End If

            ' The year and month are compared. Cell 03/15/2023 with pick 03/02/2023 is written;
            ' picks 03/02/2024 and 04/01/2023 are not.
            If cellDate.Year = dtpBuilder.Value.Year AndAlso cellDate.Month = dtpBuilder.Value.Month Then
                'Validate the new date is within the correct month for the plate. Plate does not allow editing dates outside the Start/End
                'date of the month
                m_cellToUpdate.Value = dtpBuilder.Value
                ' A rejected pick leaves the dropdown open and the cell unchanged.
                txtDateTimePickerDropdown.CloseEditorButtonDropDowns()
            End If
        End Sub

        Private Sub CreateDateTimePickerEditorDropDown(ByVal ownerControls As Control.ControlCollection)
            'Define the dropdown entry for a DateTimePicker
            Dim appearance1 As New Infragistics.Win.Appearance
            Dim dtpButton As New DropDownEditorButton

            txtDateTimePickerDropDown = New UltraTextEditor()
            ' EndInit runs after the control is added to the owner, so the whole setup applies as
            ' one batch.
            txtDateTimePickerDropDown.BeginInit()
            txtDateTimePickerDropDown.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
            appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
            txtDateTimePickerDropDown.Appearance = appearance1

            ' This link is what DateTimePickerControlExistsInUltraTextEditor looks for when the
            ' next instance searches the screen.
            dtpButton.Control = dtpBuilder
            txtDateTimePickerDropDown.ButtonsRight.Add(dtpButton)
            txtDateTimePickerDropDown.Location = New System.Drawing.Point(427, 112)
            txtDateTimePickerDropDown.Name = "txtDateTimePickerDropdown"
            txtDateTimePickerDropDown.Size = New System.Drawing.Size(232, 21)
            txtDateTimePickerDropDown.TabIndex = 3
            ' It is never shown itself; grid columns use it as their EditorControl.
            txtDateTimePickerDropDown.Visible = False
            ownerControls.Add(txtDateTimePickerDropDown)
            txtDateTimePickerDropDown.EndInit()
        End Sub

        Private Function DateTimePickerControlExistsInUltraTextEditor(ByVal thisEditor As UltraTextEditor) As Boolean
            For Each button As EditorButtonBase In thisEditor.ButtonsRight
                If TypeOf button Is DropDownEditorButton Then
                    Dim dtpButton As DropDownEditorButton = CType(button, DropDownEditorButton)
                    If dtpButton.Control Is dtpBuilder Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Only the band at bandIndex, the first band by default, is set up. Other bands need their
        ''' own call.
        ''' </summary>
        Public Overridable Sub SetupDateTimePickerDropDown(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid, Optional ByVal bandIndex As Integer = 0)
            'DateTimePickers can only be specified on a Band.
            For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In uGrid.DisplayLayout.Bands(bandIndex).Columns
                If col.CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit Then
                    'all dates that can be edited will get a DateTimePicker
                    If col.DataType Is GetType(System.DateTime) Then
                        col.EditorControl = txtDateTimePickerDropdown
                        col.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
                    End If
                End If
            Next
        End Sub


        Private Sub txtDateTimePickerDropdown_BeforeEditorButtonDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.BeforeEditorButtonDropDownEventArgs) Handles txtDateTimePickerDropdown.BeforeEditorButtonDropDown
            If TypeOf e.Context Is Infragistics.Win.UltraWinGrid.UltraGridCell Then
                Dim contextCell As Infragistics.Win.UltraWinGrid.UltraGridCell = CType(e.Context, Infragistics.Win.UltraWinGrid.UltraGridCell)
                m_cellToUpdate = Nothing
                If contextCell.Value IsNot DBNull.Value Then
                    dtpBuilder.Value = CDate(contextCell.Value)
                End If
                m_cellToUpdate = contextCell
            Else
                ' Clearing the cell stops a later picker change from writing into the cell of an
                ' earlier dropdown.
                m_cellToUpdate = Nothing
            End If

        End Sub
    End Class
End Namespace
